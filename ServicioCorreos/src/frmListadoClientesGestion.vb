' Sets up a client-listing form for a mail-sending service. The constructor takes a database
' wrapper and utilities, and stores the connection, mail subject, environment and SQL text in
' fields. It then sizes and colors the form to match the screen and the application theme. The
' database kind is worked out from the connection string before the flag image loads, and the
' theme colors are read only after the colorizer has been built.
Imports System.Data.OleDb
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmListadoClientesGestion
    Inherits System.Windows.Forms.Form

    Friend Connection As OleDbConnection
    Friend _secondaryConnection As OleDbConnection
    Friend _resizer As Redimensionar.Redimensionar
    Friend _colorizer As Redimensionar.Colorear
    Friend Utils As Utilidades.Utilidades1
    ''' <summary>
    ''' Holds "Ixvovel" or "Lorratix_18" depending on the connection string, and stays Nothing when
    ''' neither marker appears.
    ''' </summary>
    Friend _databaseKind As String
    Friend _borderColor As System.Drawing.Color
    Friend _textColor As System.Drawing.Color
    Friend _initialState As Integer = 2
    Friend _activeFilter As String
    Friend EntornoActual As String

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Label13 As Label
    Friend WithEvents txtNomCorreo As TextBox
    Friend WithEvents lblRegistrosBD As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtContarEnvios As TextBox
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents Email As DataGridViewTextBoxColumn
    Friend WithEvents Programa As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents envios As DataGridViewTextBoxColumn
    Friend WithEvents Enviar As DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As Panel
    Friend WithEvents rbSolver As RadioButton
    Friend WithEvents rbMelsarex As RadioButton
    Friend WithEvents rbTPV As RadioButton
    Friend WithEvents lblPendiente As Label

    Private TipoProgramaSeleccionado As String = ""
    Private FiltroEnvios As String = ""

    Private _database As ConexionBD.ConexionBD

    Private PlantillaCorreo As String
    Private RemitenteCorreo As String
    Private ListaDestinatarios As New List(Of String)
    Private AsuntoCorreo As String
    Private FirmaCorreo As String = ""

    ''' <summary>
    ''' Kept as text, so CStr(False) stores the string "False".
    ''' </summary>
    Private _attachmentFlag As String = CStr(False)

    Private _sqlText As String

    Private _clientData As DataSet

    Private _sentCount As Integer = 0

    Private _pageSize As Integer = 15

    Private ClaveServicio As String = "YOUR_SERVICE_KEY"

    Private EnviadorCorreo As EnviarCorreo

    Friend WithEvents mThreadCarga As Thread

    Private _isLoading As Boolean

    Private _batchSizeText As String = CStr(1000)

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                   ByVal _sql As String,
                   ByVal importevisible As Boolean, ByVal visitasvisible As Boolean,
                   ByVal titulo As String, ByVal _nombre_plantilla As String, ByVal _tipo As String)

        _database = _bd
        Utils = _ut
        Connection = _database.conexion
        AsuntoCorreo = _nombre_plantilla
        EntornoActual = _tipo

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Dim redimensionador As New Redimensionar.Redimensionar
        ' Scales the form from its designed width and height to the primary screen's working area,
        ' which leaves out the taskbar.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height,
          Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)


        _colorizer = New Redimensionar.Colorear(
          _database.conexion, Utils.disco_num,
          Utils.proc)
        _colorizer.ColorearFormulario(Me)


        ' UCase makes the substring match case-insensitive, and the first marker found wins, so a
        ' string containing both is treated as Ixvovel.
        If UCase(_database.conexion.ConnectionString).Contains("IXVOVEL") Then
            _databaseKind = "Ixvovel"
        ElseIf UCase(_database.conexion.ConnectionString).Contains("ANSI") Then
            _databaseKind = "Lorratix_18"
        End If

        LoadFlagImage()

        _textColor = _colorizer.Obtenercolorletra
        ' Read after InitializeComponent, because cmd_Salir only exists once the designer code has
        ' created it; this keeps the button's border color as it is at this point.
        _borderColor = cmd_Salir.FlatAppearance.BorderColor

        ' The constructor only stores this SQL text and does not run it.
        _sqlText = _sql

        lblTitulo.Text = titulo

    End Sub


End Class
