Partial Class frmEnvioFactura

    ' Whether the shop numbers invoices twice, and the invoice data the load reads.
    Private blnDobleNumeracion As Boolean
    Private sFacturaDatos As String

    ''' <summary>The two view buttons in the screen's colours: invoices, the view it opens on, in focus.</summary>
    Private Sub ColorearControles()
        btnFactura.BackColor = col.ObtenerColor_Foco
        btnTicket.BackColor = col.ObtenercolorFondoBoton
        btnFactura.ForeColor = col.Obtenercolorletra
        btnTicket.ForeColor = col.Obtenercolorletra
    End Sub

    ''' <summary>The list's header row in the screen's colours: the bar colour behind bold text.</summary>
    Private Sub FormatearGrid()
        grid_Facturas.EnableHeadersVisualStyles = False
        grid_Facturas.ColumnHeadersDefaultCellStyle.BackColor = col.ObtenerColor_Barras
        grid_Facturas.ColumnHeadersDefaultCellStyle.ForeColor = col.Obtenercolorletra
        grid_Facturas.ColumnHeadersDefaultCellStyle.Font = New Font(grid_Facturas.Font, FontStyle.Bold)
    End Sub

    ''' <summary>Every document listed is marked to be sent, as "mark all" does, and the count shown.</summary>
    Private Sub EnviarMasivo()
        If Not grid_Facturas.Columns.Contains("Enviar") Then Return
        For Each fila As DataGridViewRow In grid_Facturas.Rows
            If Not fila.IsNewRow Then fila.Cells("Enviar").Value = "Si"
        Next
        txtEmailsSeleccionados.Text = grid_Facturas.Rows.Cast(Of DataGridViewRow).Count(Function(f) Not f.IsNewRow)
    End Sub

    ''' <summary>
    ''' The documents the tax office sent back (their row carries its message) stand out in the
    ''' rejected colour, as the checking screens show them.
    ''' </summary>
    Private Sub DevueltoMasivo()
        If Not grid_Facturas.Columns.Contains("Mensaje") Then Return
        For Each fila As DataGridViewRow In grid_Facturas.Rows
            Dim mensaje As Object = fila.Cells("Mensaje").Value
            If mensaje IsNot Nothing AndAlso Not IsDBNull(mensaje) AndAlso CStr(mensaje).Length > 0 Then
                fila.DefaultCellStyle.BackColor = Color.LightSalmon
            End If
        Next
    End Sub

    ''' <summary>The number of documents listed, once a load has filled the list.</summary>
    Private Sub calculo_totales()
        txtCantidad.Text = grid_Facturas.Rows.Cast(Of DataGridViewRow).Count(Function(f) Not f.IsNewRow)
    End Sub

End Class
