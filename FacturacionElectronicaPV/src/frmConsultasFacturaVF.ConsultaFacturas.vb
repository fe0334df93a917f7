' Loads the electronic invoices dated between dpDesde and dpHasta into grid_Facturas, one row per
' invoice. ConsultaFacturas picks one of three SQL shapes from tipo_programa and bdGarravio,
' optionally filters by the signature files in strFicheros, and reads the result through bd. For
' each row it fills the cells, labels the invoice by its series and status, and colours the row.
' After the reader is closed it calls RestaNotasCredito, resets the total labels and centres most
' column headers.
Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    Dim strSQL As String
    ''' <summary>
    ''' The Garravio branch sets this to "yyyyMMdd". The other branches format the date bounds with
    ''' whatever value it already holds.
    ''' </summary>
    Friend formatoFecha As String
    ''' <summary>
    ''' When not empty, this is pasted unchanged inside IN (...), so it must already be a
    ''' comma-separated list of SQL literals. An empty string applies no file filter.
    ''' </summary>
    Dim strFicheros As String = ""
    ''' <summary>
    ''' Set for each row: True only when the series is non-empty and does not contain "recti".
    ''' </summary>
    Dim bNoRectificativa As Boolean

    ''' <summary>
    ''' Rows are appended to whatever the grid already holds. Nothing here removes earlier rows.
    ''' </summary>
    Private Sub ConsultaFacturas()

        ' Matching is by substring and ignores case. These program types and Garravio databases
        ' take the voucher type from FR_TipoComprobanteFactVF_TBL. Because that join is INNER,
        ' invoices without a matching voucher type are left out of the list.
        If tipo_programa.ToLower.Contains("simpos") Or
           tipo_programa.ToLower.Contains("promosimpos") Or
           tipo_programa.ToLower.Contains("prosimpos") Or
           tipo_programa.ToUpper.Contains("PLUSLITE") Or
           tipo_programa.ToUpper.Contains("PLUSCONTABLE") Or
           bdGarravio Then

            ' Selects voucher type Cod_MERCM as Tipo. Only this shape also returns TipoOrigen and
            ' CodTipoOrigen, and only in its Garravio variant.
            strSQL = "SELECT idFactura, DG_MODFACTURACIONVENTASVF_TBL.Fecha, Hora, DocCliente, rse as Nombre, f.Cod_pos, f.n_factura as Referencia, f.Serie as Serie, f.Total_neto, FR_TipoComprobanteFactVF_TBL.Cod_MERCM as Tipo, DG_TRANSACCIONESVF_TBL.Total, DG_TRANSACCIONESVF_TBL.Resp_Fiscal, DG_TRANSACCIONESVF_TBL.Estado, DG_TRANSACCIONESVF_TBL.Substatus, DG_TRANSACCIONESVF_TBL.Impuestos, DG_MODFACTURACIONVENTASVF_TBL.Firmado, DG_MODFACTURACIONVENTASVF_TBL.FirmaFichero"
            If bdGarravio Then
                formatoFecha = "yyyyMMdd"
                ' Sellado is a constant 0 here, so every Garravio row counts as not sealed.
                strSQL = strSQL & ", 0 as Sellado , TipoOrigen, CodTipoOrigen " _
                   & " FROM DG_MODFACTURACIONVENTASVF_TBL INNER JOIN DG_TRANSACCIONESVF_TBL ON DG_MODFACTURACIONVENTASVF_TBL.Cod_factura = DG_TRANSACCIONESVF_TBL.Cod_factura " _
                   & " INNER JOIN f_facturasemitidas as f On DG_MODFACTURACIONVENTASVF_TBL.Cod_factura = f.Cod_factura AND DG_MODFACTURACIONVENTASVF_TBL.Cod_pos = f.Cod_pos " _
                   & " INNER JOIN DG_SERIES_TBL On f.Cod_pos = DG_SERIES_TBL.Cod_pos AND f.Serie = DG_SERIES_TBL.Serie" _
                   & " LEFT JOIN ClientesVarios on f.cod_cliente = ClientesVarios.Cod_cliente  " _
                   & " INNER JOIN FR_TipoComprobanteFactVF_TBL on f.Cod_Serie = FR_TipoComprobanteFactVF_TBL.Cod_Serie  and f.Cod_tcomprobante = FR_TipoComprobanteFactVF_TBL.Cod_TipoDocumento and f.Cod_tcomprobante2 = FR_TipoComprobanteFactVF_TBL.Cod_TipoDocumentoCli " _
                   & "WHERE DG_MODFACTURACIONVENTASVF_TBL.Fecha between '" & Format(dpDesde.Value, formatoFecha) & "' AND '" & Format(dpHasta.Value, formatoFecha) & "'"
            Else
                ' Sellado is read from the invoice table here. The SIMPOS totals below depend on
                ' it.
                strSQL = strSQL & ", DG_MODFACTURACIONVENTASVF_TBL.Sellado as Sellado " _
                   & " FROM DG_MODFACTURACIONVENTASVF_TBL INNER JOIN DG_TRANSACCIONESVF_TBL ON DG_MODFACTURACIONVENTASVF_TBL.Cod_factura = DG_TRANSACCIONESVF_TBL.Cod_factura " _
                   & " INNER JOIN f_facturasemitidas as f On DG_MODFACTURACIONVENTASVF_TBL.Cod_factura = f.Cod_factura AND DG_MODFACTURACIONVENTASVF_TBL.Cod_pos = f.Cod_pos " _
                   & " INNER JOIN DG_SERIES_TBL On f.Cod_pos = DG_SERIES_TBL.Cod_pos AND f.Serie = DG_SERIES_TBL.Serie" _
                   & " LEFT JOIN ClientesVarios on f.cod_cliente = ClientesVarios.Cod_cliente  " _
                   & " INNER JOIN FR_TipoComprobanteFactVF_TBL on f.Cod_Serie = FR_TipoComprobanteFactVF_TBL.Cod_Serie  and f.Cod_tcomprobante = FR_TipoComprobanteFactVF_TBL.Cod_TipoDocumento and f.Cod_tcomprobante2 = FR_TipoComprobanteFactVF_TBL.Cod_TipoDocumentoCli " _
                   & "WHERE DG_MODFACTURACIONVENTASVF_TBL.Fecha between '" & Format(dpDesde.Value, formatoFecha) & "' AND '" & Format(dpHasta.Value, formatoFecha) & "'"
            End If
        Else
            ' Other program types take Tipo from TipoVENTA and do no voucher-type join. Sellado is
            ' fixed at 0.
            strSQL = "SELECT idFactura, DG_MODFACTURACIONVENTASVF_TBL.Fecha, Hora, DocCliente, rse as Nombre, f.Cod_pos, f.n_factura as Referencia, f.Serie as Serie, f.Total_neto, TipoVENTA as Tipo, DG_TRANSACCIONESVF_TBL.Total, DG_TRANSACCIONESVF_TBL.Resp_Fiscal, DG_TRANSACCIONESVF_TBL.Estado, DG_TRANSACCIONESVF_TBL.Substatus, DG_TRANSACCIONESVF_TBL.Impuestos, DG_MODFACTURACIONVENTASVF_TBL.Firmado, DG_MODFACTURACIONVENTASVF_TBL.FirmaFichero, 0 as Sellado " _
                   & " FROM DG_MODFACTURACIONVENTASVF_TBL INNER JOIN DG_TRANSACCIONESVF_TBL ON DG_MODFACTURACIONVENTASVF_TBL.Cod_factura = DG_TRANSACCIONESVF_TBL.Cod_factura " _
                   & " INNER JOIN f_facturasemitidas as f On DG_MODFACTURACIONVENTASVF_TBL.Cod_factura = f.Cod_factura AND DG_MODFACTURACIONVENTASVF_TBL.Cod_pos = f.Cod_pos " _
                   & " INNER JOIN DG_SERIES_TBL On f.Cod_pos = DG_SERIES_TBL.Cod_pos AND f.Serie = DG_SERIES_TBL.Serie" _
                   & " LEFT JOIN ClientesVarios on f.cod_cliente = ClientesVarios.Cod_cliente  " _
                   & "WHERE DG_MODFACTURACIONVENTASVF_TBL.Fecha between '" & Format(dpDesde.Value, formatoFecha) & "' AND '" & Format(dpHasta.Value, formatoFecha) & "'"
        End If

        If strFicheros.Length > 0 Then
            strSQL = strSQL & " AND DG_MODFACTURACIONVENTASVF_TBL.FirmaFichero in (" & strFicheros & ")"
        End If
        ' Newest date first; rows from the same date are ordered by descending idFactura.
        strSQL &= " ORDER BY DG_MODFACTURACIONVENTASVF_TBL.Fecha DESC, idFactura DESC"
        Dim dtReader As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)
        Dim totalImpuestos, totalGeneral As Double
        Dim indiceLinea As Integer
        Dim impuestos As Double
        Dim estado As String
        ' The Serie, Estado and other text cells become "" when NULL, and Impuestos, Total and
        ' Total_neto become 0.
        While dtReader.Read
            indiceLinea = grid_Facturas.Rows.Add()
            impuestos = IIf(IsDBNull(dtReader("Impuestos")), 0, dtReader("Impuestos"))
            grid_Facturas.Rows(indiceLinea).Cells("Factura").Value = dtReader("idFactura")
            grid_Facturas.Rows(indiceLinea).Cells("Fecha").Value = IIf(IsDBNull(dtReader("Fecha")), "", dtReader("Fecha"))
            grid_Facturas.Rows(indiceLinea).Cells("DocCliente").Value = IIf(IsDBNull(dtReader("DocCliente")), "", dtReader("DocCliente"))
            grid_Facturas.Rows(indiceLinea).Cells("Serie").Value = IIf(IsDBNull(dtReader("Serie")), "", dtReader("Serie"))
            ' A NULL series becomes "", so the check below fails. The flag stays False and
            ' ES_RECTIFICATIVA is left unset.
            bNoRectificativa = False
            If Not IsNothing(grid_Facturas.Rows(indiceLinea).Cells("Serie").Value) AndAlso grid_Facturas.Rows(indiceLinea).Cells("Serie").Value.ToString.Length > 0 Then
                If grid_Facturas.Rows(indiceLinea).Cells("Serie").Value.ToString.ToLower.Contains("recti") Then
                    grid_Facturas.Rows(indiceLinea).Cells("ES_RECTIFICATIVA").Value = "Sí"
                    bNoRectificativa = False
                Else
                    grid_Facturas.Rows(indiceLinea).Cells("ES_RECTIFICATIVA").Value = "No"
                    bNoRectificativa = True
                End If
            End If
            ' Only a case-insensitive "correcto" is renamed and turns the row light cyan. Any
            ' other non-empty status is kept as is and turns the row light salmon. An empty status
            ' leaves the row uncoloured.
            estado = IIf(IsDBNull(dtReader("Estado")), "", dtReader("Estado"))
            If estado.Length > 0 Then
                If estado.ToLower = "correcto" Then
                    ' With the flag False, either for a "recti" series or an empty one, "correcto"
                    ' shows as "Rectificativa". Otherwise it shows as "Terminada".
                    If Not bNoRectificativa Then
                        estado = "Rectificativa"
                    Else
                        estado = "Terminada"
                    End If
                    grid_Facturas.Rows(indiceLinea).DefaultCellStyle.BackColor = Color.LightCyan
                Else
                    grid_Facturas.Rows(indiceLinea).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If
            grid_Facturas.Rows(indiceLinea).Cells("Estado").Value = estado
            grid_Facturas.Rows(indiceLinea).Cells("FirmaFichero").Value = IIf(IsDBNull(dtReader("FirmaFichero")), "", dtReader("FirmaFichero"))
            grid_Facturas.Rows(indiceLinea).Cells("Tipo").Value = IIf(IsDBNull(dtReader("Tipo")), "", dtReader("Tipo"))
            grid_Facturas.Rows(indiceLinea).Cells("Substatus").Value = IIf(IsDBNull(dtReader("Substatus")), "", dtReader("Substatus"))
            ' Any tipo_programa containing "simpos" matches, which already covers the two longer
            ' names. These rows come from the first query shape, so Sellado is present.
            If tipo_programa.ToLower.Contains("simpos") Or
               tipo_programa.ToLower.Contains("promosimpos") Or
               tipo_programa.ToLower.Contains("prosimpos") Then
                ' Example: Total 121, Impuestos 21, Total_neto 5. Unsealed, the cell gets (121 −
                ' 21) + 5 = 105. Sealed, it gets 121 − 21 = 100.
                If dtReader("Sellado") = 0 Then
                    grid_Facturas.Rows(indiceLinea).Cells("Total").Value = _
                        (IIf(IsDBNull(dtReader("Total")), 0, dtReader("Total")) - impuestos) + IIf(IsDBNull(dtReader("Total_neto")), 0, dtReader("Total_neto"))
                Else
                    grid_Facturas.Rows(indiceLinea).Cells("Total").Value = IIf(IsDBNull(dtReader("Total")), 0, dtReader("Total")) - impuestos
                End If
            Else
                ' For other program types the transaction Total is shown unchanged, taxes
                ' included.
                grid_Facturas.Rows(indiceLinea).Cells("Total").Value = IIf(IsDBNull(dtReader("Total")), 0, dtReader("Total"))
            End If
            grid_Facturas.Rows(indiceLinea).Cells("Total_neto").Value = IIf(IsDBNull(dtReader("Total_neto")), 0, dtReader("Total_neto"))
            grid_Facturas.Rows(indiceLinea).Cells("Mensajes").Value = "VF"
            ' These visibility settings run inside the loop, so they apply only when at least one
            ' row was read. An empty result leaves the columns as they were.
            grid_Facturas.Columns("Factura").Visible = True
            grid_Facturas.Columns("BalanceEnteros").Visible = False
        End While
        dtReader.Close()
        ' Runs only after every row is in the grid and the reader is closed.
        RestaNotasCredito()
        ' Both totals are zero here, so the two labels show 0 after each load.
        totalImpuestos = 0
        totalGeneral = 0
        lblTotal.Text = totalGeneral
        lblTotalImpuestos.Text = totalImpuestos
        ' Every column except Fecha, Serie, Estado and Substatus gets a centred header.
        For Each c As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns("Fecha").Index <> c.Index And _
               grid_Facturas.Columns("Serie").Index <> c.Index And _
               grid_Facturas.Columns("Estado").Index <> c.Index And _
               grid_Facturas.Columns("Substatus").Index <> c.Index Then
                c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next
    End Sub

End Class
