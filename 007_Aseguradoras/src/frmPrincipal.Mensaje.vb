' Mensaje a la aseguradora, como en la ficha de proveedores (EnvioMensajes.frmMensaje).
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Dim ventanaMensaje As New EnvioMensajes.frmMensaje(_database, _utilities, 1, "")
        ventanaMensaje.ShowDialog()
    End Sub
End Class
