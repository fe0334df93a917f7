' A form for sending invoices, tickets and customer records by email, with date-range filters, a
' selectable invoice grid, progress display and timers. The constructor takes an OleDb connection
' and stores it in the shared Principal.bd and Principal.con, and the rest of the form reads the
' connection from there. It then builds the ColorearNet colourer and derives an upper-case
' database name. Finally it creates the controls, colours them and resizes the form to the primary
' screen. The order of these calls matters because each step uses what the previous one set up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in the constructor before the controls exist, but only used after
    ''' InitializeComponent, in lanzarPrincipal, to colour them.
    ''' </summary>
    Public col As ColorearNet

    Dim vDia1 As Double
    Dim vDia2 As Double
    ''' <summary>
    ''' Filled once in the constructor from obtenerNombreBD, so it holds an upper-case name.
    ''' </summary>
    Dim nombreBDCRM As String = ""

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblEnviado As Label
    Friend WithEvents txtEmailsSeleccionados As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCantidad As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnFactura As Button
    Friend WithEvents cabecera As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblPais As Label
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents botones As Panel
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents cmdEnviarEmail As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label26 As Label
    Friend WithEvents dpDesde As DateTimePicker
    Friend WithEvents Label27 As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents dpHasta As DateTimePicker
    Friend WithEvents frEspera As Panel
    Friend WithEvents lblCuentaEnvios As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents chkMarcarTodos As CheckBox
    Friend WithEvents btnTicket As Button
    Friend WithEvents grid_Facturas As DataGridView
    Friend WithEvents tmrEnvios As System.Windows.Forms.Timer
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents Numero As DataGridViewTextBoxColumn
    Friend WithEvents NumTicket As DataGridViewTextBoxColumn
    Friend WithEvents numRet As DataGridViewTextBoxColumn
    Friend WithEvents Directorio As DataGridViewTextBoxColumn
    Friend WithEvents clave As DataGridViewTextBoxColumn
    Friend WithEvents RefFactura As DataGridViewTextBoxColumn
    Friend WithEvents Mensaje As DataGridViewTextBoxColumn
    Friend WithEvents FechaVenta As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents NomCliente As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents total As DataGridViewTextBoxColumn
    Friend WithEvents TipoEnvio As DataGridViewTextBoxColumn
    Friend WithEvents Enviar As DataGridViewTextBoxColumn
    Friend WithEvents AbrirClienteGenerico As DataGridViewImageColumn

    Dim listEmailsFactsClientesEnviar As New List(Of String)
    Dim SerieClientes As String
    Dim directorioGlobal As String = ""
    Dim VecesClientes As String = False
    Dim extras As String
    Dim dsFacturas As DataSet
    Dim cuentaEnviosActuales As Integer = 0
    Dim cuentaEnviosFacturasEmails As Integer = 15
    ''' <summary>
    ''' Looked up with the same key that the constructor puts between the assembly name and the type
    ''' name in the ColorearNet identifier.
    ''' </summary>
    Dim tipoEnvioFE As String = CadenasProtegidas.Obtener(12366)

    Dim FichClienteEnviar As EnviarFacturaVF_R
    Dim FichFacturaEnviar As EnviarFacturaVF_F
    Dim FichTicketEnviar As EnviarFacturaVF_T
    Friend WithEvents mThreadCarga As System.Threading.Thread
    Dim abrirFactuCliente As Boolean = False
    Friend extraComprobacionImpresoras As String = CadenasProtegidas.Obtener(76991)
    Dim envioCorrrectoEmail As Boolean = False
    Dim añadirSegundoEmailContacto As String = ""

    ''' <summary>
    ''' Principal.bd and Principal.con must be set first because ColorearNet and obtenerNombreBD
    ''' both read Principal.con. lanzarPrincipal runs last because it needs col to exist.
    ''' </summary>
    Public Sub New(ByVal _con As OleDb.OleDbConnection)
        Principal.bd = New ConexionNet(_con)
        Principal.con = Principal.bd._conexion

        ' The identifier passed to ColorearNet is the executing assembly's name, then a protected
        ' string, then the full type name of this form.
        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & CadenasProtegidas.Obtener(12366) & Me.GetType.ToString)
        nombreBDCRM = obtenerNombreBD()

        lanzarPrincipal()
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        ' By default the name is the file part of the connection's DataSource, cut at the first
        ' occurrence of a protected separator. If the separator does not occur, Split returns the
        ' whole file name as element 0.
        nombreBD = Split(System.IO.Path.GetFileName(Principal.con.DataSource), CadenasProtegidas.Obtener(2222))(0)

        ' The connection string is lower-cased before both tests. Because Or is used, both
        ' Contains calls always run.
        If LCase(Principal.con.ConnectionString).Contains(CadenasProtegidas.Obtener(627)) Or LCase(Principal.con.ConnectionString).Contains(CadenasProtegidas.Obtener(10634)) Then
            ' For connections that match, the database name reported by the connection replaces
            ' the file-derived name.
            nombreBD = Principal.con.Database

            ' This nested match also sets the shared Principal.bdGarravio flag, which is only ever
            ' set to True here, and replaces the name with a fixed value.
            If LCase(Principal.con.ConnectionString).Contains(CadenasProtegidas.Obtener(636)) Or LCase(Principal.con.ConnectionString).Contains(CadenasProtegidas.Obtener(691)) Then
                Principal.bdGarravio = True
                nombreBD = CadenasProtegidas.Obtener(2225)
            End If
        End If

        ' Upper-casing means every branch returns the same casing, whether the name came from the
        ' file, from Database or from the fixed value.
        Return UCase(nombreBD)
    End Function

    ''' <summary>
    ''' InitializeComponent has to come first, because colouring and resizing work on controls and
    ''' dimensions that it creates.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        col.ColorearFormulario(Me)
        ' The form's designed width and height are passed together with the primary screen's
        ' working area, not the whole screen.
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)

    End Sub

    ''' <summary>
    ''' Both outputs are cleared first, so they stay empty when no row is found or anything fails.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        ' The connection string is assembled from a protected prefix, the application's startup
        ' folder and a protected suffix, pointing at a local database.
        Dim cadenaConexionLocal As String = CadenasProtegidas.Obtener(35792) & Application.StartupPath() & CadenasProtegidas.Obtener(68479)
        Try
            Dim conLocal As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadenaConexionLocal)
            conLocal.Open()
            Dim bdLocal As ConexionNet = New ConexionNet(conLocal)
            Dim dtrConfig As DataTableReader = bdLocal.ConsultaBD_DataTableReader(CadenasProtegidas.Obtener(68636))
            ' Only the first row of the query result is used; any further rows are ignored.
            If dtrConfig.Read Then
                disco = dtrConfig.Item(CadenasProtegidas.Obtener(68697))
                procesador = dtrConfig.Item(CadenasProtegidas.Obtener(68708))
            End If
            conLocal.Close()
        Catch ex As Exception
            ' Any exception, from opening, querying or reading columns, starts an external process
            ' at a path under the startup folder instead of being rethrown.
            System.Diagnostics.Process.Start(Application.StartupPath() & CadenasProtegidas.Obtener(149938))
        End Try
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose is in Finally, so the base form is released even if disposing the
        ' components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
