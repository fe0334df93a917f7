' Shows a notice about the certificate used for TicketBAI or VeriFactu and displays its expiry
' date. The constructor stores the connection, sets shared state (disco_num, procesador, bd,
' tipo_programa), builds and scales the form, then translates it. The Load handler picks the
' active system and reads that system's certificate.
Imports System.Threading.Thread
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports System.IO
Public Class frmAvisoCertificado

    'Iniciamos la conexion
    Private con As OleDb.OleDbConnection

    Private _cColores As ColorearNet
    Private _IdiomaActual As String
    Private _IdiomasNet As IdiomasNet
    Private _RedimensionarNet As RedimensionarNet

    Sub New(ByVal _con As OleDb.OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size)
        Me._IdiomaActual = My.Resources.str_pos
        Principal.disco_num = disco_num
        Principal.procesador = procesador
        Me.con = _con
        ' Creates the shared bd wrapper only if none exists, so an existing one is reused.
        If bd Is Nothing Then bd = New ConexionNet(con)
        Me._IdiomaActual = _idioma
        Me._cColores = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName().Name + My.Settings.Version + Me.GetType.ToString)
        Me._RedimensionarNet = New RedimensionarNet(con, disco_num, procesador)
        Me.lanzarPrincipal(tamaño, posicion)
        Me.ponerIdiomas()
        Me.Text = Me.lblTitulo.Text
    End Sub

    Private Sub ponerIdiomas()
        ' Translation runs only for a non-default language and must follow InitializeComponent so
        ' the controls exist.
        If Me._IdiomaActual <> My.Resources.str_pos Then
            _IdiomasNet = New IdiomasNet
            _IdiomasNet.TraducirFormulario(con, Me)
        End If
    End Sub

    Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        Me._cColores.ColorearFormulario(Me)
        ' Scales the form from its designer size to the size passed by the caller.
        Me._RedimensionarNet.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        tipo_programa = obtenerNombreBD()
        tipo_programa = tipo_programa.ToLower
    End Sub

    Public Function obtenerNombreBD() As String
        Dim bd As String = ""
        ' Takes the file name before the first dot, so "C:\data\Tienda.mdb" gives "Tienda". Server
        ' connections use Database instead.
        bd = Split(Path.GetFileName(Me.con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains(My.Resources.str_server) = True Or LCase(con.ConnectionString).Contains(My.Resources.str_servidor) = True Then
            bd = Me.con.Database
        End If
        Return UCase(bd)
    End Function

    Private Sub frmAvisoCertificado_Load(sender As Object, e As EventArgs) Handles Me.Load
        BackColor = _cColores.ObtenerColor_Barras

        ' VeriFactu takes precedence. Label texts are rewritten by replacing the system name,
        ' which works because Load runs after the constructor's translation.
        If TieneActivadoVeriFactu(bd) Then
            lblTitulo.Text = lblTitulo.Text.Replace("TicketBAI", "VeriFactu")
            Me.Text = lblTitulo.Text
            Label1.Text = Label1.Text.Replace("TBAI", "VeriFactu")
            Label4.Text = Label4.Text.Replace("TicketBAI", "VeriFactu")
            CargarDatosVeriFactu(bd)
            lblCaducidad.Text = ObtenerFechaCaducidadCertificado(NombrecertificadoVeriFactu, claveCertificadoVeriFactu)
        Else
            CargarDatosTicketBai(bd)
            lblCaducidad.Text = ObtenerFechaCaducidadCertificado(NombrecertificadoTicketbai, claveCertificadoTicketbai)
        End If


    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
End Class
