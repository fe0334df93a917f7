' Manages the lines of one order on the entry form, keeps the order totals and product stock in
' step with the database, and runs the panel animations around it. Deleting a line reads its units
' first, removes the row, re-sums the remaining LineasPedido rows into Pedidos and subtracts the
' units from stock. Totals are recomputed from the database each time, not adjusted step by step.
' Three timers move the interface: one slides the detail and entry panels into place, one shrinks
' the orders panel, and one flashes the supplier panel. A new order can only start once a real
' supplier is selected.
Imports OrderDispatch

Partial Public Class frmEntradaPedido
    Inherits System.Windows.Forms.Form

    'Elimina una línea de la entrada y actualiza la entrada quitando del stock lo que la línea había sumado y variando los importes
    Private Sub DeleteEntryLine(ByVal cod_detalle As Long, ByVal cod_prod As Double)
        ' The units are read before the delete because the row is gone afterwards; the stock
        ' update at the end uses them, and with no matching row (Nothing or DBNull) the stock is
        ' reduced by 0.
        Dim unidadesLinea As Object = Comando(_connection, "SELECT unidades FROM LineasPedido WHERE Cod_Pedido = ? AND Cod_Detalle = ?", _entryId, cod_detalle).ExecuteScalar()

        'Elimina la línea del pedido:
        _connection.Delete_BD_Local("LineasPedido", "Cod_Pedido=" & _entryId & " AND Cod_Detalle=" & cod_detalle & " AND cod_producto=" & cod_prod)

        Dim unidades As Double = 0
        Dim importe As Double = 0

        ' Summing the remaining rows rebuilds both totals; if the last line was deleted, SUM gives
        ' NULL, which the IIf calls turn into 0.
        Dim consulta As String = "SELECT SUM(unidades) AS suma_unds, SUM(importe) AS suma_imp FROM LineasPedido " & _
                "WHERE cod_pedido=" & _entryId

        Dim datoPedidos As OleDb.OleDbDataReader
        datoPedidos = _connection.ConsultaBD(consulta)

        If datoPedidos.Read Then
            unidades = IIf(IsDBNull(datoPedidos.Item("suma_unds")), 0, datoPedidos.Item("suma_unds"))
            importe = IIf(IsDBNull(datoPedidos.Item("suma_imp")), 0, datoPedidos.Item("suma_imp"))
        End If

        'Actualiza el pedido con una línea eliminada:
        _connection.Update_BD_Local("Pedidos", "total@" & unidades & ";importe@" & importe & ";", "cod_pedido=" & _documentId)

        'Actualiza el stock:
        _connection.Update_BD_Local("Producto", "Stock@Stock-" & CDbl(If(IsDBNull(unidadesLinea) OrElse unidadesLinea Is Nothing, 0, unidadesLinea)) & ";", "Codigo_Cliente=" & cod_prod)
    End Sub

    ''' <summary>
    ''' Only removes the grid row; the database line is handled by DeleteEntryLine.
    ''' </summary>
    Private Sub RemoveEntryRow(ByVal iFila As Integer)
        gridEntrada.Rows.RemoveAt(iFila)
    End Sub

    ''' <summary>
    ''' Recomputes just the amount from the order's lines and leaves the units total as it was; an
    ''' order with no lines gets amount 0.
    ''' </summary>
    Private Sub SyncOrderTotal()
        Dim importe As Double = 0

        Dim consulta As String = "SELECT SUM(importe) AS suma_imp FROM LineasPedido " & _
                "WHERE cod_pedido=" & _entryId

        Dim datoPedidos As OleDb.OleDbDataReader
        datoPedidos = _connection.ConsultaBD(consulta)

        If datoPedidos.Read Then
            If Not IsDBNull(datoPedidos.Item("suma_imp")) Then
                importe = datoPedidos.Item("suma_imp")
            End If
        End If

        _connection.Update_BD_Local("Pedidos", "importe@" & importe & ";", "cod_pedido=" & _entryId)
    End Sub

    'Retorna el código del siguiente pedido que se creará
    Private Function NextOrderNumber() As Long
        Dim f As String = ""
        Dim cod As Long = 0

        ' Each call takes the counter from the row it reads and writes counter+1 back, so a stored
        ' 15 returns 15 and leaves 16, even if no order is then created.
        f = "SELECT * FROM Configuracion"

        Dim datoPedidos As OleDb.OleDbDataReader
        datoPedidos = _connection.ConsultaBD(f)

        If datoPedidos.Read Then
            cod = datoPedidos.Item("cod_pedido")
            _connection.Update_BD_Local("Configuracion", "cod_pedido@" & (cod + 1) & ";", "")
        Else
            ' With no configuration row the counter starts: this call returns 1 and the next one 2.
            cod = 1
            _connection.Insert_BD_Local("Configuracion", "cod_pedido@2;", "")
        End If

        Return cod
    End Function

    Private Sub OnDetailsSlideTick(sender As Object, e As EventArgs) Handles tmrSubeDetallesPedido.Tick
        'Seguir subiendo la linea de fecha, las de detalle y las líneas de importes del pedido:
        If frDetallesPedido.Top > frPedidos.Top Then
            frDetallesPedido.Top = frDetallesPedido.Top - 4
        Else
            frDetallesPedido.Top = frPedidos.Top
        End If
        If frEntrada.Left > frPedidos.Left Then
            frEntrada.Left = frEntrada.Left - 4
        Else
            frEntrada.Left = frPedidos.Left
        End If

        If frDetallesPedido.Top = frPedidos.Top And frEntrada.Left = frPedidos.Left Then
            'Terminar la animación
            tmrSubeDetallesPedido.Enabled = False
        End If
    End Sub

    'Respuesta frente al botón que crea un nuevo pedido:
    Private Sub cmdSinPedido_Click(sender As Object, e As EventArgs) Handles cmdSinPedido.Click
        ' Both a supplier that is the ProveedorSlot.Proveedor object and one with codigo -1 are
        ' rejected. Either case shows the message and starts the flash.
        If _selectedSupplier Is ProveedorSlot.Proveedor OrElse _selectedSupplier.codigo = -1 Then
            'El proveedor no puede ser 'SIN PROVEEDOR'
            MsgBox("Debe seleccionar primero el proveedor al que se va a realizar el pedido (no puede estar definido 'SIN PROVEEDOR')", MsgBoxStyle.OkOnly, "Es Obligatorio Seleccionar Primero El Proveedor")

            frProveedores.BackColor = Color.PowderBlue

            ' At step 1 the next highlight tick restores the colour and stops the timer, so the
            ' panel stays blue for one timer interval.
            _highlightStep = 1
            tmrResaltoProveedor.Enabled = True

            Return
        End If

        _detailsHidden = True
        prepara_pedido()

        frPedidos.Visible = True
        frDetallesPedido.Visible = True
        ' Putting the details panel at the orders panel's location makes its Top match at once, so
        ' the slide only moves frEntrada.
        frDetallesPedido.Location = frPedidos.Location
        tmrSubeDetallesPedido.Enabled = True

        cmdImprimir.Visible = True
        cmdCerrarPedido.Visible = True

    End Sub

    Private Sub OnHighlightTick(sender As Object, e As EventArgs) Handles tmrResaltoProveedor.Tick
        ' Step 1 ends the flash. Other steps alternate blue on even and normal on odd while
        ' counting up.
        If _highlightStep = 1 Then
            frProveedores.BackColor = frDatosProducto.BackColor
            tmrResaltoProveedor.Enabled = False
        Else
            If (_highlightStep Mod 2) = 0 Then
                frProveedores.BackColor = Color.PowderBlue
            Else
                frProveedores.BackColor = frDatosProducto.BackColor
            End If
            _highlightStep += 1
        End If
    End Sub


    Private Sub OnOrdersPanelTick(sender As Object, e As EventArgs) Handles tmrPanelPedidos.Tick
        ' The orders panel and its grid shrink together by 10 pixels. From 135 toward 100 the
        ' panel goes 125, 115, 105, 95, then snaps to 100, while the grid loses 40 in all.
        If frPedidos.Height <= frProveedores.Height Then
            frPedidos.Height = frProveedores.Height
            frDetallesPedido.Visible = True
            tmrPanelPedidos.Enabled = False
        Else
            frPedidos.Height = frPedidos.Height - 10
            gridPedidos.Height = gridPedidos.Height - 10
        End If
    End Sub

    'Actualiza el importe de la línea a partir de las unidades, el coste unitario y el tanto por ciento de IVA aplicado:
    Private Sub RecalculateTotal(sender As Object, e As EventArgs) Handles txtUnidades.TextChanged, txtCoste.TextChanged
        Dim unidades As Double = 0
        Dim coste As Double = 0
        Dim porIVA As Double = 0
        Dim impLinea As Double = 0

        ' The text is converted to Double implicitly, so non-numeric text throws. The percentage
        ' comes from txtCoste.Tag.
        If txtCoste.Text.Length > 0 Then coste = txtCoste.Text
        If txtUnidades.Text.Length > 0 Then unidades = txtUnidades.Text
        porIVA = txtCoste.Tag
        impLinea = unidades * coste * (porIVA / 100)

        ' The Tag keeps the tax amount rounded to two decimals, away from zero, while the label
        ' shows units×cost. For example, 3 × 2.5 at 21 gives Tag 1.58 and text 7.5.
        lblTotal.Tag = Math.Round(impLinea, 2, MidpointRounding.AwayFromZero)
        lblTotal.Text = FormatNumber(unidades * coste, OrderDispatchModule.StoreId, TriState.True, TriState.False, TriState.True)
    End Sub

    Private Sub OnProductCodeChanged(sender As Object, e As EventArgs) Handles txtCodProducto.TextChanged
        ' Runs on every change of the text, including partial codes as they are typed.
        compruebaProducto(txtCodProducto.Text)
    End Sub

    Private Sub LoadEntryGrid()
        gridEntrada.Rows.Clear()

        Dim consulta As String = "SELECT * FROM LineasPedido " & _
                "WHERE cod_pedido=" & _entryId

        Dim datoPedidos As OleDb.OleDbDataReader
        datoPedidos = _connection.ConsultaBD(consulta)

        Dim porIVA As Double = 0
        While datoPedidos.Read
            ' The value passed in the rate position is units divided by cost for each row; 10
            ' units at cost 4 gives 2.5.
            porIVA = datoPedidos.Item("unidades") / datoPedidos.Item("coste")
            insertaLineaPedido(datoPedidos.Item("cod_detalle"), datoPedidos.Item("descripcion"), datoPedidos.Item("ubicación"), datoPedidos.Item("coste"), porIVA, datoPedidos.Item("unidades"), datoPedidos.Item("cod_producto"))
        End While
        ' The panels, buttons and slide appear only when the order has at least one line.
        If gridEntrada.Rows.Count > 0 Then

            frEntrada.Visible = True
            frPedidos.Visible = True
            cmdImprimir.Visible = True
            cmdCerrarPedido.Visible = True

            tmrSubeDetallesPedido.Enabled = True
        End If
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
        Dim lugar As Point
        ' Half the difference between the outer and client widths is the border width; an 816-wide
        ' form with an 800 client area gives 8. The point places the report window over fr_botones
        ' in screen coordinates.
        Dim separacion As Integer = (Me.Width - Me.ClientSize.Width) / 2
        lugar.X = Me.Left + separacion
        lugar.Y = Me.Top + separacion + (Me.Height - Me.ClientSize.Height) + Me.fr_botones.Top
        Dim frMostrarReport As New MostrarReport(lugar, fr_botones.Size)
        ' CLng throws if txtPedido does not hold a number. CStr(True) passes the text "True".
        frMostrarReport.ImprimirPedido(_connection, CLng(txtPedido.Text), _selectedSupplier.nombre, OrderDispatchModule.GetSupplierNameById(_connection, CLng(_selectedSupplier.codigo)), Date.Now, CStr(True), False, "")

    End Sub

End Class
