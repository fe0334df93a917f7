Partial Class frmConsultaFacturas

    ''' <summary>Opens the selected invoice's file with the program the system gives it.</summary>
    Private Sub AbrirFichero()
        If RutaYNombreFichero.Length > 0 AndAlso IO.File.Exists(RutaYNombreFichero) Then
            Process.Start(RutaYNombreFichero)
        End If
    End Sub

    ''' <summary>Every column's header centred over its values.</summary>
    Private Sub centrarColumnas()
        For Each columna As DataGridViewColumn In grid_Facturas.Columns
            columna.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
    End Sub

    ''' <summary>The listed invoices' grand total and taxes added up into the two total labels.</summary>
    Private Sub calculaSubTotalConsultaFacturas()
        Dim total As Double = 0
        Dim impuestos As Double = 0
        For Each fila As DataGridViewRow In grid_Facturas.Rows
            If grid_Facturas.Columns.Contains("Grand Total") AndAlso IsNumeric(fila.Cells("Grand Total").Value) Then total += CDbl(fila.Cells("Grand Total").Value)
            If grid_Facturas.Columns.Contains("Total Impuestos") AndAlso IsNumeric(fila.Cells("Total Impuestos").Value) Then impuestos += CDbl(fila.Cells("Total Impuestos").Value)
        Next
        lblTotal.Text = CStr(total)
        lblTotalImpuestos.Text = CStr(impuestos)
    End Sub

End Class
