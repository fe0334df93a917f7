' Stock totals for one article come from four helpers, each running a SUM query through the shared
' Database and reading at most one row, with 0 returned when nothing matches. Handlers in this
' file filter key presses in the cost and price boxes, record the start of an inventory after
' confirmation, and blank positive quantities.
Imports ConexionBD
Imports Pedidos
Imports PermisosEmpleado
Imports Utilidades
Imports Comprobaciones
Imports Globals


Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Funciones públicas"

    ''' <summary>
    ''' Quantity still to arrive is the sum of lines marked Pedir='Si' on orders whose Completado is
    ''' 0. SUM over no rows yields NULL, which the IIf turns into 0, while lines of 5 and 3 give 8.
    ''' </summary>
    Private Function GetPendingOrderTotal(ByVal IDArticulo As Int64) As Double
        Dim Compras As Double = 0
        Dim Consulta As String
        Dim Resultado As OleDb.OleDbDataReader

        Consulta = "SELECT SUM(Cantidad) AS TCantidad FROM LineasPedido WHERE Pedir='Si' AND (IdPedido IN (SELECT IdPedido FROM Pedidos WHERE Completado=0)) AND IdArticulo=" & IDArticulo

        Resultado = Database.ConsultaBD(Consulta)

        If Resultado.Read Then
            Compras = IIf(IsDBNull(Resultado("TCantidad")), 0, Resultado("TCantidad"))
        End If

        Return Compras

    End Function

    ''' <summary>
    ''' Follows the same pattern as GetPendingOrderTotal, but counts only lines flagged Recibido
    ''' within orders still open.
    ''' </summary>
    Private Function GetReceivedTotal(ByVal IDArticulo As Int64) As Double
        Dim Recibido As Double = 0
        Dim Consulta As String
        Dim Resultado As OleDb.OleDbDataReader

        Consulta = "SELECT SUM(Cantidad) AS TCantidad FROM LineasPedido WHERE Recibido=True AND IdPedido IN (SELECT IdPedido FROM Pedidos WHERE Completado=0) AND IdArticulo=" & IDArticulo
        Resultado = Database.ConsultaBD(Consulta)

        If Resultado.Read Then
            Recibido = IIf(IsDBNull(Resultado("TCantidad")), 0, Resultado("TCantidad"))
        End If

        Return Recibido

    End Function

    ''' <summary>
    ''' The article ID is stored on the sale card, not on the sale line, so the join on
    ''' IdTarjetaVenta is what ties the summed quantities to the article.
    ''' </summary>
    Private Function GetSoldTotal(ByVal IDArticulo As Int64) As Double
        Dim Ventas As Double = 0
        Dim Consulta As String
        Dim Resultado As OleDb.OleDbDataReader

        Consulta = "SELECT SUM(LV.Cantidad) AS TCantidad FROM LineasVenta as LV INNER JOIN TarjetasVenta as TV ON TV.IdtarjetaVEnta=LV.IdtarjetaVenta WHERE TV.IdArticulo=" & IDArticulo

        Resultado = Database.ConsultaBD(Consulta)

        If Resultado.Read Then
            Ventas = IIf(IsDBNull(Resultado("TCantidad")), 0, Resultado("TCantidad"))
        End If

        Return Ventas

    End Function

    ''' <summary>
    ''' Sums the article's inventory lines across every inventory, with no filter by inventory or
    ''' date.
    ''' </summary>
    Private Function GetAdjustedTotal(ByVal IDArticulo As Int64) As Double
        Dim Ajustes As Double = 0
        Dim Consulta As String
        Dim Resultado As OleDb.OleDbDataReader

        Consulta = "SELECT SUM(Cantidad) AS TCantidad FROM LineasInventario WHERE IdArticulo=" & IDArticulo

        Resultado = Database.ConsultaBD(Consulta)

        If Resultado.Read Then
            Ajustes = IIf(IsDBNull(Resultado("TCantidad")), 0, Resultado("TCantidad"))
        End If

        Return Ajustes

    End Function


#End Region

#Region "Funciones privadas"

    Private Sub OnNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoste.KeyPress, txtPrecio.KeyPress

        Dim Comprobar As New Comprobaciones.Comprobaciones

        ' The character returned by the checker replaces the typed one, so the checker alone
        ' decides what the cost and price boxes accept.
        e.KeyChar = Comprobar.textoNumerico(e.KeyChar, sender, False)

    End Sub

    Private Sub cmdComenzarInventario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdComenzarInventario.Click

        Dim Aviso As New frmAvisoInventario

        ' Any close other than OK leaves the database and the screen unchanged.
        If Aviso.ShowDialog() = DialogResult.OK Then

            ' The start time comes from the database's own Now(), and the row is written before
            ' the inputs are cleared.
            Database.GrabacionBD("INSERT INTO Inventarios (Fecha) Values (Now())")
            ClearInputs()

        End If

    End Sub

    ''' <summary>
    ''' Sender is used late-bound, so any control with a Text property works. Empty text is skipped
    ''' so CDbl never receives it; "3" is cleared, while "0" or "-1" stay.
    ''' </summary>
    Private Sub OnClearPositiveQuantity(ByVal sender As Object, ByVal e As System.EventArgs)

        If sender.Text.Length > 0 Then
            If CDbl(sender.Text) > 0 Then
                sender.Text = ""
            End If
        End If

    End Sub

#End Region

End Class
