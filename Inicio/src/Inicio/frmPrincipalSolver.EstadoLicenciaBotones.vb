' Drives the main menu's licence checks and the buttons that open each module. When the form is
' first shown, OnFormLoad may show an expiry notice placed over the menu, loads the licence
' discount, and then calls ShowLicenseStatus. ShowLicenseStatus branches on the licence type from
' _utilities, may show a registration dialog, and stores the registration message in _lastMessage,
' which OnListingsClick reads later. Most module buttons go through CheckLicenseState, then
' CheckPermission with a key read from the clicked control, and then open a form from that
' module's Instance factory. The helper functions read single rows from the configuration or
' company tables through StartupModule.Database.ConsultaBD.
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks a branch by licence type. Types 1 and 2 compare now plus seven days with the expiry
    ''' date, and type 3 compares now with it. Type 6 asks the LicenseManager whether today is
    ''' allowed. Type 7 fetches the registration message. The status label is set after every
    ''' branch, including those that opened a dialog.
    ''' </summary>
    Private Sub ShowLicenseStatus()

        Dim tiporeg As Integer = _utilities.ObtenerTipoLic
        Dim mensaje As String = ""
        Dim ubic As Point
        ubic.X = Me.Left + Me.fr_menu.Left + 11
        ubic.Y = Me.Top + 35 + Me.ChildPanel.Top + Me.cmd_Salir.Top - 5
        Dim tam As Size
        tam = New Size(Me.Width - ubic.X - 17, Me.Height - ubic.Y - 40)
        If tiporeg = 1 Or tiporeg = 2 Then
            Dim fechaCad As DateTime
            fechaCad = _utilities.ObtenerFechaCaducidad
            Dim fechaHoy As DateTime
            fechaHoy = Date.Now
            ' With the expiry ten days away, now plus seven days is still earlier, so the message
            ' is set. With the expiry five days away, it is not.
            If fechaHoy.AddDays(7) < fechaCad = True Then
                mensaje = "Tu versión va a caducar"

            End If
        ElseIf tiporeg = 3 Then
            Dim fechaCad As DateTime
            fechaCad = _utilities.ObtenerFechaCaducidad
            If Date.Now < fechaCad = True Then
                mensaje = "Tu versión va a caducar"

            End If
        ElseIf tiporeg = 6 Then
            ' Builds the manager from an encoded string plus the connection, product code and
            ' processor id in StartupModule. The confirmation dialog takes the same values in a
            ' different order.
            Dim oFechas As New LicenseManager(StringTable.ReadEncodedString(2683), StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
            If oFechas.IsTodayAllowed(tiporeg) Then
                Dim frm As New Avisos.frmConfirmacionRegistro(StringTable.ReadEncodedString(2683), StartupModule.ProductCode, StartupModule.ProcessorId, StartupModule.Connection)
                frm.ShowDialog()

            End If
        ElseIf tiporeg = 7 Then
            Dim oFechas As New LicenseManager(StringTable.ReadEncodedString(2683), StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
            ' _lastMessage is form state kept for OnListingsClick. An empty message here opens the
            ' registration confirmation.
            _lastMessage = oFechas.GetRegistrationMessage()
            If _lastMessage = "" Then

                Dim Frm As New Avisos.frmConfirmacionRegistro(StringTable.ReadEncodedString(2683), StartupModule.ProductCode, StartupModule.ProcessorId, StartupModule.Connection)

                Frm.ShowDialog()
            End If
        End If

        lblTipoReg.Text = StartupModule.GetMessageForCode(tiporeg)
        ' Type 4 overrides the text from GetMessageForCode with a fixed evaluation label.
        If tiporeg = 4 Then lblTipoReg.Text = "Versión de evaluación"


    End Sub

    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()

    End Sub
    Private Sub OnConfigurationClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfiguracion.Click
        ' The permission key is a property read late-bound from the sender, with the property name
        ' taken from the string table. Any control wired to these handlers must expose that
        ' property. Unlike most module buttons, configuration skips CheckLicenseState.
        If CheckPermission(CStr(CallByName(sender, StringTable.ReadEncodedString(3559), CallType.Get))) Then
            Dim Formulario As Configuracion.frmPrincipal = Configuracion.frmPrincipal.Instance(StartupModule.Database, _utilities, _employeePermissions)
            ' An OK result from configuration closes the main menu.
            If Formulario.ShowDialog() = DialogResult.OK Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub OnMaintenanceClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMantenimiento.Click
        If CheckLicenseState() = True Then
            If CheckPermission(CStr(CallByName(sender, StringTable.ReadEncodedString(3559), CallType.Get))) Then
                Dim frm As Mantenimiento.frmPrincipalSolver = Mantenimiento.frmPrincipalSolver.Instance(StartupModule.Database, _utilities, _employeePermissions)
                frm.Show()
            End If
        End If
    End Sub

    Private Sub OnAboutClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim frm As AcercaDe.frmPrincipalSolver = AcercaDe.frmPrincipalSolver.Instance(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, StartupModule.ProcessorKey)
        ' DialogResult.None is 0, so any other result passes. The menu closes only when the dialog
        ' reports that a registration happened.
        If frm.ShowDialog > 0 Then
            If frm.HaRegistrado Then
                Me.Close()
            End If
        End If

    End Sub
    Private Sub OnSalesClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVentas.Click
        If CheckLicenseState() = True Then
            If CheckPermission(CStr(CallByName(sender, StringTable.ReadEncodedString(3559), CallType.Get))) Then
                Dim frm As Ventas.frmPrincipalSolver = Ventas.frmPrincipalSolver.Instance(StartupModule.Database, _utilities, _employeePermissions)
                frm.Show()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs on Shown, so the form's position and size are final before the notice is placed
    ''' relative to them.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim ocultaDelete As Boolean = False
        Dim HaCaducado As Boolean = False
        Dim FechaCaducidad As DateTime
        FechaCaducidad = _utilities.ObtenerFechaCaducidad
        ' Only these two licence codes can raise the notice. The comparison uses Date parts, so
        ' the time of day is ignored.
        If _licenseCode = "SUPERADMIN" Or _licenseCode = StringTable.ReadEncodedString(14490) Then
            Dim fecha As New DateTime
            fecha = Date.Now
            fecha = fecha.AddDays(7)
            If fecha.Date < FechaCaducidad.Date Then
                HaCaducado = True
            End If
        End If

        If HaCaducado Then
            Dim ubic As Point
            ubic.X = Me.Width - 20

            ' The border width is half the difference between the outer and client widths. For
            ' example, 816 and 800 give 8. The title-bar height is the remaining height
            ' difference: 639 outer and 600 client give 39, minus 8, which is 31.
            Dim AnchoBSCH As Single = (Me.Width - Me.ClientSize.Width) / 2
            Dim AltoBSCH As Single = Me.Height - Me.ClientSize.Height - AnchoBSCH
            ubic.Y = CInt(Me.Top + AltoBSCH + Me.ChildPanel.Top + Me.cmd_Salir.Top)
            ' The notice has a fixed width of 83 and spans from the exit button down to the bottom
            ' of ChildPanel.
            Dim tam As New Size(83, Me.ChildPanel.Height - Me.cmd_Salir.Top)
            Dim Frm As New Avisos.frmAviso(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, ubic, tam, FechaCaducidad, "Te Queda")
            Frm.ShowDialog()
        End If

        ' The discount is loaded before the status check, so it is in place even if a status
        ' dialog opens.
        Call LoadLicenseDiscount()
        If IsDemoMode() = True Then
            ShowLicenseStatus()
        End If

    End Sub
    ''' <summary>
    ''' Matches the Empresa row keyed by the product code joined to the processor key, with single
    ''' quotes doubled so the value fits inside the quoted literal. It returns 0 when there is no
    ''' row or the column is null.
    ''' </summary>
    Private Function GetStoredAmount() As Double
        Dim Descuento As Double = 0
        Dim sql = "SELECT * FROM Empresa Where codEmpresa='" & Replace(StartupModule.ProductCode & StartupModule.ProcessorKey, "'", "''") & "'"
        Dim rdoConsulta As OleDb.OleDbDataReader
        rdoConsulta = StartupModule.Database.ConsultaBD(sql)
        If rdoConsulta.Read Then
            Descuento = CDbl(IIf(IsDBNull(rdoConsulta("DescuentoGlobal")), 0, rdoConsulta("DescuentoGlobal")))
        End If

        Return Descuento
    End Function
    ''' <summary>
    ''' The ByRef value starts at 3, and so does the result when the column is null. The function
    ''' returns True when no row exists or the value is 2 or less. For example, 2 gives True and 5
    ''' gives False.
    ''' </summary>
    Private Function TryGetUserLimit(ByRef intfacCreada As Integer) As Boolean
        intfacCreada = 3
        TryGetUserLimit = True
        Dim sql As String = "select * from configuracion where codConfig='FacturaCreada'"
        Dim rdolee As OleDb.OleDbDataReader
        rdolee = StartupModule.Database.ConsultaBD(sql)
        If rdolee.Read Then
            intfacCreada = CInt(IIf(IsDBNull(rdolee!ValorConfig), 3, rdolee!ValorConfig))
            If intfacCreada > 2 Then TryGetUserLimit = False

        End If

    End Function

    ''' <summary>
    ''' Returns True on every call, so OnFormLoad always runs ShowLicenseStatus.
    ''' </summary>
    Private Function IsDemoMode() As Boolean
        Dim registrado As Boolean = True
        Return registrado
    End Function

    Private Sub OnStatisticsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEstadisticas.Click
        If CheckLicenseState() = True Then
            If CheckPermission(CStr(CallByName(sender, StringTable.ReadEncodedString(3559), CallType.Get))) Then
                ' When the encoded string contains the fixed substring, the statistics menu opens
                ' with the extra True flag. Otherwise the plain statistics form opens with the
                ' product code and processor id.
                If StringTable.ReadEncodedString(2683).Contains("Ford") Then
                    Dim frm As Estadisticas.frmMenu = Estadisticas.frmMenu.Instance(StartupModule.Database, _utilities, _employeePermissions, True)
                    frm.Show()
                Else
                    Dim frm As Estadisticas.frmPrincipal = Estadisticas.frmPrincipal.Instance(StartupModule.Database, StartupModule.ProductCode, StartupModule.ProcessorId)
                    frm.Show()
                End If
            End If
        End If
    End Sub

    Private Sub OnListingsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListados.Click
        Dim ocultaDelete As Boolean = False
        ' CDbl needs _licenseCode to hold numeric text. Listings open only for code 1 with an
        ' empty _lastMessage. In that case the expired-module notice is shown non-modally first,
        ' and then the permission check runs.
        If CDbl(_licenseCode) = 1 Then
            If _lastMessage = "" Then
                Dim frm As New Avisos.frmModCaducadoSolver
                frm.Show()
                ocultaDelete = True
            End If
        End If
        If ocultaDelete Then
            If CheckPermission(CStr(CallByName(sender, StringTable.ReadEncodedString(3559), CallType.Get))) Then
                ' The same substring test as the statistics button picks the workshop listing over
                ' the general one.
                If StringTable.ReadEncodedString(2683).Contains("Ford") Then
                    Dim frm As Listados.frmtalleres = Listados.frmtalleres.Instance(StartupModule.Database, _utilities, _employeePermissions)
                    frm.Show()
                Else
                    Dim frm As Listados.frmPrincipal = Listados.frmPrincipal.Instance(StartupModule.Database, _utilities, _employeePermissions)
                    frm.Show()
                End If

            End If
        End If
    End Sub
    Private Sub OnExpensesClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGastos.Click
        If CheckLicenseState() = True Then
            If CheckPermission(CStr(CallByName(sender, StringTable.ReadEncodedString(3559), CallType.Get))) Then
                Dim frm As Gastos.frmPrincipalSolver = Gastos.frmPrincipalSolver.Instance(StartupModule.Database, _utilities, _employeePermissions)
                frm.Show()
            End If
        End If
    End Sub

    Private Sub OnAgendaClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAgenda.Click

        If CheckLicenseState() = True Then
            If CheckPermission(CStr(CallByName(sender, StringTable.ReadEncodedString(3559), CallType.Get))) Then
                ' The agenda is opened with an empty string as its third argument.
                Dim frm As Agenda.frm_General = Agenda.frm_General.Instance(StartupModule.Database, _utilities, "")
                frm.Show()
            End If
        End If

    End Sub
    Private Sub OnPlaceholderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Defaults to True when the PasswordActive row is missing. Boolean.Parse accepts "True" or
    ''' "False" in any case and throws FormatException on any other text. The reader is closed
    ''' before returning.
    ''' </summary>
    Public Function PidePassword() As Boolean
        PidePassword = True
        Dim sql As String = "SELECT * FROM configuracion WHERE codconfig='PasswordActive'"
        Dim rdoconsul As OleDb.OleDbDataReader
        rdoconsul = StartupModule.Database.ConsultaBD(sql)
        If rdoconsul.Read Then
            PidePassword = Boolean.Parse(CStr(rdoconsul!ValorConfig))

        End If
        rdoconsul.Close()

    End Function
End Class
End Namespace
