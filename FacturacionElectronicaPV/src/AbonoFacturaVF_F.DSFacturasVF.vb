' Builds an in-memory "Items" table of invoice or credit-note lines, and looks up a product's type
' and tax code, all by querying through Principal.bd and reading a DataTableReader. The fields
' cod1, esNC, codNC and imp must be set before _DS_FacturasVF runs. esNC picks the credit-note
' tables, a positive codNC switches to a query on the invoice tables keyed by that code, and a
' positive imp adds tax columns. The two lookup methods read the same product row and differ only
' in the column and default they return, each cut to two characters.
Partial Public Class AbonoFacturaVF_F
    Dim cod1 As String
    Dim esNC As Boolean
    Dim codNC As Long
    Dim imp As Double

    Private Function _DS_FacturasVF() As DataSet
        'Procedimiento que genera un dataset con los ítems anteriores
        Dim tablaFactura As String = "Facturacion"
        Dim tablaDetalle As String = "Detalle_Facturacion"
        Dim codigoIdentificador As String = "CODMDF"
        If Me.esNC = True Then
            tablaFactura = "NC_Facturacion"
            tablaDetalle = "NC_Facturacion_Detalle"
        End If
        Dim cd As New DataSet
        Dim tabla As DataTable = cd.Tables.Add("Items")
        tabla.Columns.Add("Codigo")
        tabla.Columns.Add("Producto")
        tabla.Columns.Add("Monto")
        tabla.Columns.Add("Cantidad")
        tabla.Columns.Add("MontoTotal")
        ' Replace doubles single quotes so cod1 stays inside the SQL literal. Descuento is line
        ' total minus quantity times unit amount: quantity 3 at 10 with total 27 gives -3.
        Dim sql As String = "Select " & tablaFactura & ".NUMFDF As CodigoProd," & tablaFactura & ".PRODFA as NombreProd,IMPDDF as Monto, " _
                            & "NUMDFA as Cantidad,IMPDFA-(NUMDFA*IMPDDF) as Descuento,IMPDFA as Total  " _
                            & "from " & tablaFactura & " inner join " & tablaDetalle & " " _
                            & "ON " & tablaFactura & "." & codigoIdentificador & "=" & tablaDetalle & ".CODMDF " _
                            & "Where  " & tablaFactura & "." & codigoIdentificador & "='" & Replace(Me.cod1, "'", "''") & "'"
        ' This branch overwrites the table names and sql, so esNC has no effect whenever codNC is
        ' positive.
        If Me.codNC > 0 Then
            'Si se trata de un abono en el que se ha informado un codigo de Nota de Crédito
            'Se hace una consulta diferente, ya que el abono no se ha guardado en la base
            tablaFactura = "Facturacion"
            tablaDetalle = "Detalle_Facturacion"
            codigoIdentificador = "CODMDF"
            sql = "Select " & tablaFactura & ".NUMFDF As CodigoProd," & tablaFactura & ".PRODFA as NombreProd,IMPDDF as Monto, " _
                            & "NUMDFA as Cantidad,IMPDFA-(NUMDFA*IMPDDF) as Descuento,IMPDFA as Total  " _
                            & "from " & tablaFactura & " inner join " & tablaDetalle & " " _
                            & "ON " & tablaFactura & "." & codigoIdentificador & "=" & tablaDetalle & ".CODMDF " _
                            & "Where  " & tablaFactura & "." & codigoIdentificador & "='" & Me.codNC & "'"
        End If
        Dim dr As DataTableReader
        dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            Dim fila As DataRow = tabla.NewRow
            Dim desc As Double = dr.Item("Descuento")
            Dim total As Double
            If dr.Item("Total") = 0 Then
                'Se trata de un producto sin IVA
                total = dr.Item("Monto")
            Else
                total = dr.Item("Monto")
            End If

            fila("Codigo") = dr.Item("CodigoProd")
            ' Producto receives the unit amount and Monto the Descuento, both as culture-formatted
            ' strings with two decimals.
            fila("Producto") = FormatNumber(total, 2)
            fila("Monto") = FormatNumber(desc, 2)
            ' With imp at zero or below, Cantidad and MontoTotal stay DBNull.
            If Me.imp > 0 Then
                Dim valImp As Double = Me.obtenerImpuestos(dr.Item("CodigoProd"))
                fila("Cantidad") = FormatNumber(valImp, 2)
                ' valImp is applied as a percentage of the unit amount: total 50 and valImp 21
                ' give 10.50.
                fila("MontoTotal") = FormatNumber(total * (valImp / 100), 2)
            End If
            tabla.Rows.Add(fila)
        End While
        dr.Close()
        Return cd
    End Function


    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim res As String = "SP"
        Dim sql As String = "Select tipo as TipoProducto, Impuesto as CampoImp from productosVision_potenciados_vf where CodProd=" & cod
        Dim dr As DataTableReader
        dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' The type stays "SP" both when the product row is missing and when its tipo is null.
            res = IIf(IsDBNull(dr.Item("TipoProducto")), "SP", dr.Item("TipoProducto"))
        End If
        dr.Close()

        ' Longer values keep their first two characters, so "SPX" becomes "SP".
        If res.Length > 2 Then
            res = res.Substring(0, 2)
        End If

        Return res
    End Function

    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim res As String = "IG"
        Dim sql As String = "Select tipo as TipoProducto, Impuesto as CampoImp from productosVision_potenciados_vf where CodProd=" & cod
        Dim dr As DataTableReader
        dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' Same lookup as ObtenerTipoProducto, but it reads Impuesto and falls back to "IG".
            res = IIf(IsDBNull(dr.Item("CampoImp")), "IG", dr.Item("CampoImp"))
        End If
        dr.Close()

        If res.Length > 2 Then
            res = res.Substring(0, 2)
        End If

        Return res
    End Function

End Class
