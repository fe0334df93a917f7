Partial Class frmEnvioFacturaVF

    ' Whether the shop numbers invoices twice, and the invoices the load reads.
    Private bdDoble As Boolean
    Private dtsFacturas As DataSet

    ''' <summary>The list's header row in the screen's colours: the bar colour behind bold text.</summary>
    Private Sub FormatearCabeceraGrid()
        grid_Facturas.EnableHeadersVisualStyles = False
        grid_Facturas.ColumnHeadersDefaultCellStyle.BackColor = col.ObtenerColor_Barras
        grid_Facturas.ColumnHeadersDefaultCellStyle.ForeColor = col.Obtenercolorletra
        grid_Facturas.ColumnHeadersDefaultCellStyle.Font = New Font(grid_Facturas.Font, FontStyle.Bold)
    End Sub

    ''' <summary>The columns that hold amounts show them with two decimals, aligned right.</summary>
    Private Sub buscarColumnasConDecimales()
        For Each columna As DataGridViewColumn In grid_Facturas.Columns
            Dim esImporte As Boolean = grid_Facturas.Rows.Count > 0
            For Each fila As DataGridViewRow In grid_Facturas.Rows
                Dim valor As Object = fila.Cells(columna.Index).Value
                If valor Is Nothing OrElse Not (TypeOf valor Is Decimal OrElse TypeOf valor Is Double OrElse TypeOf valor Is Single) Then
                    esImporte = False
                    Exit For
                End If
            Next
            If esImporte Then
                columna.DefaultCellStyle.Format = "N2"
                columna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
    End Sub

    ''' <summary>Shows the documents just listed: the header formatted and the columns in their order.</summary>
    Private Sub cmdMostrarReporte()
        FormatearCabeceraGrid()
        If grid_Facturas.Columns.Contains("idTrabajo") Then AlinearColumnasGrid()
    End Sub

End Class
