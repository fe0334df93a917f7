Partial Class AbonoFacturaVF_F

    ' The totals of the credit note's lines, added up as its detail is read.
    Private TotalAcuerdoPositivo, TotalAcuerdoNegativo, TotalRestaPositivo, TotalRestaNegativo As Decimal
    Private TotalPositivo, TotalNegativo, TotalAbono, SubtotalAbono, TotalAbonoConExento As Decimal
    Private TotalPrecioLineas, TotalExentoLineas As Decimal

    ''' <summary>The note's observations (read with the sale in DatosFactura), one row of text.</summary>
    Private Function ObtenerObservaciones() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add("observaciones").Columns.Add("texto")
        ds.Tables("observaciones").Rows.Add(observaciones)
        Return ds
    End Function

    ''' <summary>
    ''' The tax lines of the invoice the note corrects, per tax type, in the form obtenerLineasImpuesto
    ''' gives the note's own, so that ProrratearMatriz shares the difference out.
    ''' </summary>
    Private Function ObtenerIvaObservaciones() As DataSet
        Dim ds As New DataSet
        Dim tabla As DataTable = ds.Tables.Add("lista")
        For Each columna In {"tipo", "importe", "impuesto", "recargo", "total"}
            tabla.Columns.Add(columna)
        Next
        Dim comando As New OleDb.OleDbCommand("SELECT facturas_v_detalles.tipo_impuesto AS tipo, SUM(facturas_v_detalles.importe) AS importe, SUM(facturas_v_detalles.impuesto) AS impuesto " &
            "FROM facturas_v, facturas_v_detalles WHERE facturas_v_detalles.id_factura = facturas_v.id AND facturas_v.cod_factura_ext LIKE ? AND facturas_v.rectificativa = ? " &
            "GROUP BY facturas_v_detalles.tipo_impuesto", Principal.bd._conexion)
        comando.Parameters.AddWithValue("@factura", cod_factura_ext)
        comando.Parameters.AddWithValue("@rectificativa", False)
        Using lector = comando.ExecuteReader()
            While lector.Read()
                tabla.Rows.Add(lector("tipo"), FormatNumber(Math.Abs(CDbl(lector("importe"))), 2), FormatNumber(Math.Abs(CDbl(lector("impuesto"))), 2))
            End While
        End Using
        Return ds
    End Function

    ''' <summary>The tax rate (percent) of a product: its tax code's value in impuestos, 0 when it has none.</summary>
    Private Function obtenerImpuestos(ByVal codigoProducto As Object) As Double
        Dim comando As New OleDb.OleDbCommand("SELECT valor FROM impuestos WHERE val_cod = ?", Principal.bd._conexion)
        comando.Parameters.AddWithValue("@codigo", ObtenerCodigoImpuesto(CLng(codigoProducto)))
        Dim valor As Object = comando.ExecuteScalar()
        Return If(valor Is Nothing OrElse IsDBNull(valor), 0, CDbl(valor))
    End Function

End Class
