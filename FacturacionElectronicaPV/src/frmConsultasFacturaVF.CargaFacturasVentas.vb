Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the SQL built by CargaFacturasVentas. It is reset from the resource text on each call,
    ''' so nothing carries over between loads.
    ''' </summary>
    Dim Query As String
    ''' <summary>
    ''' In the click handler, this picks which cell supplies the invoice code, the file-name suffix,
    ''' and the FACT_DIURNO value (1 or 2).
    ''' </summary>
    Dim IsFacturasVenta_Consumo As Boolean
    ''' <summary>
    ''' Must not be Nothing when CargaFacturasVentas runs, because its Length is read. An empty
    ''' string skips the invoice-number filter.
    ''' </summary>
    Dim Codigo_Factura As String
    Dim Codigo_Noda As String
    ''' <summary>
    ''' Set again for each row from the SERIE text. It decides how an error file state is
    ''' relabelled.
    ''' </summary>
    Dim ConsultaComprobarWeb As Boolean

    Private Sub CargaFacturasVentas()
        ' The resource query must accept appended lines that begin with AND. The date range, the
        ' optional number filter and ORDER BY are added in that order.
        Query = My.Resources.Resource1.sqlFacturasVenta

        ' Only this branch assigns formatofecha. The other branch formats the dates with whatever
        ' mask formatofecha already holds.
        If Principal.bdGarravio Then
            formatofecha = My.Resources.Resource1.FormatoFechaBD
            Query = Query + vbNewLine + "AND LIQCAB.FECHA BETWEEN #" + Format(dpDesde.Value, formatofecha) + "# AND #" + Format(dpHasta.Value, formatofecha) + "#"
        Else
            Query = Query + vbNewLine + "AND facturas.FACTURA_FECHA BETWEEN #" + Format(dpDesde.Value, formatofecha) + "# AND #" + Format(dpHasta.Value, formatofecha) + "#"
        End If

        ' This is a prefix match. Single quotes are doubled so the typed text stays inside the
        ' literal, so O'1 becomes 'O''1%'.
        If Codigo_Factura.Length > 0 Then
            Query = Query + vbNewLine + "AND facturas.FACTURA_NUM like '" + Codigo_Factura.Replace("'", "''") + "%'"
        End If

        Query = Query + vbNewLine + "ORDER BY facturas.FACTURA_NUM"

        Dim data As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(Query)
        Dim Impuestos As Double
        Dim Total As Double
        Dim RowIdx As Integer

        ' Rows are appended without clearing grid_Facturas, so each call adds to what is already
        ' shown.
        While data.Read()

            RowIdx = grid_Facturas.Rows.Add

            ' BRUTO, with null read as 0, is subtracted from COL_Importe only for the program
            ' types checked further down.
            Dim TotalImporte As Double = IIf(IsDBNull(data("BRUTO")), 0, data("BRUTO"))

            grid_Facturas.Rows(RowIdx).Cells("FACTURA_CODIGO").Value = data("FACTURA_CODIGO")
            grid_Facturas.Rows(RowIdx).Cells("idF").Value = data("FACTURA_CODIGO")
            grid_Facturas.Rows(RowIdx).Cells("FACTURA_FECHA").Value = IIf(IsDBNull(data("FACTURA_FECHA")), "", data("FACTURA_FECHA"))
            grid_Facturas.Rows(RowIdx).Cells("FACTURA_NUM").Value = IIf(IsDBNull(data("FACTURA_NUM")), "", data("FACTURA_NUM"))
            grid_Facturas.Rows(RowIdx).Cells("SERIE").Value = IIf(IsDBNull(data("SERIE")), "", data("SERIE"))

            ' Reset for each row. An empty or null SERIE leaves COL_Tipo unset and keeps this flag
            ' False.
            ConsultaComprobarWeb = False
            If Not IsNothing(grid_Facturas.Rows(RowIdx).Cells("SERIE").Value) Then
                If grid_Facturas.Rows(RowIdx).Cells("SERIE").Value.ToString.Length > 0 Then
                    ' A series containing "rectificativa" in any case is typed as rectificativa
                    ' and left unchecked. Every other non-empty series is typed as a complete
                    ' invoice.
                    If grid_Facturas.Rows(RowIdx).Cells("SERIE").Value.ToString.ToLower.Contains("rectificativa") Then
                        grid_Facturas.Rows(RowIdx).Cells("COL_Tipo").Value = FACTURA_RECTIFICATIVA
                        ConsultaComprobarWeb = False
                    Else
                        grid_Facturas.Rows(RowIdx).Cells("COL_Tipo").Value = FACTURA_COMPLETA
                        ConsultaComprobarWeb = True
                    End If
                End If
            End If

            'Pasamos a minuscula para comparar el estado del fichero
            Dim estado_fichero As String = IIf(IsDBNull(data("ESTADO_FICHERO")), "", data("ESTADO_FICHERO"))
            If estado_fichero.Length > 0 Then
                ' Only the stored state is lowercased, so the resource strings must be lowercase
                ' to match. An error state becomes pending when the row is not checked and a data
                ' error when it is. These rows keep the default colour.
                If estado_fichero.ToLower = My.Resources.resource1.strErrorFichero Then
                    If Not ConsultaComprobarWeb Then
                        estado_fichero = My.Resources.resource1.strEstadoPendiente
                    Else
                        estado_fichero = My.Resources.resource1.strEstadoErrorDatos
                    End If
                ElseIf estado_fichero.ToLower = My.Resources.resource1.strAceptadosConErrores Then
                Else
                    ' States other than the error and accepted-with-errors values colour the row.
                    ' It turns green if the OK text appears anywhere in the state, otherwise
                    ' salmon. An empty state leaves the row uncoloured.
                    If estado_fichero.ToLower.Contains(My.Resources.resource1.strOK) Then
                        grid_Facturas.Rows(RowIdx).DefaultCellStyle.BackColor = Color.LightGreen
                    Else
                        grid_Facturas.Rows(RowIdx).DefaultCellStyle.BackColor = Color.LightSalmon
                    End If
                End If
            End If

            grid_Facturas.Rows(RowIdx).Cells("ESTADO_FICHERO").Value = estado_fichero

            grid_Facturas.Rows(RowIdx).Cells("CLIENTE_CIF").Value = IIf(IsDBNull(data("CLIENTE_CIF")), "", data("CLIENTE_CIF"))
            grid_Facturas.Rows(RowIdx).Cells("COL_Descripcion").Value = IIf(IsDBNull(data("COL_Descripcion")), "", data("COL_Descripcion"))
            grid_Facturas.Rows(RowIdx).Cells("COL_Nombre").Value = IIf(IsDBNull(data("COL_Nombre")), "", data("COL_Nombre"))

            If Principal.tipo_programa.ToLower.Contains(My.Resources.resource1.Tpv_Trans) Or Principal.tipo_programa.ToLower.Contains(My.Resources.resource1.Tpv_Tiqan) Or Principal.tipo_programa.ToLower.Contains(My.Resources.resource1.Tpv_Rapid) Then
                ' For example, with COL_Importe 120, BRUTO 20 and tax 5, a FACTURA_CODIGO of 0
                ' gives 120 - 20 + 5 = 105. Any other code gives 100.
                If data("FACTURA_CODIGO") = 0 Then
                    grid_Facturas.Rows(RowIdx).Cells("COL_Importe").Value = (IIf(IsDBNull(data("COL_Importe")), 0, data("COL_Importe")) - TotalImporte + IIf(IsDBNull(data("COL_Importe_Impuesto")), 0, data("COL_Importe_Impuesto")))
                Else
                    grid_Facturas.Rows(RowIdx).Cells("COL_Importe").Value = (IIf(IsDBNull(data("COL_Importe")), 0, data("COL_Importe")) - TotalImporte)
                End If
            Else
                grid_Facturas.Rows(RowIdx).Cells("COL_Importe").Value = IIf(IsDBNull(data("COL_Importe")), 0, data("COL_Importe"))
            End If

            grid_Facturas.Rows(RowIdx).Cells("COL_Importe_Impuesto").Value = IIf(IsDBNull(data("COL_Importe_Impuesto")), 0, data("COL_Importe_Impuesto"))
            ' TOTAL_Impuestos receives SISTEMA. The click handler reads it back as the series
            ' passed to the send routines.
            grid_Facturas.Rows(RowIdx).Cells("TOTAL_Impuestos").Value = SISTEMA

            ' Visibility is set inside the loop, so an empty result leaves both columns as they
            ' were.
            grid_Facturas.Columns("FACTURA_CODIGO").Visible = False
            grid_Facturas.Columns("idF").Visible = True
        End While


        data.Close()

        ' Reorders the columns after the reader is closed. The position of this call does not
        ' affect the cell values.
        ColocaColumnsGrid_Facturas()


        Impuestos = 0
        Total = 0


        ' Both labels show 0 after every load, because nothing is added to these totals.
        lblTotal.Text = (Total)
        lblTotalImpuestos.Text = (Impuestos)

        Dim col As DataGridViewColumn
        For Each col In grid_Facturas.Columns
            ' FACTURA_FECHA, SERIE, ESTADO_FICHERO and COL_Nombre keep their header alignment.
            ' Every other header is centred.
            If grid_Facturas.Columns("FACTURA_FECHA").Index = col.Index _
                Or grid_Facturas.Columns("SERIE").Index = col.Index _
                Or grid_Facturas.Columns("ESTADO_FICHERO").Index = col.Index _
                Or grid_Facturas.Columns("COL_Nombre").Index = col.Index Then
            Else
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next


    End Sub

    ''' <summary>
    ''' DisplayIndex changes only the on-screen order. Code elsewhere still addresses cells by
    ''' column name, so reordering here is harmless to lookups.
    ''' </summary>
    Private Sub ColocaColumnsGrid_Facturas()
        grid_Facturas.Columns("FACTURA_CODIGO").DisplayIndex = 0
        grid_Facturas.Columns("idF").DisplayIndex = 1
        grid_Facturas.Columns("FACTURA_FECHA").DisplayIndex = 2
        grid_Facturas.Columns("CLIENTE_CIF").DisplayIndex = 3
        grid_Facturas.Columns("FACTURA_NUM").DisplayIndex = 4
        grid_Facturas.Columns("SERIE").DisplayIndex = 5
        grid_Facturas.Columns("ESTADO_FICHERO").DisplayIndex = 6
        grid_Facturas.Columns("COL_Tipo").DisplayIndex = 7
        grid_Facturas.Columns("COL_Descripcion").DisplayIndex = 8
        grid_Facturas.Columns("COL_Numero").DisplayIndex = 9
        grid_Facturas.Columns("COL_Importe_Impuesto").DisplayIndex = 10
        grid_Facturas.Columns("COL_Importe").DisplayIndex = 11
    End Sub

    Private Sub Grid_Facturas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Facturas.CellClick
        ' Clicks on the header row give RowIndex -1 and do nothing.
        If e.RowIndex > -1 Then
            Dim SERIE As String = Me.grid_Facturas.Rows(e.RowIndex).Cells("TOTAL_Impuestos").Value
            Dim Codigo_trabajo As Long = -1

            ' CargaFacturasVentas writes the same FACTURA_CODIGO into both cells. This choice only
            ' matters for rows that were filled by other loaders.
            If Not IsFacturasVenta_Consumo Then
                Codigo_trabajo = Me.grid_Facturas.Rows(e.RowIndex).Cells("FACTURA_CODIGO").Value
            Else
                Codigo_trabajo = Me.grid_Facturas.Rows(e.RowIndex).Cells("idF").Value
            End If

            If e.ColumnIndex = grid_Facturas.Columns("botonEnviar").Index Then
                Dim codCliente As String = Me.grid_Facturas.Rows(e.RowIndex).Cells("CLIENTE_CIF").Value

                ' Sending needs a client code that passes ContieneCodigo2000a2008. Otherwise a
                ' message is shown and no file or record is touched.
                If String.IsNullOrWhiteSpace(codCliente) OrElse Not ContieneCodigo2000a2008(codCliente) Then
                    MsgBox("Error, debe proporcionar un DNI o CIF al cliente para crear la factura ordinaria", MsgBoxStyle.Information, "Faltan Datos")
                    Exit Sub
                End If

                ' The previous .fac and .pdf for this code are deleted before sending. For
                ' example, code 42 gives ficheros/fich42.fac and fich42.pdf, or
                ' fich42_venta_consumo.* for consumption sales.
                Dim _rutafichero As String = Application.StartupPath & "/ficheros/fich" & Codigo_trabajo & ".fac"
                If IsFacturasVenta_Consumo Then
                    _rutafichero = Application.StartupPath & "/ficheros/fich" & Codigo_trabajo & "_venta_consumo.fac"
                End If

                If System.IO.File.Exists(_rutafichero) Then
                    System.IO.File.Delete(_rutafichero)
                End If

                _rutafichero = Application.StartupPath & "/ficheros/fich" & Codigo_trabajo & ".pdf"
                If IsFacturasVenta_Consumo Then
                    _rutafichero = Application.StartupPath & "/ficheros/fich" & Codigo_trabajo & "_venta_consumo.pdf"
                End If

                If System.IO.File.Exists(_rutafichero) Then
                    System.IO.File.Delete(_rutafichero)
                End If

                ' Clears Fichero for this invoice. FACT_DIURNO is 1 for ordinary sales and 2 for
                ' consumption sales.
                Dim _sql As String = "update FACTURAS SET Fichero='' where FACTURA_CODIGO=" & Codigo_trabajo & " and FACT_DIURNO=" & IIf(Not IsFacturasVenta_Consumo, 1, 2)

                ' The local state is recorded as pending before the send and as Enviado after it,
                ' with the same SQL passed both times.
                Principal.bd.Update_BD_Local("2", My.Resources.resource1.strEstadoPendiente, "", False, _sql, False)

                ' The send routine is chosen by substring of the program type, in this order: the
                ' TPV resource names, then the fac_ names, and otherwise the tpv variant with its
                ' extra True argument.
                If Principal.tipo_programa.ToLower.Contains(My.Resources.resource1.Tpv_Trans) Or Principal.tipo_programa.ToLower.Contains(My.Resources.resource1.Tpv_Tiqan) Or Principal.tipo_programa.ToLower.Contains(My.Resources.resource1.Tpv_Rapid) Then
                    EnvioAutomaticoVeriFactu(Codigo_trabajo, SERIE, IsFacturasVenta_Consumo)
                ElseIf Principal.tipo_programa.ToLower.Contains("fac_trans") Or Principal.tipo_programa.ToLower.Contains("fac_tiqan") Or Principal.tipo_programa.ToLower.Contains("fac_rapid") Then
                    EnvioAutomaticoVeriFactu_Facturacion(Codigo_trabajo, SERIE, IsFacturasVenta_Consumo)
                Else
                    EnvioAutomaticoVeriFactu_tpv(Codigo_trabajo, SERIE, IsFacturasVenta_Consumo, True)
                End If

                Principal.bd.Update_BD_Local("2", "Enviado", "", False, _sql, False)

                ' Reached only if the send routine returns without raising, after the state has
                ' been set to Enviado.
                MsgBox(My.Resources.Resource1.msg_EnviadoCorrectamente)
            Else
                ' For any other column, a non-empty MuestraQR cell copies the row's SERIE text to
                ' the clipboard and shows it in the yellow TextBox1.
                Dim Muestraqr As String = Me.grid_Facturas.Rows(e.RowIndex).Cells("MuestraQR").Value
                If Muestraqr.Length > 0 Then
                    Codigo_Noda = Me.grid_Facturas.Rows(e.RowIndex).Cells("SERIE").Value
                    Dim Codigo_Retorno As String = Codigo_Noda
                    My.Computer.Clipboard.SetText(Codigo_Retorno)

                    Panel1.Visible = True
                    TextBox1.Text = Codigo_Retorno
                    TextBox1.BackColor = Color.Yellow
                    ' Places TextBox1 5 pixels right of Label6 and btnComprobar 5 pixels right of
                    ' TextBox1, so the layout follows their current widths.
                    TextBox1.Left = Me.Label6.Left + Me.Label6.Width + 5
                    btnComprobar.Left = Me.TextBox1.Left + Me.TextBox1.Width + 5
                    TextBox1.Focus()
                End If
            End If
        Else
            Return
        End If
    End Sub
End Class
