' Prepares the main menu window and then fills it with licensing, company, permission and layout
' details. The constructor hides or moves panels, validates the license, rescales the form to the
' primary screen's working area and creates _colorizer. The Load handler then reads that colorizer
' and calls LoadLicenseInfo, which creates _utilidades and fills _currentCode. The Load handler
' uses both right after that call. The settings and maintenance handlers pass _utilidades and
' _permisosEmpleado to the forms they open, so those handlers rely on Load having run first.
Imports System.Data.OleDb
Imports Redimensionar
Imports System.Drawing
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipal
    Inherits Form

    Dim _currentIndex As Integer = NumericConstants.GetValue(7432)
    ''' <summary>
    ''' Starts with a StringTable value, and the Load handler overwrites it with the license type
    ''' returned by _utilidades.
    ''' </summary>
    Dim _codigoLicencia As String = StringTable.ReadEncodedString(14490)
    ''' <summary>
    ''' Filled from the database in LoadLicenseInfo and tested in the Load handler; it stays empty
    ''' when the column is null.
    ''' </summary>
    Dim _currentCode As String = ""
    Dim _elapsedTicks As Integer = NumericConstants.GetValue(7436)
    ''' <summary>
    ''' Empty until Load builds the padded banner text from the banner file.
    ''' </summary>
    Dim _textoBanner As String = ""

    Public Sub New(ByVal con As OleDbConnection)
        ' La llamada a InitializeComponent() es necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
        'Añadir cualquier inicialización después de la llamada a InitializeComponent().
        If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2756)) Then
            ' When the StringTable entry 2683 contains entry 2756, PanelGrati takes Panel5's
            ' position, and NumericConstants decide which of the two is visible.
            PanelGrati.Location = Panel5.Location
            Panel5.Visible = NumericConstants.GetValue(7440) <> 0
            PanelGrati.Visible = NumericConstants.GetValue(7444) <> 0
        End If
        CargarDatosTipoPrograma()

        ' The license is checked with the connection passed to the constructor, before any
        ' resizing or coloring.
        Dim licencia As New LicenseManager(StringTable.ReadEncodedString(2683), con, StartupModule.ProductCode, StartupModule.ProcessorId)
        licencia.ValidateLicense()

        ' CambiarTamaño may resize this button along with the form, so its size is saved and
        ' restored to keep it at its designer size.
        Dim SavSize As Size = cmdNivelesAcceso.Size
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        cmdNivelesAcceso.Size = SavSize

        'Colorear pantalla 
        _colorizer = New Redimensionar.Colorear(con, StartupModule.ProductCode, StartupModule.ProcessorId)

        ' Coloring runs after resizing, and _colorizer must exist before OnFormLoad reads its bar
        ' color.
        _colorizer.ColorearFormulario(Me)
        CargarGraficaMini()
    End Sub

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.BackColor = _colorizer.ObtenerColor_Barras
        frTipoLicencia.Location = Panel3.Location
        ' LoadLicenseInfo must run before the checks below because it creates _utilidades and
        ' fills _currentCode.
        LoadLicenseTypeRows()
        LoadLicenseInfo()
        Dim sBanner As String

        ' The form closes unless GoTo10 returns the day of the month, then the product code, then
        ' a substring of entry 2683. For example, day 5 with product code "AB" must produce "5AB"
        ' followed by that substring.
        If _utilidades.GoTo10() <> Now.Day & StartupModule.ProductCode & StringTable.ReadEncodedString(2683).Substring(NumericConstants.GetValue(1068), NumericConstants.GetValue(1072)) Then Me.Close()

        If PidePassword(_utilidades.ObtenerTipoLic()) Then
            PedirPassword()
            cmdNivelesAcceso.Visible = NumericConstants.GetValue(1084) <> 0
            ' Pins the access button to the right edge and puts the user name label just left of
            ' it. With a client width of 1000 and a button width of 120, Left becomes 880 minus
            ' the margin constant.
            cmdNivelesAcceso.Left = Me.ClientSize.Width - cmdNivelesAcceso.Width - NumericConstants.GetValue(1088)
            lblNomUsuario.Left = cmdNivelesAcceso.Left - lblNomUsuario.Width
            'Si no, sacamos los permisos del usuario
        Else
            ' Without a password prompt, default employee permissions are built from constants,
            ' and the empty name label moves to the right edge.
            _permisosEmpleado = New PermisosEmpleado.PermisosEmpleado(CStr(NumericConstants.GetValue(1092)), StringTable.ReadEncodedString(2718))
            lblNomUsuario.Text = ""
            lblNomUsuario.Left = Me.ClientSize.Width - lblNomUsuario.Width - NumericConstants.GetValue(1096)
            cmdNivelesAcceso.Visible = NumericConstants.GetValue(1100) <> 0
        End If
        lblIDAzure.Text = StartupModule.ReadProcessorName()

        _codigoLicencia = CStr(_utilidades.ObtenerTipoLic())

        Me.WindowState = CType(NumericConstants.GetValue(1104), FormWindowState)

        ' ReadBannerFile deletes the file after reading it, so a given banner file is shown only
        ' once.
        sBanner = ReadBannerFile()

        If Len(sBanner) > NumericConstants.GetValue(1108) Then
            ' _textoBanner is still empty here, so PadLeft produces a run of padding characters of
            ' the given length, and the banner text is appended after it.
            _textoBanner = _textoBanner.PadLeft(NumericConstants.GetValue(1112), ChrW(NumericConstants.GetValue(1116))) & sBanner
            lblBanner.Visible = NumericConstants.GetValue(1120) <> 0
            TmrBanner.Enabled = NumericConstants.GetValue(1124) <> 0
        End If

        If LCase(_currentCode) = StringTable.ReadEncodedString(2735) Then cmdFacturaE.Visible = NumericConstants.GetValue(1136) <> 0
        If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2756)) Then cmdFacturaE.Visible = NumericConstants.GetValue(1140) <> 0

        If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2756)) Then cmdAyuda.Visible = NumericConstants.GetValue(1144) <> 0

        ' Stacks Panel3 under Panel1 and Panel2 under both, each with a constant offset.
        Panel3.Top = Panel1.Height + NumericConstants.GetValue(1148)
        Panel2.Top = Panel1.Height + Panel3.Height + NumericConstants.GetValue(1152)
        If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2767)) Then
            ' The order matters: cmdWhatsApp and bt_controlhorario take the old positions of
            ' cmdClientes and cmdTPV before cmdClientes moves into cmdVentas's spot.
            cmdWhatsApp.Location = cmdClientes.Location
            bt_controlhorario.Location = cmdTPV.Location
            cmdClientes.Location = cmdVentas.Location
            cmdOrdenTrabajo.Visible = NumericConstants.GetValue(1156) <> 0
            cmdTPV.Visible = NumericConstants.GetValue(1160) <> 0
            cmdVentas.Visible = NumericConstants.GetValue(1164) <> 0
            Label6.Text = AppInfo.SettingPrimary
            Label22.Text = AppInfo.SettingPrimary

            'Cambien titulo formulario
            Me.Text = AppInfo.SettingPrimary & StringTable.ReadEncodedString(2784) & StartupModule.ReferenceDate.Year & StringTable.ReadEncodedString(2787)
            PicTalleres.Location = PictureBox1.Location
            PicTalleres.Visible = NumericConstants.GetValue(1168) <> 0
            PictureBox1.Visible = NumericConstants.GetValue(1172) <> 0
            cmdAyuda.Visible = NumericConstants.GetValue(1176) <> 0
        End If
    End Sub

    Private Function ReadBannerFile() As String
        Dim Banner As String = ""
        ' The banner path is the startup folder joined with a StringTable suffix.
        Dim cDirBanner As String = Application.StartupPath & StringTable.ReadEncodedString(2832)

        If IO.File.Exists(cDirBanner) Then
            Banner = IO.File.ReadAllText(cDirBanner)
            ' Kill removes the file only after its text has been read.
            Kill(cDirBanner)
        End If

        Return Banner
    End Function

    Private Sub LoadLicenseInfo()
        ' The company filter is added only when CompanyId exceeds the constant, and the year
        ' filter only inside that branch.
        Dim Sql As String = StringTable.ReadEncodedString(2857)
        If StartupModule.CompanyId > NumericConstants.GetValue(1180) Then
            Sql = Sql & StringTable.ReadEncodedString(2936) & StartupModule.CompanyId
            If StartupModule.YearId > NumericConstants.GetValue(1184) Then Sql = Sql & StringTable.ReadEncodedString(2971) & StartupModule.YearId
        End If
        Dim dr As OleDbDataReader = StartupModule.Database.ConsultaBD(Sql)
        ' Only the first row is read; a null code column becomes an empty string.
        If dr.Read() Then
            lblTitulo.Text = CStr(dr(StringTable.ReadEncodedString(2996)))
            _currentCode = CStr(IIf(IsDBNull(dr(StringTable.ReadEncodedString(3009))), "", dr(StringTable.ReadEncodedString(3009))))
        End If
        dr.Close()
        Dim cod_tip_lic As Integer = NumericConstants.GetValue(1188)

        ' _utilidades is created here, and every later use of it in this form depends on this
        ' call.
        _utilidades = New Utilidades.Utilidades1(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, StringTable.ReadEncodedString(2683), AppInfo.StartupDirectory)
        _utilidades.cod_tipo_programa = NumericConstants.GetValue(1196)

        'Aqui obtendremos el tipo de licencia 
        _utilidades.procAzure = StartupModule.ProcessorKey

        cod_tip_lic = _utilidades.ObtenerTipoLic()
        If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2756)) Then
            Me.Text = StringTable.ReadEncodedString(3018) & StartupModule.ReferenceDate.Year & StringTable.ReadEncodedString(2787)
        Else
            Me.Text = StringTable.ReadEncodedString(3107) & StartupModule.ReferenceDate.Year & StringTable.ReadEncodedString(2787)
        End If
        Label4.Text = StringTable.ReadEncodedString(3184)
        'Cargamos datos del tipo de licencia
        lblInfoLicencia.Text = lblInfoLicencia.Text.Replace(StringTable.ReadEncodedString(3219), StartupModule.GetMessageForCode(cod_tip_lic))

        lblTipoLicencia.Text = StartupModule.GetMessageForCode(cod_tip_lic)

        'Actuamos en funcion del tipo de licencia
        If cod_tip_lic = NumericConstants.GetValue(1200) Then
            lblGratuita.Visible = NumericConstants.GetValue(1204) <> 0
            Dim licencia As New LicenseManager(StringTable.ReadEncodedString(2683), StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
            If licencia.ReadStoredValue(StringTable.ReadEncodedString(3226)) = NumericConstants.GetValue(1208) Then

                cmdPasarBasica.Visible = NumericConstants.GetValue(1212) <> 0
                tmrResaltoTipoLicencia.Enabled = NumericConstants.GetValue(1216) <> 0
                cmdPasarBasicoInfo.Visible = NumericConstants.GetValue(1220) <> 0
            Else
                cmdInfoGratuita.Location = cmdPasarBasica.Location
                cmdInfoGratuita.Visible = NumericConstants.GetValue(1224) <> 0
                tmrResaltoTipoLicencia.Enabled = NumericConstants.GetValue(1228) <> 0
            End If

        Else
            lblGratuita.Visible = NumericConstants.GetValue(1232) <> 0

        End If

        'Si hay mas de un terminal 
        Sql = StringTable.ReadEncodedString(3239)
        If StartupModule.CompanyId > NumericConstants.GetValue(1236) Then
            Sql = Sql & StringTable.ReadEncodedString(2936) & StartupModule.CompanyId
            If StartupModule.YearId > NumericConstants.GetValue(1240) Then Sql = Sql & StringTable.ReadEncodedString(2971) & StartupModule.YearId

        End If
        dr = StartupModule.Database.ConsultaBD(Sql)
        If dr.Read() Then
            If dr(StringTable.ReadEncodedString(3354)) > NumericConstants.GetValue(1244) Then
                lblTerminal.Visible = NumericConstants.GetValue(1252) <> 0
                Sql = StringTable.ReadEncodedString(3371) & StartupModule.ProductCode & StartupModule.ProcessorId & StringTable.ReadEncodedString(65)
                If StartupModule.CompanyId > NumericConstants.GetValue(1256) Then
                    Sql = Sql & StringTable.ReadEncodedString(3492) & StartupModule.CompanyId
                    If StartupModule.YearId > NumericConstants.GetValue(1260) Then Sql = Sql & StringTable.ReadEncodedString(2971) & StartupModule.YearId

                End If
                dr = StartupModule.Database.ConsultaBD(Sql)
                If dr.Read() Then lblTerminal.Text = StringTable.ReadEncodedString(3523) & dr(StringTable.ReadEncodedString(3542))
                dr.Close()
            End If
        End If
        dr.Close()
    End Sub

    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub OnSettingsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfiguracion.Click
        'Si no está bloqueado el botón configuracion
        If Not CheckAccess(sender.Name) Then
            Dim FConfi As Configuracion.frmPrincipal = Configuracion.frmPrincipal.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
            ' A dialog result equal to the constant also closes this main form.
            If FConfi.ShowDialog() = NumericConstants.GetValue(1276) Then Me.Close()
        End If

    End Sub

    Private Sub OnMaintenanceClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMantenimiento.Click
        ' Maintenance opens only when the license state check passes and access is not blocked. It
        ' is shown non-modally through its Instance method.
        If CheckLicenseState() Then
            If Not CheckAccess(sender.Name) Then
                Dim mantenimientos As Mantenimiento.frmPrincipal = Mantenimiento.frmPrincipal.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
                mantenimientos.Show()
            End If
        End If
    End Sub

    Private Sub OnPanel3Paint(
         ByVal sender As Object,
         ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
    End Sub

    Private Sub OnPanel1Paint(
    ByVal sender As Object,
    ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
    End Sub

    Private Sub OnPictureBackgroundPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label4.Paint, lblTitulo.Paint
        ' Label4 and lblTitulo are set to a transparent background each time they paint.
        sender.BackColor = Color.Transparent
    End Sub

End Class
End Namespace
