' Sets up the accounting listings form. The parameterless constructor opens a database connection
' and, only when it is open, builds the utilities and permissions objects and initializes the
' form. Initialization lays out the controls, derives a database name from the connection, resizes
' and colors the form, then hides panels and sets accesoTotal based on words found in the
' connection string. It finally loads a company logo. The shared Instance property stores the
' first form it creates and returns that same form on later calls.
Imports Utilidades
Imports ConexionBD
Imports PermisosEmpleado
Imports Redimensionar
Partial Public Class frmListadosContables
    Inherits System.Windows.Forms.Form

    Dim permisos As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Starts False and is set True only by the two branches in InicializarFormulario that hide
    ''' frGarravio and Panel5.
    ''' </summary>
    Dim accesoTotal As Boolean = False
    Dim utiles As Utilidades.Utilidades1
    Dim coloreador As Redimensionar.Colorear
    Dim nombreBD As String
    Dim c8d163467dd67aed2bb8d430adf964e89 As String = ""
    Private Shared instancia As frmListadosContables
    'Requerido por el Diseñador de Windows Forms
    Private componentes As System.ComponentModel.IContainer
    Dim conexion As ConexionBD.ConexionBD

    Public Sub New()
        conexion = ConexionBD.ConexionBD.AbrirConexion()
        ' If the connection is missing or not open, nothing else runs, so InitializeComponent is
        ' never called and the form has no controls.
        If conexion IsNot Nothing AndAlso conexion.conexion.State = ConnectionState.Open Then
            utiles = New Utilidades.Utilidades1(conexion.conexion, "", "", "", Application.StartupPath)
            permisos = New PermisosEmpleado.PermisosEmpleado(CStr(2), "")
            InicializarFormulario()
        End If
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmListadosContables
        Get
            ' The first call creates and stores the form. Later calls ignore their arguments and
            ' return the stored form after activating it.
            If instancia Is Nothing Then
                instancia = New frmListadosContables(_bd, _ut, _empAcceso)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    Private Sub InicializarFormulario()
        InitializeComponent()
        ' InitializeComponent must run first because every later step reads or changes its
        ' controls. The coloreador also relies on utiles, which the constructor created.
        nombreBD = obtenerNombreBD()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Width, Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        coloreador = New Redimensionar.Colorear(conexion.conexion, utiles.disco_num, utiles.proc)
        coloreador.ColorearFormulario(Me)

        ' The connection string is compared in lower case. Without "bd_principal" all three panels
        ' are hidden; the branch below hides only frGarravio and Panel5.
        If Not LCase(conexion.conexion.ConnectionString).Contains("bd_principal") Then
            accesoTotal = True
            frGarravio.Location = Panel5.Location
            ' Left and Top override the Location set just above, so frGarravio ends at bt_sto's
            ' position.
            frGarravio.Left = bt_sto.Left
            frGarravio.Top = bt_sto.Top
            frGarravio.Visible = False
            Panel5.Visible = False
            PanelGrati.Visible = False
        Else
            ' A connection string that contains bd_principal gets this hiding only if it also
            ' names one of these three words. Otherwise every panel stays visible and accesoTotal
            ' stays False.
            If LCase(conexion.conexion.ConnectionString).Contains("vallalia") Or LCase(conexion.conexion.ConnectionString).Contains("weldarex") Or LCase(conexion.conexion.ConnectionString).Contains("garravio") Then
                accesoTotal = True
                frGarravio.Location = Panel5.Location
                frGarravio.Left = bt_sto.Left
                frGarravio.Top = bt_sto.Top
                frGarravio.Visible = False
                Panel5.Visible = False
            End If
        End If

        If conexion.conexion.ConnectionString.Contains("tiendademo") Then
        End If
        CargarLogotipo()
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""

        ' Example: a DataSource of C:\datos\tienda.bak gives the file name tienda.bak, which the
        ' split at .bak turns into tienda, returned as TIENDA.
        nombre = Split(IO.Path.GetFileName(conexion.conexion.DataSource), ".bak")(0) 'Quitamos la extensión

        ' For these connections the catalog name replaces the file-based name.
        If LCase(conexion.conexion.ConnectionString).Contains("vallalia") Or LCase(conexion.conexion.ConnectionString).Contains("bd_central") Then
            nombre = conexion.conexion.Database
        End If

        Return UCase(nombre)
    End Function

    Private Sub CargarLogotipo()
        ' An error skips only the failing statement. Because the logo was hidden first, it stays
        ' hidden if the query or the image load fails.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim consulta As String = "SELECT * FROM datosEmpresa"
        ' An idCliente of -1 reads datosEmpresa unfiltered. The Tienda filter is added only when a
        ' client filter is present.
        If conexion.idCliente > -1 Then
            consulta &= " WHERE idCliente= " & conexion.idCliente
            If conexion.tienda > -1 Then consulta &= " AND Tienda= " & conexion.tienda
        End If

        Dim lector As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        ' Only the first returned row is used. The logo is shown only if the named file exists
        ' under imagenes_ini in the startup folder.
        If lector.Read Then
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
            If disposing AndAlso componentes IsNot Nothing Then
                componentes.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
