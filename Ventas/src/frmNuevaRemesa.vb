' Turns invoice rows into receipt rows with an entered amount and keeps a running total of those
' receipts in txtTotal. It also lists the current invoice's payments in a panel and lets the user
' delete a payment or a credit entry, reloading the list afterwards. filaAct is state shared by
' the receipt, payment, deletion and report handlers, so it must be set before they run; accepting
' or cancelling a receipt clears it. FacturasNombreTabla chooses between sales and purchase
' wording and receipt prefixes.
Imports ConexionBD

Partial Public Class frmNuevaRemesa
    Inherits System.Windows.Forms.Form

    Dim _BD As ConexionBD.ConexionBD
    Dim _Utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Equal to TABLA_BBDD_VENTAS_FACTURAS for sales, which switches labels to "Cobros" and receipt
    ''' numbers to the VEN prefix; any other value gives "Pagos" and COM.
    ''' </summary>
    Dim FacturasNombreTabla As String
    ''' <summary>
    ''' Captured when a payment row is clicked and used later by btnSiEliminarAbono_Click to build
    ''' the delete condition.
    ''' </summary>
    Dim idPagoAEliminar As Long
    ''' <summary>
    ''' Invoice row being processed; it is set to Nothing once a receipt is accepted or cancelled.
    ''' </summary>
    Dim filaAct As DataGridViewRow

    Private Sub btnAceptarRecibo_Click(sender As Object, e As EventArgs) Handles btnAceptarRecibo.Click
        Dim total As Double = 0

        ' Empty or non-numeric text is rejected before CDbl is used.
        If txtImporteCobrar.Text.Length > 0 AndAlso IsNumeric(txtImporteCobrar.Text) Then

            total = CDbl(txtImporteCobrar.Text)

            Dim prefix As String = "COM"
            If FacturasNombreTabla = TABLA_BBDD_VENTAS_FACTURAS Then
                prefix = "VEN"
            End If

            ' The new row is appended at the end, so the With block below fills the last row.
            Dim row As Integer = Me.gridRecibos.Rows.Add()

            With gridRecibos.Rows(gridRecibos.Rows.Count - 1)
                .Cells("Serie").Value = filaAct.Cells("Serie").Value
                .Cells("NumeroFactura").Value = filaAct.Cells("id").Value

                .Cells("CodigoCliente").Value = filaAct.Cells("CodigoCliente").Value

                ' Only a warning: the receipt row is still filled in and added.
                If filaAct.Cells("CodigoCliente").Value.ToString.Length < 8 Then
                    MsgBox("El cliente debe tener al menos 8 caracteres como código en la ficha del cliente, rogamos lo actualice",
                           MsgBoxStyle.Exclamation, "Código cliente de 8 caracteres")
                End If

                ' Series 12 with id 345 on a sales table gives VEN/12-345.
                .Cells("NumeroRecibo").Value = prefix & "/" & filaAct.Cells("Serie").Value & "-" & filaAct.Cells("Id").Value

                .Cells("Fecha").Value = filaAct.Cells("Fecha").Value

                .Cells("Importe").Value = total

                .Cells("Cliente").Value = filaAct.Cells("Cliente").Value

                .Cells("ModoPago").Value = filaAct.Cells("ModoPago").Value

                .Cells("FechaVto").Value = filaAct.Cells("FechaVto").Value

                ' The pending amount is parsed from the label, so lblPendiente must hold numeric
                ' text here.
                .Cells("Pendiente").Value = CDbl(lblPendiente.Text)

                .Cells("Vehiculo").Value = filaAct.Cells("Vehiculo").Value

                .Cells("Matricula").Value = filaAct.Cells("Vehiculo").Value
            End With

            ' A total of 250 plus 100 gives 350, shown with DECIMALES_WS decimals, a leading zero
            ' and no digit grouping.
            txtTotal.Text = FormatNumber(CDbl(txtTotal.Text) + total, DECIMALES_WS, TriState.True, TriState.False, TriState.False)

            ' The current cell is cleared first because a DataGridView will not hide the row that
            ' holds the current cell.
            gridVentas.CurrentCell = Nothing

            filaAct.Visible = False

            filaAct = Nothing
            ' Leaves the same end state as cancelling: grid and Panel2 usable again, amount panel
            ' closed.
            frGrid.Enabled = True
            Panel2.Enabled = True

            frImporteRecibo.Visible = False
        Else
            ' El campo importe no puede estar vacío
            MsgBox("El valor introducido en el campo Importe no es un número válido",
                                  MsgBoxStyle.Information,
                                  "Valor incorrecto")
        End If

    End Sub

    'Cancela añadir recibo 
    Private Sub btnCancelarRecibo_Click(sender As Object, e As EventArgs) Handles btnCancelarRecibo.Click
        filaAct = Nothing

        frGrid.Enabled = True
        Panel2.Enabled = True
        frImporteRecibo.Visible = False
    End Sub

    ''' <summary>
    ''' Shows filaAct's payments in gridPagos; saldo starts at 0 and goes to CargarPagosFactura, and
    ''' its resulting value is shown unsigned while Tag keeps the sign, so -120 appears as 120.
    ''' </summary>
    Private Sub MostrarPagos()
        Label18.Text = "Pagos de la factura " & filaAct.Cells("Serie").Value
        If FacturasNombreTabla = TABLA_BBDD_VENTAS_FACTURAS Then
            Label18.Text = "Cobros de la factura " & filaAct.Cells("Serie").Value
        End If

        lblNumFacturaCobro.Text = CStr(filaAct.Cells("Serie").Value)

        Dim saldo As Double = 0
        ' Serie goes through CLng, so it must be numeric.
        CargarPagosFactura(_BD, FacturasNombreTabla, CLng(filaAct.Cells("Serie").Value), gridPagos, saldo, lblInfoSaldo.Text)

        lblTotalSaldo.Text = FormatNumber(Math.Abs(saldo), DECIMALES_WS, TriState.True, TriState.False, TriState.False)
        lblTotalSaldo.Tag = saldo
        frPagos.Visible = True
    End Sub

    Private Sub gridPagos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPagos.CellContentClick
        ' Header clicks have RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            idPagoAEliminar = gridPagos.CurrentRow.Cells("IdPago").Value
            'muestra pregunta para eliminar pago
            If e.ColumnIndex = gridPagos.Columns("Eliminar").Index Then
                ' The first row always gets the in-form confirmation; later rows with a non-zero
                ' IdAbono get the credit dialog instead.
                If e.RowIndex = 0 Then
                    frEliminarPago.Top = 300
                    frEliminarPago.Left = 375
                    frEliminarPago.Size = frPagos.Size
                    frEliminarPago.Visible = True
                    Panel5.Visible = True
                    frEliminacionFactura.Visible = True
                Else
                    If gridPagos.CurrentRow.Cells("IdAbono").Value <> 0 Then
                        Dim Total_Util As Double = CDbl(gridPagos.CurrentRow.Cells("ImporteCobrado").Value)
                        Dim idPago As Long = gridPagos.CurrentRow.Cells("IdAbono").Value
                        ' eliminación abono
                        Dim posXDial As Point
                        posXDial.X = Me.Width

                        ' Half the width difference is the side border, e.g. 816 against a client
                        ' width of 800 gives 8; the title bar is the rest of the height
                        ' difference, e.g. 639 against 600 gives 31.
                        Dim alto As Integer = ((Me.Width - Me.ClientSize.Width) / 2)
                        Dim alturaBarraTitulos = Me.Height - Me.ClientSize.Height - alto

                        ' Places the dialog at the client area's left edge, level with Panel3's
                        ' top.
                        posXDial.X = Me.Left + alto
                        posXDial.Y = Me.Top + alturaBarraTitulos + Panel3.Top
                        Dim frDelAbono As New frmEliminarAbono(Total_Util, idPago, USUARIO.nombre, PASS, posXDial)
                        Dim dr As DialogResult = frDelAbono.ShowDialog()
                        ' Only a Yes answer deletes the credit and refreshes the list.
                        If dr = DialogResult.Yes Then
                            Delete_Abonado(_BD, idPago)
                            MostrarPagos()
                        End If
                    Else
                        frEliminarPago.Top = 300
                        frEliminarPago.Left = 375
                        frEliminarPago.Size = frPagos.Size
                        frEliminarPago.Visible = True
                        Panel5.Visible = True
                        frEliminacionFactura.Visible = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        frEliminarPago.Visible = False
    End Sub

    Private Sub btnSiEliminarAbono_Click(sender As Object, e As EventArgs) Handles btnSiEliminarAbono.Click
        ' Eliminar registro de abono o pago
        _BD.Delete_BD_Local(TABLA_BBDD_CONTABILIDAD_PAGOS, "IdPago = " & CStr(idPagoAEliminar) & " AND Serie = " & filaAct.Cells("Serie").Value)
        frEliminarPago.Visible = False
        MostrarPagos()
    End Sub

    Private Sub btnNoEliminarAbono_Click(sender As Object, e As EventArgs) Handles btnNoEliminarAbono.Click

        frEliminarPago.Visible = False
    End Sub

    'Buscar los pagos que corresponden a la factura de la serie que está seleccionada
    Private Sub button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Shows the result of ObtenerPagosFactura for the current invoice's series under the title
        ' "Pagos de la factura".
        MostrarInforme("Pagos de la factura", ObtenerPagosFactura(_BD, "Pagos", CLng(filaAct.Cells("Serie").Value), CStr(filaAct.Cells("Serie").Value), gridPagos, True))
    End Sub

    Private Sub btnVolverPagos_Click(sender As Object, e As EventArgs) Handles btnVolverPagos.Click
        frMovimientos.Visible = False
        frPagos.Visible = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The banks window runs modally and is disposed after closing; CargarBancos then reloads
        ' the banks so changes made there appear here.
        Dim frBancos As New Bancos.frmPrincipal(_BD, _Utilidades)
        frBancos.ShowDialog()
        frBancos.Dispose()
        CargarBancos()

    End Sub

    Private Sub frmNuevaRemesa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The receipts grid accepts input only if the amount panel is visible when the form is
        ' first shown.
        gridRecibos.Enabled = (frImporteRecibo.Visible = True)
    End Sub
End Class
