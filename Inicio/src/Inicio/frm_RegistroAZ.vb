' A license registration form whose two constructors store a database connection, a database path
' and key parts, then both call lanzarPrincipal to build the controls, scale them to the screen,
' choose a mode from the connection string and apply a color scheme. The key parts go into
' TrialLicense members reached through the type name, so they are shared beyond this form
' instance. The connection must be set before lanzarPrincipal runs, because that method reads its
' ConnectionString.
Imports System.Data.OleDb
Imports Licensing.StartupModule
Imports System.Threading
Imports Licensing
Imports Licensing.StringTable

Namespace Inicio
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_RegistroAZ
    Inherits System.Windows.Forms.Form

    Dim _connection As OleDbConnection
    Dim _databasePath As String
    ''' <summary>
    ''' Default mode, kept unless one of the connection-string tests in lanzarPrincipal matches.
    ''' </summary>
    Dim _appMode As String = ReadEncodedString(25679)
    Private _procedureKey As String
    Private _hashedKey As String = ""
    ''' <summary>
    ''' Boolean settings come from encoded integers, where any nonzero value means True.
    ''' </summary>
    Dim _isNumberEntryEnabled As Boolean = NumericConstants.ReadEncodedInteger(16948) <> 0
    Dim _clickCount As Integer = NumericConstants.ReadEncodedInteger(16952)
    Dim _isSecondaryEnabled As Boolean = NumericConstants.ReadEncodedInteger(16956) <> 0
    Dim _machineCode As String = ""
    Dim _licenseType As String = ""
    Private _licenseUtils As Utilidades.Utilidades1
    Dim _isAutoMode As Boolean = NumericConstants.ReadEncodedInteger(16960) <> 0
    Dim _inputText As String = ""
    Dim _outputText As String = ""
    Dim _statusText As String = ""
    Private _workerThread As Thread
    Private _colorScheme As Redimensionar.Colorear

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdRecuperacion As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdRegistrar As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdCondiciones As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAvisoHora As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSolicitar As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents frInsertarRegistro As System.Windows.Forms.Panel
    Friend WithEvents frConfirmacion As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' The key parts are written to TrialLicense before _procedureKey is built, because the
    ''' concatenation reads TrialLicense.KeyPart back.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal procAzure As String, Optional ByVal _IntroducirNumero As Boolean = False)
        Me._connection = conexion
        Me._databasePath = disco
        TrialLicense.KeyPart = proc
        TrialLicense.DatabaseSuffix = procAzure
        ' Plain concatenation with no separator, so disco "D" and proc "P" give "DP".
        Me._procedureKey = _databasePath & TrialLicense.KeyPart

        ' The optional argument replaces the field's initial value, so callers that omit it get
        ' False.
        Me._isNumberEntryEnabled = _IntroducirNumero
        Call lanzarPrincipal()
    End Sub
    Public Sub New()
        ' Without injected arguments, the path and both key parts come from the encoded string
        ' table.
        _databasePath = ReadEncodedString(27541)
        TrialLicense.KeyPart = ReadEncodedString(27562)
        TrialLicense.DatabaseSuffix = ReadEncodedString(27583)
        _procedureKey = _databasePath & TrialLicense.KeyPart

        _isNumberEntryEnabled = NumericConstants.ReadEncodedInteger(16980) <> 0
        ' Unlike the other constructor, this one hands the still-unassigned field to StartupModule
        ' for connection setup.
        StartupModule.SelectDatabaseFile(_connection)

        Call lanzarPrincipal()
    End Sub
    Public Sub lanzarPrincipal()
        ' Controls must exist first, since resizing, coloring and the Label1 setting below all act
        ' on them.
        Call InitializeComponent()
        Dim MiProperty As New Redimensionar.Redimensionar
        ' Passes the form's current size together with the primary screen's working area, which
        ' excludes the taskbar, so the form can be fitted to that area.
        MiProperty.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' The comparison is case-insensitive only on the connection-string side, because just that
        ' side is upper-cased.
        If UCase(_connection.ConnectionString).Contains(ReadEncodedString(23000)) Then
            _appMode = ReadEncodedString(23041)
        ElseIf UCase(StartupModule.Database.conexion.ConnectionString).Contains(ReadEncodedString(23070)) Then
            _appMode = ReadEncodedString(2756)
        End If

        ' The color scheme is built from this form's connection, its database path and
        ' StartupModule.ProcessorId, and is kept in a field after being applied.
        _colorScheme = New Redimensionar.Colorear(_connection, _databasePath, StartupModule.ProcessorId)
        Call _colorScheme.ColorearFormulario(Me)
        Label1.AutoSize = NumericConstants.ReadEncodedInteger(14764) <> 0

    End Sub
End Class
End Namespace
