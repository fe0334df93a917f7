' Adds the product clicked in gridProductos to the sale in gridDetalles through cargarLineaVenta,
' and applies a promotion when the invoice type is mixed or butcher billing and
' Principal.ConsultarPromos is set. tipoPromo picks the offer type. The first block then works out
' the price and decides whether a promotion applies, and the second block adds the promotional
' lines. Quantity offers (types 8 and 9) count existing lines with cadaCantidad and can reprice
' earlier matching lines in place. CargarGridVenta is called last, on every path.
Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection passed to BuscarProductoVenta when the gift product of a type 2 offer is looked
    ''' up.
    ''' </summary>
    Dim conn As ConexionBD.ConexionBD
    ''' <summary>
    ''' Passed to Principal.ObtenerValorImpuesto, and when True the repriced line totals have that
    ''' tax subtracted.
    ''' </summary>
    Dim precioPVP As Boolean

    Private Sub gridProductos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridProductos.CellClick
        Dim n As Integer = gridProductos.CurrentRow.Index
        Dim row As DataGridViewRow = gridProductos.Rows(n)
        ' A DBNull unit cost becomes 0, so every later price and discount is worked out from 0.
        Dim Costo As Double = IIf(IsDBNull(row.Cells("colUnitario").Value), 0, row.Cells("colUnitario").Value)
        Dim precio As Double = Costo
        Dim cant As Double = 0.0
        Dim Descuento As Double = 0.0
        Dim TipoOferta As Integer = 0
        Dim message As String = ""
        Dim promoAplicada As Boolean = False
        Dim porcentajePromocion As Double = 0.0
        Dim idRegalo As Long = 0
        Dim precioPromocion As Double

        ' Facturaciones Mixtas y Carnicerías: pregunta si hay alguna Promoción Vigente
        If (tipoFactura = "FacturacionMixta" Or tipoFactura = "FacturacionCarniceria") AndAlso Principal.ConsultarPromos = True Then

            ' porcentajePromocion, idRegalo and precioPromocion are read after this call, depending
            ' on the promotion type returned.
            TipoOferta = tipoPromo(row.Cells("colIdProducto").Value, porcentajePromocion, idRegalo, precioPromocion)

            If TipoOferta > 0 Then

                If TipoOferta = 1 Then
                    ' For example, Costo 10.00 with a 15 percent promotion gives Descuento 1.50
                    ' and precio 8.50.
                    Descuento = Math.Round(precio * (porcentajePromocion / 100), 2)
                    precio = Math.Round(precio - Descuento, 2)
                    promoAplicada = True

                ElseIf TipoOferta = 2 Then
                    precio = precioPromocion
                    promoAplicada = True

                ElseIf TipoOferta = 8 Then
                    ' cant is still 0 here, so desc is simply the count that cadaCantidad returns.
                    If cant = 0 Then
                        Dim desc As Integer = CInt(cant + cadaCantidad(row.Cells("colIdProducto").Value, gridDetalles, "Producto"))

                        ' When the product's count from cadaCantidad is a multiple of 3, this unit
                        ' goes in free and earlier matching lines are repriced. A count of 0 does
                        ' not pass this test.
                        If (desc > 0 AndAlso desc Mod 3 = 0) Then
                            precio = 0
                            ' This text becomes the description of the zero-price line added in
                            ' the second block.
                            message = "Promoción 5% por Unidad = " & row.Cells("colProducto").Value
                            For Each row1 As DataGridViewRow In gridDetalles.Rows
                                ' A line matches only if it is still at the original cost with the
                                ' same Descuento (0 for this offer) and a promotional price
                                ' exists. Lines that were already repriced no longer match, so
                                ' they are not changed twice.
                                If row1.Cells("colTipo").Value = "Producto" And row1.Cells("colProd1").Value = row.Cells("colIdProducto").Value And
                                    row1.Cells("colPrecio").Value = Costo And row1.Cells("colDescuento").Value = Descuento And precioPromocion > 0 Then
                                    row1.Cells("colPrecio").Value = precioPromocion
                                    row1.Cells("colSubtotal").Value = precioPromocion * row1.Cells("colCantidad").Value
                                    Dim impuestoLinea As Double = Principal.ObtenerValorImpuesto(precioPVP, row1.Cells("colSubtotal").Value, row1.Cells("colIva").Value)
                                    row1.Cells("colImpuestoLinea").Value = impuestoLinea
                                    row1.Cells("colTotal").Value = precioPromocion * row1.Cells("colCantidad").Value
                                    ' With PVP pricing the total excludes the tax returned for the
                                    ' line. Otherwise the total equals the subtotal.
                                    If precioPVP Then row1.Cells("colTotal").Value = precioPromocion * row1.Cells("colCantidad").Value - impuestoLinea
                                End If
                            Next
                            promoAplicada = True
                        End If
                    End If

                ElseIf TipoOferta = 9 Then
                    ' Oportunidad Única
                    If cant = 0 Then
                        Dim desc As Integer = CInt(cant + cadaCantidad(row.Cells("colIdProducto").Value, gridDetalles, "Producto"))
                        ' Same scheme as type 8, but every second unit is free. A count of 2 or 4
                        ' gives a free unit, and a count of 3 does not.
                        If (desc > 0 AndAlso desc Mod 2 = 0) Then
                            promoAplicada = True
                            precio = 0
                            message = "Promoción Oportunidad Única = " & row.Cells("colProducto").Value
                            For Each row1 As DataGridViewRow In gridDetalles.Rows
                                If row1.Cells("colTipo").Value = "Producto" And row1.Cells("colProd1").Value = row.Cells("colIdProducto").Value And
                                    row1.Cells("colPrecio").Value = Costo And row1.Cells("colDescuento").Value = Descuento And precioPromocion > 0 Then
                                    row1.Cells("colPrecio").Value = precioPromocion
                                    row1.Cells("colSubtotal").Value = precioPromocion * row1.Cells("colCantidad").Value
                                    Dim impuestoLinea As Double = Principal.ObtenerValorImpuesto(precioPVP, row1.Cells("colSubtotal").Value, row1.Cells("colIva").Value)
                                    row1.Cells("colImpuestoLinea").Value = impuestoLinea
                                    row1.Cells("colTotal").Value = precioPromocion * row1.Cells("colCantidad").Value
                                    If precioPVP Then row1.Cells("colTotal").Value = precioPromocion * row1.Cells("colCantidad").Value - impuestoLinea
                                End If
                            Next
                        End If
                    End If
                End If

            End If ' TipoOferta > 0
        End If

        ' Normal sale line at cost, with today's date and the grid's lot. Promotional lines below
        ' use 1/1/1900 and an empty lot instead.
        If promoAplicada = False Then cargarLineaVenta(row.Cells("colIdProducto").Value, row.Cells("colCodBarras").Value, row.Cells("colProducto").Value, 1, Costo, row.Cells("colImpuesto").Value, Costo, Descuento, "Producto", 0, False, 0, Date.Now.Date, row.Cells("colLote").Value, False, False)

        If Principal.ConsultarPromos = True Then
            If TipoOferta = 1 Then
                ' Type 1 always sets promoAplicada, so this discounted line replaces the normal
                ' one rather than adding to it.
                cargarLineaVenta(row.Cells("colIdProducto").Value, row.Cells("colCodBarras").Value, row.Cells("colProducto").Value, 1, precio, row.Cells("colImpuesto").Value, precio, Descuento, "Producto", 0, False, 0, #1/1/1900#, "", False, False)
            ElseIf TipoOferta = 2 Then
                ' Type 2 adds two lines: the product at its promotional price, and then the gift
                ' line.
                cargarLineaVenta(row.Cells("colIdProducto").Value, row.Cells("colCodBarras").Value, row.Cells("colProducto").Value, 1, precioPromocion, row.Cells("colImpuesto").Value, precioPromocion, Descuento, "Producto", 0, False, 0, #1/1/1900#, "", False, False)
                ' idRegalo is the gift product's id. The gift goes on its own line at price 0
                ' with "Regalo: " before its name.
                Dim regalo As Principal.Item = CType(BuscarProductoVenta(conn, CStr(idRegalo), "Productos"), Principal.Item)
                cargarLineaVenta(idRegalo, regalo.codBarras, "Regalo: " & regalo.nombre, 1, 0, regalo.Impuesto, 0, Descuento, "Producto", 0, False, 0, #1/1/1900#, "", False, False)
            ElseIf TipoOferta = 8 Then
                ' Only the free unit is added here. The repricing of earlier lines already
                ' happened in the loop above.
                If promoAplicada Then cargarLineaVenta(row.Cells("colIdProducto").Value, row.Cells("colCodBarras").Value, message, 1, 0, row.Cells("colImpuesto").Value, 0, 0, "Producto", 0, False, 0, #1/1/1900#, "", False, False)
            ElseIf TipoOferta = 9 Then
                If promoAplicada Then cargarLineaVenta(row.Cells("colIdProducto").Value, row.Cells("colCodBarras").Value, message, 1, 0, row.Cells("colImpuesto").Value, 0, 0, "Producto", 0, False, 0, #1/1/1900#, "", False, False)
            End If
        End If

        ' Runs whether one or two lines were added.
        CargarGridVenta()

        ' Clears the local reference only. The grid row itself is not changed.
        row = Nothing

    End Sub

End Class
