' Sets up the main window when it loads. LoadLicenseInfo runs first: it reads the title and
' terminal data from the database and creates the _utilities object that the rest of
' HandleFormLoad depends on. HandleFormLoad then compares a value from _utilities with one built
' from the current day and the product code, and asks the form to close if they differ. It then
' sets up the user, version, licence and banner labels, and moves or hides buttons depending on
' the configuration string.
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Eventos Pantalla"

    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This must come first, because it creates _utilities, which the check below and the
        ' licence-type read further down both use.
        LoadLicenseInfo()

        ' The expected value is built fresh on each load: the current day of the month, then the
        ' product code, then part of a configured string. The value from _utilities therefore has
        ' to match for today's date.
        If _utilities.GoTo10() <> Date.Now.Day.ToString & StartupModule.ProductCode & StringTable.ReadEncodedString(2683).Substring(NumericConstants.GetValue(11644), NumericConstants.GetValue(11648)) Then
            Me.Close()
        End If
        '---------------------------------------------------------------------------------------------------------------------------
        ' mostramos el nombre de usuario
        '---------------------------------------------------------------------------------------------------------------------------
        If PidePassword() Then
            ' When a password is required, the access-levels button is right-aligned and the
            ' user-name label sits directly to its left. For example, with an 800-pixel client
            ' width, a 100-pixel button and a margin m, the button's Left is 700 − m, and a
            ' 150-pixel label starts at 550 − m.
            PedirPassword()

            cmdNivelesAcceso.Visible = NumericConstants.GetValue(11660) <> 0

            cmdNivelesAcceso.Left = Me.ClientSize.Width - cmdNivelesAcceso.Width - NumericConstants.GetValue(11664)
            lblNomUsuario.Left = cmdNivelesAcceso.Left - lblNomUsuario.Width
        Else
            ' Without a password, a permissions object is built from fixed values, and the
            ' user-name label is cleared and right-aligned on its own.
            _employeePermissions = New PermisosEmpleado.PermisosEmpleado(CStr(NumericConstants.GetValue(11668)), StringTable.ReadEncodedString(2718))
            lblNomUsuario.Text = ""
            lblNomUsuario.Left = Me.ClientSize.Width - lblNomUsuario.Width - NumericConstants.GetValue(11672)
            lblUsuario.Text = StringTable.ReadEncodedString(2718)
            cmdNivelesAcceso.Visible = NumericConstants.GetValue(11676) <> 0
        End If
        '---------------------------------------------------------------------------------------------------------------------------
        ' sustituimos el programa
        '---------------------------------------------------------------------------------------------------------------------------
        lblPrograma.Text = AppInfo.SettingPrimary

        ' sustituimos la versión y los datos de la licencia
        lblVersion.Text = lblVersion.Text.Replace(StringTable.ReadEncodedString(3219), StringTable.ReadEncodedString(18312))

        ' Reads the licence type again from the same _utilities instance that was created in
        ' LoadLicenseInfo.
        _licenseCode = _utilities.ObtenerTipoLic

        Panel3.BackColor = Color.White
        frDescuento.BackColor = Color.White


        lblIDAzure.Text = StartupModule.ReadProcessorName()
        Me.WindowState = CType(NumericConstants.GetValue(11684), FormWindowState)
        ' The banner is shown only when the startup message is longer than the configured length.
        ' In that case the message is appended to padded text, and the label and its timer are
        ' both switched on.
        Dim sBanner As String = ReadStartupMessage()
        If Len(sBanner) > NumericConstants.GetValue(11688) Then
            _bannerText2 = _bannerText2.PadLeft(NumericConstants.GetValue(11692), ChrW(NumericConstants.GetValue(11696))) & sBanner
            lblBanner.Visible = NumericConstants.GetValue(11700) <> 0
            TmrBanner.Enabled = NumericConstants.GetValue(11704) <> 0
        End If

        If LCase(_bannerText) = StringTable.ReadEncodedString(2735) Then cmdFacturaE.Visible = NumericConstants.GetValue(11716) <> 0

        ' The order of these moves matters: the WhatsApp button takes the clients button's old
        ' position before the clients button moves into the sales button's place.
        If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2767)) Then
            cmdWhatsApp.Location = cmdClientes.Location
            bt_controlhorario.Location = cmdTPV.Location
            cmdClientes.Location = cmdVentas.Location

            cmdOrdenTrabajo.Visible = NumericConstants.GetValue(11720) <> 0
            cmdTPV.Visible = NumericConstants.GetValue(11724) <> 0
            cmdVentas.Visible = NumericConstants.GetValue(11728) <> 0
            Button3.Visible = NumericConstants.GetValue(11732) <> 0
        End If

    End Sub

    ''' <summary>
    ''' Returns the contents of a message file in the startup folder, or an empty string if the file
    ''' is missing. The file is deleted after it is read, so a message is returned only once.
    ''' </summary>
    Private Function ReadStartupMessage() As String
        Dim Cadena As String = ""
        Dim ruta As String = Application.StartupPath & StringTable.ReadEncodedString(2832)
        If System.IO.File.Exists(ruta) Then
            Cadena = System.IO.File.ReadAllText(ruta)
            Kill(ruta)
        End If

        Return Cadena
    End Function

    ''' <summary>
    ''' Builds the queries with optional filters: the year filter is added only when a company
    ''' filter is also present. It also creates _utilities and fills the title, licence and terminal
    ''' labels.
    ''' </summary>
    Private Sub LoadLicenseInfo()
        Dim Sql As String = StringTable.ReadEncodedString(18331)

        If StartupModule.CompanyId > NumericConstants.GetValue(11736) Then
            Sql = Sql & StringTable.ReadEncodedString(2936) & StartupModule.CompanyId
            If StartupModule.YearId > NumericConstants.GetValue(11740) Then Sql = Sql & StringTable.ReadEncodedString(2971) & StartupModule.YearId
        End If

        Dim Re As OleDb.OleDbDataReader = StartupModule.Database.ConsultaBD(Sql)
        ' Only the first row is used to set the form title.
        If Re.Read Then
            lblTitulo.Text = Re(StringTable.ReadEncodedString(2996))
        End If
        Re.Close()

        Dim cn As Integer = NumericConstants.GetValue(11744)

        _utilities = New Utilidades.Utilidades1(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, StringTable.ReadEncodedString(2683), Application.StartupPath)
        cn = _utilities.ObtenerTipoLic
        _utilities.cod_tipo_programa = NumericConstants.GetValue(11752)
        _utilities.procAzure = StartupModule.ProcessorKey
        Me.Text = AppInfo.SettingPrimary & StringTable.ReadEncodedString(2784) & StartupModule.ReferenceDate.Year & StringTable.ReadEncodedString(2787)

        Label4.Text = StringTable.ReadEncodedString(3184)

        ' The same placeholder token that HandleFormLoad replaces in the version label is replaced
        ' here with the message for the licence code.
        lblInfoLicencia.Text = lblInfoLicencia.Text.Replace(StringTable.ReadEncodedString(3219), StartupModule.GetMessageForCode(cn))
        If cn = NumericConstants.GetValue(11756) Then lblInfoLicencia.Visible = NumericConstants.GetValue(11760) <> 0

        Dim Terminal As String = StringTable.ReadEncodedString(3239)

        If StartupModule.CompanyId > NumericConstants.GetValue(11764) Then
            Terminal = Terminal & StringTable.ReadEncodedString(2936) & StartupModule.CompanyId
            If StartupModule.YearId > NumericConstants.GetValue(11768) Then Terminal = Terminal & StringTable.ReadEncodedString(2971) & StartupModule.YearId
        End If

        Re = StartupModule.Database.ConsultaBD(Terminal)
        If Re.Read Then
            ' The terminal label is shown only when this field is above the threshold. A second
            ' query, keyed on the product code and processor id, then supplies the terminal name.
            If Re(StringTable.ReadEncodedString(3354)) > NumericConstants.GetValue(11772) Then
                lblTerminal.Visible = NumericConstants.GetValue(11780) <> 0

                Sql = StringTable.ReadEncodedString(3371) & StartupModule.ProductCode & StartupModule.ProcessorId & StringTable.ReadEncodedString(65)
                If StartupModule.CompanyId > NumericConstants.GetValue(11784) Then
                    Sql = Sql & StringTable.ReadEncodedString(3492) & StartupModule.CompanyId
                    If StartupModule.YearId > NumericConstants.GetValue(11788) Then Sql = Sql & StringTable.ReadEncodedString(2971) & StartupModule.YearId
                End If

                ' The first reader is closed before the variable is reused for the terminal-name
                ' query.
                Re.Close()
                Re = StartupModule.Database.ConsultaBD(Sql)
                If Re.Read Then
                    lblTerminal.Text = StringTable.ReadEncodedString(3523) & Re(StringTable.ReadEncodedString(3542))
                End If
                Re.Close()
            End If
        End If
        Re.Close()
    End Sub
#End Region

End Class
End Namespace
