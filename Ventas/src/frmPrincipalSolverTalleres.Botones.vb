' Click handlers for the main window's sales buttons. Menu buttons show or hide frames of
' sub-buttons according to the current user's permission flags, and action buttons open other
' forms, passing each one the shared conn and util objects. Most handlers first call ButtonEnable
' with the clicked control's name and do nothing when it returns False, and several Albaranes
' handlers also require AlbaranesActivos. Forms obtained through an Instance factory are shown
' modelessly and left open, while search and credit forms created with New are shown modally and
' disposed here.
Partial Public Class frmPrincipalSolverTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handed unchanged to every form opened below; none of these handlers assigns it, so it must
    ''' hold a connection before any button is clicked.
    ''' </summary>
    Dim conn As ConexionBD.ConexionBD
    ''' <summary>
    ''' Also handed to every form; the reprint handlers read disco_num and proc from it, so it must
    ''' not be Nothing when they run.
    ''' </summary>
    Dim util As Utilidades.Utilidades1


    Private Sub brnFacturas_Click(sender As Object, e As EventArgs) Handles brnFacturas.Click
        ' sender is typed Object, so Name is resolved late at run time; if ButtonEnable rejects
        ' the name, no frame changes visibility.
        If ButtonEnable(sender.Name) Then
            ' Each frame's visibility is set directly from a permission flag, so this click both
            ' shows permitted frames and hides any the user may not see.
            Me.frFacturas.Visible = Usuario1.VerFacturas_Ver
            Me.frCobroFacturas.Visible = Usuario1.CobrosFacturas_Ver
            Me.frDevoluciones.Visible = Usuario1.Devoluciones_Ver
            Me.frRemesas.Visible = Usuario1.Remesas_Ver
        End If
    End Sub

    Private Sub btnNuevaRemesa_Click(sender As Object, e As EventArgs) Handles btnNuevaRemesa.Click

        If ButtonEnable(sender.Name) Then
            ' Obtained through Instance rather than New and shown with Show, so this handler
            ' neither waits for the form nor disposes it.
            Dim formularios As frmNuevaRemesa = frmNuevaRemesa.Instance(Me.conn, Me.util, Principal.Todas, ventasTalleres.frmNuevaRemesa_Etiqueta)
            formularios.Show()

        End If

    End Sub

    Private Sub btnHistoricoRemesas_Click(sender As Object, e As EventArgs) Handles btnHistoricoRemesas.Click
        If ButtonEnable(sender.Name) Then
            Dim formualarios As Pedidos.frmHistoricoRemesas = Pedidos.frmHistoricoRemesas.Instance(Me.conn)
            formualarios.Show()
        End If
    End Sub

    Private Sub cmdDevoluciones_Click(sender As Object, e As EventArgs) Handles cmdDevoluciones.Click
        If ButtonEnable(sender.Name) Then
            Dim Texto As String = "Cliente "
            Dim modo As Boolean = Usuario1.Devoluciones_Ver
            ' The search form receives Devoluciones_Ver as its mode and the "Cliente " prefix as
            ' its text.
            Dim frmBuscar As New frmBuscarVentas(Texto, Me.conn, Me.util, ventasTalleres.frmBuscarVenta_Cliente, modo)
            Dim Resp As DialogResult = frmBuscar.ShowDialog
            ' Only an OK result leads to a return; any other result falls through to disposing the
            ' search form.
            If Resp = System.Windows.Forms.DialogResult.OK Then

                ' The selection is read here, while frmBuscar is still alive; it is disposed only
                ' after the return form has closed.
                Dim numventa = frmBuscar.numSeleccionado
                Dim codCliente As Long = frmBuscar.codCliente

                ' If either the VeriFactu or the TicketBAI flag is on, the return is handled by
                ' frmModificar, which receives the sale date and customer name instead of the
                ' customer code. Otherwise it goes to frmAbono.
                If Principal.VeriFactuActivado = True Or Principal.TicketbaiActivado = True Then
                    Dim frmeditar As New frmModificar(Me.conn, Me.util, ventasTalleres.frmModificar_Etiqueta, numventa, frmBuscar.fechaVenta, frmBuscar.nomCliente, Nothing)
                    frmeditar.ShowDialog()
                Else
                    ' frmAbono is given the numeric customer code and the invoice credit label,
                    ' and is disposed as soon as its modal dialog closes.
                    Dim Formulario As New frmAbono(Me.conn, Me.util, numventa, codCliente, ventasTalleres.frmAbono_Etiqueta, Principal.Todas)
                    Dim respuesta As DialogResult = Formulario.ShowDialog
                    Formulario.Dispose()
                End If

            End If
            ' Runs whether or not the user confirmed a sale.
            frmBuscar.Dispose()
        End If
    End Sub

    Private Sub btnHistorialDevolucion_Click(sender As Object, e As EventArgs) Handles btnHistorialDevolucion.Click
        ' Opens the return history directly, with no ButtonEnable check in this handler.
        Dim Formularios As frmHistoricoDevoluciones = frmHistoricoDevoluciones.Instance(Me.conn, Me.util, Principal.Todas, ventasTalleres.frmHistoricoDevoluciones_Etiqueta)
        Formularios.Show()
    End Sub

    Private Sub cmdFacturasPendientes_Click(sender As Object, e As EventArgs) Handles cmdFacturasPendientes.Click
        If ButtonEnable(sender.Name) Then
            ' False selects pending invoices, and the paid-invoices handler passes True. The
            ' button's own text is passed as well, while both handlers pass the same form label.
            Dim Form As frmPagoFactura = frmPagoFactura.Instance(Me.conn, Me.util, False, cmdFacturasPendientes.Text, ventasTalleres.frmPagoFactura_Etiqueta, Principal.Todas)
            Form.Show()
        End If
    End Sub

    Private Sub cmdFacturasPagadas_Click(sender As Object, e As EventArgs) Handles cmdFacturasPagadas.Click
        If ButtonEnable(sender.Name) Then
            Dim Form As frmPagoFactura = frmPagoFactura.Instance(Me.conn, Me.util, True, cmdFacturasPagadas.Text, ventasTalleres.frmPagoFactura_Etiqueta, Principal.Todas)
            Form.Show()
        End If
    End Sub

    Private Sub brnAlbaranes_Click(sender As Object, e As EventArgs) Handles brnAlbaranes.Click
        ' Gated only by AlbaranesActivos, not ButtonEnable. It shows the same frames as the
        ' invoices menu except frFacturas.
        If AlbaranesActivos() Then
            Me.frCobroFacturas.Visible = Usuario1.CobrosFacturas_Ver
            Me.frDevoluciones.Visible = Usuario1.Devoluciones_Ver
            Me.frRemesas.Visible = Usuario1.Remesas_Ver
        End If
    End Sub

    Private Sub btnBuscarAlbaran_Click(sender As Object, e As EventArgs) Handles btnBuscarAlbaran.Click
        If ButtonEnable(sender.Name) Then
            ' Unlike the return searches, the text is empty and the mode comes from Albaranes_Ver.
            Dim Texto As String = ""
            Dim modo As Boolean = Usuario1.Albaranes_Ver
            Dim frmBuscar As New frmBuscarVentas(Texto, Me.conn, Me.util, ventasTalleres.frmBuscarVenta_Cliente, modo)
            Dim Resp As DialogResult = frmBuscar.ShowDialog
            If Resp = System.Windows.Forms.DialogResult.OK Then

                Dim numventa = frmBuscar.numSeleccionado
                Dim codCliente As Long = frmBuscar.codCliente

                ' The selected sale opens modally in frmFactura under the Albaran series code.
                Dim Formulario As frmFactura = frmFactura.Instance(numventa, Me.conn, Me.util, Principal.Todas, Utilidades.CodigoSeries.Albaran)
                Formulario.ShowDialog()

            End If
        End If
    End Sub

    Private Sub cmdJuntarAlbaranes_Click(sender As Object, e As EventArgs) Handles cmdJuntarAlbaranes.Click
        ' Two gates in order: the Albaranes feature must be active, then the button must be
        ' enabled for this user.
        If AlbaranesActivos() Then
            If ButtonEnable(sender.Name) Then
                Dim compras As frmJuntarAlbaranes = frmJuntarAlbaranes.Instance(Me.conn, Me.util, Principal.Todas)
                compras.Show()
            End If
        End If
    End Sub

    Private Sub btnCaja_Click(sender As Object, e As EventArgs) Handles btnCaja.Click
        If ButtonEnable(sender.Name) Then
            Dim Formulario As Caja.frm_Caja = Caja.frm_Caja.Instance(Me.conn, Me.util, Principal.Todas, -1, ventasTalleres.frm_Caja_Etiqueta, False)
            Formulario.Show()
        End If
    End Sub

    ''' <summary>
    ''' Follows the invoice-return flow, but it has no VeriFactu or TicketBAI branch. A confirmed
    ''' selection always goes to frmAbono.
    ''' </summary>
    Private Sub btnDevolucionAlbaran_Click(sender As Object, e As EventArgs) Handles btnDevolucionAlbaran.Click
        If AlbaranesActivos() Then
            If ButtonEnable(sender.Name) Then
                Dim Texto As String = "Cliente "
                Dim modo As Boolean = Usuario1.DevolucionesAlbaranes_Ver
                Dim frmBuscar As New frmBuscarVentas(Texto, Me.conn, Me.util, ventasTalleres.frmBuscarVenta_Cliente, modo)
                Dim Resp As DialogResult = frmBuscar.ShowDialog
                If Resp = System.Windows.Forms.DialogResult.OK Then

                    Dim numventa = frmBuscar.numSeleccionado
                    Dim codCliente As Long = frmBuscar.codCliente

                    ' Uses the Albaranes credit label in place of the invoice one. Otherwise the
                    ' arguments match the invoice credit call.
                    Dim Formulario As New frmAbono(Me.conn, Me.util, numventa, codCliente, ventasTalleres.frmAbonoAlbaran_Etiqueta, Principal.Todas)
                    Dim respuesta As DialogResult = Formulario.ShowDialog
                    Formulario.Dispose()

                End If
                frmBuscar.Dispose()


            End If
        End If
    End Sub

    Private Sub btnReimpresionFactura_Click(sender As Object, e As EventArgs) Handles btnReimpresionFactura.Click
        If ButtonEnable(sender.Name) Then
            ' The fourth argument joins util.disco_num and util.proc as text. All five reprint
            ' handlers make this identical call, so every reprint button opens the same form with
            ' the same arguments.
            Dim Formularios As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(Me.conn, Me.util, ventasTalleres.frmReimpresion_Etiqueta, Me.util.disco_num & Me.util.proc)
            Formularios.Show()
        End If
    End Sub

    Private Sub btnReimpresionPedidosCliente_Click(sender As Object, e As EventArgs) Handles btnReimpresionPedidosCliente.Click
        If ButtonEnable(sender.Name) Then
            Dim Formularios As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(Me.conn, Me.util, ventasTalleres.frmReimpresion_Etiqueta, Me.util.disco_num & Me.util.proc)
            Formularios.Show()
        End If
    End Sub

    Private Sub btnReimpresionAlbaranes_Click(sender As Object, e As EventArgs) Handles btnReimpresionAlbaranes.Click
        If ButtonEnable(sender.Name) Then
            Dim Formularios As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(Me.conn, Me.util, ventasTalleres.frmReimpresion_Etiqueta, Me.util.disco_num & Me.util.proc)
            Formularios.Show()
        End If
    End Sub

    Private Sub btnReimpresionTickets_Click(sender As Object, e As EventArgs) Handles btnReimpresionTickets.Click
        If ButtonEnable(sender.Name) Then
            Dim Formularios As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(Me.conn, Me.util, ventasTalleres.frmReimpresion_Etiqueta, Me.util.disco_num & Me.util.proc)
            Formularios.Show()
        End If
    End Sub

    Private Sub btnReimpresionPresupuestos_Click(sender As Object, e As EventArgs) Handles btnReimpresionPresupuestos.Click
        If ButtonEnable(sender.Name) Then
            Dim Formularios As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(Me.conn, Me.util, ventasTalleres.frmReimpresion_Etiqueta, Me.util.disco_num & Me.util.proc)
            Formularios.Show()
        End If
    End Sub

    Private Sub brnCobroAlbaranes_Click(sender As Object, e As EventArgs) Handles brnCobroAlbaranes.Click
        ' A single-line If: when the button is enabled, the Albaranes collection frame follows
        ' Albaranes_Ver.
        If ButtonEnable(sender.Name) Then Me.frCobroAlbaranes.Visible = Usuario1.Albaranes_Ver
    End Sub

    Private Sub cmdAlbaranesPendientes_Click(sender As Object, e As EventArgs) Handles cmdAlbaranesPendientes.Click
        If ButtonEnable(sender.Name) Then
            ' Reuses the invoice payment form, but passes CodigoSeries.Albaran in the argument
            ' where the invoice handlers pass the frmPagoFactura_Etiqueta label. False again
            ' selects pending items.
            Dim Form As frmPagoFactura = frmPagoFactura.Instance(Me.conn, Me.util, False, cmdAlbaranesPendientes.Text, Utilidades.CodigoSeries.Albaran, Principal.Todas)
            Form.Show()
        End If
    End Sub

    Private Sub cmdAlbaranesPagados_Click(sender As Object, e As EventArgs) Handles cmdAlbaranesPagados.Click
        If ButtonEnable(sender.Name) Then
            ' True selects paid items, mirroring the pending handler above.
            Dim Form As frmPagoFactura = frmPagoFactura.Instance(Me.conn, Me.util, True, cmdAlbaranesPagados.Text, Utilidades.CodigoSeries.Albaran, Principal.Todas)
            Form.Show()
        End If
    End Sub


    Private Sub brnRemesasAlbaranes_Click(sender As Object, e As EventArgs) Handles brnRemesasAlbaranes.Click
        ' Also re-shows the Albaranes collection frame, so both Albaranes frames follow their own
        ' permission flags.
        If AlbaranesActivos() Then
            Me.frCobroAlbaranes.Visible = Usuario1.Albaranes_Ver
            Me.frRemesasAlbaranes.Visible = Usuario1.RemesasAlbaranes_Ver

        End If
    End Sub

    Private Sub btnNuevaRemesaAlbaran_Click(sender As Object, e As EventArgs) Handles btnNuevaRemesaAlbaran.Click
        If ButtonEnable(sender.Name) Then
            ' Passes CodigoSeries.Albaran where the invoice remittance handler passes
            ' frmNuevaRemesa_Etiqueta. Both obtain the form through the same Instance factory.
            Dim formularios As frmNuevaRemesa = frmNuevaRemesa.Instance(Me.conn, Me.util, Principal.Todas, Utilidades.CodigoSeries.Albaran)
            formularios.Show()

        End If
    End Sub

End Class
