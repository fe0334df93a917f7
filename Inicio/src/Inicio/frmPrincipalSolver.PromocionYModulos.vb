' Handles the promotion panel on the main form, the scrolling banner text, and the buttons that
' open other modules' windows. The promotion panel sits 12 pixels below Panel3. InitPromotionPanel
' places it there, and the tmr_Promo_Mov ticks slide it up to that same spot. Some windows open as
' modal dialogs and are disposed on close. Others come from a shared Instance factory and are
' shown modelessly. Some buttons first require CheckLicenseState, CheckPermission or both to
' return True.
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    Private Sub InitPromotionPanel()
        ' Rutina que ajusta la promocion con los paneles de la parte superior, para ajustarlos siempre
        frPromocion_1.Top = Panel3.Top + Panel3.Height + (15 - 3)
        ' FromArgb(80, color) keeps the separator's RGB but sets alpha to 80 of 255, giving a
        ' translucent tint of that color.
        Dim Promo_color As System.Drawing.Color = Color.FromArgb(80, fr_SeparacionH2.BackColor)
        frPromocion_1.BackColor = (Promo_color)
        Label14.ForeColor = Color.DimGray
        lblDescuento.ForeColor = Color.DimGray
        lblDescuento.ForeColor = Color.DimGray
        Label8.ForeColor = Color.DimGray
        Label13.ForeColor = Color.DimGray
        Label11.ForeColor = Color.DimGray
        lblHoras.ForeColor = Color.DimGray
        Label3.ForeColor = Color.DimGray

        ' Transparent label backgrounds let the tinted panel color show through behind the text.
        Label14.BackColor = Color.Transparent
        lblDescuento.BackColor = Color.Transparent
        lblDescuento.BackColor = Color.Transparent
        Label11.BackColor = Color.Transparent
        Label13.BackColor = Color.Transparent
        Label8.BackColor = Color.Transparent
        lblHoras.BackColor = Color.Transparent
        lblComprados.BackColor = Color.Transparent
        Label3.BackColor = Color.Transparent


        ' The remaining-time label is filled from the last promotion date and day count. Whatever
        ' that call does with the timer or panel, the next two lines leave both disabled and
        ' hidden.
        UpdateRemainingTimeLabel(_lastPromoDate, _daysRemaining, lblHoras, frPromocion_1, tmr_Promo_1)
        tmr_Promo_1.Enabled = False ' Desactivar la primera promoción
        frPromocion_1.Visible = False ' Ocultar la primera promoción

    End Sub

    Private Sub OnPromoMovementTick(sender As Object, e As EventArgs) Handles tmr_Promo_Mov.Tick
        ' Rutina para mover la promoción hasta su posición
        If frPromocion_1.Top > Panel3.Top + Panel3.Height + (15 - 3) Then
            frPromocion_1.Top -= 10
        Else
            frPromocion_1.Top = Panel3.Top + Panel3.Height + (15 - 3)
            tmr_Promo_Mov.Enabled = False
        End If
    End Sub

    Private Sub OnBuyClick(sender As Object, e As EventArgs) Handles cmdComprarPromo.Click

        ' Cuando se pulsa sobre el boton comprar, abrimos la pantalla de la promocion
        OpenWebLink(cmdComprar, Nothing)
        ' lblDescuento.Tag must convert to Long through CLng, or this line throws after the link
        ' has already opened.
        SaveErrorMessage(CLng(lblDescuento.Tag))
    End Sub

    Private Sub OnBannerTick(sender As Object, e As EventArgs) Handles TmrBanner.Tick
        ' Moves the first character to the end on each tick, so "ABC" becomes "BCA". An empty text
        ' stays empty.
        _bannerText2 = Mid(_bannerText2, 2) + Strings.Left(_bannerText2, 1)
        lblBanner.Text = _bannerText2
    End Sub

    Private Sub OpenInvoiceForm(sender As Object, e As EventArgs) Handles cmdFacturaE.Click
        Dim varAbrirForm As New InicioFactura.Form1
        ' ShowDialog blocks until the window closes, and Dispose then frees it because a modal
        ' form is not disposed on close.
        varAbrirForm.ShowDialog()
        varAbrirForm.Dispose()
    End Sub

    Private Sub OpenScheduleControl(sender As Object, e As EventArgs) Handles bt_controlhorario.Click
        ' -------------------------------------------------------------
        ' Control del horario activado
        ' -------------------------------------------------------------
        Dim frmPrincipal As Control_Horario.frmControl_Horario

        ' sender.name is resolved late-bound. The clicked button's Name is the key CheckPermission
        ' checks.
        If CheckPermission(sender.name) Then


            ' Instance is a shared factory taking the database, and the window is shown
            ' modelessly.
            frmPrincipal = Control_Horario.frmControl_Horario.Instance(Database)
            frmPrincipal.Show()

        End If

    End Sub

    Private Sub OpenSmsForm(sender As Object, e As EventArgs) Handles cmdSMS.Click
        ' -------------------------------------------------------------
        ' ventana de mensajes SMS
        ' -------------------------------------------------------------
        If CheckLicenseState() = True Then

            If CheckPermission(sender.name) Then

                Dim frmPrincipal As SMS.frmPrincipal
                frmPrincipal = SMS.frmPrincipal.Instance(Database, _utilities)
                frmPrincipal.Show()


            End If

        End If

    End Sub

    Private Sub OpenEmailOptions(sender As Object, e As EventArgs) Handles cmdCorreoElectronico.Click
        Dim varAbrirFormulario As New EnvioEmail.frmOpciones(Database, _utilities, False)
        varAbrirFormulario.ShowDialog()
        varAbrirFormulario.Dispose()
    End Sub

    Private Sub ConfigureDatabaseConnection(sender As Object, e As EventArgs) Handles Button5.Click
        ' -------------------------------------------------------------
        ' Configuracion de la conexion a la base de datos
        ' -------------------------------------------------------------
        Dim varAbrirForm As New frmConexionBDTPV
        Dim varResultado As DialogResult
        varResultado = varAbrirForm.ShowDialog()
        varAbrirForm.Dispose()
        ' Only an OK result shows the message and closes the main form; any other result leaves it
        ' open.
        If varResultado = Windows.Forms.DialogResult.OK Then
            MsgBox("", MsgBoxStyle.Information, "")
            Close()
        End If
    End Sub

    Private Sub OpenMessagingForm(sender As Object, e As EventArgs) Handles cmdWhatsApp.Click
        ' -------------------------------------------------------------
        ' ventana de mensajes por whatsapp
        ' -------------------------------------------------------------
        Dim frmPrincipal As EnvioMensajes.frmPrincipal
        ' -------------------------------------------------------------
        frmPrincipal = EnvioMensajes.frmPrincipal.Instance(Database, _utilities)
        frmPrincipal.Show()
        ' -------------------------------------------------------------

    End Sub




    Private Sub OpenWorkOrder(sender As Object, e As EventArgs) Handles cmdOrdenTrabajo.Click
        If CheckLicenseState() = True Then

            If CheckPermission(sender.name) = True Then

                Dim varClientes As New Ventas_Clientes.AbreClientes
                Dim varValidar As Long
                Dim varVamosACliente As Boolean = False
                ' A positive return is treated as a customer id. The else branch below reads
                ' varVamosACliente after this call.
                varValidar = varClientes.BuscarCliente(Database, _utilities, varVamosACliente)

                If varValidar > 0 Then
                    ' The last argument is 0 on this path, for a customer that was found, and 1
                    ' further down, after a customer has just been created.
                    Dim varAbrirFormulario As Ventas.frmOrdenTrabajo = Ventas.frmOrdenTrabajo.Instance(Database, _utilities, _employeePermissions, "Ordenes Trabajo", varValidar, 0)
                    Dim varResultado As DialogResult
                    varResultado = varAbrirFormulario.ShowDialog()
                    If varResultado = Windows.Forms.DialogResult.OK Then
                        'Prevemos que se dé de alta alguna forma de pago en ventas cobro
                    Else
                        'Entonces es que no ha podido imprimir
                    End If
                Else
                    ' Without a found customer, creation is offered only when the flag is True;
                    ' otherwise the click does nothing more.
                    If varVamosACliente Then
                        Dim varClientesCrear As New Ventas_Clientes.AbreClientes
                        varValidar = varClientesCrear.CrearCliente(Database, _utilities, _employeePermissions)
                        ' The work order opens only if creation also returns a positive id.
                        If varValidar > 0 Then
                            Dim varAbrirFormulario As Ventas.frmOrdenTrabajo = Ventas.frmOrdenTrabajo.Instance(Database, _utilities, _employeePermissions, "Ordenes Trabajo", varValidar, 1)
                            Dim varResultado As DialogResult
                            varResultado = varAbrirFormulario.ShowDialog()
                            If varResultado = Windows.Forms.DialogResult.OK Then
                                'Prevemos que se dé de alta alguna forma de pago en ventas cobro
                            Else
                                'Entonces es que no ha podido imprimir
                            End If
                        End If
                    End If
                End If

            End If

        End If
    End Sub

End Class
End Namespace
