' Form whose only handled action closes it when a button is clicked.
Namespace Inicio
Public Class frmAvisoAntivirus

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Close raises FormClosing, which can cancel it, then FormClosed.
        Me.Close()

    End Sub

End Class
End Namespace
