Imports System.Drawing
Imports Ionic.Zip
Imports ConexionBD
Imports Avisos
Imports Redimensionar
Imports System.Data.SqlClient
Imports Utilidades
Imports PanelTactil
Imports NivelesAcceso
Imports EnvioEmail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_ConfiguracionGeneral
    Inherits System.Windows.Forms.Form

    Private _database As ConexionBD.ConexionBD
    ''' <summary>
    ''' Starting version text, read from the encoded string table; the constructor replaces it when
    ''' the connection string contains either of two markers.
    ''' </summary>
    Private _version As String = App.Resources.StringTable.ReadEncodedString(2709)
    Private _colorScheme As Redimensionar.Colorear

    Private _utilities As Utilidades1

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents lblIDFiscal As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents group_otros As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Group_logo As System.Windows.Forms.GroupBox
    Friend WithEvents PicLogoGrati As System.Windows.Forms.PictureBox
    Friend WithEvents Group_datosempresa As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents panelBanderas As PanelTactil.PanelTactil
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPais As System.Windows.Forms.Label
    Friend WithEvents objpanel_Bandera As PanelTactil.ObjetoPanel

    Private _panelState As BannerItem
    ''' <summary>
    ''' This is read once per form instance, and any non-zero value counts as loaded.
    ''' </summary>
    Private _configuracionCargada As Boolean = App.Resources.EmbeddedBlob.ReadInt32(17616) <> 0
    Private _defaultColor As Color = System.Drawing.Color.Yellow

    ''' <summary>
    ''' Both arguments are stored before InitializeComponent, because the colouring step and the
    ''' version checks later in the constructor read _database, and the colouring step also reads
    ''' _ut.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1)
        _database = _bd
        _utilities = _ut

        InitializeComponent()

        Dim redimen As New Redimensionar.Redimensionar
        ' The form is scaled from its designed width and height to the primary screen's working
        ' area. This runs after InitializeComponent so that the controls it resizes already exist.
        redimen.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' The colour scheme is built from the open connection plus the utilities' disk number and
        ' proc values. ColorearFormulario then applies it to this form, after resizing.
        _colorScheme = New Redimensionar.Colorear(_database.conexion, _ut.disco_num, _ut.proc)
        _colorScheme.ColorearFormulario(Me)


        ' The connection string is upper-cased before the Contains test, so how the connection
        ' string itself is cased does not affect the match.
        If UCase(_database.conexion.ConnectionString).Contains(App.Resources.StringTable.ReadEncodedString(2734)) Then
            _version = App.Resources.StringTable.ReadEncodedString(1603)
        End If
        ' Both checks always run, so a connection string that matches both leaves the second
        ' version in place.
        If UCase(_database.conexion.ConnectionString).Contains(App.Resources.StringTable.ReadEncodedString(2775)) Then
            _version = App.Resources.StringTable.ReadEncodedString(2822)
        End If

        ' CargarIdiomas runs last, once the form has been sized, coloured and its version text
        ' chosen.
        CargarIdiomas()

    End Sub

End Class
