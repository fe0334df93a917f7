' Fills grid_Facturas with the invoices dated between dpDesde and dpHasta, newest first, one grid
' row per record. cargarFacturas builds the SQL text from TextosSistema.NombreSistema fragments
' and form fields, then reads it through bd.ConsultaBD_DataTableReader. Each column is copied into
' the new row, with database nulls turned into empty text or zero. The field tipo_cliente_factura
' carries a per-row flag from the customer-type cell to the later print-status check, so that cell
' must be filled first. The reader is closed before cargarMediosPagoFactura runs, and then the
' total labels and header alignment are set.
Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilt from the base fragment on every call, so nothing carries over from an earlier query.
    ''' </summary>
    Dim consultafacturas_SQL As String
    ''' <summary>
    ''' Date format passed to Format for both range ends. Only the bdGarravio branch assigns it
    ''' here; the other branch uses whatever value it already holds.
    ''' </summary>
    Friend MascaraFecha As String
    ''' <summary>
    ''' When non-empty, inserted as-is between fragments 661 and 662 of the SQL text. Empty means no
    ''' customer-type filter.
    ''' </summary>
    Dim tipo_cliente_global As String
    Dim tipo_cliente_factura As Boolean

    Private Sub cargarFacturas()

        consultafacturas_SQL = TextosSistema.NombreSistema(81)

        ' bdGarravio only chooses the fragment placed before the dates (605 or 461). Both branches
        ' quote each date in single quotes and join them with fragment 227.
        If bdGarravio Then
            MascaraFecha = TextosSistema.NombreSistema(1654)
            consultafacturas_SQL = consultafacturas_SQL & TextosSistema.NombreSistema(605) & "'" & Format(dpDesde.Value, MascaraFecha) & "'" & TextosSistema.NombreSistema(227) & "'" & Format(dpHasta.Value, MascaraFecha) & "'"
        Else
            consultafacturas_SQL = consultafacturas_SQL & TextosSistema.NombreSistema(461) & "'" & Format(dpDesde.Value, MascaraFecha) & "'" & TextosSistema.NombreSistema(227) & "'" & Format(dpHasta.Value, MascaraFecha) & "'"
        End If


        If tipo_cliente_global.Length > 0 Then
            consultafacturas_SQL = consultafacturas_SQL & TextosSistema.NombreSistema(661) & tipo_cliente_global & TextosSistema.NombreSistema(662)
        End If

        consultafacturas_SQL = consultafacturas_SQL & " ORDER BY Fecha DESC"

        Dim myRdr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consultafacturas_SQL)

        While myRdr.Read
            ' Rows.Add returns the new row's index, which addresses every cell below.
            Dim row As Integer = grid_Facturas.Rows.Add()
            tipo_cliente_factura = False

            ' A null NumeroFactura counts as 0. The value is used only in the amount arithmetic
            ' further down.
            Dim valor As Double = IIf(IsDBNull(myRdr("NumeroFactura")), 0, myRdr("NumeroFactura"))
            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(133)).Value = myRdr(TextosSistema.NombreSistema(133))
            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(284)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(284))), "", myRdr(TextosSistema.NombreSistema(284)))

            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(393)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(393))), "", myRdr(TextosSistema.NombreSistema(393)))


            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(394)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(394))), "", myRdr(TextosSistema.NombreSistema(394)))


            ' Column 1609 is filled only when the customer-type text is non-empty. Text containing
            ' fragment 1012 gets label 1749 and flag False; any other text gets 1750 and flag
            ' True.
            If Not IsNothing(grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(394)).Value) Then
                If grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(394)).Value.ToString.Length > 0 Then
                    If grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(394)).Value.ToString.ToLower.Contains(TextosSistema.NombreSistema(1012)) Then
                        grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(1609)).Value = TextosSistema.NombreSistema(1749)
                        tipo_cliente_factura = False
                    Else
                        grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(1609)).Value = TextosSistema.NombreSistema(1750)
                        tipo_cliente_factura = True
                    End If
                End If
            End If


            ' Only the value is lowercased before comparing, so fragments 648, 1105 and 734 match
            ' only if they are themselves lowercase.
            Dim Impresa As String = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(442))), "", myRdr(TextosSistema.NombreSistema(442)))

            If Impresa.Length > 0 Then
                If Impresa.ToLower = TextosSistema.NombreSistema(648) Then
                    ' tipo_cliente_factura is a form field that is reset to False at the start of
                    ' each row. If this row's customer-type cell was empty, it stays False.
                    If tipo_cliente_factura = False Then
                        Impresa = TextosSistema.NombreSistema(1104)
                    Else
                        Impresa = TextosSistema.NombreSistema(453)
                    End If

                ElseIf Impresa.ToLower = TextosSistema.NombreSistema(1105) Then

                Else
                    ' Values matching 648 or 1105 keep the default row color. Any other non-empty
                    ' value colors the row green if it contains fragment 734, and salmon
                    ' otherwise.
                    If Impresa.ToLower.Contains(TextosSistema.NombreSistema(734)) Then
                        grid_Facturas.Rows(row).DefaultCellStyle.BackColor = Color.LightGreen
                    Else
                        grid_Facturas.Rows(row).DefaultCellStyle.BackColor = Color.LightSalmon
                    End If


                End If
            End If

            ' Written after the check above, so a value matching 648 shows as fragment 1104 or 453
            ' instead of the stored text.
            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(442)).Value = Impresa

            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(1103)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(1103))), "", myRdr(TextosSistema.NombreSistema(1103)))
            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(1038)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(1038))), "", myRdr(TextosSistema.NombreSistema(1038)))
            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(865)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(865))), "", myRdr(TextosSistema.NombreSistema(865)))

            ' For these program types the amount is column 632 minus NumeroFactura, plus column
            ' 196 when field 289 is 0. Example: 632=100, NumeroFactura=5, 196=21 gives 116 when
            ' 289 is 0, and 95 otherwise. Other program types show column 632 unchanged.
            If tipo_programa.ToLower.Contains(TextosSistema.NombreSistema(1374)) Or tipo_programa.ToLower.Contains(TextosSistema.NombreSistema(1725)) Or tipo_programa.ToLower.Contains(TextosSistema.NombreSistema(1726)) Then
                If myRdr(TextosSistema.NombreSistema(289)) = 0 Then
                    grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(632)).Value = (IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(632))), 0, myRdr(TextosSistema.NombreSistema(632))) - valor) + (IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(196))), 0, myRdr(TextosSistema.NombreSistema(196))))
                Else
                    grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(632)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(632))), 0, myRdr(TextosSistema.NombreSistema(632))) - valor
                End If
            Else
                grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(632)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(632))), 0, myRdr(TextosSistema.NombreSistema(632)))
            End If

            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(196)).Value = IIf(IsDBNull(myRdr(TextosSistema.NombreSistema(196))), 0, myRdr(TextosSistema.NombreSistema(196)))

            grid_Facturas.Rows(row).Cells(TextosSistema.NombreSistema(1746)).Value = TextosSistema.NombreSistema(1747)
            ' Runs inside the loop, so column visibility changes only when the query returns at
            ' least one record.
            grid_Facturas.Columns(TextosSistema.NombreSistema(133)).Visible = True
            grid_Facturas.Columns(TextosSistema.NombreSistema(1748)).Visible = False
        End While

        ' The reader is closed before cargarMediosPagoFactura runs its own work.
        myRdr.Close()
        cargarMediosPagoFactura()

        Dim sumatorio2 As Double = 0
        Dim sumatorio1 As Double = 0

        ' Both labels are set to 0, because neither running sum is added to anywhere.
        lblTotal.Text = sumatorio1
        lblTotalImpuestos.Text = sumatorio2

        For Each columna As DataGridViewColumn In grid_Facturas.Columns
            ' Every header is centered except those of columns 284, 394, 442 and 865, which keep
            ' their existing alignment.
            If grid_Facturas.Columns(TextosSistema.NombreSistema(284)).Index = columna.Index Or grid_Facturas.Columns(TextosSistema.NombreSistema(394)).Index = columna.Index Or grid_Facturas.Columns(TextosSistema.NombreSistema(442)).Index = columna.Index Or grid_Facturas.Columns(TextosSistema.NombreSistema(865)).Index = columna.Index Then

            Else
                columna.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next
    End Sub

End Class
