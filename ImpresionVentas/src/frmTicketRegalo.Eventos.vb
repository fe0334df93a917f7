' Lets the user split a sale's detail lines between grid_Detalles and grid_TicketRegalo by
' clicking rows. Both click handlers call PasarItem with source and target swapped, so units move
' one at a time in either direction. A separate panel edits the stored comment from
' ComentarioTicketRegalo, which is split across two columns on save. On load the form hides the
' tienda columns and reads the total decimal count from configura into numDecimales.
Imports ConexionBD

Partial Public Class frmTicketRegalo
    Inherits System.Windows.Forms.Form

    Private Sub cmdVolver_Click(sender As Object, e As EventArgs) Handles cmdVolver.Click
        ' Closes with OK in every case, since there is no cancel path.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub grid_Detalles_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Detalles.CellClick
        ' RowIndex is -1 for a header click, which has no row to move.
        If e.RowIndex > -1 Then
            PasarItem(grid_Detalles, grid_TicketRegalo, e.RowIndex)
        End If
    End Sub
    Private Sub PasarItem(gridOrigen As DataGridView, gridDestino As DataGridView, filaorigen As Integer)

        ' Indices come from grid_Detalles even when it is the destination, so both grids must
        ' share the same column order.
        Dim ColCodigoArticulo As Integer = grid_Detalles.Columns("CodigoArticulo").Index
        Dim ColCantidad As Integer = grid_Detalles.Columns("CantidadD2").Index
        Dim ColPrecio As Integer = grid_Detalles.Columns("Precio").Index
        Dim ColPVP As Integer = grid_Detalles.Columns("PVP").Index
        Dim ColImporte As Integer = grid_Detalles.Columns("Importe").Index
        Dim ColIva As Integer = grid_Detalles.Columns("IVA").Index

        Dim fila As DataGridViewRow
        fila = gridOrigen.Rows(filaorigen)
        ' The CodigoArticulo cell acts as a unit count. With one unit left, the whole row moves,
        ' and it must be removed first because a row can belong to only one grid.
        If fila.Cells(ColCodigoArticulo).Value = 1 Then
            gridOrigen.Rows.Remove(fila)

            gridDestino.Rows.Add(fila)
            Exit Sub
        End If

        gridDestino.Rows.Add()

        ' Only columns up to Cells.Count - 4 are copied, so the new row's last three cells stay
        ' empty.
        Dim totalCol As Integer = fila.Cells.Count - 4
        For j As Integer = 0 To totalCol Step 1
            If ColCodigoArticulo = j Then
                ' Count - 2 targets the row just added, on the assumption that the trailing
                ' new-row placeholder is shown.
                gridDestino.Rows(gridDestino.Rows.Count - 2).Cells(j).Value = 1
            ElseIf ColCantidad = j Or ColPrecio = j Or ColPVP = j Or ColImporte = j Or ColIva = j Then
                ' Amounts are split per unit. With a count of 3 and Importe 30, the new row gets
                ' 10 and the source keeps 20.
                gridDestino.Rows(gridDestino.Rows.Count - 2).Cells(j).Value = (fila.Cells(j).Value / (fila.Cells(ColCodigoArticulo).Value))
                fila.Cells(j).Value = (fila.Cells(j).Value - (fila.Cells(j).Value / (fila.Cells(ColCodigoArticulo).Value)))
            Else
                gridDestino.Rows(gridDestino.Rows.Count - 2).Cells(j).Value = fila.Cells(j).Value
            End If
        Next
        ' This runs after the loop because the loop divides by the old count. For example, 3
        ' becomes 2.
        fila.Cells(ColCodigoArticulo).Value = (fila.Cells(ColCodigoArticulo).Value - 1)
    End Sub

    Private Sub grid_TicketRegalo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_TicketRegalo.CellClick
        If e.RowIndex > -1 Then
            PasarItem(grid_TicketRegalo, grid_Detalles, e.RowIndex)
        End If
    End Sub

    Private Sub cmdComTicketRegalo_Click(sender As Object, e As EventArgs) Handles cmdComTicketRegalo.Click
        Me.txtComentario.Text = Me.ObtenerComentarioTicketRegalo
        Me.panel.Visible = True
        Me.frComentario.Visible = True
    End Sub
    Private Function ObtenerComentarioTicketRegalo() As String
        Dim comentario As String = ""
        Dim tReader As DataTableReader = Me.Database.ConsultaBD_DataTableReader("Select * from ComentarioTicketRegalo")
        ' Only the first row is read, and with no rows the comment stays empty.
        If tReader.Read = True Then
            comentario = tReader("Comentario")
        End If
        Return comentario

    End Function

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.panel.Visible = False
        Me.frComentario.Visible = False
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.GuardarComentarioTRegalo(Me.txtComentario.Text)
        ' Reuses the cancel handler to hide the panel after saving.
        Me.cmdCancelar_Click(sender, EventArgs.Empty)
    End Sub
    Sub GuardarComentarioTRegalo(Comentario As String)
        Dim parte1 As String = ""
        Dim parte2 As String = ""

        ' The first 51 characters go to Comentario and the rest to Comentario2, so 60 characters
        ' split into 51 and 9.
        If Comentario.Length > 51 Then
            parte1 = Comentario.Substring(0, 51)
            If Len(Comentario) > 51 Then
                parte2 = Comentario.Substring(51)
            End If
        Else
            parte1 = Comentario
        End If
        ' Quotes are doubled after the split, so the cut counts the typed text and each part stays
        ' a valid SQL literal.
        parte1 = parte1.Replace("'", "''")
        parte2 = parte2.Replace("'", "''")
        Dim resultado As Integer
        resultado = (Me.Database.Update_BD_Local("ComentarioTicketRegalo", "UPDATE ComentarioTicketRegalo SET Comentario='" & IIf(parte1 = "", "", parte1) & "'," & "Comentario2='" & IIf(parte2 = "", "", parte2) & "'", ""))
        ' The same statement goes to GrabacionBD only when Update_BD_Local returns
        ' EnumConsultaBD.Updated.
        If resultado = CType(EnumConsultaBD.Updated, Int32) Then
            Me.Database.GrabacionBD("UPDATE ComentarioTicketRegalo SET Comentario='" & IIf(parte1 = "", "", parte1) & "'," & "Comentario2='" & IIf(parte2 = "", "", parte2) & "'")
        End If
    End Sub

    Private Sub frmTicketRegalo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.grid_Detalles.Columns("tienda").Visible = False
        Me.grid_TicketRegalo.Columns("tienda").Visible = False
        Me.grid_TicketRegalo.DefaultCellStyle.ForeColor = Color.DarkRed

        Dim consulta As String = "select ndecimtotal from configura where nTienda=1"
        ' The tienda filter is added only when idCliente is also positive.
        If Me.Database.idCliente > 0 Then
            consulta = consulta & " and idCliente = " & Database.idCliente
            If (Me.Database.tienda > 0) Then
                consulta = consulta & " and tienda = " & Database.tienda
            End If
        End If
        Dim tReader As DataTableReader = Database.ConsultaBD_DataTableReader(consulta)
        ' With no matching row, numDecimales keeps its prior value.
        If tReader.Read Then
            numDecimales = tReader("ndecimtotal")
        End If
        tReader.Close()

    End Sub

    Private Sub txtComentario_TextChanged(sender As Object, e As EventArgs) Handles txtComentario.TextChanged
        ' Shows how many characters remain before MaxLength.
        Me.Label4.Text = Me.txtComentario.MaxLength - Me.txtComentario.Text.Length
    End Sub

End Class
