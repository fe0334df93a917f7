' Fills the invoice grid from query text assembled out of My.Resources fragments, the two date
' pickers and an optional office filter. There are two variants: one for the office listing and
' one for invoices by falla. Both build the text into the shared consulta field, read it through
' the reader returned by bd.ConsultaBD_DataTableReader, and append one grid row per record with
' nulls turned into empty text or zero. Both then colour rows by their state text, close the
' reader, call recargaNumFacturas, reset the total labels and centre most column headers. They
' read oficina and use nombreFicheroAbrirExportadoExterno as the date format pattern, so both
' fields must be set before either loader runs.
Partial Public Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the last query text built by either loader and is overwritten on every call.
    ''' </summary>
    Dim consulta As String
    ''' <summary>
    ''' Passed to Format as the pattern for both date pickers, so its content decides how the dates
    ''' are written into the query text.
    ''' </summary>
    Friend nombreFicheroAbrirExportadoExterno As String
    ''' <summary>
    ''' Office filter: an empty string means no filter, while Nothing makes the Length checks throw.
    ''' </summary>
    Dim oficina As String

    ''' <summary>
    ''' Doubles every single quote so the value stays inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; a Nothing argument throws.
    ''' </summary>
    Private Function literalSql(ByVal valor As String) As String
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rows are appended to whatever the grid already holds, because nothing here clears it first.
    ''' </summary>
    Private Sub cargaGridOficinaEspaña()

        'ojo con punto de venta, dame por oficina

        consulta = My.Resources.SPV_FACTURACION_DAME_FACTURAS & Format(Me.dpDesde.Value, nombreFicheroAbrirExportadoExterno) & My.Resources.puntocoma & Format(Me.dpHasta.Value, nombreFicheroAbrirExportadoExterno) & My.Resources.puntocomaFin

        ' The office is added only when it is non-empty, between delimiters that differ from the
        ' ones the falla variant uses.
        If oficina.Length > 0 Then consulta = consulta & My.Resources.abreComillasSimples & literalSql(oficina) & My.Resources.cierraSentencia

        consulta = consulta & My.Resources.DameFacturas

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)

        Dim irow As Integer
        Dim impuesto As Double

        While tabla.Read

            irow = grid_Facturas.Rows.Add
            ' A null tax becomes 0, so the subtraction below always has a number.
            impuesto = IIf(IsDBNull(tabla(My.Resources.toStringImpuesto)), 0, tabla(My.Resources.toStringImpuesto))

            ' Copied without a null check, so a null series stays DBNull in the cell.
            grid_Facturas.Rows(irow).Cells(My.Resources.toStringSerieFactura).Value = tabla(My.Resources.toStringSerieFactura)
            grid_Facturas.Rows(irow).Cells(My.Resources.negocio).Value = IIf(IsDBNull(tabla(My.Resources.negocio)), "", tabla(My.Resources.negocio))
            grid_Facturas.Rows(irow).Cells(My.Resources.obra_desNumNegocio).Value = IIf(IsDBNull(tabla(My.Resources.obra_desNumNegocio)), "", tabla(My.Resources.obra_desNumNegocio))
            grid_Facturas.Rows(irow).Cells(My.Resources.obra_desCentroCoste).Value = IIf(IsDBNull(tabla(My.Resources.obra_desCentroCoste)), "", tabla(My.Resources.obra_desCentroCoste))

            Dim estado As String
            estado = IIf(IsDBNull(tabla(My.Resources.estado)), "", tabla(My.Resources.estado))

            ' An error-in-validation state is renamed to the error resource and keeps the default
            ' colour. A replicated state turns the row light green, and any other non-empty state
            ' turns it salmon. An empty state leaves the row uncoloured.
            If estado.Length > 0 Then
                If estado.ToLower.Contains(My.Resources.error_en_validacionToLower) Then
                    estado = My.Resources.error
                ElseIf estado.ToLower.Contains(My.Resources.replicadaToLower) Then
                    grid_Facturas.Rows(irow).DefaultCellStyle.BackColor = Color.LightGreen
                Else
                    grid_Facturas.Rows(irow).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If

            grid_Facturas.Rows(irow).Cells(My.Resources.estado).Value = estado

            grid_Facturas.Rows(irow).Cells(My.Resources.tipoVenta).Value = IIf(IsDBNull(tabla(My.Resources.tipoVenta)), "", tabla(My.Resources.tipoVenta))
            grid_Facturas.Rows(irow).Cells(My.Resources.modalidadPago).Value = IIf(IsDBNull(tabla(My.Resources.modalidadPago)), "", tabla(My.Resources.modalidadPago))
            grid_Facturas.Rows(irow).Cells(My.Resources.usuario).Value = IIf(IsDBNull(tabla(My.Resources.usuario)), "", tabla(My.Resources.usuario))

            ' Contains is case-sensitive on the lowered name, so these resources match only if
            ' written in lower case. For these programs the stored amount is net of tax, e.g. 121
            ' minus 21 gives 100.
            If tipo_programa.ToLower.Contains(My.Resources.vtl) Or tipo_programa.ToLower.Contains(My.Resources.pdv_atg) Or tipo_programa.ToLower.Contains(My.Resources.aldebaran) Then
                grid_Facturas.Rows(irow).Cells(My.Resources.allegado).Value = IIf(IsDBNull(tabla(My.Resources.allegado)), 0, tabla(My.Resources.allegado)) - impuesto
            Else
                grid_Facturas.Rows(irow).Cells(My.Resources.allegado).Value = IIf(IsDBNull(tabla(My.Resources.allegado)), 0, tabla(My.Resources.allegado))
            End If


            grid_Facturas.Rows(irow).Cells(My.Resources.descuento).Value = IIf(IsDBNull(tabla(My.Resources.descuento)), 0, tabla(My.Resources.descuento))

            ' Every row in this listing gets the same consumidor resource as its FacturadoA value.
            grid_Facturas.Rows(irow).Cells(My.Resources.FacturadoA).Value = My.Resources.consumidor

            ' Set inside the loop, so when the query returns no rows the column visibility stays
            ' as it was.
            grid_Facturas.Columns(My.Resources.toStringSerieFactura).Visible = True
            grid_Facturas.Columns(My.Resources.columnaOculta).Visible = False

        End While

        ' The reader is closed before recargaNumFacturas runs, once all rows are in the grid.
        tabla.Close()

        recargaNumFacturas()

        Dim SUMA_total_impuestos As Double = 0.0
        Dim SUMA_total As Double = 0.0

        ' Both totals are shown as 0 (CStr of 0.0) whatever rows were loaded.
        lblTotal.Text = CStr(SUMA_total)
        lblTotalImpuestos.Text = CStr(SUMA_total_impuestos)

        For Each columna As DataGridViewColumn In grid_Facturas.Columns

            ' The negocio, centro de coste, estado and usuario headers keep their alignment; every
            ' other header is centred.
            If grid_Facturas.Columns(My.Resources.negocio).Index = columna.Index Or grid_Facturas.Columns(My.Resources.obra_desCentroCoste).Index = columna.Index Or grid_Facturas.Columns(My.Resources.estado).Index = columna.Index Or grid_Facturas.Columns(My.Resources.usuario).Index = columna.Index Then
            Else
                columna.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

    End Sub

    'por falla, por inclusion o robo
    Private Sub cargaGridFalla()

        'ojo con punto de venta, dame por oficina
        If tipo_programa.ToLower.Contains(My.Resources.vtl) Or tipo_programa.ToLower.Contains(My.Resources.pdv_atg) Or tipo_programa.ToLower.Contains(My.Resources.aldebaran) Or tipo_programa.ToUpper.Contains(My.Resources.pdv_des) Or tipo_programa.ToUpper.Contains(My.Resources.soteco_faco) Then
            ' Five program markers pick the falla query. pdv_des and soteco_faco are tested
            ' against the upper-cased name, so those resources match only in upper case.
            consulta = My.Resources.SPV_FACTURACION_DAME_FACTURAS_FALLA & Format(Me.dpDesde.Value, nombreFicheroAbrirExportadoExterno) & My.Resources.puntocoma & Format(Me.dpHasta.Value, nombreFicheroAbrirExportadoExterno) & My.Resources.puntocomaFin
        Else
            ' Every other program uses the VTA query with the same date range.
            consulta = My.Resources.VTA_FACTURACION_DAME_FACTURAS & Format(Me.dpDesde.Value, nombreFicheroAbrirExportadoExterno) & My.Resources.puntocoma & Format(Me.dpHasta.Value, nombreFicheroAbrirExportadoExterno) & My.Resources.puntocomaFin
        End If

        ' The office value is escaped by literalSql and wrapped in this variant's own delimiter
        ' resources.
        If oficina.Length > 0 Then consulta = consulta & My.Resources.comaSeparadoPorCaracteres & literalSql(oficina) & My.Resources.concatenarComillasSimplesYcerrarPunyComaACorchete

        consulta = consulta & My.Resources.DameFacturasFalla

        ' Must be closed at the end, as in the office variant.
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        Dim irow As Integer
        Dim impuesto As Double

        While tabla.Read

            irow = grid_Facturas.Rows.Add
            impuesto = IIf(IsDBNull(tabla(My.Resources.toStringImpuesto)), 0, tabla(My.Resources.toStringImpuesto))

            grid_Facturas.Rows(irow).Cells(My.Resources.toStringSerieFactura).Value = tabla(My.Resources.toStringSerieFactura)
            grid_Facturas.Rows(irow).Cells(My.Resources.negocio).Value = IIf(IsDBNull(tabla(My.Resources.negocio)), "", tabla(My.Resources.negocio))
            grid_Facturas.Rows(irow).Cells(My.Resources.obra_desNumNegocio).Value = IIf(IsDBNull(tabla(My.Resources.obra_desNumNegocio)), "", tabla(My.Resources.obra_desNumNegocio))
            grid_Facturas.Rows(irow).Cells(My.Resources.obra_desCentroCoste).Value = IIf(IsDBNull(tabla(My.Resources.obra_desCentroCoste)), "", tabla(My.Resources.obra_desCentroCoste))

            Dim estado As String
            estado = IIf(IsDBNull(tabla(My.Resources.estado)), "", tabla(My.Resources.estado))

            ' Here an error state becomes errorFalla with a light cyan row, and any other
            ' non-empty state is salmon. There is no replicated case.
            If estado.Length > 0 Then
                If estado.ToLower.Contains(My.Resources.error_en_validacionToLower) Then
                    estado = My.Resources.errorFalla
                    grid_Facturas.Rows(irow).DefaultCellStyle.BackColor = Color.LightCyan
                Else
                    grid_Facturas.Rows(irow).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If

            grid_Facturas.Rows(irow).Cells(My.Resources.estado).Value = estado

            grid_Facturas.Rows(irow).Cells(My.Resources.tipoVenta).Value = IIf(IsDBNull(tabla(My.Resources.tipoVenta)), "", tabla(My.Resources.tipoVenta))
            grid_Facturas.Rows(irow).Cells(My.Resources.modalidadPago).Value = IIf(IsDBNull(tabla(My.Resources.modalidadPago)), "", tabla(My.Resources.modalidadPago))
            grid_Facturas.Rows(irow).Cells(My.Resources.usuario).Value = IIf(IsDBNull(tabla(My.Resources.usuario)), "", tabla(My.Resources.usuario))

            ' Only three of the five markers that select the falla query subtract tax, so pdv_des
            ' and soteco_faco rows keep the gross amount.
            If tipo_programa.ToLower.Contains(My.Resources.vtl) Or tipo_programa.ToLower.Contains(My.Resources.pdv_atg) Or tipo_programa.ToLower.Contains(My.Resources.aldebaran) Then
                grid_Facturas.Rows(irow).Cells(My.Resources.allegado).Value = IIf(IsDBNull(tabla(My.Resources.allegado)), 0, tabla(My.Resources.allegado)) - impuesto
            Else
                grid_Facturas.Rows(irow).Cells(My.Resources.allegado).Value = IIf(IsDBNull(tabla(My.Resources.allegado)), 0, tabla(My.Resources.allegado))
            End If


            grid_Facturas.Rows(irow).Cells(My.Resources.descuento).Value = IIf(IsDBNull(tabla(My.Resources.descuento)), 0, tabla(My.Resources.descuento))

            ' Every falla row is marked with the facturadoAFalla resource.
            grid_Facturas.Rows(irow).Cells(My.Resources.FacturadoA).Value = My.Resources.facturadoAFalla

            grid_Facturas.Columns(My.Resources.toStringSerieFactura).Visible = True
            grid_Facturas.Columns(My.Resources.columnaOculta).Visible = False

        End While

        tabla.Close()

        ' Called only after the reader is closed and every row has been added.
        recargaNumFacturas()

        Dim SUMA_total_impuestos As Double = 0.0
        Dim SUMA_total As Double = 0.0
        lblTotal.Text = CStr(SUMA_total)
        lblTotalImpuestos.Text = CStr(SUMA_total_impuestos)

        ' Same header rule as the office listing: the four text columns are left as they are.
        For Each columna As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns(My.Resources.negocio).Index = columna.Index Or grid_Facturas.Columns(My.Resources.obra_desCentroCoste).Index = columna.Index Or grid_Facturas.Columns(My.Resources.estado).Index = columna.Index Or grid_Facturas.Columns(My.Resources.usuario).Index = columna.Index Then
            Else
                columna.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next
    End Sub

End Class
