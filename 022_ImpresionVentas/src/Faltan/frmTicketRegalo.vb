Partial Public Class frmTicketRegalo

    ''' <summary>
    ''' Prints the gift ticket with the lines moved to grid_TicketRegalo (units and product, no
    ''' prices) on this machine's default printer, at the 42 characters a line the design screen
    ''' falls back to. With no printer, Imprimir shows the ticket on screen.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        listaProductos = New List(Of String)
        For Each fila As DataGridViewRow In grid_TicketRegalo.Rows
            If Not fila.IsNewRow Then listaProductos.Add(fila.Cells("unidades_item").Value & " x " & fila.Cells("NomProducto").Value)
        Next
        Dim imp As New Imprimir(Database, numDecimales)
        imp.ImprimirTicketRegalo(New PrinterSettings().PrinterName, 42, numVenta, listaProductos, "", "", Not yaCerrada)
    End Sub

End Class

''' <summary>What the local update functions report when rows were updated.</summary>
Friend Enum EnumConsultaBD
    Updated = 1
End Enum
