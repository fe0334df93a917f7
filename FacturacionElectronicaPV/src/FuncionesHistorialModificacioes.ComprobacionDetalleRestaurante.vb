Imports System.Net.NetworkInformation
Imports System.IO.File
Imports System.Data.SqlClient
Imports FacturacionElectronicaPV.Funciones

''' <summary>
''' clase con funciones de ayuda para usar en el programa de historial modificaciones
''' </summary>
Partial Public Module FuncionesHistorialModificacioes
    ''' <summary>
    ''' Compares the reference lines in lineabono for facturaReal with the lines of NumFactura in
    ''' lineacontclientes. It writes the differences back into lineabono through Insert_BD_Local
    ''' with the "Historial_Abono" tag, and every row it writes gets numabono = facturaReal and pos
    ''' = numabono. The first loop logs reference lines that changed or disappeared. The second loop
    ''' logs lines that exist only in NumFactura.
    ''' </summary>
    Public Sub Comprobacion_Guardar_Detalle_Modificacion_restaurante(bd As ConexionNet, NumFactura As Long, numabono As Long, facturaReal As Long, impuestoIncluido As Boolean, esBoleta As Boolean, Optional borrando As Boolean = False)
        ' By default the reference is every lineabono row of facturaReal. When a modification
        ' exists, the reference narrows to the rows whose pos equals that modification's number.
        Dim consulta As String = "select * from lineabono where numabono=" & facturaReal
        Dim pos As Long = ObtenerNumUltimaModificacion(bd, facturaReal, esBoleta)
        If pos > 0 Then
            consulta = "select * from lineabono where numabono=" & facturaReal & " and pos=" & pos
        End If
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read()
            Dim sql As String
            ' A line in NumFactura counts as the same line only when its codigo equals the
            ' reference Codmaterial and its FacturaPendiente also matches.
            Dim consulta_factura_restaurante As String = "select * from lineacontclientes where num=" & NumFactura
            consulta_factura_restaurante = consulta_factura_restaurante & " and codigo=" & dt("Codmaterial") & " "
            consulta_factura_restaurante = consulta_factura_restaurante & " and facturapendiente=" & dt("FacturaPendiente")
            Dim dtFacturaRestaurante As DataTableReader = bd.ConsultaBD_DataTableReader(consulta_factura_restaurante)
            If dtFacturaRestaurante.Read Then
                ' multiplicador carries the sign for importe, unidades and importeiva. It starts
                ' at -1 when borrando is set.
                Dim multiplicador As Integer = 1
                If borrando Then
                    multiplicador = -1
                End If
                ' The quantity has its own sign, starting from the same value, so a drop in
                ' quantity does not flip the sign of the amount, and the reverse.
                Dim multiplicador_cantidad As Integer = multiplicador
                Dim diferencia_costo As Double = 0
                Dim diferencia_importe As Double = 0
                Dim diferencia_cantidad As Double = 0
                Dim costo As Double = dtFacturaRestaurante("CostoUnitario")
                Dim importe As Double = dtFacturaRestaurante("Importe")
                Dim cantidad As Double = dtFacturaRestaurante("Cantidad")
                Dim iva As Double = dtFacturaRestaurante("iva")
                Dim costo_antiguo As Double = dt("CostoUnitario")
                Dim importe_antiguo As Double = dt("Importe")
                Dim cantidad_antiguo As Double = dt("Cantidad")
                Dim iva_antiguo As Double = dt("iva")
                Dim estamodificado As Boolean = False
                ' Stores the absolute difference and puts a decrease into the sign. For example,
                ' new 3 against reference 5 gives 2, stored as -2. If the quantities are equal,
                ' the full reference quantity is stored.
                If cantidad <> cantidad_antiguo Then
                    estamodificado = True
                    If cantidad > cantidad_antiguo Then
                        diferencia_cantidad = cantidad - cantidad_antiguo
                    Else
                        diferencia_cantidad = cantidad_antiguo - cantidad
                        multiplicador_cantidad = -1
                    End If
                Else
                    diferencia_cantidad = cantidad_antiguo
                End If
                ' This works the same way for importe, but the sign goes into multiplicador, so it
                ' also negates unidades and importeiva. For example, new 80 against reference 100
                ' gives 20, stored as -20.
                If importe <> importe_antiguo Then
                    estamodificado = True
                    If importe > importe_antiguo Then
                        diferencia_importe = importe - importe_antiguo
                    Else
                        diferencia_importe = importe_antiguo - importe
                        multiplicador = -1
                    End If
                Else
                    diferencia_importe = importe_antiguo
                End If
                ' The cost difference is always stored unsigned, even when the cost went down.
                If costo <> costo_antiguo Then
                    estamodificado = True
                    If costo > costo_antiguo Then
                        diferencia_costo = costo - costo_antiguo
                    Else
                        diferencia_costo = costo_antiguo - costo
                    End If
                Else
                    diferencia_costo = costo_antiguo
                End If
                ' An iva change only marks the line as modified. No difference is computed for it,
                ' and the new iva is what gets stored.
                If iva <> iva_antiguo Then
                    estamodificado = True
                End If
                ' The tax is recomputed from the amount difference, not the full amount, using the
                ' new line's iva. It is rounded to 3 decimals, with midpoints rounded away from
                ' zero.
                Dim valor_iva As Double = Principal.ObtenerValorImpuesto(impuestoIncluido, diferencia_importe, dtFacturaRestaurante("iva"))
                valor_iva = Math.Round(valor_iva, 3, MidpointRounding.AwayFromZero)
                sql = "insert into lineabono set numabono='" & facturaReal & "'"
                sql = sql & ", codmaterial='" & dtFacturaRestaurante("Codmaterial") & "'"
                sql = sql & ", pvp='" & dtFacturaRestaurante("pvp") & "'"
                sql = sql & ", cantidad='" & diferencia_cantidad * multiplicador_cantidad & "'"
                sql = sql & ", importe='" & diferencia_importe * multiplicador & "'"
                sql = sql & ", costounitario='" & diferencia_costo & "'"
                sql = sql & ", precio='" & dtFacturaRestaurante("Precio") & "'"
                sql = sql & ", unidades='" & dtFacturaRestaurante("Unidades") * multiplicador & "'"
                ' Flags are normalised so that -1 stays -1 and any other value becomes 0.
                sql = sql & ", impuestoincluido='" & IIf(dtFacturaRestaurante("impuestoincluido") = -1, -1, 0) & "'"
                sql = sql & ", gastomanip='" & IIf(dtFacturaRestaurante("GastoManip") = -1, -1, 0) & "'"
                sql = sql & ", bimpuesto='" & IIf(dtFacturaRestaurante("BImpuesto") = -1, -1, 0) & "'"
                ' A null posting date is written as "1900-01-01 00:00:00" so the quoted value is
                ' never empty.
                sql = sql & ", fechacontabilizacion='" & IIf(IsDBNull(dtFacturaRestaurante("FechaContabilizacion")), "1900-01-01 00:00:00", dtFacturaRestaurante("FechaContabilizacion")) & "'"
                sql = sql & ", importeiva='" & valor_iva * multiplicador & "'"
                sql = sql & ", iva='" & dtFacturaRestaurante("iva") & "'"
                sql = sql & ", cif='" & dtFacturaRestaurante("Cif") & "'"
                sql = sql & ", albaran='" & dtFacturaRestaurante("Albaran") & "'"
                sql = sql & ", facturapendiente='" & dtFacturaRestaurante("FacturaPendiente") & "'"
                sql = sql & ", cuentaP='" & dtFacturaRestaurante("cuentaP") & "'"
                ' A null contabilizadopor is written as 0.
                sql = sql & ", contabilizadopor='" & IIf(IsDBNull(dtFacturaRestaurante("contabilizadopor")), 0, dtFacturaRestaurante("contabilizadopor")) & "'"
                ' The third argument of Insert_BD_Local is passed as an empty string for every row
                ' this method writes.
                Dim anterior As String = ""
                sql = sql & ", pos='" & numabono & "'"
                ' The row is built for every matched line but inserted only when quantity, amount,
                ' cost or iva differs.
                If estamodificado Then
                    bd.Insert_BD_Local("Historial_Abono", sql, anterior, False, "")
                End If
            Else
                ' The reference line has no counterpart in NumFactura, so it is logged as removed.
                ' The sign is fixed at -1 whatever borrando is, and it negates cantidad, importe,
                ' unidades and importeiva. Cost and iva are copied unchanged from the reference
                ' line.
                Dim multiplicador As Integer = -1
                sql = "insert into lineabono set numabono='" & facturaReal & "'"
                sql = sql & ", codmaterial='" & dt("Codmaterial") & "'"
                sql = sql & ", pvp='" & dt("pvp") & "'"
                sql = sql & ", cantidad='" & dt("Cantidad") * multiplicador & "'"
                sql = sql & ", importe='" & dt("Importe") * multiplicador & "'"
                sql = sql & ", costounitario='" & dt("CostoUnitario") & "'"
                sql = sql & ", precio='" & dt("Precio") & "'"
                sql = sql & ", unidades='" & dt("Unidades") * multiplicador & "'"
                sql = sql & ", impuestoincluido='" & IIf(dt("impuestoincluido") = -1, -1, 0) & "'"
                sql = sql & ", gastomanip='" & IIf(dt("GastoManip") = -1, -1, 0) & "'"
                sql = sql & ", bimpuesto='" & IIf(dt("BImpuesto") = -1, -1, 0) & "'"
                sql = sql & ", fechacontabilizacion='" & IIf(IsDBNull(dt("FechaContabilizacion")), "1900-01-01 00:00:00", dt("FechaContabilizacion")) & "'"
                ' The stored ImporteIva is reused as it is, rather than recomputed as in the
                ' matched branch.
                sql = sql & ", importeiva='" & dt("ImporteIva") * multiplicador & "'"
                sql = sql & ", iva='" & dt("iva") & "'"
                sql = sql & ", cif='" & dt("Cif") & "'"
                sql = sql & ", albaran='" & dt("Albaran") & "'"
                sql = sql & ", facturapendiente='" & dt("FacturaPendiente") & "'"
                sql = sql & ", cuentaP='" & dt("cuentaP") & "'"
                sql = sql & ", contabilizadopor='" & IIf(IsDBNull(dt("contabilizadopor")), 0, dt("contabilizadopor")) & "'"
                Dim anterior As String = ""
                sql = sql & ", pos='" & numabono & "'"
                bd.Insert_BD_Local("Historial_Abono", sql, anterior, False, "")
            End If
            ' One reader is opened per reference line and is closed here before the next query.
            dtFacturaRestaurante.Close()
        End While
        dt.Close()
        ' Second loop: the lines of the new document.
        consulta = "select * from lineacontclientes where num=" & NumFactura
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read()
            Dim sql As String
            ' The match is against every lineabono row of facturaReal with no pos filter, even
            ' when the first loop used only the latest modification's rows.
            Dim consulta_factura_restaurante As String = "select * from lineabono where numabono=" & facturaReal
            consulta_factura_restaurante = consulta_factura_restaurante & " and codmaterial=" & dt("Codmaterial")
            consulta_factura_restaurante = consulta_factura_restaurante & " and facturapendiente=" & dt("FacturaPendiente")
            Dim dtFacturaRestaurante As DataTableReader = bd.ConsultaBD_DataTableReader(consulta_factura_restaurante)
            ' A matching line was already compared in the first loop, so nothing is written for
            ' it.
            If dtFacturaRestaurante.Read Then
            Else
                ' The line exists only in NumFactura, so it is logged as added. Its amounts and
                ' quantities are copied with their stored signs, and borrando has no effect here.
                sql = "insert into lineabono set numabono='" & facturaReal & "'"
                sql = sql & ", codmaterial='" & dt("Codmaterial") & "'"
                sql = sql & ", pvp='" & dt("pvp") & "'"
                sql = sql & ", cantidad='" & dt("Cantidad") & "'"
                sql = sql & ", importe='" & dt("Importe") & "'"
                sql = sql & ", costounitario='" & dt("CostoUnitario") & "'"
                sql = sql & ", precio='" & dt("Precio") & "'"
                sql = sql & ", unidades='" & dt("Unidades") & "'"
                sql = sql & ", impuestoincluido='" & IIf(dt("impuestoincluido") = -1, -1, 0) & "'"
                sql = sql & ", gastomanip='" & IIf(dt("GastoManip") = -1, -1, 0) & "'"
                sql = sql & ", bimpuesto='" & IIf(dt("BImpuesto") = -1, -1, 0) & "'"
                ' The same null-date and flag handling as in the first loop applies, so rows from
                ' both loops have the same shape.
                sql = sql & ", fechacontabilizacion='" & IIf(IsDBNull(dt("FechaContabilizacion")), "1900-01-01 00:00:00", dt("FechaContabilizacion")) & "'"
                sql = sql & ", importeiva='" & dt("ImporteIva") & "'"
                sql = sql & ", iva='" & dt("iva") & "'"
                sql = sql & ", cif='" & dt("Cif") & "'"
                sql = sql & ", albaran='" & dt("Albaran") & "'"
                sql = sql & ", facturapendiente='" & dt("FacturaPendiente") & "'"
                sql = sql & ", cuentaP='" & dt("cuentaP") & "'"
                sql = sql & ", contabilizadopor='" & IIf(IsDBNull(dt("contabilizadopor")), 0, dt("contabilizadopor")) & "'"
                Dim anterior As String = ""
                ' This row also uses pos = numabono, so added, changed and removed lines from one
                ' call all share the same pos.
                sql = sql & ", pos='" & numabono & "'"
                bd.Insert_BD_Local("Historial_Abono", sql, anterior, False, "")
            End If
            dtFacturaRestaurante.Close()
        End While
        ' Both loops close their readers, so the method leaves no reader open when it finishes.
        dt.Close()
    End Sub

End Module
