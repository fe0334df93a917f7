' Adds a sold item to the current sale's detail grid and its stored totals, then shows the
' refreshed totals in the given text box and label. VentaItem prices the item from its base price
' or a tariff, computes per-unit taxes and writes every cell of the row. It then passes the row to
' SaveSaleRow, updates the stored totals through UpdateLocalSaleTotals and reads them back with
' GetTotal and GetTotalTax. The grid rows hold the state between calls: when filaNueva is set,
' FindExistingRowIndex matches a row on the item type, code and second-tariff subtotal cells that
' an earlier call wrote, and the units are added to that row.
Imports System.Data.OleDb
Imports ConexionBD
Imports Caja.Lookup.AppState
Imports Caja.Lookup

Partial Public Class Venta

    ''' <summary>
    ''' Copied into the note cell of every row that VentaItem writes.
    ''' </summary>
    Private _extraNote As String

    Sub VentaItem(bd As ConexionBD.ConexionBD, item As Object, ListaEmpleadosVenta As List(Of Object), unidades As Double, grid_detalles As DataGridView, cajaTotal As TextBox, cajaTotalImpuesto As Label, tipo_itemVenta As String,
                    ByRef ImporteNeto As Double, filaNueva As Boolean, tarifaAplicada As Long)

        ' Keeps only the units of this call, before any units already in a matching row are added.
        ' ImporteNeto and the amounts sent to UpdateLocalSaleTotals use this value, so the stored
        ' totals grow by this call's share while the row shows the combined units.
        Dim unidadesPrimeraTarifa As Double = unidades

        Dim subtotalProductoSegundaTarifa As Double = IntConstants.GetDouble(31632)

        Dim nuevaAnteriorTarifaItem As Boolean = IntConstants.GetInt(31640) <> 0

        Dim textoEmpleados As String = ""

        Dim codigoEmpleado As Long = IntConstants.GetInt(31644)

        Dim utilizadaFuncionAvanzada As Boolean = IntConstants.GetInt(31648) <> 0

        ' The Object is converted implicitly to SaleLine, so an item of another type fails here
        ' before anything is written.
        Dim producto As SaleLine = item

        ' The whole line is added only when UtilizarImporteNetoIntroducido returns True. Otherwise
        ' the grid, the stored totals and ImporteNeto are left untouched.
        If UtilizarImporteNetoIntroducido(bd, DefaultSaleType, producto, unidades, tipo_itemVenta, grid_detalles, IntConstants.GetInt(31652) <> 0) Then

            '1. Generamos los empleados que participan en la venta

            For Each empleado As CajaInfo In ListaEmpleadosVenta

                ' Each employee adds their name, a separator, up to three characters of the
                ' surname and a closing text. Mid returns fewer characters when the surname is
                ' shorter.
                textoEmpleados = textoEmpleados & empleado.nombre & TextResources.GetText(6085) & Mid(empleado.apellidos, 1, 3) & TextResources.GetText(16335)

            Next

            ' Drops the first and last character of the joined text. A text shorter than two
            ' characters, as with an empty employee list, is left as it is.
            If textoEmpleados.Length >= 2 Then textoEmpleados = Mid(textoEmpleados, 2, textoEmpleados.Length - 2)

            ' An employee code is taken only when exactly one employee takes part. With none or
            ' several, the starting constant is kept.
            If ListaEmpleadosVenta.Count = 1 Then

                codigoEmpleado = ListaEmpleadosVenta(0).codigo

            End If

            '2. Obtenemos en qué fila especificado el producto si es que ya está en el grid, para aumentar su contador

            Dim filaExistente As Integer = -1

            ' With filaNueva False no search is made, so filaExistente stays -1 and a new row is
            ' always added.
            If filaNueva Then

                filaExistente = FindExistingRowIndex(producto, codigoEmpleado, grid_detalles)

            End If

            If filaExistente = -1 Then

                ''Si la fila NO existe, la creamos

                nuevaAnteriorTarifaItem = IntConstants.GetInt(31716) <> 0
                ' The new row is the last one, so its index is Count - 1.
                grid_detalles.Rows.Add()
                filaExistente = grid_detalles.Rows.Count - 1

            Else

                ''Si la fila ya existe, entonces ya existe una anterior tarifa. Aumentaremos la unidad
                unidades += grid_detalles.Rows(filaExistente).Cells(TextResources.GetText(16254)).Value

            End If


            ''En ambos casos, actualizamos la fila relativa
            Dim precioPrimeraTarifa As Double = producto.precioa
            ' Base line subtotal, e.g. precioa 10 for 5 units gives 50.
            Dim subtotalProductoPrimeraTarifa As Double = precioPrimeraTarifa * unidades

            Dim motivoPrecioFinal As Double = IntConstants.GetDouble(31724)
            Dim descuentoProducto As Double = IntConstants.GetDouble(31732)
            Dim precioFinal As Double = IntConstants.GetDouble(31740)

            'Si la tarifa aplicada no es la por defecto

            If tarifaAplicada > IntConstants.GetInt(31748) Then

                'Si el precio del producto en esta venta es distinto

                LoadPriceComponents(bd, tarifaAplicada, producto.codigo, tipo_itemVenta, motivoPrecioFinal, descuentoProducto, precioFinal)

                ' Only the first of the three checks that passes its threshold applies: fixed
                ' price, then per-unit discount, then percentage.
                If precioFinal > IntConstants.GetDouble(31752) Then

                    'Si es distinto de 0, el precio de la tarifa personalizada es el que se va a usar

                    If producto.tipo = IntConstants.GetInt(31760) Then

                        'Y si el tipo de producto es TARIFA, el precio SEGUNDA TARIFA ES EL PRECIO

                        precioPrimeraTarifa = precioFinal
                        ' Only this product type takes the tariff price as its own. For other
                        ' types the price stays the base one, but precioFinal still drives the
                        ' taxes and totals below.
                        subtotalProductoPrimeraTarifa = unidades * precioPrimeraTarifa

                    Else

                    End If

                    ' Makes the price cell show in dark red further down.
                    utilizadaFuncionAvanzada = IntConstants.GetInt(31764) <> 0

                ElseIf descuentoProducto > IntConstants.GetDouble(31768) Then

                    'Si el descuento es mayor que 0

                    subtotalProductoSegundaTarifa = unidades * descuentoProducto
                    ' Example: 5 units with a discount of 2 gives 10, which leaves 50 - 10 = 40
                    ' and a precioFinal of 8 per unit.
                    subtotalProductoPrimeraTarifa -= subtotalProductoSegundaTarifa

                    precioFinal = subtotalProductoPrimeraTarifa / unidades

                ElseIf motivoPrecioFinal > IntConstants.GetDouble(31776) Then

                    'Si es una tarifa porcentual, hay que ver de cuanto nos descontamos

                    subtotalProductoSegundaTarifa = precioPrimeraTarifa * (motivoPrecioFinal / 100)
                    ' Example: price 10 at 20 percent gives 2 per unit, 10 for 5 units, which
                    ' leaves 40 and a precioFinal of 8.
                    subtotalProductoSegundaTarifa *= unidades
                    subtotalProductoPrimeraTarifa -= subtotalProductoSegundaTarifa

                    precioFinal = subtotalProductoPrimeraTarifa / unidades

                End If

            End If

            ' Per-unit amounts for the two tax rates, worked out from the base price and the
            ' IncludesTax setting.
            Dim impuestoPrimeraTarifa As Double = ObtenerValorImpuesto(IncludesTax, precioPrimeraTarifa, producto.impuestoa)
            Dim impuestoSegundaTarifa As Double = ObtenerValorImpuesto(IncludesTax, precioPrimeraTarifa, producto.impuestob)

            ''rectificamos los impuestos si en tarifa segunda hay precio
            If precioFinal > IntConstants.GetDouble(31792) Then

                ' When a tariff or discount price was found, the taxes follow that price and not
                ' the base price.
                impuestoPrimeraTarifa = ObtenerValorImpuesto(IncludesTax, precioFinal, producto.impuestoa)
                impuestoSegundaTarifa = ObtenerValorImpuesto(IncludesTax, precioFinal, producto.impuestob)

            End If

            ' Banker's rounding: a midpoint goes to the even digit, e.g. 2.125 becomes 2.12 at two
            ' decimals.
            impuestoPrimeraTarifa = Math.Round(impuestoPrimeraTarifa, IntConstants.GetInt(31800), MidpointRounding.ToEven)
            impuestoSegundaTarifa = Math.Round(impuestoSegundaTarifa, IntConstants.GetInt(31808), MidpointRounding.ToEven)


            ' Tax totals use the combined units, matching the row subtotal.
            Dim impuestoTotalPrimeraTarifa As Double = impuestoPrimeraTarifa * unidades
            Dim impuestoTotalSegundaTarifa As Double = impuestoSegundaTarifa * unidades

            If tipo_itemVenta = TextResources.GetText(16323) Or tipo_itemVenta = TextResources.GetText(16330) Or tipo_itemVenta = TextResources.GetText(61964) Or tipo_itemVenta = TextResources.GetText(62349) Or tipo_itemVenta = TextResources.GetText(62356) Then 'TARIFA BONO 
                ' For these five item types, the shown price and both tax totals are replaced by
                ' fixed constants.
                precioPrimeraTarifa = IntConstants.GetDouble(31856)
                impuestoTotalPrimeraTarifa = IntConstants.GetDouble(31864)
                impuestoTotalSegundaTarifa = IntConstants.GetDouble(31872)
            End If

            Dim subtotalNetoPrimeraTarifa As Double = subtotalProductoPrimeraTarifa
            ' The net amount returned to the caller covers only this call's units. When tax is
            ' included in the price, that amount and the row's net subtotal both have their tax
            ' removed.
            ImporteNeto = precioPrimeraTarifa * unidadesPrimeraTarifa

            If IncludesTax Then
                subtotalNetoPrimeraTarifa -= impuestoTotalPrimeraTarifa
                ImporteNeto = ImporteNeto - impuestoPrimeraTarifa * unidadesPrimeraTarifa
            End If
            'Refrescamos los datos del grid

            With grid_detalles.Rows(filaExistente) ' necesario optionstrict false

                .Cells(TextResources.GetText(16344)).Value = producto.codigo
                .Cells(TextResources.GetText(16367)).Value = producto.descripcion
                .Cells(TextResources.GetText(16198)).Value = IIf(tipo_itemVenta = TextResources.GetText(61964), _
                                                                    TextResources.GetText(61994) & producto.nombre, _
                                                                    producto.nombre)
                .Cells(TextResources.GetText(16221)).Value = precioPrimeraTarifa
                ' Copies the code cell's colours onto the price cell, so a reused row loses any
                ' earlier highlight unless the next check sets it again.
                .Cells(TextResources.GetText(16221)).Style.BackColor = .Cells(TextResources.GetText(16344)).Style.BackColor
                .Cells(TextResources.GetText(16221)).Style.ForeColor = .Cells(TextResources.GetText(16344)).Style.ForeColor
                .Cells(TextResources.GetText(16221)).Style.SelectionBackColor = .Cells(TextResources.GetText(16344)).Style.SelectionBackColor
                .Cells(TextResources.GetText(16221)).Style.SelectionForeColor = .Cells(TextResources.GetText(16344)).Style.SelectionForeColor

                If utilizadaFuncionAvanzada Then
                    .Cells(TextResources.GetText(16221)).Style.BackColor = Color.DarkRed
                    .Cells(TextResources.GetText(16221)).Style.ForeColor = Color.WhiteSmoke
                    .Cells(TextResources.GetText(16221)).Style.SelectionBackColor = Color.DarkRed
                    .Cells(TextResources.GetText(16221)).Style.SelectionForeColor = Color.WhiteSmoke
                End If

                .Cells(TextResources.GetText(45298)).Value = textoEmpleados
                .Cells(TextResources.GetText(16254)).Value = unidades
                .Cells(TextResources.GetText(15804)).Value = subtotalProductoPrimeraTarifa
                .Cells(TextResources.GetText(45331)).Value = subtotalNetoPrimeraTarifa
                ' The sale number is stored on the row and is also the key that GetTotal and
                ' GetTotalTax query.
                .Cells(TextResources.GetText(20689)).Value = NumVentaActual
                .Cells(TextResources.GetText(16294)).Value = subtotalProductoSegundaTarifa
                .Cells(TextResources.GetText(45378)).Value = IntConstants.GetInt(31888)
                .Cells(TextResources.GetText(45416)).Value = IntConstants.GetInt(31892) <> 0
                .Cells(TextResources.GetText(45468)).Value = IntConstants.GetInt(31896) <> 0
                .Cells(TextResources.GetText(45506)).Value = IntConstants.GetInt(31900) <> 0
                .Cells(TextResources.GetText(45540)).Value = IntConstants.GetInt(31904)
                .Cells(TextResources.GetText(16460)).Value = impuestoTotalPrimeraTarifa
                .Cells(TextResources.GetText(45565)).Value = IntConstants.GetInt(31908) <> 0
                .Cells(TextResources.GetText(16386)).Value = producto.impuestoa

                .Cells(TextResources.GetText(16167)).Value = tipo_itemVenta
                .Cells(TextResources.GetText(45657)).Value = _extraNote
                .Cells(TextResources.GetText(16487)).Value = impuestoTotalSegundaTarifa
                .Cells(TextResources.GetText(16421)).Value = producto.impuestob
                .Cells(TextResources.GetText(45722)).Value = IntConstants.GetInt(31912) <> 0
                ' The row keeps its own grid index.
                .Cells(TextResources.GetText(45768)).Value = filaExistente
            End With

            ' Saves the row after all its cells are set. For a new row the flag has already been
            ' reset above.
            SaveSaleRow(bd, grid_detalles.Rows(filaExistente), nuevaAnteriorTarifaItem)

            ''Y finalmente calculamos el subtotal necesario
            If precioFinal > IntConstants.GetDouble(31916) Then

                ' The totals use the tariff or discounted price when there is one.
                precioPrimeraTarifa = precioFinal

            End If

            ' Read before UpdateLocalSaleTotals, so this tax total does not yet include the
            ' current line when it is passed on.
            Dim totalImpuesto As Double = GetTotalTax(bd, NumVentaActual)

            ' The three branches send the same rounded amount but differ in the first tax figure.
            ' Extended pricing passes the tax computed here, IncludesTax passes the stored total
            ' read just above, and otherwise the rounded per-unit tax is multiplied by this call's
            ' units.
            If UseExtendedPricing Then

                'Si estamos usando operaciones con AlNetoSinImp (Colombia)

                UpdateLocalSaleTotals(bd, Math.Round((precioPrimeraTarifa * unidadesPrimeraTarifa), NumberFormat, MidpointRounding.ToEven), _
                                    impuestoTotalPrimeraTarifa, impuestoTotalSegundaTarifa)

            Else

                If IncludesTax Then

                    'Si utilizamos impuestos monofasicos, el impuesto es un valor seguro que no varía

                    UpdateLocalSaleTotals(bd, Math.Round((precioPrimeraTarifa * unidadesPrimeraTarifa), NumberFormat, MidpointRounding.ToEven), _
                                                        totalImpuesto, impuestoTotalSegundaTarifa)

                Else

                    'Si las dos anteriores no se cumplen

                    UpdateLocalSaleTotals(bd, Math.Round((precioPrimeraTarifa * unidadesPrimeraTarifa), NumberFormat, MidpointRounding.ToEven), _
                                        impuestoPrimeraTarifa * unidadesPrimeraTarifa, impuestoTotalSegundaTarifa)

                End If

            End If

            ' Read again so the label shows the total after the update.
            totalImpuesto = GetTotalTax(bd, NumVentaActual)
            Dim montantePSV As Double = GetTotal(bd, NumVentaActual)
            ' NumberFormat sets the decimals. Arguments: leading zero shown, negatives without
            ' parentheses, digits grouped.
            cajaTotal.Text = FormatNumber(montantePSV, NumberFormat, TriState.True, TriState.False, TriState.True)
            cajaTotalImpuesto.Text = FormatNumber(totalImpuesto, NumberFormat, TriState.True, TriState.False, TriState.True)

        End If

    End Sub


    ''' <summary>
    ''' Devuelve el total PVP de las ventas pendientes de facturar añadidas a la tabla Caja
    ''' </summary>
    Private Function GetTotal(LocalDatabase As ConexionBD.ConexionBD, codigoUsuario As Long) As Double

        ' Returned unchanged when the query finds no row.
        Dim montantePSV As Double = IntConstants.GetDouble(31972)

        ' The key is appended to the query text, so a wrong key simply matches no rows.
        Dim consulta As String = TextResources.GetText(62560) & CStr(codigoUsuario)

        Dim lector As OleDbDataReader = LocalDatabase.ConsultaBD(consulta)
        If lector.Read Then

            ' Only the first row is read. A NULL sum, as for a sale with no lines, gives the
            ' constant.
            montantePSV = IIf(IsDBNull(lector.Item(TextResources.GetText(62698))), IntConstants.GetInt(31980), lector.Item(TextResources.GetText(62698)))

        End If
        ' The reader is closed before returning so the connection can run the next query.
        lector.Close()

        Return montantePSV

    End Function

    ''' <summary>
    ''' Devuelve el total de los impuestos de las ventas pendientes de facturar añadidas a la tabla Caja
    ''' </summary>
    Private Function GetTotalTax(LocalDatabase As ConexionBD.ConexionBD, codigoUsuario As Long) As Double

        Dim montantePAO As Double = IntConstants.GetDouble(31960)

        Dim consulta As String = TextResources.GetText(62367) & CStr(codigoUsuario)

        Dim lector As OleDbDataReader = LocalDatabase.ConsultaBD(consulta)
        If lector.Read Then

            ' Same pattern as GetTotal, for the tax column: first row only, and a NULL value gives
            ' the constant.
            montantePAO = IIf(IsDBNull(lector.Item(TextResources.GetText(62533))), IntConstants.GetInt(31968), lector.Item(TextResources.GetText(62533)))

        End If
        lector.Close()

        Return montantePAO

    End Function

    ''' <summary>
    ''' Returns the index of the first row that matches, or -1 when none does.
    ''' </summary>
    Private Function FindExistingRowIndex(producto As SaleLine, codigoEmpleado As Long, grid_detalles As DataGridView) As Integer

        Dim filaExistente As Integer = -1
        Dim fila As Integer = 0
        Dim boolBuscandoFilaExistente As Boolean = IntConstants.GetInt(31992) <> 0

        ' Stops on the first match or after the last row. The flag is compared as 0 or 1 against
        ' the constant.
        While If(boolBuscandoFilaExistente, 1, 0) = IntConstants.GetInt(32020) And fila < grid_detalles.Rows.Count

            ' A row matches when its item type cell equals PriceMode, its code equals the product
            ' code and its second-tariff subtotal equals the constant. Rows that had a discount
            ' stored there are therefore not merged.
            If (grid_detalles.Rows(fila).Cells(TextResources.GetText(16167)).Value = PriceMode And _
                grid_detalles.Rows(fila).Cells(TextResources.GetText(16344)).Value = producto.codigo) And _
                grid_detalles.Rows(fila).Cells(TextResources.GetText(16294)).Value = IntConstants.GetInt(32004) Then

                boolBuscandoFilaExistente = IntConstants.GetInt(32012) <> 0
            Else

                ' Advances only on a mismatch, so after a match fila still points at the matching
                ' row.
                fila += IntConstants.GetInt(32016) 'Siguiente fila

            End If

        End While

        ' The flag after the loop decides whether fila is a match or just ran past the last row.
        If boolBuscandoFilaExistente Then filaExistente = fila

        Return filaExistente

    End Function

End Class
