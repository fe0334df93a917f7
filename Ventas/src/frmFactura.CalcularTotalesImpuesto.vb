' Recalculates an invoice's totals from the detail grid and splits them by tax rate.
' CalcularTotalesIMpuesto makes one pass over the lines to fill the totals grid, computing the
' equivalence surcharge per line and the withholding through GeneraIRPF. A second pass rebuilds
' gridImpuesto with one row per IVA percentage, using BuscarEnGridImpuestoDetalle_FAC to find or
' append that rate's row. The form-level value_REQUIV is reset and rebuilt on each recalculation.
' A Ctrl+E key handler on the detail grid either moves the cursor off the price column or adds a
' free line.
Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the summed surcharge; it is zeroed at the start of each recalculation so repeated
    ''' calls do not add to an earlier total.
    ''' </summary>
    Dim value_REQUIV As Double

#Region "IMPUESTO"

    Private Sub CalcularTotalesIMpuesto()
        Me.TopMost = False
        Dim BaseTotal As Double = 0
        Dim TotalDto As Double = 0
        Dim baseimp As Double = 0
        Dim baseservicio As Double = 0
        Dim ValorIRPF As Double = 0
        value_REQUIV = 0

        For Each r As DataGridViewRow In gridDetalles.Rows
            baseservicio = baseservicio + r.Cells(gridDetallesCol.IMPORTE).Value
            baseimp = baseimp + r.Cells(gridDetallesCol.IMPORTE_IVA).Value
            ' With tax-inclusive prices, PVP_c_IVA already contains the IMPORTE amount, which is
            ' rounded and removed; e.g. 12.10 with IMPORTE 2.1049 adds 12.10 - 2.10 = 10.00.
            If IvaIncluido = False Then
                BaseTotal = BaseTotal + r.Cells(gridDetallesCol.PVP_c_IVA).Value
            Else
                Dim cuotaRedondeada As Double = Math.Round(r.Cells(gridDetallesCol.IMPORTE).Value, 2, MidpointRounding.AwayFromZero)
                BaseTotal = BaseTotal + (r.Cells(gridDetallesCol.PVP_c_IVA).Value - cuotaRedondeada)
            End If
            TotalDto = TotalDto + r.Cells(gridDetallesCol.DTO_SIN_IVA_UNIDAD).Value
            If chkREquiv.Checked Then
                Dim pvp As Double = r.Cells(gridDetallesCol.PVP_SIN_IVA).Value
                Dim dto As Double = r.Cells(gridDetallesCol.DTO_SIN_IVA_UNIDAD).Value
                Dim uds As Double = r.Cells(gridDetallesCol.Cantidad).Value
                ' Surcharge base is price times units less the discount, e.g. 10 * 3 - 2 = 28;
                ' with tax-inclusive prices the IMPORTE amount is also removed.
                Dim Impuesto As Double = pvp * uds - dto
                If IvaIncluido Then
                    Impuesto = Impuesto - r.Cells(gridDetallesCol.IMPORTE).Value
                End If
                ' Each line's surcharge is rounded before summing, so the total matches the sum of
                ' the rounded line amounts.
                value_REQUIV += Math.Round(CalculoRE(r.Cells(gridDetallesCol.IVA).Value, Impuesto), 2, MidpointRounding.AwayFromZero)
            End If
        Next

        gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.CABECERA_CUOTA).Value = Math.Round(baseimp, 2, MidpointRounding.AwayFromZero)
        gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.Base).Value = Math.Round(TotalDto, 2, MidpointRounding.AwayFromZero)
        gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.CABECERA_BASE).Value = Math.Round(BaseTotal, 2, MidpointRounding.AwayFromZero)
        gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.CuotaReq).Value = Math.Round(baseservicio, 2, MidpointRounding.AwayFromZero)

        ' The withholding is subtracted in the grand total and written negated into DTO_PP_TEXT.
        ValorIRPF = Math.Round(GeneraIRPF(), 2, MidpointRounding.AwayFromZero)
        lblValIRPF.Text = Math.Round(ValorIRPF, 2, MidpointRounding.AwayFromZero)

        lblValREquiv.Text = Math.Round(value_REQUIV, 2, MidpointRounding.AwayFromZero)

        gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.DTO_PP_TEXT).Value = Math.Round(-ValorIRPF, 2, MidpointRounding.AwayFromZero)
        gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.RE_VAL).Value = Math.Round(value_REQUIV, 2, MidpointRounding.AwayFromZero)

        ' Grand total is base minus withholding plus surcharge plus the summed IMPORTE amounts,
        ' e.g. 100 - 15 + 5.20 + 21 = 111.20.
        gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.Cuota).Value = Math.Round(BaseTotal - ValorIRPF + value_REQUIV + baseservicio, 2, MidpointRounding.AwayFromZero)

        DataGridView1.Rows(0).Cells(0).Value = gridTotales.Rows(gridTotalCols.Documento).Cells(gridTotalCols.Cuota).Value

        ' The rate breakdown is cleared and rebuilt from scratch, so earlier calls leave nothing
        ' behind.
        gridImpuesto.Rows.Clear()
        Dim baseF As Double = 0
        Dim baseS As Double = 0
        Dim baseP As Double = 0
        Dim PorcImp As Double = 0
        Dim cuotaIva As Double = 0
        Dim BaseImponible As Double = 0
        Dim TotalLinea As Double = 0
        Dim xi As Integer
        For Each rgr As DataGridViewRow In gridDetalles.Rows
            BaseImponible = rgr.Cells(gridDetallesCol.PVP_c_IVA).Value
            PorcImp = rgr.Cells(gridDetallesCol.IVA).Value
            cuotaIva = rgr.Cells(gridDetallesCol.IMPORTE).Value
            ' Same tax-inclusive adjustment as the first pass, but without rounding the IMPORTE
            ' value.
            If IvaIncluido Then BaseImponible -= cuotaIva
            TotalLinea = BaseImponible + cuotaIva

            ' Zero-total lines add no breakdown row, though they still count toward the product,
            ' service and free tallies below.
            If TotalLinea <> 0 Then
                xi = BuscarEnGridImpuestoDetalle_FAC(PorcImp)
                Dim acumulado As Double = 0
                ' A row just appended by the lookup has empty cells, which are treated as 0.
                If gridImpuesto.Rows(xi).Cells(gridTotalCols.Cuota).Value IsNot Nothing Then
                    acumulado = gridImpuesto.Rows(xi).Cells(gridTotalCols.Cuota).Value
                Else
                    acumulado = 0
                End If
                gridImpuesto.Rows(xi).Cells(gridTotalCols.Cuota).Value = acumulado + cuotaIva

                If gridImpuesto.Rows(xi).Cells(gridTotalCols.Base).Value IsNot Nothing Then
                    acumulado = gridImpuesto.Rows(xi).Cells(gridTotalCols.Base).Value
                Else
                    acumulado = 0
                End If
                gridImpuesto.Rows(xi).Cells(gridTotalCols.Base).Value = acumulado + BaseImponible

                If gridImpuesto.Rows(xi).Cells(gridTotalCols.DESGLOSE).Value IsNot Nothing Then
                    acumulado = gridImpuesto.Rows(xi).Cells(gridTotalCols.DESGLOSE).Value
                Else
                    acumulado = 0
                End If
                ' Only this column is rounded as it accumulates; Cuota and Base keep unrounded
                ' sums.
                gridImpuesto.Rows(xi).Cells(gridTotalCols.DESGLOSE).Value = Math.Round(acumulado + TotalLinea, 2, MidpointRounding.AwayFromZero)
                gridImpuesto.Rows(xi).Cells(gridTotalCols.Porcentaje).Value = PorcImp
            End If

            ' Each label shows the summed PVP_SIN_IVA of its line type, not a count of lines; any
            ' type other than product or service is counted as free.
            Select Case rgr.Cells(gridDetallesCol.Tipo).Value
                Case TipoLinea.Producto
                    baseP = baseP + rgr.Cells(gridDetallesCol.PVP_SIN_IVA).Value
                Case TipoLinea.Servicio
                    baseS = baseS + rgr.Cells(gridDetallesCol.PVP_SIN_IVA).Value
                Case Else
                    baseF = baseF + rgr.Cells(gridDetallesCol.PVP_SIN_IVA).Value
            End Select
        Next

        ' The breakdown frame is visible only when the grid holds more than one row.
        If gridImpuesto.Rows.Count > 1 Then
            frImpuestos.Visible = True
        Else
            frImpuestos.Visible = False
        End If

        lblNroProductos.Visible = True
        lblNroProductos.Text = "Productos: " & baseP
        lblNroServ.Visible = True
        lblNroServ.Text = "Servicios: " & baseS
        lblNroLbres.Visible = True
        lblNroLbres.Text = "Libres: " & baseF
    End Sub

    ''' <summary>
    ''' Linear search that compares each row's Porcentaje with the requested rate by exact equality.
    ''' It returns the first matching index, or appends an empty row and returns its index. The
    ''' caller must then set Porcentaje on that row, or later lookups will not find it.
    ''' </summary>
    Private Function BuscarEnGridImpuestoDetalle_FAC(ByVal Porcentaje As Double) As Integer
        Dim fila As Integer = 0
        Dim Encontrado As Boolean = False
        Dim i As Integer = 0
        Do While Encontrado = False And i < gridImpuesto.Rows.Count
            If gridImpuesto.Rows(i).Cells(gridTotalCols.Porcentaje).Value = Porcentaje Then
                Encontrado = True
            Else
                i = i + 1
            End If
        Loop
        If Encontrado = False Then
            gridImpuesto.Rows.Add()
            fila = gridImpuesto.Rows.Count - 1
        Else
            fila = i
        End If
        Return fila
    End Function

#End Region

    Private Sub gridDetalles_KeyPress(sender As Object, e As KeyPressEventArgs) Handles gridDetalles.KeyPress
        ' Chr(5) is the character that Ctrl+E produces.
        If e.KeyChar = Chr(5) Then
            If gridDetalles.CurrentCell.ColumnIndex = gridDetalles.Columns(gridDetallesCol.PVP_c_IVA).Index Then
                Dim Index As Integer = 0
                ' From the price-with-tax column, steps right past hidden columns and the two
                ' tax-amount columns so the cursor lands on the next visible editable cell.
                Do While gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + Index).Visible = False Or gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + Index).ColumnIndex = gridDetalles.Columns(gridDetallesCol.IMPORTE_IVA).Index Or gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + Index).ColumnIndex = gridDetalles.Columns(gridDetallesCol.IMPORTE).Index
                    Index = Index + 1
                Loop

                gridDetalles.CurrentCell = gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + Index)

                gridDetalles.Focus()
            Else
                ' On any other column, Ctrl+E adds a free line, passing cmdLibre as the sender as
                ' if that button had been clicked.
                GenerarLineaLibre(cmdLibre, Nothing)
            End If
        End If
    End Sub
End Class
