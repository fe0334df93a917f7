' Builds a one-table DataSet of detail lines for a credit document by reading two queries in
' sequence: invoice lines first, then monitoring lines, whose quantity, net and exempt columns are
' written with negated values. Query text comes from class-level SQL fragments chosen by
' ESTRUCTURAV1, cIdMovimiento and the invoice ids, and runs through the shared bd object. The
' second pass also adds into class-level totals, and at the end it sets TotalPositivo,
' TotalNegativo, TotalAbono, SubtotalAbono and TotalAbonoConExento as side effects next to the
' returned DataSet.
Imports System.Security
Imports System.ServiceModel
Imports System.Security.Cryptography

Imports ComunicacionAlvatec.ServRecepcion
Imports ComunicacionAlvatec.ServRecibirComprobante
Imports ComunicacionAlvatec.ServEstadoComprobante

Imports BotonAyuda
Imports ComprobacionQR
Imports Newtonsoft.Json
Imports FacturacionElectronicaPV.UtilidadesFacturacionElectronica
Imports FacturacionElectronicaPV.UtilidadesFacturacionElectronica_CRbkp04072022

Partial Public Class AbonoFacturaVF_F


    ''' <summary>
    ''' Every column is added by name only, so each one is a String column. Numbers written into
    ''' them are stored as text, and most of them go through FormatNumber first, which also applies
    ''' the current locale's separators.
    ''' </summary>
    Private Function ObtenerDetalleFacturaAbono() As System.Data.DataSet

        Dim strCampoImporteSaldo As String = "ABS(IMPORTE_ABONADO)"
        If ESTRUCTURAV1 Then
            strCampoImporteSaldo = Chr(34) & "IMPORTE SALDO" & Chr(34)
        End If
        Dim DS_Detalle_Abono As New DataSet

        With DS_Detalle_Abono.Tables.Add(Struc_Detalle_Abono.NombreTabla)

            .Columns.Add(Struc_Detalle_Abono.Item)
            .Columns.Add(Struc_Detalle_Abono.Tipo_Producto)
            .Columns.Add(Struc_Detalle_Abono.Codigo)
            .Columns.Add(Struc_Detalle_Abono.Cantidad)
            .Columns.Add(Struc_Detalle_Abono.Codigo_Alternativo)
            .Columns.Add(Struc_Detalle_Abono.Descripcion)
            .Columns.Add(Struc_Detalle_Abono.Precio_Neto_Unitario)
            .Columns.Add(Struc_Detalle_Abono.Valor_Neto)
            .Columns.Add(Struc_Detalle_Abono.Valor_Total)
            .Columns.Add(Struc_Detalle_Abono.Valor_IVA)
            .Columns.Add(Struc_Detalle_Abono.Indicador_Bien_Servicio)
            .Columns.Add(Struc_Detalle_Abono.Unidad_Medida)
            .Columns.Add(Struc_Detalle_Abono.Motivo_Exencion)
            .Columns.Add(Struc_Detalle_Abono.Tipo_Docto_Ext)
            .Columns.Add(Struc_Detalle_Abono.Folio_Docto_Ext)
            .Columns.Add(Struc_Detalle_Abono.Codigo_SII_Otra_Moneda)
        End With


        Dim StrRadix = Asiento1

        If ESTRUCTURAV1 = True Then
            StrRadix = Asiento1v1
        End If

        Dim Strsql As String = Strsql1 & StrRadix & StrFiltroFactura & strIdFactura

        ' Any positive movement id replaces the whole query. StrRadix and the invoice filter are
        ' dropped, so cIdMovimiento = 7 runs Strsql1 & StrDonanIdMovimiento & "7".
        If cIdMovimiento > 0 Then
            Strsql = Strsql1 & StrDonanIdMovimiento & cIdMovimiento
        End If

        Dim dr_detalle As DataTableReader = bd.ConsultaBD_DataTableReader(Strsql)

        ' Item numbers start at 1 here and restart at 1 in the second loop, so the Item column
        ' holds one sequence for each query, not one running sequence for the table.
        Dim item As Integer = 1
        While dr_detalle.Read

            ' These results are used only in the ImpuestoIncluido branch, where they are
            ' subtracted from the unit price and the line total.
            Dim imp_neto_so_imp_ad As Double = ObtenerValorImpuesto(True, dr_detalle("PRECIO_NETO_UNI"), dr_detalle("TASA_IVA"))
            Dim imp_total_so_imp_ad As Double = ObtenerValorImpuesto(True, dr_detalle("PRECIO_TOTAL"), dr_detalle("TASA_IVA"))

            Dim Descripcion_producto As String = IIf(IsDBNull(dr_detalle("DESCRIPCION_LARGA")), "", dr_detalle("DESCRIPCION_LARGA"))

            ' A DBNull description has already become an empty string. Anything longer than 250
            ' characters keeps only its first 250, so a 300-character text loses its last 50.
            If Descripcion_producto.Length > 250 Then
                Descripcion_producto = Descripcion_producto.Substring(0, 250)
            End If

            Dim dr As DataRow = DS_Detalle_Abono.Tables(Struc_Detalle_Abono.NombreTabla).NewRow

            dr(Struc_Detalle_Abono.Item) = item
            dr(Struc_Detalle_Abono.Tipo_Producto) = ObtenerTipoProducto(dr_detalle("ID_PRODUCTO"))
            dr(Struc_Detalle_Abono.Codigo) = dr_detalle("ID_PRODUCTO")
            dr(Struc_Detalle_Abono.Cantidad) = FormatNumber(dr_detalle("CANT_VENTA"), 8)
            dr(Struc_Detalle_Abono.Codigo_Alternativo) = "N/A"
            dr(Struc_Detalle_Abono.Descripcion) = Descripcion_producto
            If ImpuestoIncluido Then
                dr(Struc_Detalle_Abono.Precio_Neto_Unitario) = FormatNumber(dr_detalle("PRECIO_NETO_UNI") - imp_neto_so_imp_ad, 8)
                ' The net value is the unit price times quantity minus the line's tax amount. For
                ' example, price 10, quantity 3 and tax 3.6 give 26.4. The other branch also adds
                ' PRECIO_EXENTO.
                dr(Struc_Detalle_Abono.Valor_Neto) = FormatNumber((dr_detalle("PRECIO_NETO_UNI") * dr_detalle("CANT_VENTA")) - dr_detalle("IMPORTE_IMPUESTO"), 8)
                dr(Struc_Detalle_Abono.Valor_Total) = FormatNumber(dr_detalle("PRECIO_TOTAL") - imp_total_so_imp_ad, 8)
            Else
                dr(Struc_Detalle_Abono.Precio_Neto_Unitario) = FormatNumber(dr_detalle("PRECIO_NETO_UNI"), 8)
                dr(Struc_Detalle_Abono.Valor_Neto) = FormatNumber((dr_detalle("PRECIO_NETO_UNI") * dr_detalle("CANT_VENTA")) - dr_detalle("IMPORTE_IMPUESTO") + dr_detalle("PRECIO_EXENTO"), 8)
                dr(Struc_Detalle_Abono.Valor_Total) = FormatNumber(dr_detalle("PRECIO_TOTAL"), 8)
            End If
            dr(Struc_Detalle_Abono.Valor_IVA) = "UN"
            ' This value is stored unformatted, unlike its neighbours, so its text uses the
            ' default Double-to-String conversion.
            dr(Struc_Detalle_Abono.Indicador_Bien_Servicio) = (dr_detalle("PRECIO_NETO_UNI") * dr_detalle("CANT_VENTA")) - dr_detalle("IMPORTE_IMPUESTO")
            dr(Struc_Detalle_Abono.Unidad_Medida) = 2
            dr(Struc_Detalle_Abono.Motivo_Exencion) = dr_detalle("TASA_IVA")
            dr(Struc_Detalle_Abono.Tipo_Docto_Ext) = FormatNumber(dr_detalle("PRECIO_EXENTO"), 2)
            ' IIf evaluates both branches, so PRECIO_EXENTO is read and added even when
            ' ImpuestoIncluido is set. Only the result differs between the two cases.
            dr(Struc_Detalle_Abono.Folio_Docto_Ext) = IIf(ImpuestoIncluido, dr_detalle("PRECIO_NETO_UNI") * dr_detalle("CANT_VENTA"), (dr_detalle("PRECIO_NETO_UNI") * dr_detalle("CANT_VENTA")) + dr_detalle("PRECIO_EXENTO"))

            ' The tax rate is converted with CDbl before matching. 12 maps to 2 and 14 maps to 3.
            ' Every other rate, including 0, maps to 0.
            Select Case CDbl(dr_detalle("TASA_IVA"))
                Case 12
                    dr(Struc_Detalle_Abono.Codigo_SII_Otra_Moneda) = 2
                Case 14
                    dr(Struc_Detalle_Abono.Codigo_SII_Otra_Moneda) = 3
                Case Else
                    dr(Struc_Detalle_Abono.Codigo_SII_Otra_Moneda) = 0
            End Select


            DS_Detalle_Abono.Tables(Struc_Detalle_Abono.NombreTabla).Rows.Add(dr)

            item += 1
        End While

        ' The reader is closed before the variable is reassigned to the second query's reader.
        dr_detalle.Close()

        '''''''MONITOREO 
        strCampoImporteSaldo = "ABS(IMPORTE_ABONADO)"
        If ESTRUCTURAV1 Then
            strCampoImporteSaldo = Chr(34) & "IMPORTE SALDO" & Chr(34)
        End If

        ' Unlike the first query, this one ignores cIdMovimiento. It always uses the monitoring
        ' filter and id, with the quoted or ABS field expression chosen just above.
        Strsql = Strsql1 & strCampoImporteSaldo & StrFiltroFacturaMonitoreo & strIdFacturaMonitoreo

        dr_detalle = bd.ConsultaBD_DataTableReader(Strsql)

        item = 1
        While dr_detalle.Read

            Dim imp_neto_so_imp_ad As Double = ObtenerValorImpuesto(True, dr_detalle("PRECIO_UNI"), dr_detalle("TASA_IVA"))
            Dim imp_total_so_imp_ad As Double = ObtenerValorImpuesto(True, dr_detalle("PRECIO_TOTAL"), dr_detalle("TASA_IVA"))

            Dim Descripcion_producto As String = IIf(IsDBNull(dr_detalle("DESCRIPCION_LARGA")), "", dr_detalle("DESCRIPCION_LARGA"))


            If Descripcion_producto.Length > 250 Then
                Descripcion_producto = Descripcion_producto.Substring(0, 250)
            End If

            Dim dr As DataRow = DS_Detalle_Abono.Tables(Struc_Detalle_Abono.NombreTabla).NewRow

            dr(Struc_Detalle_Abono.Item) = item
            dr(Struc_Detalle_Abono.Tipo_Producto) = ObtenerTipoProducto(dr_detalle("ID_PRODUCTO"))
            dr(Struc_Detalle_Abono.Codigo) = dr_detalle("ID_PRODUCTO")
            ' The quantity is formatted, parsed back with CDbl and negated, so 2 is stored as -2.
            dr(Struc_Detalle_Abono.Cantidad) = CDbl(FormatNumber(dr_detalle("CANT_VENTA"), 8)) * -1
            dr(Struc_Detalle_Abono.Codigo_Alternativo) = "N/A"
            dr(Struc_Detalle_Abono.Descripcion) = Descripcion_producto
            If ImpuestoIncluido Then
                dr(Struc_Detalle_Abono.Precio_Neto_Unitario) = FormatNumber(dr_detalle("PRECIO_UNI") - imp_neto_so_imp_ad, 8)
                ' Here the net value is simply the negated PRECIO_NETO. Without included tax, the
                ' exempt amount is also subtracted, so a net of 50 with an exempt amount of 5
                ' gives -55.
                dr(Struc_Detalle_Abono.Valor_Neto) = FormatNumber(-(dr_detalle("PRECIO_NETO")), 8)
                dr(Struc_Detalle_Abono.Valor_Total) = FormatNumber(dr_detalle("PRECIO_TOTAL") - imp_total_so_imp_ad, 8)
            Else
                dr(Struc_Detalle_Abono.Precio_Neto_Unitario) = FormatNumber(dr_detalle("PRECIO_UNI"), 8)
                dr(Struc_Detalle_Abono.Valor_Neto) = FormatNumber(-(dr_detalle("PRECIO_NETO")) - dr_detalle("PRECIO_EXENTO"), 8)
                dr(Struc_Detalle_Abono.Valor_Total) = FormatNumber(dr_detalle("PRECIO_TOTAL"), 8)
            End If
            dr(Struc_Detalle_Abono.Valor_IVA) = "UN"
            dr(Struc_Detalle_Abono.Indicador_Bien_Servicio) = (dr_detalle("PRECIO_UNI") * dr_detalle("CANT_VENTA")) - dr_detalle("IMPORTE_IMPUESTO")
            dr(Struc_Detalle_Abono.Unidad_Medida) = 2
            dr(Struc_Detalle_Abono.Motivo_Exencion) = dr_detalle("TASA_IVA")
            dr(Struc_Detalle_Abono.Tipo_Docto_Ext) = FormatNumber(-(dr_detalle("PRECIO_EXENTO")), 2)
            dr(Struc_Detalle_Abono.Folio_Docto_Ext) = IIf(ImpuestoIncluido, dr_detalle("PRECIO_UNI") * dr_detalle("CANT_VENTA"), (dr_detalle("PRECIO_UNI") * dr_detalle("CANT_VENTA")) + dr_detalle("PRECIO_EXENTO"))

            ''''''''' VALORES TOTALES
            If ImpuestoIncluido Then
                ' ESTADO_LINEA "2" routes the line into the Acuerdo totals and any other state
                ' into the Resta totals. The sign of IMPORTE_ABONADO then picks the positive or
                ' the negative total, and zero counts as negative. This method never resets these
                ' fields, so they keep adding onto whatever values they held before the call.
                If (dr_detalle("ESTADO_LINEA") = "2") Then
                    If (dr_detalle("IMPORTE_ABONADO") > 0) Then
                        TotalAcuerdoPositivo += dr_detalle("PRECIO_NETO") 'cuando es acuerdo no resta la cantidad
                    Else
                        TotalAcuerdoNegativo += dr_detalle("PRECIO_NETO") 'cuando es acuerdo no resta la cantidad
                    End If
                Else
                    'Valores positivos te lo quita, sin IVA y se le pasa a negativo:
                    If (dr_detalle("IMPORTE_ABONADO") > 0) Then
                        TotalRestaPositivo += dr_detalle("PRECIO_NETO") 'cuando resta la cantidad
                    Else
                        TotalRestaNegativo += dr_detalle("PRECIO_NETO") 'cuando resta la cantidad
                    End If
                End If
            Else
                'Valores sin IVA incluido en precio unitario, suma todo sin IVA:
                If (dr_detalle("ESTADO_LINEA") = "2") Then
                    ' Without included tax, each total receives net plus exempt, rather than net
                    ' alone as in the branch above.
                    If (dr_detalle("IMPORTE_ABONADO") > 0) Then
                        TotalAcuerdoPositivo += (dr_detalle("PRECIO_NETO") + dr_detalle("PRECIO_EXENTO")) 'cuando es acuerdo no resta la cantidad
                    Else
                        TotalAcuerdoNegativo += (dr_detalle("PRECIO_NETO") + dr_detalle("PRECIO_EXENTO")) 'cuando es acuerdo no resta la cantidad
                    End If
                Else
                    If (dr_detalle("IMPORTE_ABONADO") > 0) Then
                        TotalRestaPositivo += (dr_detalle("PRECIO_NETO") + dr_detalle("PRECIO_EXENTO")) 'cuando resta la cantidad
                    Else
                        TotalRestaNegativo += (dr_detalle("PRECIO_NETO") + dr_detalle("PRECIO_EXENTO")) 'cuando resta la cantidad
                    End If
                End If
            End If

            Select Case CDbl(dr_detalle("TASA_IVA"))
                Case 12
                    dr(Struc_Detalle_Abono.Codigo_SII_Otra_Moneda) = 2
                Case 14
                    dr(Struc_Detalle_Abono.Codigo_SII_Otra_Moneda) = 3
                Case Else
                    dr(Struc_Detalle_Abono.Codigo_SII_Otra_Moneda) = 0
            End Select

            ' These two running sums cover only the monitoring lines and, like the totals above,
            ' are not cleared here first.
            TotalPrecioLineas += dr_detalle("PRECIO_TOTAL")
            TotalExentoLineas += dr_detalle("PRECIO_EXENTO")

            DS_Detalle_Abono.Tables(Struc_Detalle_Abono.NombreTabla).Rows.Add(dr)

            item += 1
        End While

        dr_detalle.Close()

        ' For example, Acuerdo positive 100, Resta positive 20, Resta negative -30 and Acuerdo
        ' negative 0 give a positive total of 120 and a negative total of -30. TotalAbono and
        ' SubtotalAbono are then both 90.
        TotalPositivo = TotalAcuerdoPositivo + TotalRestaPositivo
        TotalNegativo = TotalRestaNegativo + TotalAcuerdoNegativo

        TotalAbono = TotalPositivo + TotalNegativo
        SubtotalAbono = TotalAbono

        ' With the example above and exempt line amounts of 5, TotalAbonoConExento becomes 95.
        TotalAbonoConExento = SubtotalAbono + TotalExentoLineas
        ' The table holds the invoice lines first, followed by the monitoring lines, in the order
        ' each reader returned them.
        Return DS_Detalle_Abono




    End Function


End Class
