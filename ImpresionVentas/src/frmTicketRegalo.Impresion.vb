Partial Public Class frmTicketRegalo

    ''' <summary>
    ''' Prints the gift ticket with the lines moved to grid_TicketRegalo (units and product, no
    ''' prices) on the terminal's ticket printer with its cut sequence, as the till prints the sale's
    ''' ticket, at the 42 characters a line the design screen falls back to. With no printer, Imprimir
    ''' shows the ticket on screen.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        listaProductos = New List(Of String)
        For Each fila As DataGridViewRow In grid_TicketRegalo.Rows
            If Not fila.IsNewRow Then listaProductos.Add(fila.Cells("unidades_item").Value & " x " & fila.Cells("NomProducto").Value)
        Next
        Dim impresora As String = LeerDatoTerminal("SELECT impresora FROM terminales WHERE id_terminal = ?")
        Dim secuencia As String = LeerDatoTerminal("SELECT trsecuencia FROM configtrabajo WHERE terminal = ?")
        Dim imp As New Imprimir(Database, numDecimales)
        imp.ImprimirTicketRegalo(impresora, 42, numVenta, listaProductos, secuencia, "", Not yaCerrada)
    End Sub

    Private Function LeerDatoTerminal(ByVal consulta As String) As String
        Using cmd As New OleDb.OleDbCommand(consulta, Database.conexion)
            cmd.Parameters.AddWithValue("?", idTerminal)
            Dim valor As Object = cmd.ExecuteScalar()
            Return If(valor Is Nothing OrElse IsDBNull(valor), "", CStr(valor))
        End Using
    End Function

End Class

''' <summary>What the local update functions report when rows were updated.</summary>
Friend Enum EnumConsultaBD
    Updated = 1
End Enum
