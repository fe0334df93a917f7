' Mensaje a la aseguradora, como en la ficha de proveedores (EnvioMensajes.frmMensaje). 015 llega a esta parte
' (por 036, 021 y 031), así que la ventana se busca por su nombre completo entre los ensamblados del programa.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Dim ventanaMensaje As Form = Activator.CreateInstance(Type.GetType("EnvioMensajes.frmMensaje, EnvioMensajes", True), _database, _utilities, 1L, "")
        ventanaMensaje.ShowDialog()
    End Sub
End Class
