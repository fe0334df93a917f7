Partial Class frmConsultasFacturaVF

    ''' <summary>Every column's header centred over its values.</summary>
    Private Sub AlingCenterHeader()
        For Each columna As DataGridViewColumn In grid_Facturas.Columns
            columna.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
    End Sub

    ''' <summary>
    ''' The corrective invoices listed (ES_RECTIFICATIVA "Sí") take their total off: it is shown
    ''' negative, as a credit note counts against the period.
    ''' </summary>
    Private Sub RestaNotasCredito()
        If Not grid_Facturas.Columns.Contains("ES_RECTIFICATIVA") OrElse Not grid_Facturas.Columns.Contains("Total") Then Return
        For Each fila As DataGridViewRow In grid_Facturas.Rows
            If CStr(fila.Cells("ES_RECTIFICATIVA").Value) = "Sí" AndAlso IsNumeric(fila.Cells("Total").Value) Then
                fila.Cells("Total").Value = -Math.Abs(CDbl(fila.Cells("Total").Value))
            End If
        Next
    End Sub

End Class
