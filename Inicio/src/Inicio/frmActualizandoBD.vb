' Form whose public cerrar method lets other code close it.
Namespace Inicio
Public Class frmActualizandoBD

    Public Sub cerrar()
        Me.Close()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class
End Namespace
