' Handlers for the main window's menu: opening the cash register and attendance forms,
' registration, help links, a clock panel and promotion banners. Opening the cash register depends
' on CheckLicenseState and then CheckPermission. LoadLicenseDiscount reads promotion data through
' StartupModule.Database and fills the discount labels. It stores the promotion end date in
' _lastPromoDate and the limit in _daysRemaining, which the tmr_Promo_1 tick then passes to
' StartupModule.UpdateRemainingTimeLabel to keep the countdown current.
Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Configuracion TPV"
    Private Sub ShowConnectionDialog(sender As Object, e As EventArgs) Handles cmd_Terminal.Click
        Dim frm As New frmConexionBDTPV
        Dim rst As DialogResult
        ' The dialog is modal, so the result is known before the check below runs.
        rst = frm.ShowDialog
        If rst = DialogResult.Cancel Then
            ' Cancelling closes the whole main form, not just this option, because the terminal
            ' cannot be set up without a database connection.
            MsgBox("No se puede configurar esta opción sin la conexión a la BD", MsgBoxStyle.Exclamation, "")
            Me.Close()
        End If
    End Sub
#End Region

#Region "FR de menú"
    Private Sub AlignClockPanel(sender As Object, e As EventArgs) Handles cmdHora.Click
        ' The clock panel takes the menu panel's position, so it is drawn over the menu until
        ' cmdSalirHora hides it.
        Me.fr_Reloj.Top = Me.fr_menu.Top
        Me.fr_Reloj.Left = Me.fr_menu.Left
        Me.fr_Reloj.Visible = True
    End Sub

    Private Sub UpdateClock(sender As Object, e As EventArgs) Handles tmr_Reloj.Tick
        ' Setting lblHora raises its TextChanged event, so SyncHourButtonText copies the short
        ' time onto cmdHora on every tick.
        Me.lblHora.Text = FormatDateTime(TimeOfDay, Microsoft.VisualBasic.DateFormat.ShortTime)
        Me.lbl_Reloj.Text = TimeOfDay
    End Sub

    Private Sub HideClockPanel(sender As Object, e As EventArgs) Handles cmdSalirHora.Click
        Me.fr_Reloj.Visible = False
    End Sub

    'Registro y Activar
    Private Sub ShowRegistration(sender As Object, e As EventArgs) Handles cmdRegistrar.Click, cmdActivar.Click
        ' Both the register and activate buttons open the same dialog with the startup connection,
        ' product code and processor identifiers.
        Dim frm As New frm_RegistroAZ(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, StartupModule.ProcessorKey, False)
        Dim rst As DialogResult
        rst = frm.ShowDialog()
    End Sub

    Private Sub OpenWebLink(sender As Object, e As EventArgs) Handles cmdComprar.Click, Button4.Click
        Dim url As String
        url = playconsolverAZ
        System.Diagnostics.Process.Start(url)
    End Sub

#End Region

    Private Sub OnMenuPaint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub

    'LLama a Formulario de Asistencia
    Private Sub OpenAttendance(sender As Object, e As EventArgs) Handles cmdIncidencias.Click
        Dim frm As Asistencia.frmPrincipal
        frm = Asistencia.frmPrincipal.Instance(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
        frm.Show()
    End Sub

    Private Sub OnReservedClick(sender As Object, e As EventArgs) Handles lblTipoReg.TextChanged

    End Sub

    Private Sub SyncHourButtonText(sender As Object, e As EventArgs) Handles lblHora.TextChanged
        Me.cmdHora.Text = Me.lblHora.Text
    End Sub

    Private Sub OnReservedLoad(sender As Object, e As EventArgs) Handles cmdActivarLicencia.Click

    End Sub

    Private Sub OpenHelpPage(sender As Object, e As EventArgs) Handles picFacebook.Click
        ' Each of these picture handlers opens its own address with the shell's default handler.
        System.Diagnostics.Process.Start(miCuentaFB)

    End Sub

    Private Sub OpenSupportPage(sender As Object, e As EventArgs) Handles PictureBox2.Click
        System.Diagnostics.Process.Start(miCuentaGoogle)
    End Sub

    Private Sub OpenUpdatesPage(sender As Object, e As EventArgs) Handles PictureBox3.Click
        System.Diagnostics.Process.Start(miCuentaWeb)
    End Sub

    Private Sub OpenManualPage(sender As Object, e As EventArgs) Handles PictureBox4.Click
        System.Diagnostics.Process.Start(miCuentaYtb)

    End Sub

#Region "Promociones"
    Private Sub OpenReactivation(sender As Object, e As EventArgs) Handles frDescuento.Click, Label7.Click, picDescuento50.Click, picDescuento30.Click, Label8.Click, lblDesc.Click
        Dim d As Double

        ' The reactivation discount is whatever value sits in frDescuento.Tag, converted
        ' implicitly to Double, whichever of the six linked controls was clicked.
        d = frDescuento.Tag
        Dim frm As New Buscar_Actualizaciones.frmReActivacion(d, _utilities, StartupModule.Database)
        Dim rst As DialogResult
        rst = frm.ShowDialog()
    End Sub

    Private Sub OnDiscountChanged(value As Integer)
    End Sub

    Private Sub OpenTutorialPage(sender As Object, e As EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start(FrasesCelebres)
    End Sub

    Private Sub ToggleLicenseButtonHighlight(sender As Object, e As EventArgs) Handles tmrActiva180.Tick
        ' Each tick swaps the button between yellow and cmd_Salir's colour, so the button blinks
        ' while the timer runs.
        If cmdActivarLicencia.BackColor = cmd_Salir.BackColor Then
            cmdActivarLicencia.BackColor = Color.Yellow
        Else
            cmdActivarLicencia.BackColor = cmd_Salir.BackColor
        End If
    End Sub
#End Region

    Private Sub OpenCashRegisterIfLicensed(sender As Object, e As EventArgs) Handles cmdTPV.Click
        ' The form opens only if the license check passes and then the permission check for the
        ' clicked button's caption also passes.
        If CheckLicenseState() = True Then
            If CheckPermission(sender.Text) = True Then
                Dim frm As Caja.frm_Caja
                frm = Caja.frm_Caja.Instance(StartupModule.Database, _utilities, _employeePermissions, 2, factCaja, True)
                frm.Show()
            End If
        End If
    End Sub

    Private Function CheckLicenseState() As Boolean
        ' encObra starts True; every failing branch shows the expired-module notice without
        ' blocking and sets it to False.
        Dim encObra As Boolean = True
        Dim encTPV As Boolean = True
        ' The "SelvoVo" code skips every check, so the function returns True for it.
        If _licenseCode <> "SelvoVo" Then
            ' And binds tighter than Or, so this fails when ComprobarFechas rejects the code or
            ' when the code is none of the three named ones.
            If _utilities.ComprobarFechas(_licenseCode) = False Or _licenseCode <> "Demo" And _licenseCode <> "Solver2012Bas" And _licenseCode <> "SelvoVo" Then
                Dim frm As New Avisos.frmModCaducadoSolver
                frm.Show()
                encObra = False
            Else
                ' Only when ShowMainForm is set, codes 2 and 3 get an extra expiry test: a license
                ' counts as expired once fCadAz plus six days is earlier than now.
                If StartupModule.ShowMainForm Then
                    If _licenseCode = 2 And (_utilities.TipoLicAz = 1 Or _utilities.fCadAz.AddDays(6) < Date.Now) Then
                        Dim frm As New Avisos.frmModCaducadoSolver
                        frm.Show()
                        encObra = False
                    ElseIf _licenseCode = 3 And (_utilities.EstadoAz = 0 Or _utilities.fCadAz.AddDays(6) < Date.Now) Then
                        Dim frm As New Avisos.frmModCaducadoSolver
                        frm.Show()
                        encObra = False
                    End If
                End If
            End If
        End If
        Return encObra
    End Function

    Private Sub ShowAntivirusAndSearchUpdates(sender As Object, e As EventArgs) Handles Button2.Click
        Dim frm As New frmAvisoAntivirus
        ' The antivirus notice is modal, so the update search opens only after it is closed.
        frm.ShowDialog()
        Dim frmAct As New Buscar_Actualizaciones.frmBuscar(StartupModule.Database, _utilities)
        frmAct.ShowDialog()
    End Sub


    Private Sub RefreshPromotion(sender As Object, e As EventArgs) Handles tmr_Promo_1.Tick
        ' The countdown runs from _lastPromoDate, which LoadLicenseDiscount sets before calling
        ' InitPromotionPanel.
        StartupModule.UpdateRemainingTimeLabel(_lastPromoDate, _daysRemaining, lblHoras, frPromocion_1, tmr_Promo_1)
    End Sub

    Private Sub LoadLicenseDiscount()

        Dim encontrada As Boolean = False
        Dim idAzure As String = ""
        Dim fecha1Promo1 As Date
        Dim fechaFinPromo As Date
        Dim H As String
        Dim PromoHorasNom07 As Double = 0
        Dim iFPromoHoras As Long = 0
        Dim idPromoHoras As Long = 0
        Dim consHoras As String

        consHoras = QT & PromoHoras2010 & QT & AndQT & StartupModule.ProductCode & StartupModule.ProcessorKey & QT & "%"
        Dim rdoHoras As OleDbDataReader

        ' Only the first row of each result is read.
        rdoHoras = StartupModule.Database.ConsultaBD(consHoras)
        If rdoHoras.Read Then
            encontrada = True
            idAzure = rdoHoras.Item(c3)
            fecha1Promo1 = rdoHoras.Item(c4)
            H = rdoHoras.Item(c17)
            H = H.Replace(cLicReg, "")
            H = H.Replace(QT, "")
            ' Assigning the cleaned text to a Long converts it implicitly and throws if what
            ' remains is not numeric.
            iFPromoHoras = H
        End If
        ' The reader is closed before consHoras is reused for the next query.
        rdoHoras.Close()
        If encontrada = True Then

            ' The deadline is pushed to 23:59:59 so the promotion covers the whole start day.
            Dim fcad As New Date(fecha1Promo1.Year, fecha1Promo1.Month, fecha1Promo1.Day, 23, 59, 59)

            If idAzure = "Solver2012Bas" Then
                _daysRemaining = 13
                ' Months elapsed since the start date pick the tier. For example, nMes = 8 gives 5
                ' and moves the deadline 360 days on. Past 36 months the value stays 0, so nothing
                ' is shown.
                Dim nMes As Integer = DateDiff(DateInterval.Month, fcad, Date.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
                If nMes <= 6 Then
                    PromoHorasNom07 = 11
                ElseIf nMes <= 12 Then
                    PromoHorasNom07 = 5
                    fcad = fcad.AddDays(360)
                ElseIf nMes <= 18 Then
                    PromoHorasNom07 = 10
                    fcad = fcad.AddDays(540)
                ElseIf nMes <= 24 Then
                    PromoHorasNom07 = 15
                    fcad = fcad.AddDays(720)
                ElseIf nMes <= 30 Then
                    PromoHorasNom07 = 16
                    fcad = fcad.AddDays(900)
                ElseIf nMes <= 36 Then
                    PromoHorasNom07 = 2
                    fcad = fcad.AddDays(1080)
                End If


            Else


                consHoras = QT & PromoHoras2010 & QT & AndQT & StartupModule.ProductCode & StartupModule.ProcessorKey & QT & "%"

                rdoHoras = StartupModule.Database.ConsultaBD(consHoras)
                If rdoHoras.Read Then
                    ' For other codes, the tier value, the end date and _daysRemaining come from
                    ' the database instead of the fixed table.
                    PromoHorasNom07 = rdoHoras.Item(c4)
                End If
                rdoHoras.Close()

                consHoras = QT & PromoHoras2010 & QT & AndQT & StartupModule.ProductCode & StartupModule.ProcessorKey & QT & "%"

                rdoHoras = StartupModule.Database.ConsultaBD(consHoras)
                If rdoHoras.Read Then
                    fechaFinPromo = rdoHoras.Item(c4)
                    _daysRemaining = rdoHoras.Item(c3)
                End If
                rdoHoras.Close()
            End If

            ' The panel is filled only when the tier value is positive and the deadline is still
            ' in the future.
            If PromoHorasNom07 > 0 And Date.Compare(fcad, Date.Now) > 0 Then
                Dim dif As Integer
                ' Because fcad lies ahead of now, dif is zero or negative. For example, a deadline
                ' two months away gives -2, which passes against a limit of 13.
                dif = DateDiff(DateInterval.Month, fcad, Date.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1)
                If dif < _daysRemaining Then

                    consHoras = QT & PromoHoras2010 & QT & AndQT & StartupModule.ProductCode & StartupModule.ProcessorKey & QT & "%"

                    rdoHoras = StartupModule.Database.ConsultaBD(consHoras)
                    If rdoHoras.Read Then
                        ' Purchased hours are read from c19 only when c3 is null. Otherwise
                        ' idPromoHoras stays 0 and the label below is cleared.
                        If IsDBNull(rdoHoras.Item(c3)) Then
                            idPromoHoras = rdoHoras.Item(c19)
                        End If
                    End If
                    rdoHoras.Close()
                    StartupModule.SaveStatusMessage(iFPromoHoras)
                    ' Counts of 0 or 1 leave the purchased-hours label blank.
                    If idPromoHoras >= 2 Then
                        lblComprados.Text = idPromoHoras & " Horas Compradas"

                    Else
                        lblComprados.Text = ""

                    End If

                    Dim s As String = lblIDAzure.Text.Replace(cLicReg, "")
                    lblDescuento.Text = PromoHorasNom07.ToString & HoraDesc
                    ' The raw promotion number from c17 is kept in the Tag alongside the displayed
                    ' discount.
                    lblDescuento.Tag = iFPromoHoras

                    Label13.Text = MProgram & s
                    ' Saving the deadline here gives the promotion timer its end point before the
                    ' panel is shown.
                    _lastPromoDate = fcad
                    InitPromotionPanel()
                End If
            End If
        End If
    End Sub

End Class
End Namespace
