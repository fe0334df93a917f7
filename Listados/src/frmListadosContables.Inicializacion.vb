Imports Utilidades
Imports ConexionBD
Imports PermisosEmpleado
Imports Redimensionar
Partial Public Class frmListadosContables
    Inherits System.Windows.Forms.Form

    Dim c60d242242178b2641d76a9fb31886dfd As PermisosEmpleado.PermisosEmpleado
    Dim c39aec42158f39b126630c6d3594ed343 As Boolean = False
    Dim c977c2c1fdd746ee3efecac75a3da0dd3 As Utilidades.Utilidades1
    Dim cd2965f9587991264464a2c52eaa7cb7d As Redimensionar.Colorear
    Dim c43eaf6be8e833062c6cc0ac74d442551 As String
    Dim c8d163467dd67aed2bb8d430adf964e89 As String = ""
    Private Shared c4c920c32a0a4236fcca610ec869a74c3 As frmListadosContables
    'Requerido por el Diseñador de Windows Forms
    Private c90c9111b9432d84dfeecaec381e0accb As System.ComponentModel.IContainer
    Dim c8c325b12392febcfa2a4701dd2b933cf As ConexionBD.ConexionBD

    Public Sub New()
        Try
            c8c325b12392febcfa2a4701dd2b933cf = ConexionBD.ConexionBD.AbrirConexion()
        Catch ex As Exception
            Throw
        End Try
        If c8c325b12392febcfa2a4701dd2b933cf IsNot Nothing AndAlso c8c325b12392febcfa2a4701dd2b933cf.conexion.State = ConnectionState.Open Then
            ' The utilities and the form setup run only on an open connection, because the setup
            ' reads the connection and the utilities' disco_num and proc.
            c977c2c1fdd746ee3efecac75a3da0dd3 = New Utilidades.Utilidades1(c8c325b12392febcfa2a4701dd2b933cf.conexion, "", "", "", Application.StartupPath)
            c60d242242178b2641d76a9fb31886dfd = New PermisosEmpleado.PermisosEmpleado(CStr(2), "")
            InicializarFormulario()
        End If
    End Sub

    ''' <summary>
    ''' There is only one shared window. Later calls ignore the arguments and just activate the
    ''' existing instance.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmListadosContables
        Get
            If c4c920c32a0a4236fcca610ec869a74c3 Is Nothing Then
                c4c920c32a0a4236fcca610ec869a74c3 = New frmListadosContables(_bd, _ut, _empAcceso)
            Else
                c4c920c32a0a4236fcca610ec869a74c3.Activate()
            End If
            Return c4c920c32a0a4236fcca610ec869a74c3
        End Get
    End Property

    Private Sub InicializarFormulario()
        InitializeComponent()
        c43eaf6be8e833062c6cc0ac74d442551 = obtenerNombreBD()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Width, Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        cd2965f9587991264464a2c52eaa7cb7d = New Redimensionar.Colorear(c8c325b12392febcfa2a4701dd2b933cf.conexion, c977c2c1fdd746ee3efecac75a3da0dd3.disco_num, c977c2c1fdd746ee3efecac75a3da0dd3.proc)
        cd2965f9587991264464a2c52eaa7cb7d.ColorearFormulario(Me)

        ' The connection string is compared in lower case. Without "bd_principal" all three panels
        ' are hidden; the branch below hides only frGarravio and Panel5.
        If Not LCase(c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains("bd_principal") Then
            c39aec42158f39b126630c6d3594ed343 = True
            frGarravio.Location = Panel5.Location
            ' Left and Top override the Location set just above, so frGarravio ends at bt_sto's
            ' position.
            frGarravio.Left = bt_sto.Left
            frGarravio.Top = bt_sto.Top
            frGarravio.Visible = False
            Panel5.Visible = False
            PanelGrati.Visible = False
        Else
            If LCase(c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains("vallalia") Or LCase(c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains("weldarex") Or LCase(c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains("garravio") Then
                c39aec42158f39b126630c6d3594ed343 = True
                frGarravio.Location = Panel5.Location
                frGarravio.Left = bt_sto.Left
                frGarravio.Top = bt_sto.Top
                frGarravio.Visible = False
                Panel5.Visible = False
            End If
        End If

        If c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString.Contains("tiendademo") Then
        End If
        CargarLogotipo()
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""

        ' Keeps the text before ".bak", so a DataSource of "C:\datos\tienda.bak" gives "tienda"
        ' and the result is "TIENDA"; a name without ".bak" is kept whole.
        nombre = Split(IO.Path.GetFileName(c8c325b12392febcfa2a4701dd2b933cf.conexion.DataSource), ".bak")(0) 'Quitamos la extensión

        ' For these connections the catalog name replaces the file-derived name.
        If LCase(c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains("vallalia") Or LCase(c8c325b12392febcfa2a4701dd2b933cf.conexion.ConnectionString).Contains("bd_central") Then
            nombre = c8c325b12392febcfa2a4701dd2b933cf.conexion.Database
        End If

        Return UCase(nombre)
    End Function

    Private Sub CargarLogotipo()
        On Error Resume Next
        ' The picture is cleared and hidden first, so a company without a logo file shows no logo.
        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim consulta As String = "SELECT * FROM datosEmpresa"
        ' An idCliente of -1 or lower reads datosEmpresa unfiltered and uses the first row. Tienda
        ' is filtered only together with idCliente.
        If c8c325b12392febcfa2a4701dd2b933cf.idCliente > -1 Then
            consulta &= " WHERE idCliente= " & c8c325b12392febcfa2a4701dd2b933cf.idCliente
            If c8c325b12392febcfa2a4701dd2b933cf.tienda > -1 Then consulta &= " AND Tienda= " & c8c325b12392febcfa2a4701dd2b933cf.tienda
        End If

        Dim lector As DataTableReader = c8c325b12392febcfa2a4701dd2b933cf.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            ' The logo file name is resolved under imagenes_ini in the startup folder. It is
            ' loaded only if the file exists.
            If IO.File.Exists(Application.StartupPath & "\imagenes_ini\" & lector("Logotipo")) Then
                Bandera.Load(Application.StartupPath & "\imagenes_ini\" & lector("Logotipo"))
                Bandera.Visible = True
            End If
        End If
        lector.Close()

        On Error GoTo 0
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso c90c9111b9432d84dfeecaec381e0accb IsNot Nothing Then
                c90c9111b9432d84dfeecaec381e0accb.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
