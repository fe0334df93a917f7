' Defines the fields and constructor of a Windows Forms form whose controls include panels,
' labels, combo boxes, text boxes, radio buttons, picture boxes, a timer and a touch panel from
' the PanelTactil library. The constructor stores a database connection, a disc number and a
' process name in private fields, then calls InitializeComponent. Several fields start from values
' read through Licensing lookups, and these initializers run when the form is constructed.
Imports ConexionBD
Imports System.Web.HttpUtility
Imports System.Web
Imports PanelTactil

Namespace Inicio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Presentacion
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Assigns the three arguments before InitializeComponent, so the fields already hold the
    ''' caller's values while the designer setup runs.
    ''' </summary>
    Sub New(ByVal _Bd As ConexionBD.ConexionBD, ByVal _disco_num As String, ByVal _proc As String)
        MyBase.New()

        _discoNumber = _disco_num
        _processName = _proc
        _database = _Bd
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set only by the constructor; the connection object comes from the caller rather than being
    ''' created by the form.
    ''' </summary>
    Private _discoNumber As String
    Private _processName As String
    Private _database As ConexionBD.ConexionBD

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents frConfInicial As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frIdioma As System.Windows.Forms.Panel
    Friend WithEvents cbIdioma As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents frImagenesMarquesina As System.Windows.Forms.Panel
    Friend WithEvents pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdContinuar As System.Windows.Forms.Button
    Friend WithEvents tmrMovMarquesina As System.Windows.Forms.Timer
    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents txt_Nombre As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents txt_Email As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents opt2Dec As System.Windows.Forms.RadioButton
    Friend WithEvents opt0Dec As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents cbImpuesto As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbMoneda As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_Pais As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picBanderaSel As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Uses the touch panel type from the imported PanelTactil library instead of a standard Panel.
    ''' </summary>
    Friend WithEvents panelBanderas As PanelTactil.PanelTactil
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblSitioDescarga As System.Windows.Forms.Label
    Friend WithEvents txtOtrasDescargas As System.Windows.Forms.TextBox
    Friend WithEvents optOtrasDescargas As System.Windows.Forms.RadioButton
    Friend WithEvents cbSitioDescarga As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

    ''' <summary>
    ''' VB runs these initializers after MyBase.New and before the rest of the constructor body, so
    ''' both strings are read once for each form instance.
    ''' </summary>
    Dim _cargo As String = Licensing.StringTable.ReadEncodedString(33789)
    Dim _direccion As String = Licensing.StringTable.ReadEncodedString(35287)

    ''' <summary>
    ''' These two PictureBox instances are separate from the designer's pic1 and pic2 controls and
    ''' are created with the form.
    ''' </summary>
    Dim _firstPictureBox As New PictureBox
    Dim _secondPictureBox As New PictureBox

    ''' <summary>
    ''' Stays Nothing until code assigns a FlagEntry.
    ''' </summary>
    Dim _source As FlagEntry
    ''' <summary>
    ''' Starts as yellow unless code assigns another color.
    ''' </summary>
    Private _highlightColor As Color = System.Drawing.Color.Yellow
    Friend WithEvents objpanel_Bandera As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' The flag is True for any nonzero integer returned by the lookup, so 0 gives False and 1 or
    ''' -1 give True.
    ''' </summary>
    Private _isFlagEnabled As Boolean = Licensing.NumericConstants.ReadEncodedInteger(21776) <> 0
#End Region
End Class
End Namespace
