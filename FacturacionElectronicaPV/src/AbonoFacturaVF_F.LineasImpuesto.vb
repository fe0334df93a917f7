' Builds per-tax-rate summaries of invoice amounts for one external invoice code and works out the
' tax owed on each rate. Both query methods read the `cod_factura_ext` and `abonoSimplificada`
' fields, so those must be set before they run. `obtenerLineasImpuesto` sums detail lines by rate
' into a "lista" table, and `ProrratearMatriz` subtracts one such table from another rate by rate.
' The tax on each difference comes from `ObtenerValorImpuesto`, which treats the amount as either
' including or excluding tax.
Partial Public Class AbonoFacturaVF_F
    Private cod_factura_ext As String
    Private abonoSimplificada As Boolean

    Private Function ImporteImpuestoPorTipoImpuestoYFactura(Optional ByVal abono_simplificada As Boolean = False) As Double
        Dim importeImpuesto As Double = 0
        Dim tablaFacturas As String = "facturas_v"
        ' Doubling single quotes keeps the code inside the SQL literal, and the Boolean is
        ' concatenated as the text True or False.
        Dim consulta = "SELECT SUM(importe) FROM " & tablaFacturas & " WHERE cod_factura_ext like '" & Replace(cod_factura_ext, "'", "''") & "' AND rectificativa=" & abono_simplificada

        Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            ' The column has no alias, so it is read by the expression text; when no rows match,
            ' SUM is null and the result stays 0.
            If Not IsDBNull(dtr("SUM(importe)")) Then importeImpuesto = dtr("SUM(importe)")
        End While
        dtr.Close()

        Return importeImpuesto

    End Function


    Private Function obtenerLineasImpuesto() As DataSet
        Dim importeImpuesto As Long = CLng(ImporteImpuestoPorTipoImpuestoYFactura(abonoSimplificada))
        Dim tablaDetalles As String = "facturas_v_detalles"
        Dim tablaFacturas As String = "facturas_v"
        Dim campoEnlace As String = "id_factura"

        Dim ds As New DataSet
        Dim tabla As DataTable = ds.Tables.Add("lista")
        tabla.Columns.Add("tipo")
        tabla.Columns.Add("importe")
        tabla.Columns.Add("impuesto")
        tabla.Columns.Add("recargo")
        tabla.Columns.Add("total")

        Dim contador As Integer = 1
        Dim consulta As String = ""
        ' Joins detail lines to their invoice by `id_factura` and groups by `tipo_impuesto`,
        ' giving one row per tax rate.
        consulta = "SELECT " & tablaDetalles & ".tipo_impuesto AS tipo, SUM(" & tablaDetalles & ".importe) AS importe, SUM(" & tablaDetalles & ".impuesto) AS impuesto FROM " & tablaFacturas & ", " & tablaDetalles & " WHERE " & campoEnlace & "=" & tablaFacturas & ".id AND " & tablaFacturas & ".cod_factura_ext like '" & Replace(cod_factura_ext, "'", "''") & "' AND rectificativa=" & abonoSimplificada & " GROUP BY tipo_impuesto"

        Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            Dim linea As DataRow = tabla.NewRow()
            ' Signs are dropped, so a stored -21.00 is shown as 21.00.
            Dim impuesto As Double = Math.Abs(dtr("impuesto"))
            Dim importe As Double

            If Not ImpuestoIncluido Then
                importe = Math.Abs(dtr("importe"))
            Else
                importe = Math.Abs(dtr("importe"))
            End If

            linea("tipo") = dtr("tipo")
            ' FormatNumber stores a two-decimal string in an untyped column; `recargo` and `total`
            ' are left empty.
            linea("importe") = FormatNumber(importe, 2)
            linea("impuesto") = FormatNumber(impuesto, 2)
            tabla.Rows.Add(linea)
            contador += 1
        End While
        dtr.Close()

        Return ds

    End Function

    Private Function ProrratearMatriz(dsOrigen As DataSet, dsDestino As DataSet) As DataSet
        Dim ds As New DataSet
        Dim tabla As DataTable = ds.Tables.Add("lista")
        tabla.Columns.Add("tipo")
        tabla.Columns.Add("importe")
        tabla.Columns.Add("impuesto")
        tabla.Columns.Add("recargo")
        tabla.Columns.Add("total")

        For Each filaOrigen As DataRow In dsOrigen.Tables("lista").Rows
            Dim filaDestino As DataRow = Nothing
            For Each filaBuscada As DataRow In dsDestino.Tables("lista").Rows
                ' Uses the first destination row with the same rate, if any.
                If filaOrigen("tipo") = filaBuscada("tipo") Then
                    filaDestino = filaBuscada
                    Exit For
                End If
            Next
                If filaDestino IsNot Nothing Then
                    Dim fila As DataRow = tabla.NewRow()
                    fila("tipo") = filaOrigen("tipo")
                    ' The formatted strings are converted back to numbers by late-bound
                    ' subtraction.
                    Dim diferencia As Double = CDbl(filaOrigen("importe") - filaDestino("importe"))
                    ' With the tax included, a difference of 121 at rate 21 gives 121 - 121/1.21 =
                    ' 21 of tax, so the amount becomes 100; without it, 100 at rate 21 gives 21.
                    Dim impuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, CDbl(filaOrigen("importe") - filaDestino("importe")), CDbl(filaOrigen("tipo")))
                    fila("impuesto") = FormatNumber(impuesto, 2)
                    If ImpuestoIncluido Then
                        fila("importe") = FormatNumber(diferencia - impuesto, 2)
                    Else
                        fila("importe") = FormatNumber(diferencia, 2)
                    End If
                    tabla.Rows.Add(fila)
                Else
                    ' When no destination row shares the rate, the full origin amount is used.
                    ' Rates found only in the destination produce no output row.
                    Dim fila As DataRow = tabla.NewRow()
                    fila("tipo") = filaOrigen("tipo")
                    Dim importe As Double = CDbl(filaOrigen("importe"))
                    Dim impuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, CDbl(filaOrigen("importe")), CDbl(filaOrigen("tipo")))
                    fila("impuesto") = FormatNumber(impuesto, 2)
                    If ImpuestoIncluido Then
                        fila("importe") = FormatNumber(importe - impuesto, 2)
                    Else
                        fila("importe") = FormatNumber(importe, 2)
                    End If
                    tabla.Rows.Add(fila)
                End If
        Next

        Return ds
    End Function

    ''' <summary>
    ''' `tipoImpuesto` is a percentage. For example, base 50 at rate 10 gives 5 when tax is excluded
    ''' and 50 - 50/1.1 ≈ 4.545 when tax is included.
    ''' </summary>
    Public Function ObtenerValorImpuesto(ByVal impuestoIncluido As Boolean, ByVal base As Double, ByVal tipoImpuesto As Double) As Double
        Dim valor As Double = 0

        If impuestoIncluido Then
            valor = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            valor = base * (tipoImpuesto / 100)
        End If

        ' The result is rounded to three decimals here, and callers then format it to two.
        valor = Math.Round(valor, 3)

        Return valor
    End Function
End Class
