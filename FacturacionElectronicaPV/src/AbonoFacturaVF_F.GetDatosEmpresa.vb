Partial Public Class AbonoFacturaVF_F
    ''' <summary>
    ''' Concatenated directly into the SQL of getDatosEmpresa as the value compared with
    ''' A.consecutivo.
    ''' </summary>
    Private consecutivoFactura As String
    ''' <summary>
    ''' The *1 bases collect item subtotals whose tipo_item is "P", and the *2 bases collect every
    ''' other tipo_item. Gravada holds rows with iva &gt; 0 and excluida holds the rest.
    ''' getDatosEmpresa adds to these without resetting them first.
    ''' </summary>
    Private baseGravada1 As Decimal
    Private baseExcluida1 As Decimal
    Private baseGravada2 As Decimal
    Private baseExcluida2 As Decimal
    Private baseGravada As Decimal
    Private baseExcluida As Decimal
    Private grandTotal As Decimal
    Private totalConsumo As Decimal
    Private subtotalFactura As Decimal
    Private totalImpuestos As Decimal
    Private totalFactura As Decimal
    ''' <summary>
    ''' When True, getDatosEmpresa filters the query by the alternate anno value.
    ''' </summary>
    Private facturaRechazada As Boolean
    ''' <summary>
    ''' A value above zero makes getDatosEmpresa read from the view by idp_factura instead of
    ''' filtering by anno and consecutivo.
    ''' </summary>
    Private idFacturaFuente As Long
    ''' <summary>
    ''' Gates the per-line IVA calculation: when it is zero or negative, ivaLinea1 stays 0 for every
    ''' row.
    ''' </summary>
    Private porctIVA As Double
    ''' <summary>
    ''' Builds a one-table DataSet with one row per detail line from the database and, as a side
    ''' effect, accumulates the invoice bases and totals into the fields above. Columns added by
    ''' name only are String columns, so numeric values end up stored as text.
    ''' </summary>
    Private Function getDatosEmpresa() As System.Data.DataSet
        Dim numDocCliente As String = "13545"
        If facturaRechazada Then
            numDocCliente = "13576"
        End If
        Dim ds As New System.Data.DataSet
        Dim dtVista As System.Data.DataTable = ds.Tables.Add("Vigilante")
        dtVista.Columns.Add("NUMERO_ITEM")
        dtVista.Columns.Add("TIPO_PRODUCTO")
        dtVista.Columns.Add("CODIGO")
        dtVista.Columns.Add("VALOR_UNITARIO")
        dtVista.Columns.Add("DESCUENTOS")
        dtVista.Columns.Add("DESCRIPCION")
        dtVista.Columns.Add("CANTIDAD")
        dtVista.Columns.Add("SUBTOTAL_SIN_IMPUESTOS")
        dtVista.Columns.Add("IMPUESTO_CONSUMO_VALOR")
        dtVista.Columns.Add("IMPUESTO_OTROS_VALOR")
        dtVista.Columns.Add("TOTAL_LINEA")
        dtVista.Columns.Add("IMPUESTO_CONTROL")
        dtVista.Columns.Add("TARIFA_IMPOCONSUMO")
        dtVista.Columns.Add("TARIFA_IVA")
        dtVista.Columns.Add("TOTAL_LINEA_CONTROL")
        dtVista.Columns.Add("TIPO_OPERACION_IMPOCONSUMO")
        Dim contador As Integer = 1
        ' Whichever query is chosen must return every column read in the loop, such as
        ' rfpd_unidades, VALOR_UNITARIO, iva, impoconsumo, tipo_item and subtotal.
        Dim consulta1 As String = "SELECT A.* FROM facturacion_pos_formas_pago_det A WHERE A.anno=" + numDocCliente + " AND A.consecutivo=" + consecutivoFactura
        If idFacturaFuente > 0 Then
            consulta1 = "SELECT * FROM vista_facturacion_pos_fact_sin_pagos_det   WHERE idp_factura=" & idFacturaFuente
        End If
        Dim lector1 As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta1)
        While lector1.Read
            Dim ivaLinea1 As Double = 0
            Dim consumoLinea1 As Double = ObtenerValorImpuesto(True, lector1("rfpd_unidades"), lector1("porcentaje_ico"))
            Dim otrosLinea1 As Double = ObtenerValorImpuesto(True, lector1("valor_impoconsumo"), lector1("porcentaje_ico"))
            ' A null detail becomes an empty description, and anything longer than 250 characters
            ' is cut to its first 250.
            Dim desc As String = IIf(IsDBNull(lector1("rfpd_detalle_producto")) = True, "", lector1("rfpd_detalle_producto"))
            If desc.Length > 250 Then
                desc = desc.Substring(0, 250)
            End If
            Dim DR As System.Data.DataRow = dtVista.NewRow
            DR("NUMERO_ITEM") = contador
            DR("TIPO_PRODUCTO") = ObtenerTipoProducto(lector1("cod_producto"))
            DR("CODIGO") = lector1("cod_producto")
            DR("VALOR_UNITARIO") = FormatNumber(lector1("VALOR_UNITARIO"), 8)
            DR("DESCUENTOS") = "0.00"
            DR("DESCRIPCION") = desc
            ' With tax included, impoconsumo is removed from the IVA base and left out of the
            ' subtotal. Otherwise it is added to the subtotal and to TOTAL_LINEA_CONTROL.
            If ImpuestoIncluido Then
                If porctIVA > 0 Then
                    ivaLinea1 = obtenerBaseIva(lector1("iva"), FormatNumber(lector1("rfpd_unidades") * lector1("VALOR_UNITARIO") - lector1("rfpd_costo_productos_rfpd") - lector1("impoconsumo"), 2))
                End If
                DR("CANTIDAD") = FormatNumber(lector1("rfpd_unidades") - consumoLinea1, 8)
                DR("SUBTOTAL_SIN_IMPUESTOS") = FormatNumber(lector1("rfpd_unidades") * lector1("VALOR_UNITARIO") - lector1("rfpd_costo_productos_rfpd") + ivaLinea1, 8)
                DR("IMPUESTO_CONSUMO_VALOR") = FormatNumber(lector1("valor_impoconsumo") - otrosLinea1, 8)
            Else
                If porctIVA > 0 Then
                    ivaLinea1 = obtenerBaseIva(lector1("iva"), FormatNumber(lector1("rfpd_unidades") * lector1("VALOR_UNITARIO") - lector1("rfpd_costo_productos_rfpd"), 2))
                End If
                DR("CANTIDAD") = FormatNumber(lector1("rfpd_unidades"), 8)
                DR("SUBTOTAL_SIN_IMPUESTOS") = FormatNumber(lector1("rfpd_unidades") * lector1("VALOR_UNITARIO") - lector1("rfpd_costo_productos_rfpd") + lector1("impoconsumo") + ivaLinea1, 8)
                DR("IMPUESTO_CONSUMO_VALOR") = FormatNumber(lector1("valor_impoconsumo"), 8)
            End If
            DR("IMPUESTO_OTROS_VALOR") = "0.00000000"
            DR("TOTAL_LINEA") = lector1("rfpd_unidades") * lector1("VALOR_UNITARIO") - lector1("rfpd_costo_productos_rfpd")
            DR("IMPUESTO_CONTROL") = 2
            DR("TARIFA_IMPOCONSUMO") = lector1("porcentaje_ico")
            DR("TARIFA_IVA") = FormatNumber(lector1("impoconsumo"), 2)
            DR("TOTAL_LINEA_CONTROL") = IIf(ImpuestoIncluido, lector1("rfpd_unidades") * lector1("VALOR_UNITARIO"), lector1("rfpd_unidades") * lector1("VALOR_UNITARIO") + lector1("impoconsumo"))
            ' Each row lands in exactly one of the four bases. With tax not included, the line's
            ' impoconsumo is added to its subtotal before accumulating.
            If ImpuestoIncluido Then
                If lector1("tipo_item") = "P" Then
                    If lector1("iva") > 0 Then
                        baseGravada1 += lector1("subtotal")
                    Else
                        baseExcluida1 += lector1("subtotal")
                    End If
                Else
                    If lector1("iva") > 0 Then
                        baseGravada2 += lector1("subtotal")
                    Else
                        baseExcluida2 += lector1("subtotal")
                    End If
                End If
            Else
                If lector1("tipo_item") = "P" Then
                    If lector1("iva") > 0 Then
                        baseGravada1 += lector1("subtotal") + lector1("impoconsumo")
                    Else
                        baseExcluida1 += lector1("subtotal") + lector1("impoconsumo")
                    End If
                Else
                    If lector1("iva") > 0 Then
                        baseGravada2 += lector1("subtotal") + lector1("impoconsumo")
                    Else
                        baseExcluida2 += lector1("subtotal") + lector1("impoconsumo")
                    End If
                End If
            End If
            ' Maps the consumption-tax rate to an operation code. For example, 12 gives 2 and 14
            ' gives 3, while any other rate, such as 8, gives 0.
            Select Case CDbl(lector1("porcentaje_ico"))
                Case 12
                    DR("TIPO_OPERACION_IMPOCONSUMO") = 2
                Case 14
                    DR("TIPO_OPERACION_IMPOCONSUMO") = 3
                Case Else
                    DR("TIPO_OPERACION_IMPOCONSUMO") = 0
            End Select
            totalConsumo += lector1("valor_impoconsumo")
            totalImpuestos += lector1("impoconsumo")
            dtVista.Rows.Add(DR)
            contador += 1
        End While
        lector1.Close()
        ' The invoice totals are derived only after all rows are read. For example, gravada 150
        ' plus excluida 30 gives grandTotal 180. With totalConsumo 20 the subtotal is 160, and
        ' with totalImpuestos 15 totalFactura is 175.
        baseGravada = baseGravada1 + baseGravada2
        baseExcluida = baseExcluida2 + baseExcluida1
        grandTotal = baseGravada + baseExcluida
        subtotalFactura = grandTotal - totalConsumo
        totalFactura = subtotalFactura + totalImpuestos
        Return ds
    End Function
    ''' <summary>
    ''' Looks up the rate for porcentajeIva and applies it as a percentage of valorIva. For example,
    ''' a looked-up value of 19 on 1000 returns 190. A lookup of 0 or no match returns 0.
    ''' </summary>
    Private Function obtenerBaseIva(porcentajeIva As Double, valorIva As Double) As Double
        Dim iva As Double = obtenerValorCodigoIva(porcentajeIva)
        Dim resp As Double = 0
        If iva > 0 Then
            resp = valorIva * (iva / 100)
        End If
        Return resp
    End Function
    Private Function obtenerValorCodigoIva(porcentaje As String) As Double
        Dim resp As Double = 0
        ' The Double argument arrives converted to text. A ",00" suffix, as in "19,00", is
        ' stripped so the text can match A.valor.
        Dim consulta As String = "SELECT A.val_cod FROM impuestos A WHERE A.valor=" + porcentaje.Replace(",00", "")
        Dim lector As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        ' Only the first matching row is used. No row, or a null val_cod, yields 0.
        If lector.Read Then
            resp = IIf(IsDBNull(lector("val_cod")) = True, 0, lector("val_cod"))
        End If
        lector.Close()
        Return resp
    End Function
End Class
