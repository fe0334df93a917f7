' Drives a payment panel for the order selected in gridHistorico. LayoutPaymentControls works out
' the pending amount, loads existing payments and starts tmrPago, whose ticks slide frPago in from
' the right. LoadPayments picks one of three states from the number of payment rows: show the
' payments grid, show the single payment read-only, or leave a blank form for entry. SavePayment
' builds an INSERT from the form plus _formatoFecha and _numRemesa, reloads the order views and
' hides the panel. Clicking a payment row shows that payment read-only.
Imports System.Data.OleDb
Imports System.Globalization
Imports ConexionBD.ConexionBD
Imports Comprobaciones
Partial Public Class frmPagosPendientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Format string used in SavePayment to turn dtpFecha's value into the text of the SQL date.
    ''' </summary>
    Private _formatoFecha As String
    ''' <summary>
    ''' Connection used for every query and write here; when its idCliente and tienda are positive,
    ''' they narrow the SELECTs.
    ''' </summary>
    Private _conexionBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Written into the Repartidor column of each payment that SavePayment inserts.
    ''' </summary>
    Private _numRemesa As Long

    Private Sub LayoutPaymentControls()

        ' Lines up frGridPagos's bottom edge with cmdAceptar's bottom edge, e.g. Top 300, Height
        ' 30 and a grid height of 200 give a grid Top of 130.
        frGridPagos.Top = cmdAceptar.Top + cmdAceptar.Height - frGridPagos.Height
        frGridPagos.Left = cmdCancelar.Left
        frGridPagos.Width = cmdAceptar.Left + cmdAceptar.Width - frGridPagos.Left
        cmdSalirPago.Location = cmdAceptar.Location
        cmdNuevoPago.Location = cmdCancelar.Location


        lblUltPago.Visible = False

        cmdNuevoPago.Visible = False 'cuando es un cliente obligado, desactivamos la posibilidad de anyadir pagos, solo editar
        'cuando va a haber obligación, puede que ya pongamos fecha y forma de pago pero no el importe
        cbBancos.SelectedIndex = -1
        dtpFecha.Value = Date.Now
        cbFPago.SelectedIndex = -1
        txtImporte.Text = ""
        txtImporte.ReadOnly = False


        'lo primero es saber cuanto podría haber de pago y cuanto de pendiente de pago según lo que ya esta pagado.
        Dim CantidadAPagar As Double = 0
        Dim CantidadPagada As Double = 0

        ' A DBNull cell stays 0, so the subtraction below still works; e.g. 120.5 due and 45 paid
        ' show 75.50 pending.
        If IsDBNull(gridHistorico.CurrentRow.Cells("Pan_Con_CantidadAPagar").Value) = False Then
            CantidadAPagar = gridHistorico.CurrentRow.Cells("Pan_Con_CantidadAPagar").Value
        End If
        If IsDBNull(gridHistorico.CurrentRow.Cells("Pan_Con_CantidadPagada").Value) = False Then 'mantenemos la cantidad pagada, que ya se sabe que es un valor, para poder seguir pagando sobre él
            CantidadPagada = gridHistorico.CurrentRow.Cells("Pan_Con_CantidadPagada").Value
        End If

        Me.lblPendientePago.Text = FormatNumber(CantidadAPagar - CantidadPagada, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        Me.lblTituloPagos.Text = "Pagando Pedido " & gridHistorico.CurrentRow.Cells("Pan_Con_idPREPEDIDO").Value & " -> " & gridHistorico.CurrentRow.Cells("Pan_Con_Fecha").Value


        ' The buttons are hidden before LoadPayments runs, so the payment count alone decides what
        ' becomes visible; LoadPayments also replaces the cmdNuevoPago visibility set above.
        cmdSalirPago.Visible = False
        cmdAceptar.Visible = False
        cmdCancelar.Visible = False


        Me.LoadPayments(gridHistorico.CurrentRow.Cells("Pan_Con_idPREPEDIDO").Value)


        'me coloco para salir a la posición del botón que he pulsado
        Dim Temp As Single = Me.gridHistorico.Top + Me.gridHistorico.ColumnHeadersHeight + (Me.gridHistorico.CurrentCell.RowIndex + 1) * Me.gridHistorico.CurrentCell.Size.Height
        Me.frPago.Top = Temp
        ' Starts the panel at the form's right edge so that tmrPago can slide it into view.
        Me.frPago.Left = Me.Width

        Me.frPago.Visible = True
        Me.Panel2.Visible = True


        Me.tmrPago.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns the form to a blank entry state and shows the accept, cancel and exit buttons, the
    ''' payments grid and lblUltPago, so another payment can be entered.
    ''' </summary>
    Private Sub ResetPaymentFields(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, cmdNuevoPago.Click

        Me.cmdNuevoPago.Visible = False 'si no estamos sirviendo sobre un obligación, no permitir otro pago
        Me.cbBancos.SelectedIndex = -1
        Me.dtpFecha.Value = Date.Now
        Me.cbFPago.SelectedIndex = -1
        Me.txtImporte.Text = ""
        Me.txtImporte.ReadOnly = False

        Me.cmdSalirPago.Visible = True
        Me.cmdCancelar.Visible = True

        Me.cmdAceptar.Visible = True
        Me.frGridPagos.Visible = True 'también encogemos esa grid

        Me.lblUltPago.Visible = True
    End Sub

    ''' <summary>
    ''' Each tick moves the panel 100 px to the left; once it reaches or passes Panel1.Width -
    ''' frPago.Width, it snaps there and the timer stops. With Panel1 at 800 and frPago at 300, a
    ''' start at 1000 ends at 500.
    ''' </summary>
    Private Sub SlidePaymentPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPago.Tick

        If Me.frPago.Left <= Me.Panel1.Width - Me.frPago.Width Then
            Me.tmrPago.Enabled = False
            Me.frPago.Left = Me.Panel1.Width - Me.frPago.Width
        Else
            Me.frPago.Left = Me.frPago.Left - 100

        End If


    End Sub



    ''' <summary>
    ''' Closes the panel by hiding frPago and the Panel2 layer shown with it; the timer is left as
    ''' it is.
    ''' </summary>
    Private Sub SetPaymentPanelVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click, Button2.Click

        Me.frPago.Visible = False
        Me.Panel2.Visible = False


    End Sub
    Private Sub SavePayment(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        Dim idPrepedido As Long = gridHistorico.CurrentRow.Cells("Pan_Con_idPREPEDIDO").Value
        ' The result goes between # marks as a date literal in the SQL.
        Dim fechapa As String = Me.dtpFecha.Value.ToString(_formatoFecha)
        Dim importe As Double
        ' Parses with the invariant culture, so "12.5" is accepted, while "12,5" or an empty box
        ' fails and returns without saving, leaving the panel open.
        If Not Double.TryParse(Me.txtImporte.Text, NumberStyles.Float, CultureInfo.InvariantCulture, importe) Then Exit Sub

        Dim c As String = "INSERT INTO Pan_PAGOS (idPREPEDIDO, idUSER, Fecha, CentroProduccion, FPago, Cantidad, Banco, Vcto, Pagado, Repartidor) VALUES (" & idPrepedido & ", "
        ' The idUSER value comes from GetNextPaymentId, which gives 0 when no matching row is
        ' found.
        c &= Me.GetNextPaymentId(idPrepedido) & ", "
        c &= "#" & fechapa & "#, 0, "
        c &= Me.cbFPago.SelectedValue & ", "
        c &= importe.ToString(CultureInfo.InvariantCulture) & ", "
        c &= Me.cbBancos.SelectedValue & ", #1/1/1990#, 0, "
        c &= Me._numRemesa & ") "
        Me._conexionBD.GrabacionBD(c)

        'actualizamos el grid de prepedidos,
        Me.LoadHistory()
        ' Reloads history and remittance data so that the paid and pending figures include the new
        ' row.
        Me.RefreshRemesaView()

        'me salgo de la pantalla

        Me.SetPaymentPanelVisibility(cmdCancelar, Nothing)

    End Sub

    ''' <summary>
    ''' Reads idUSER from the order joined to its store's manager and returns it plus 1, e.g. 7
    ''' gives 8. It returns 0 when no row matches or the value is DBNull; the client and store
    ''' filters are added only when those ids are positive.
    ''' </summary>
    Private Function GetNextPaymentId(ByVal idprepedido As Long) As Long
        Dim rPago As Long = 0
        Dim prepe As String = "SELECT idUSER FROM Pan_PREPEDIDO INNER JOIN Tiendas ON Tiendas.idTIENDA=Pan_PREPEDIDO.idTIENDA INNER JOIN Pan_Empleado ON Pan_Empleado.Codigo=Tiendas.encargado WHERE idPREPEDIDO=" & idprepedido
        If Me._conexionBD.idCliente > 0 Then
            prepe &= " AND Pan_Empleado.id_MASTER=" & Me._conexionBD.idCliente
            If Me._conexionBD.tienda > 0 Then prepe &= " AND Tiendas.idTIENDA=" & Me._conexionBD.tienda
        End If
        Dim rPrepe As OleDbDataReader = Me._conexionBD.ConsultaBD(prepe)
        If rPrepe.Read Then
            If IsDBNull(rPrepe.Item("idUSER")) = False Then rPago = rPrepe.Item("idUSER") + 1
        End If
        Return rPago
    End Function

    Private Sub HighlightOnEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImporte.GotFocus, cbFPago.GotFocus, dtpFecha.GotFocus, cbBancos.GotFocus

        ' sender is late-bound, so any of the handled controls gets the highlight; RestoreOnLeave
        ' undoes it.
        sender.BackColor = Color.Yellow

    End Sub
    Private Sub HandleAmountKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress
        ' Enter saves only when the box has text; any other key goes through textoNumerico with a
        ' limit of 2, and its result replaces the typed character.
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            If Me.txtImporte.Text.Length > 0 Then SavePayment(cmdAceptar, Nothing)
        Else
            Dim ValidarNumeros As New Comprobaciones.Comprobaciones
            e.KeyChar = ValidarNumeros.textoNumerico(e.KeyChar, Me.txtImporte, 2)
        End If

    End Sub

    Private Sub RestoreOnLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImporte.LostFocus, cbFPago.LostFocus, dtpFecha.LostFocus, cbBancos.LostFocus

        sender.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Payments for the order, limited to the current client and store when those ids are positive.
    ''' </summary>
    Private Sub LoadPayments(ByVal idPrepedido As Long)
        Dim c As String = "SELECT * FROM Pan_PAGOS WHERE idPREPEDIDO=" & idPrepedido
        If Me._conexionBD.idCliente > 0 Then
            c &= " AND PAN_PAGOS.Repartidor=" & Me._conexionBD.idCliente
            If Me._conexionBD.tienda > 0 Then c &= " AND Pan_PAGOS.CentroProduccion=" & Me._conexionBD.tienda
        End If
        Dim dt As DataTable = Me._conexionBD.ConsultaBD_DataTable(c)
        Me.gridPagos.DataSource = dt
        ' Several rows show the grid for choosing, a single row is shown read-only straight away,
        ' and no rows leave the box editable for a first payment.
        If dt.Rows.Count > 1 Then
            Me.frGridPagos.Visible = True
        ElseIf dt.Rows.Count = 1 Then
            'le daremos la vuelta y le haremos un click al primer registro
            With Me.gridPagos.Rows(0)
                Me.FillPaymentForm(.Cells("Idpago").Value, .Cells("FPago").Value, .Cells("Fecha").Value, .Cells("cantidad").Value)
            End With
        Else
            Me.frGridPagos.Visible = False
            Me.txtImporte.ReadOnly = False
        End If
        ' The visaEntrega flag of the current order decides whether a new payment can be added;
        ' Button3 follows it.
        Me.cmdNuevoPago.Visible = CBool(Me.gridHistorico.CurrentRow.Cells("visaEntrega").Value)
        Me.Button3.Visible = Me.cmdNuevoPago.Visible
    End Sub
    Private Sub OnPaymentRowSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridPagos.CellClick
        ' Header clicks give RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            Me.FillPaymentForm(Me.gridPagos.CurrentRow.Cells("Idpago").Value, Me.gridPagos.CurrentRow.Cells("FPago").Value, Me.gridPagos.CurrentRow.Cells("Fecha").Value, Me.gridPagos.CurrentRow.Cells("cantidad").Value)
        End If
    End Sub

    ''' <summary>
    ''' Shows an existing payment without letting it be changed: the amount becomes read-only, and
    ''' the action buttons, the grid and lblUltPago are hidden.
    ''' </summary>
    Private Sub FillPaymentForm(ByVal idPago As Long, ByVal fPago As Long, ByVal fecha As Date, ByVal importe As Double)

        'no servimos pago sobre pago, hay que ver las dos posibilidades.
        Me.cbBancos.SelectedValue = idPago
        Me.dtpFecha.Value = fecha
        Me.cbFPago.SelectedValue = fPago
        Me.txtImporte.Text = FormatNumber(importe, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        Me.txtImporte.ReadOnly = True
        Me.cmdAceptar.Visible = False
        Me.cmdCancelar.Visible = False
        Me.cmdSalirPago.Visible = False
        Me.frGridPagos.Visible = False 'mandramos de nuevo encogida la cosa.
        Me.lblUltPago.Visible = False
    End Sub

    ''' <summary>
    ''' The exit button reuses the cancel handler to hide the panel.
    ''' </summary>
    Private Sub OnCancelClick(sender As System.Object, e As System.EventArgs) Handles cmdSalirPago.Click
        SetPaymentPanelVisibility(cmdCancelar, Nothing)
    End Sub

End Class
