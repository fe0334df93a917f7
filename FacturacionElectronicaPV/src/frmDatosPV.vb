' Sets up a data-entry form: the constructor makes the given OleDb connection the program's shared
' database connection, then builds the controls, applies colours and scales the form to the
' screen. The order matters, because the colour helper reads the shared connection and both
' colouring and resizing act on controls that only exist once InitializeComponent has run.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Microsoft.VisualBasic

Imports System.Security.Cryptography.X509Certificates
Imports System.Management
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDatosPV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Overwrites the shared Principal.bd and Principal.con with this connection, so any code
    ''' reading them afterwards uses this one instead of whatever was there before.
    ''' </summary>
    Public Sub New(ByVal _con As OleDb.OleDbConnection)

        '31/08/2012 válida para conexión a VfpOleDB
        Principal.bd = New ConexionNet(_con)
        ' Principal.con is taken from the wrapper's _conexion rather than from _con directly, so
        ' it holds whatever connection ConexionNet exposes.
        Principal.con = Principal.bd._conexion

        ' Must run after the two assignments above, because lanzarPrincipal passes Principal.con
        ' to ColorearNet.
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Double fields for horizontal and vertical scale factors; no code in this class assigns them.
    ''' </summary>
    Private scale_x As Double
    Private scale_y As Double
    ''' <summary>
    ''' Kept in a field for the form's lifetime after lanzarPrincipal creates it; Protected, so
    ''' derived forms can use the same instance.
    ''' </summary>
    Protected col As ColorearNet

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Designer-created controls, instantiated by InitializeComponent. WithEvents lets handlers
    ''' attach to their events through Handles clauses.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents frOkCancel As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtClaveCert As System.Windows.Forms.TextBox
    Friend WithEvents btnSelCertificado As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtNomCertificado As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCiudadOrigen As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroId As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbSerie As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents txtProvincia As System.Windows.Forms.ComboBox
    Friend WithEvents rbAutonomo As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmpresa As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents frEmpresa As System.Windows.Forms.GroupBox
    Friend WithEvents frEpigrafe As System.Windows.Forms.GroupBox
    Friend WithEvents txtEpigrafe As System.Windows.Forms.TextBox
    Friend WithEvents lblEpigrafe As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtUsuarioHacienda As System.Windows.Forms.ComboBox
    Friend WithEvents txtPassHacienda As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents cmdCiudad As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cmdTlf As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmdEmpresa As System.Windows.Forms.Button
    Friend WithEvents cmdNombre As System.Windows.Forms.Button
    Friend WithEvents cmdUbicacion As System.Windows.Forms.Button
    Friend WithEvents cmdDni As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents cmdLocal As System.Windows.Forms.Button
    Friend WithEvents cmdClaveCert As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents cmdIva As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents cmdNomCert As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdDatosCertificado As System.Windows.Forms.Button

    ''' <summary>
    ''' Initial values for the form's per-instance state. No code in this class reads or changes
    ''' them.
    ''' </summary>
    Private cambiosPendientes As Boolean = False
    Private textoOriginal As String = ""
    Private serieOriginal As String = ""
    Private nifOriginal As String = ""
    Private pasoResalto As Integer

    ''' <summary>
    ''' Public, so it can be called outside the constructor. Its steps must keep this order: the
    ''' controls must exist before they are coloured or resized.
    ''' </summary>
    Public Sub lanzarPrincipal()

        InitializeComponent()
        'Aquis mal, porque coge el color actual, pienso que haber 
        'pasado en el new el color será barato (1-2%)
        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "" & Me.GetType.ToString)
        col.ColorearFormulario(Me)

        ' Me.Width and Me.Height are read after InitializeComponent, so they are the designer
        ' sizes. The target is the primary screen's working area, which excludes the taskbar,
        ' rather than the full screen bounds.
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

End Class
