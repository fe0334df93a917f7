' A Windows Forms window for sending invoice, ticket and retention documents, with a date-filtered
' grid, email selection, progress display and timers. The constructor swaps the shared Principal
' connection for the one passed in. It then builds a ColorearNet styler from that connection and
' the shared disk and processor values, and calls lanzarPrincipal. lanzarPrincipal creates the
' controls, colours them and scales the form to the screen. ObtenerDisco_Procesador opens its own
' connection from the startup folder and reads the disk and processor values from one row.
Imports Newtonsoft.Json
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEnvioFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in the constructor before lanzarPrincipal, which needs it to colour the whole form.
    ''' </summary>
    Public col As ColorearNet
    Dim AnchoOriginal As Double
    Dim AltoOriginal As Double

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdEnviarEmail As System.Windows.Forms.Button
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents lblCuentaEnvios As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkMarcarTodos As System.Windows.Forms.CheckBox
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents txtEmailsSeleccionados As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cabecera As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents tmrEnvios As System.Windows.Forms.Timer
    Friend WithEvents lblEnviado As System.Windows.Forms.Label
    Friend WithEvents lblPais As System.Windows.Forms.Label
    Friend WithEvents btnTicket As System.Windows.Forms.Button
    Friend WithEvents btnFactura As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents dpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents dpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grid_Facturas As System.Windows.Forms.DataGridView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents Numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumTicket As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numRet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Directorio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clave As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RefFactura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Mensaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaVenta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipoEnvio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Enviar As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Starts as an empty list, so addresses can be added without a null check.
    ''' </summary>
    Dim lstEmails As List(Of String) = New List(Of String)
    Dim lstFacturas As String
    Dim lstTickets As String = ""
    Dim empresa As String = False
    Dim Pais As String

    Dim mds As DataSet
    Dim numEnviado As Integer = 0
    Dim enviados As Integer = 15
    ''' <summary>
    ''' Built from the same A call and key (12366) that the constructor uses as the separator inside
    ''' the ColorearNet identifier.
    ''' </summary>
    Dim tipoF As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12366)
    Dim accionRet As EnviarFacturaPV_R
    Dim accionFac As EnviarFacturaPV_F
    Dim accionTik As EnviarFacturaPV_T

    Friend WithEvents mThreadCarga As Threading.Thread
    Private vieneDeVenta As Boolean = False
    Friend vieneDeRImp As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(76991)
    Private vieneDeNota As Boolean = False

    Private sUltimoMsgLog As String = ""

    ''' <summary>
    ''' The order matters: Principal.bd and Principal.con are replaced first, so col receives the
    ''' new connection. col must exist before lanzarPrincipal calls col.ColorearFormulario. Any
    ''' other code that reads Principal.con afterwards also uses this connection.
    ''' </summary>
    Public Sub New(ByVal _con As OleDb.OleDbConnection)
        Principal.bd = New ConexionNet(_con)
        Principal.con = Principal.bd._conexion

        ' The identifier joins the assembly name, a fetched string and this form's full type name.
        ' Each form class in the assembly therefore gets its own key.
        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12366) + Me.GetType().ToString())

        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' InitializeComponent has to run first, because ColorearControles and col.ColorearFormulario
    ''' work on the controls it creates. Resizing comes last, so it measures the finished form.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        ColorearControles()
        col.ColorearFormulario(Me)

        ' Passes the designer Width and Height as the starting size, together with the primary
        ' screen's working area, which excludes the taskbar. The final argument is True.
        Principal.tam.CambiarTamaño(Me, Width, Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

    ''' <summary>
    ''' Both ByRef outputs are cleared first. When no row is found, or anything throws, the caller
    ''' gets empty strings back, not its old values.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        ' The connection string is built around Application.StartupPath, so the database file is
        ' found relative to the executable's folder, not the current directory.
        Dim cadena As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(35792) + System.Windows.Forms.Application.StartupPath + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(68479)
        Try

            Dim con As New OleDb.OleDbConnection(cadena)

            con.Open()

            Dim bd As ConexionNet = New ConexionNet(con)

            Dim drd As DataTableReader = bd.ConsultaBD_DataTableReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(68636))

            ' Only the first row of the query is used. If there are no rows, disco and procesador
            ' stay empty.
            If drd.Read Then
                disco = drd(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(68697))
                procesador = drd(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(68708))
            End If

            con.Close()
        Catch ex As Exception
            ' Any exception from building the connection, opening it, querying or converting
            ' fields ends up here. It starts a file located under the startup folder, and the
            ' outputs keep whatever values they held when the error occurred.
            Process.Start(System.Windows.Forms.Application.StartupPath + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(149938))
        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components exists only when the designer added components that need disposing. The
            ' Finally block makes sure the base form is disposed even if this call throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
