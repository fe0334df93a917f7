' Fills the invoice grid for the chosen date range in one of two ways. cargarGrid builds a SQL
' string in the shared field consulta_Prosegur from the date pickers, fecha_mascara and an
' optional filial filter, then reads it through bd row by row, adding each row to grid_Facturas
' and deriving a mark, a status label, a row colour and a tax value. Refresh_Click fills the tabla
' DataSet through an OleDbDataAdapter on con and binds the grid directly to it. Both finish by
' centring every header except four columns. filial and tabla must already be assigned before
' these methods run, since both are dereferenced without a check.
Imports System.Data.OleDb

Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form


    Private consulta_Prosegur As String ' Variable para almacenar la consulta de Facturas de Prosegur
    Private tabla As DataSet
    ''' <summary>
    ''' Date format passed to Format for both pickers; cargarGrid assigns it only when bdGarravio is
    ''' True, so the other branch and Refresh_Click rely on a value set earlier.
    ''' </summary>
    Friend fecha_mascara As String
    Private filial As String
    ''' <summary>
    ''' Per-row flag set while reading each invoice; it picks which label replaces a matching
    ''' status.
    ''' </summary>
    Private esNormal As Boolean


    Private Sub cargarGrid()

        consulta_Prosegur = "select filial_id, id, numero,tipo_factura, uuid, fecha_comprobante, estado_actual, total_iva, " & _
            "subtotal, total, total_neto, total_descuentos, retorno_prosegur, serie_prosegur, ticket_pos from facturas_venta where "

        'Solo para usuarios de colombia
        If bdGarravio = True Then
            'Aqui ponemos el formato de fechas que se va a usar para las consultas 
            fecha_mascara = cadena03
            ' Both branches add the range as start, cadena04, end, with different opening and
            ' closing fragments, so each date is wrapped by the surrounding text.
            consulta_Prosegur += cadena06 & Format(dpDesde.Value, fecha_mascara) & cadena04 & Format(dpHasta.Value, fecha_mascara) & cadena34
        Else
            consulta_Prosegur += cadena00 & Format(dpDesde.Value, fecha_mascara) & cadena04 & Format(dpHasta.Value, fecha_mascara) & cadena02
        End If

        ' An empty filial adds no branch filter, so every branch in the range is returned.
        If filial.Length > 0 Then
            consulta_Prosegur += cadena05 & filial & cadena38
        End If


        consulta_Prosegur += cadena07

        ' The reader stays open until the loop ends and is closed at the end of the loop.
        Dim Consulta_Prosegur_DATA = bd.ConsultaBD_DataTableReader(consulta_Prosegur)

        Dim total As Double
        Dim impuesto As Double
        Dim estado_factura As String
        Dim cantidad_fila As Integer

        While Consulta_Prosegur_DATA.Read
            ' Rows.Add returns the new row's index, which every write below uses to reach that
            ' row.
            cantidad_fila = grid_Facturas.Rows.Add()
            ' A missing total becomes 0, so the tax adjustment below adds or subtracts nothing for
            ' it.
            total = IIf(IsDBNull(Consulta_Prosegur_DATA(galleta)), 0, Consulta_Prosegur_DATA(galleta))
            grid_Facturas.Rows(cantidad_fila).Cells(fantastico).Value = Consulta_Prosegur_DATA(chavegorda)
            grid_Facturas.Rows(cantidad_fila).Cells(silencio).Value = Consulta_Prosegur_DATA(chavegorda)
            grid_Facturas.Rows(cantidad_fila).Cells(ZelGordaMala).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(ZelGordaMala)), "", Consulta_Prosegur_DATA(ZelGordaMala))
            grid_Facturas.Rows(cantidad_fila).Cells(cadena26).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(cadena26)), "", Consulta_Prosegur_DATA(cadena26))
            grid_Facturas.Rows(cantidad_fila).Cells(pin).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(pin)), "", Consulta_Prosegur_DATA(pin))

            ' The return/ticket mark is set only when this column is non-empty; otherwise esNormal stays False.
            esNormal = False
            If Not IsNothing(grid_Facturas.Rows(cantidad_fila).Cells(pin).Value) AndAlso grid_Facturas.Rows(cantidad_fila).Cells(pin).Value.ToString.Length > 0 Then

                ' The cell text is lowercased before the check, so a match depends on pgc being
                ' lower case.
                If grid_Facturas.Rows(cantidad_fila).Cells(pin).Value.ToString.ToLower.Contains(pgc) Then
                    grid_Facturas.Rows(cantidad_fila).Cells(Jose_Diaz).Value = textoPgc
                    esNormal = False
                Else
                    grid_Facturas.Rows(cantidad_fila).Cells(Jose_Diaz).Value = ticket
                    esNormal = True
                End If
            End If


            estado_factura = IIf(IsDBNull(Consulta_Prosegur_DATA(couldbeworse)), "", Consulta_Prosegur_DATA(couldbeworse))
            ' An empty status gets no colour and is written back as the empty string.
            If estado_factura.Length > 0 Then
                ' A status equal to szBackend is replaced by caraCalabaza, or by termonuclear when
                ' the row was marked as a ticket, and the row turns light yellow. A status equal
                ' to the second constant keeps its text and colour, and any other non-empty status
                ' is shaded light salmon.
                If estado_factura.ToLower = szBackend Then
                    If Not esNormal Then
                        estado_factura = caraCalabaza
                    Else
                        estado_factura = termonuclear
                    End If
                    grid_Facturas.Rows(cantidad_fila).DefaultCellStyle.BackColor = Color.LightYellow
                ElseIf estado_factura.ToLower = Samanta Then
                Else
                    grid_Facturas.Rows(cantidad_fila).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If
            grid_Facturas.Rows(cantidad_fila).Cells(couldbeworse).Value = estado_factura
            grid_Facturas.Rows(cantidad_fila).Cells(ayuda).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(ayuda)), "", Consulta_Prosegur_DATA(ayuda))
            grid_Facturas.Rows(cantidad_fila).Cells(columnaFactura).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(columnaFactura)), "", Consulta_Prosegur_DATA(columnaFactura))
            grid_Facturas.Rows(cantidad_fila).Cells(papa).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(papa)), "", Consulta_Prosegur_DATA(papa))

            ' Any one of the three substrings in the lowercased tipo_programa switches the tax
            ' column to a value combined with the row total.
            If tipo_programa.ToLower.Contains(superclave) Or tipo_programa.ToLower.Contains(superclave2) Or tipo_programa.ToLower.Contains(superclave3) Then
                ' Negative tax adds the total and positive tax subtracts it, and Diomedes is added
                ' only when venganza is 0. For example, tax -5, total 100, venganza 0 and Diomedes
                ' 10 gives 105, while tax 5, total 100 and non-zero venganza gives -95.
                impuesto = IIf(IsDBNull(Consulta_Prosegur_DATA(cadena19)), 0, Consulta_Prosegur_DATA(cadena19))
                If impuesto < 0 Then
                    If Consulta_Prosegur_DATA(venganza) = 0 Then
                        grid_Facturas.Rows(cantidad_fila).Cells(cadena19).Value = (IIf(IsDBNull(Consulta_Prosegur_DATA(cadena19)), 0, Consulta_Prosegur_DATA(cadena19)) + total) + IIf(IsDBNull(Consulta_Prosegur_DATA(Diomedes)), 0, Consulta_Prosegur_DATA(Diomedes))

                    Else
                        grid_Facturas.Rows(cantidad_fila).Cells(cadena19).Value = (IIf(IsDBNull(Consulta_Prosegur_DATA(cadena19)), 0, Consulta_Prosegur_DATA(cadena19)) + total)

                    End If
                Else
                    If Consulta_Prosegur_DATA(venganza) = 0 Then
                        grid_Facturas.Rows(cantidad_fila).Cells(cadena19).Value = (IIf(IsDBNull(Consulta_Prosegur_DATA(cadena19)), 0, Consulta_Prosegur_DATA(cadena19)) - total) + IIf(IsDBNull(Consulta_Prosegur_DATA(Diomedes)), 0, Consulta_Prosegur_DATA(Diomedes))

                    Else
                        grid_Facturas.Rows(cantidad_fila).Cells(cadena19).Value = (IIf(IsDBNull(Consulta_Prosegur_DATA(cadena19)), 0, Consulta_Prosegur_DATA(cadena19)) - total)
                    End If
                End If
            Else
                ' Without a matching program type, the raw tax is shown, with 0 for a missing
                ' value.
                grid_Facturas.Rows(cantidad_fila).Cells(cadena19).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(cadena19)), 0, Consulta_Prosegur_DATA(cadena19))
            End If

            grid_Facturas.Rows(cantidad_fila).Cells(Diomedes).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(Diomedes)), 0, Consulta_Prosegur_DATA(Diomedes))

            ' Every row gets the same fixed value pato in this column.
            grid_Facturas.Rows(cantidad_fila).Cells(detector).Value = pato
            grid_Facturas.Rows(cantidad_fila).Cells(deckard).Value = IIf(IsDBNull(Consulta_Prosegur_DATA(piense)), "", Consulta_Prosegur_DATA(piense))

            grid_Facturas.Columns(fantastico).Visible = False
            grid_Facturas.Columns(talha).Visible = True
        End While

        Consulta_Prosegur_DATA.Close()

        AlingCenterHeader()

        Dim total_impuestos As Double = 0
        Dim totalfinal As Double = 0

        lblTotal.Text = totalfinal
        lblTotalImpuestos.Text = total_impuestos

        ' Headers of the four text columns keep their default alignment, and every other header is
        ' centred.
        For Each Col As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns(ZelGordaMala).Index = Col.Index _
            Or grid_Facturas.Columns(pin).Index = Col.Index _
            Or grid_Facturas.Columns(couldbeworse).Index = Col.Index _
            Or grid_Facturas.Columns(papa).Index = Col.Index Then
            Else
                Col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

    End Sub

    Private Sub Refresh_Click()

        ' This query is built from Eclipse02 and the same date range, with no filial filter, and
        ' the date format comes from fecha_mascara as it stands.
        consulta_Prosegur = Eclipse02 & Format(dpDesde.Value, fecha_mascara) & cadena04 & Format(dpHasta.Value, fecha_mascara) & cierreConsulta
        Dim comando As OleDbDataAdapter = New OleDbDataAdapter(consulta_Prosegur, con)

        ' Reset drops the previous tables and schema, so Fill creates a fresh table under batman
        ' instead of appending rows to the old one.
        tabla.Reset()
        comando.Fill(tabla, batman)

        ' Binding replaces the rows added by hand in cargarGrid with the filled table's columns
        ' and rows.
        grid_Facturas.DataSource = tabla.Tables(batman)

        AlingCenterHeader()

        For Each Col As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns(ZelGordaMala).Index = Col.Index _
            Or grid_Facturas.Columns(pin).Index = Col.Index _
            Or grid_Facturas.Columns(couldbeworse).Index = Col.Index _
            Or grid_Facturas.Columns(papa).Index = Col.Index Then
            Else
                Col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

    End Sub

End Class
