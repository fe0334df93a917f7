' Event handlers for a checkout form: finishing a sale or recording it as customer debt, working
' out change from the amount tendered, an on-screen keypad, customer selection for invoices, and
' options saved to the Usuario table. Most of the CheckedChanged handlers do nothing while
' _cargando is set, so setting controls during loading neither prompts nor saves. DefaultSaleType,
' _saleNumber and FacturaEnPapelExiste together decide whether finishing needs confirmation.
' Showing cmdTerminarVenta starts its blink timer, and hiding it stops the timer.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports ConexionBD.ConexionBD
Imports Utilidades

Partial Public Class frmCobrar
    Inherits System.Windows.Forms.Form

    Private Sub CompletarCobroClick(sender As System.Object, e As System.EventArgs) Handles cmdTerminarVenta.Click

        Dim finalizar As Boolean = True

        ' With paper invoices present, type "Fac" and _saleNumber below 1, confirming closes the
        ' form with DialogResult Ignore and without calling FinalizarVenta, so the caller can tell
        ' it apart from OK. Cancelling leaves the form open.
        If FacturaEnPapelExiste And DefaultSaleType = "Fac" And _saleNumber < 1 Then
            finalizar = False
            Dim resp As MsgBoxResult = MsgBox("Ste ventie realizeazã o datorie legatã de unul sau mai mulþi clienþi existenþi. O datorie legatã de clienþi poate fi modificatã ulterior doar acediend la înregistrarea acelei datorii lagate de respectivul client." & vbNewLine & vbNewLine & "Ești sigur de vrei realiza vânzarea ?", MsgBoxStyle.OkCancel, "Datorie legatã de clienþi")
            If resp = MsgBoxResult.Ok Then
                DialogResult = Windows.Forms.DialogResult.Ignore
                Me.Close()
            End If
        End If

        ' On the normal path FinalizarVenta runs before OK is set and the form closes.
        If finalizar Then
            FinalizarVenta()
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub MostrarInfoDeuda(sender As System.Object, e As System.EventArgs) Handles cmdDeuda.Click
        ' The panel sits right of the vertical separator and below the horizontal one. With Left
        ' 100, separator Left 400 and Width 10, X is 510. With a form Width of 800, the panel
        ' width is 100+800-510 = 390.
        Dim locCoord As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
        Dim tamanyo As New Drawing.Size(Me.Left + Me.Width - locCoord.X, Me.Height - fr_SeparacionH1.Height)
        ' A positive result is the amount owed. Gift cards and vouchers are not counted here,
        ' unlike in ActualizarCambio.
        Dim Deuda As Double = CalcularCambio()

        Dim frInfoDeuda As New frmInfoDeuda(locCoord, tamanyo, _saleNumber, _customerName, Deuda)
        Dim resp As DialogResult = frInfoDeuda.ShowDialog()
        frInfoDeuda.Dispose()

        If resp = Windows.Forms.DialogResult.Yes Then
            ' The pending-ticket flag is set before FinalizarVenta runs, and only when the debt
            ' dialog returns Yes.
            _isTicketPending = True
            FinalizarVenta()
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the total minus the amount tendered, with empty tendered text counting as zero.
    ''' Total 50 and tendered 20 gives 30. CDbl throws on text that is not numeric.
    ''' </summary>
    Private Function CalcularCambio() As Double
        Dim Deuda As Double = 0
        Dim Entrega As Double = 0

        If Not txtEntrega.Text.Length = 0 Then
            Entrega = CDbl(txtEntrega.Text)
        Else
            Entrega = 0
        End If

        Deuda = CDbl(txtTotal.Text) - Entrega

        Return Deuda
    End Function
    ''' <summary>
    ''' Needs over 11 characters and a space, with both space-separated parts over 3 long. The
    ''' second part needs a hyphen with over 2 characters on each side of it. "ABCD 123-456" (12
    ''' characters) passes, and "ABC 123-456" (11) fails.
    ''' </summary>
    Private Function ValidarFormatoEntrada(ByVal cadenaComprobar As String) As Boolean
        Dim esvalido As Boolean = False

        If cadenaComprobar.Length > 11 Then

            If cadenaComprobar.Contains(" ") Then
                Dim primernum As String = Split(cadenaComprobar, " ")(0)
                Dim segundonum As String = Split(cadenaComprobar, " ")(1)

                If primernum.Length > 3 And segundonum.Length > 3 Then
                    If segundonum.Contains("-") Then
                        If (Split(segundonum, "-")(0)).Length > 2 And (Split(segundonum, "-")(1)).Length > 2 Then
                            esvalido = True
                        End If
                    End If
                End If

            End If

        End If

        Return esvalido

    End Function
    ''' <summary>
    ''' All twelve keypad buttons share this handler, and EscribirTeclado receives the button that
    ''' was clicked.
    ''' </summary>
    Private Sub EscribirTecladoClick(sender As System.Object, e As System.EventArgs) Handles _
    Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click
        EscribirTeclado(sender)
    End Sub

    Private Sub ActualizarCambio()

        ' Gift cards and vouchers each count only when both their count and amount are positive.
        ' Total 100, cash 60 and cards 20 show a change of -20 in txtCambio.
        Dim Entrega As Double = 0
        If Not txtEntrega.Text.Length = 0 Then
            Entrega = CDbl(txtEntrega.Text)
        End If
        If _numTarjetasRegalo > 0 And _importeTarjetasRegalo > 0 Then
            Entrega += _importeTarjetasRegalo
        End If
        If _numValesDescuento > 0 And _importeValesDescuento > 0 Then
            Entrega += _importeValesDescuento
        End If

        Dim Total As Double = CDbl(txtTotal.Text)

        ' When the payment falls short, the debt button appears. If lblNomFPago.Tag is 0, the
        ' payment-method timer starts instead of the finish button being shown.
        If Not Entrega >= Total Then
            txtCambio.Text = FormatNumber(Entrega - Total, NumberFormat)
            cmdDeuda.Visible = True

            If lblNomFPago.Tag = 0 Then
                tmrFormasPago.Enabled = True
            Else
                cmdTerminarVenta.Visible = True
            End If

        Else
            txtCambio.Text = FormatNumber(Entrega - Total, NumberFormat)
            ' When fully paid, the debt button appears only for a positive sale number.
            If _saleNumber > 0 Then
                cmdDeuda.Visible = True
            End If
        End If
    End Sub

    Private Sub ActualizarPanelEntrega(sender As System.Object, e As System.EventArgs) Handles cmdCancelarDinDep.Click

        ' Closing the panel makes the tendered amount editable again.
        frInfoDinDep.Visible = False
        txtEntrega.ReadOnly = False
    End Sub
    ''' <summary>
    ''' While _cargando is set, checking these options does not prompt for a customer.
    ''' </summary>
    Private Sub VerificarSeleccionCliente(sender As System.Object, e As System.EventArgs) Handles chkFactura.CheckedChanged, optA5.CheckedChanged
        If Not _cargando Then
            If sender.Checked = True Then
                SeleccionarClienteFactura(sender)
            End If
        End If
    End Sub
    Private Sub SeleccionarClienteFactura(ByVal sender As Object)
        ' The picker opens only when no customer with a nonzero Codigo is held. Cancelling unchecks
        ' the sender, which raises CheckedChanged again with Checked False, so the picker does not
        ' reopen.
        If _cliente Is Nothing OrElse _cliente.Codigo = 0 Then
            Dim locCoord As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
            Dim tamanyo As New Drawing.Size(Me.Left + Me.Width - locCoord.X, Me.Height - fr_SeparacionH1.Height)
            Dim frSelCliente As New frmSelClienteFactura(locCoord, tamanyo, _empleado)
            If frSelCliente.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The chosen customer replaces _cliente, so later checks of the option skip the
                ' picker.
                _cliente = frSelCliente._clienteElegido
            Else
                sender.Checked = False
            End If
            frSelCliente.Dispose()
        End If
    End Sub
    Private Sub GuardarOpcionTicket(sender As System.Object, e As System.EventArgs) Handles chkImprimirTicket.CheckedChanged
        If Not _cargando Then
            Dim Tick As String
            ' The in-memory flag changes first, then the value is saved as "Si" or "No". The
            ' UPDATE has no WHERE clause, so every Usuario row gets it.
            Tick = IIf(chkImprimirTicket.Checked, "Si", "No")
            ImprimirTicket = chkImprimirTicket.Checked
            Database.GrabacionBD("UPDATE Usuario SET ImprimirTicket='" & Tick & "'")
        End If
    End Sub
    ''' <summary>
    ''' Doubles single quotes for use inside a SQL literal, so "l'agua" becomes "l''agua". Nothing
    ''' becomes an empty string.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        If valor Is Nothing Then
            Return String.Empty
        End If
        Return valor.Replace("'", "''")
    End Function
    ''' <summary>
    ''' There is no _cargando check here, so this also saves while the form is loading.
    ''' </summary>
    Private Sub GuardarOpcionCajetin(sender As System.Object, e As System.EventArgs) Handles chk_Cajetin.CheckedChanged
        Dim ACtivar As String
        ACtivar = IIf(chk_Cajetin.Checked, "Si", "No")
        TableroElectronico = chk_Cajetin.Checked
        Database.GrabacionBD("UPDATE Usuario SET cajetin='" & ACtivar & "'")
    End Sub


    Private Sub ActualizarContadorObservaciones(sender As System.Object, e As System.EventArgs) Handles txtObsVenta.TextChanged
        ' Shows how many of 50 characters remain, so 12 typed gives 38. Text longer than 50 gives
        ' a negative count.
        lblCaracteresObsVenta.Text = 50 - txtObsVenta.Text.Length
    End Sub
    Private Sub FondoPanelPaint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles fr_Venta.Paint

    End Sub

    Private Sub EstablecerColoresEtiqueta(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles _
    frValeDesc.Paint, Label1.Paint, Label2.Paint, Label3.Paint, Label7.Paint
        ' Runs on every repaint, so these colors are reapplied whatever else sets them.
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub

    Private Sub ParpadearBotonTerminar(sender As System.Object, e As System.EventArgs) Handles tmrParpadeoTerminarVenta.Tick
        ' Each tick switches between VerdeOscuro2 and the exit button's color, which makes the
        ' finish button blink.
        If cmdTerminarVenta.BackColor = cmdSalirCobrar.BackColor Then
            cmdTerminarVenta.BackColor = VerdeOscuro2
        Else
            cmdTerminarVenta.BackColor = cmdSalirCobrar.BackColor
        End If
    End Sub

    Private Sub ActivarParpadeoTerminar(sender As System.Object, e As System.EventArgs) Handles cmdTerminarVenta.VisibleChanged
        If sender.Visible = True Then
            tmrParpadeoTerminarVenta.Enabled = True
        Else
            tmrParpadeoTerminarVenta.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Both radios raise CheckedChanged on a switch, so this runs twice. Each run sets the type
    ''' from optBoleta alone. The generic-ticket label depends on FacturaEnPapelExiste for boletas.
    ''' </summary>
    Private Sub CambiarTipoComprobante(sender As System.Object, e As System.EventArgs) Handles optBoleta.CheckedChanged, optFactura.CheckedChanged
        If Not _cargando Then
            If optBoleta.Checked Then
                DefaultSaleType = "Bol"
                chkTicketClienteGenerico.Text = "Ticket sin "
                If FacturaEnPapelExiste Then
                    chkTicketClienteGenerico.Text = "Ticket "
                End If
            Else
                DefaultSaleType = "Fac"
                chkTicketClienteGenerico.Text = "Factura "
            End If
        End If
    End Sub
End Class
