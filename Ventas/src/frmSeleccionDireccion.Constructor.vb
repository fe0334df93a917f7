' A Windows form that, when built, opens a database connection, creates utility and permission
' objects, and then sets up its screen. Setup reads an internet-connection value from the company
' table, loads contacts and company data, resizes and colours the form, and chooses a mode string
' from the connection string. The shared Instance property keeps a single form alive: it creates
' the form once and reactivates it on later calls. Several flags come from substrings of the
' connection string, matched without regard to case. Dispose releases the component container
' before the base form.
Partial Public Class frmSeleccionDireccion
    Inherits System.Windows.Forms.Form

    Dim cba6ef4496f057752a9fdc24954797952 As Boolean = False
    Dim c60d242242178b2641d76a9fb31886dfd As PermisosEmpleado.PermisosEmpleado
    Dim c977c2c1fdd746ee3efecac75a3da0dd3 As Utilidades.Utilidades1
    ''' <summary>
    ''' Starts as two apostrophes (Chr(39) twice). InicializoPantalla overwrites it with "TEMP",
    ''' "PGP" or the same two apostrophes.
    ''' </summary>
    Dim c8c1b94a2f81da4d352eb92ab2ec758f9 As String = Chr(39) & Chr(39)
    Dim conexionInternet As Long = 0
    Dim c1df4a4f2144778afdc24fa406437f446 As Boolean = False
    Dim cff963fbe0dfda06ce4d91812d03d3891 As Boolean = False
    Dim conexionInformes As OleDb.OleDbConnection
    Private colorear As Redimensionar.Colorear
    Private Shared instanciaUnica As frmSeleccionDireccion
    Private componentes As System.ComponentModel.IContainer
    Dim conexion As ConexionBD.ConexionBD
    Dim c7bc727e056e11863bcce890bb750c09a As String = Chr(39) & Chr(39)
    Dim c5f22581ed1d2284c4df9683d766fce69 As Boolean = False
    Dim c0feeb96218b304e252176780741e82aa As String = ""

    Public Sub New()
        InitializeComponent()
        ' The connection must be opened first, because Utilidades1, the codigo check and
        ' InicializoPantalla all read Me.conexion.conexion.
        Me.conexion = ConexionBD.ConexionBD.AbrirConexion()
        Me.c977c2c1fdd746ee3efecac75a3da0dd3 = New Utilidades.Utilidades1(Me.conexion.conexion, "", "", "", Application.StartupPath)
        Me.c60d242242178b2641d76a9fb31886dfd = New PermisosEmpleado.PermisosEmpleado(CStr(1), "")
        Me.cba6ef4496f057752a9fdc24954797952 = False
        ' LCase makes the match case-insensitive. Any one of the three substrings sets codigo to
        ' 1; otherwise it is 0.
        If LCase(Me.conexion.conexion.ConnectionString).Contains("gestioncyct") Or LCase(Me.conexion.conexion.ConnectionString).Contains("cytmadrid") Or LCase(Me.conexion.conexion.ConnectionString).Contains("gestionmcgarage") Then
            Me.codigo = 1
        Else
            Me.codigo = 0
        End If
        Me.AbroConexionInformes()
        Me.InicializoPantalla()
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _vieneCaja As Boolean, Optional ByVal _codCliente As Long = -1, Optional ByVal _tipo_Venta As String = "", Optional ByVal _numVenta As Long = -1) As frmSeleccionDireccion
        Get
            ' The arguments only matter on the first call. Later calls ignore them and bring the
            ' existing form to the front through Activate.
            If frmSeleccionDireccion.instanciaUnica Is Nothing Then
                frmSeleccionDireccion.instanciaUnica = New frmSeleccionDireccion(_bd, _ut, _empleadoAcceso, _vieneCaja, _codCliente, _tipo_Venta, _numVenta)
            Else
                frmSeleccionDireccion.instanciaUnica.Activate()

            End If
            Return frmSeleccionDireccion.instanciaUnica
        End Get
    End Property

    Private Sub InicializoPantalla()
        Me.conexionInternet = ConsultoConexionInternet()
        Me.CargoContactos()
        Dim redimension As New Redimensionar.Redimensionar

        ' Scales the form from its current width and height to the working area of the primary
        ' screen.
        redimension.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Me.CargoEmpresa()
        ' This must come after the utilities object is built in the constructor, because it reads
        ' disco_num and proc from it.
        Me.colorear = New Redimensionar.Colorear(Me.conexion.conexion, Me.c977c2c1fdd746ee3efecac75a3da0dd3.disco_num, Me.c977c2c1fdd746ee3efecac75a3da0dd3.proc)
        Me.colorear.ColorearFormulario(Me)
        ' The checks run in order, so "temp" wins over "PGP": a string that contains both yields
        ' "TEMP". The three substrings from the constructor also yield "TEMP" and set the flag,
        ' since 1 converts to True.
        If LCase(Me.conexion.conexion.ConnectionString).Contains("temp") Then
            Me.c8c1b94a2f81da4d352eb92ab2ec758f9 = "TEMP"
        Else
            If UCase(Me.conexion.conexion.ConnectionString).Contains("PGP") Then
                Me.c8c1b94a2f81da4d352eb92ab2ec758f9 = "PGP"
            Else
                If LCase(Me.conexion.conexion.ConnectionString).Contains("gestioncyct") Or LCase(Me.conexion.conexion.ConnectionString).Contains("cytmadrid") Or LCase(Me.conexion.conexion.ConnectionString).Contains("gestionmcgarage") Then
                    Me.c8c1b94a2f81da4d352eb92ab2ec758f9 = "TEMP"
                    Me.cff963fbe0dfda06ce4d91812d03d3891 = 1

                Else
                    Me.c8c1b94a2f81da4d352eb92ab2ec758f9 = Chr(39) & Chr(39)
                End If
            End If
        End If

        Me.CargoIconos()
    End Sub

    Private Function ConsultoConexionInternet() As Long
        Dim v As Long = 0
        Dim sql As String = "select * from empresa"
        Dim RowData As DataTableReader = Me.conexion.ConsultaBD_DataTableReader(sql)
        ' Only the first row is read. An empty table leaves the result at 0.
        If RowData.Read Then
            v = RowData.Item("conexion_internet")
        End If
        RowData.Close()

        Return v
    End Function


    Private Sub CargoIconos()

    End Sub

    Public Sub AbroConexionInformes()
        Dim cadena As String = "" & Application.StartupPath & ""
        Me.conexionInformes = New OleDb.OleDbConnection(cadena)
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            If disposing AndAlso componentes IsNot Nothing Then
                componentes.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
