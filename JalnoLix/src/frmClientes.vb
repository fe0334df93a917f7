' A customer form that keeps one shared instance, handed out by Instance. Each constructor stores
' the database connection, utilities, employee permissions and optional client code, and builds
' the controls. It then prepares the Informes.mdb connection object and calls cargoFormulario.
' cargoFormulario reads the store number, shows the logos, resizes and colours the form, and picks
' the cost-calculation mode and invoicing-mail flag from text found in the connection string.
Imports System.ComponentModel
Imports System.IO
Imports System.Data.OleDb
Imports Redimensionar
Imports Utilidades
Imports ConexionBD
Imports PermisosEmpleado

Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

    Dim vieneCaja As Boolean = False
    Dim empleadoAcceso As PermisosEmpleado.PermisosEmpleado
    Dim ut As Utilidades1
    ''' <summary>
    ''' Starts at the same value that the Else branch of cargoFormulario assigns; the other branches
    ''' replace it.
    ''' </summary>
    Dim tipoCalculoCosteVenta As String = Chr(49)
    ''' <summary>
    ''' Fallback store number, overwritten by numTienda while the form loads.
    ''' </summary>
    Private tiendaActual As Long = 11
    Private MostrarCodigoBarras As Boolean = False
    Dim servidorSQLServer As Boolean = False
    Dim cnnadoExtra As OleDb.OleDbConnection
    Dim coloreador As Colorear
    Private Shared _instance As frmClientes
    Dim bd As ConexionBD.ConexionBD
    Dim tipo_Venta As String = ""
    Dim SoloLecturaPrecios As Boolean = False
    Dim sAlmacen As String = ""
    ''' <summary>
    ''' -1 when no client code is passed; the parameterless constructor sets it from the connection
    ''' string.
    ''' </summary>
    Public codigo As Long = -1
    Dim CorreosFacturacion As Boolean = False
    Dim TiendaPredeterminada As Boolean = False
    Dim tasaEuros As Double = 0
    Dim tipoIva As Integer = 0
    Dim FilaPulsada As Integer = -1
    Dim usarDevolucionesRectificativas As Boolean = False
    Dim multipleExiste As Integer = 0
    Dim primeraCarga As Boolean = True

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _vieneCaja As Boolean, Optional ByVal _codCliente As Long = -1, Optional _tipo_Venta As String = "")
        bd = _bd
        ut = _ut
        codigo = _codCliente
        empleadoAcceso = _empleadoAcceso
        vieneCaja = _vieneCaja
        tipo_Venta = _tipo_Venta
        InitializeComponent()
        Call AbroConexionInformes()

        'cargo el formulario
        Call cargoFormulario()
    End Sub

    Public Sub New()

        ' Used without a caller: it opens its own connection, builds a Utilidades1 on it and uses
        ' fixed permissions.
        bd = Global.ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades1(bd.conexion, "", "", "", Application.StartupPath)
        empleadoAcceso = New PermisosEmpleado.PermisosEmpleado("3", "usuario")
        vieneCaja = False
        ' Same connection-string test as the third branch of cargoFormulario; a match leaves
        ' codigo at -1, otherwise client 1 is preselected.
        If (LCase(bd.conexion.ConnectionString).Contains(Chr(99) & Chr(97) & Chr(109) & Chr(112) & Chr(111))) Or (LCase(bd.conexion.ConnectionString).Contains(Chr(100) & "r" & Chr(47) & Chr(105) & "n" & Chr(110) & Chr(111) & "v" & Chr(101))) Then
            codigo = -1
        Else
            codigo = 1
        End If
        InitializeComponent()
        Call AbroConexionInformes()
        Call cargoFormulario()
    End Sub

    ''' <summary>
    ''' Only the first call creates the form from these arguments. Later calls ignore them, bring
    ''' the existing form to the front and return it.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _vieneCaja As Boolean, Optional ByVal _codCliente As Long = -1, Optional _tipo_Venta As String = "") As frmClientes
        Get
            If _instance Is Nothing Then
                _instance = New frmClientes(_bd, _ut, _empleadoAcceso, _vieneCaja, _codCliente, _tipo_Venta)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property

    Private Sub cargoFormulario()


        ' Must run before anything that relies on tiendaActual; the value falls back to 11 when
        ' the query returns no row.
        tiendaActual = numTienda()

        Call muestroLogo()

        ' Fixed before CambiarTamaño, which receives the form's current size and the primary
        ' screen's working area.
        regAz.Size = New Size(455, 361)

        Dim resolucionPantalla As New Redimensionar.Redimensionar
        resolucionPantalla.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Call muestro_logo_instalacion()
        'aplico colores
        coloreador = New Colorear(bd.conexion, ut.disco_num, ut.proc)
        coloreador.ColorearFormulario(Me)

        ' The branches are tested in order, so a connection string that matches several texts
        ' takes only the first matching branch.
        If LCase(bd.conexion.ConnectionString).Contains(Chr(109) & "m" & Chr(97) & "r" & Chr(120) & Chr(103) & Chr(112) & Chr(115)) Then
            tipoCalculoCosteVenta = Chr(50)
            CorreosFacturacion = True
        ElseIf UCase(bd.conexion.ConnectionString).Contains(UCase("CLIENTEB")) Then
            CorreosFacturacion = True
            tipoCalculoCosteVenta = UCase(Chr(52) & Chr(68) & Chr(101) & Chr(116) & "e" & Chr(114) & Chr(114) & "e" & Chr(122) & "o")
        ElseIf LCase(bd.conexion.ConnectionString).Contains(Chr(99) & Chr(97) & Chr(109) & Chr(112) & Chr(111)) Or (LCase(bd.conexion.ConnectionString).Contains(Chr(100) & "r" & Chr(47) & Chr(105) & "n" & Chr(110) & Chr(111) & "v" & Chr(101))) Then
            Opciones.tipoAplicacion = Chr(73) & "n" & Chr(102) & Chr(105) & "n" & "i" & Chr(116) & Chr(101)
            Opciones.tipoAplicacionGesArti = Opciones.tipoAplicacion
            tipoCalculoCosteVenta = Chr(50)
            CorreosFacturacion = True
            servidorSQLServer = True
        Else
            ' Resets to the default for connection strings that match none of the texts above.
            tipoCalculoCosteVenta = Chr(49)
        End If

        colorListadoEmpleados()

    End Sub


    ''' <summary>
    ''' Reads the first row of a fixed query and returns its tienda_factor column, or 11 if there is
    ''' no row.
    ''' </summary>
    Private Function numTienda() As Long
        Dim valor As Long = 11
        Dim consulta As String = Chr(83) & "E" & Chr(76) & "E" & Chr(67) & Chr(84) & " " & Chr(42) & " " & Chr(70) & Chr(82) & Chr(79) & Chr(77) & Chr(32) & Chr(102) & "a" & Chr(99) & Chr(116) & "o" & "r" & Chr(101) & Chr(115) & " " & Chr(119) & Chr(104) & "e" & Chr(114) & "e" & " " & Chr(99) & "o" & "d" & "i" & "G" & Chr(111) & "_" & Chr(102) & "actor" & Chr(61) & Chr(49) & " " & Chr(65) & Chr(78) & Chr(68) & Chr(32) & Chr(68) & Chr(69) & Chr(70) & "e" & Chr(99) & "t" & Chr(111) & "_" & Chr(102) & "a" & Chr(99) & Chr(116) & Chr(111) & "r" & " " & Chr(61) & " " & Chr(49)
        Dim lector As OleDbDataReader = bd.ConsultaBD(consulta)
        If lector.Read() Then
            valor = CLng(lector.Item("tienda_factor"))
        End If
        lector.Close()
        Return valor
    End Function

    Private Sub colorListadoEmpleados()
        frLlamamos.BackColor = Color.FromArgb(192, 255, 192)
        frLlamaCliente.BackColor = Color.White
    End Sub

    Public Sub AbroConexionInformes()
        ' The path is relative to the executable's folder. The connection is only created here and
        ' is not opened.
        Dim cadenaConexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Informes.mdb"
        cnnadoExtra = New OleDb.OleDbConnection(cadenaConexion)
    End Sub

    Private Sub muestro_logo_instalacion()
        ' Any failure below moves on to the next statement, so a missing table or a bad image
        ' leaves Bandera hidden instead of raising an error.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim consulta As String = Chr(83) & "e" & Chr(108) & "e" & Chr(99) & "t" & " " & Chr(42) & " " & Chr(70) & Chr(114) & "om" & " " & Chr(114) & "ut" & Chr(97) & "෯" & Chr(105) & Chr(99) & Chr(111)

        ' Filters by client only when bd.idCliente is at least 0, and adds the store filter only
        ' inside that case.
        If bd.idCliente > -1 Then
            consulta = consulta & Chr(32) & Chr(87) & Chr(72) & "E" & Chr(82) & Chr(69) & " " & Chr(116) & "ie" & Chr(110) & "d" & Chr(97) & Chr(61) & CStr(bd.idCliente)

            If bd.tienda > -1 Then
                consulta = consulta & Chr(32) & Chr(65) & Chr(78) & Chr(68) & Chr(32) & "c" & Chr(111) & "d" & Chr(105) & Chr(95) & "t" & Chr(105) & Chr(101) & Chr(110) & "d" & Chr(97) & Chr(61) & CStr(bd.tienda)
            End If
        End If

        Dim lector As OleDbDataReader = bd.ConsultaBD(consulta)
        If lector.Read Then
            ' The Logo column holds a file name relative to the executable folder; the image is
            ' shown only if that file exists.
            If System.IO.File.Exists(Application.StartupPath & Chr(92) & lector.Item(Chr(76) & Chr(111) & Chr(103) & "o")) Then
                Bandera.Load(Application.StartupPath & Chr(92) & lector.Item(Chr(76) & Chr(111) & Chr(103) & "o"))
                Bandera.Visible = True
            End If
        End If
        lector.Close()
        On Error GoTo 0
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally, so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
