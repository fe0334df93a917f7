Namespace Inicio
''' <summary>
''' Stand-in for the maker's support-password window that the licence request opens from its title
''' image (with the machine's disk and processor): the password is the maker's and is checked by its
''' registration service, which is not on this machine (stubs/ServicioRegistro refuses every request),
''' so every password is refused and nothing is unlocked.
''' </summary>
Public Class PasswordForm
    Inherits Form

    Private WithEvents txtPassword As New TextBox With {.Name = "txtPassword", .UseSystemPasswordChar = True, .Location = New Point(12, 12), .Width = 260}
    Private WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar", .Text = "Aceptar", .Location = New Point(116, 44)}
    Private WithEvents cmdCancelar As New Button With {.Name = "cmdCancelar", .Text = "Cancelar", .Location = New Point(197, 44), .DialogResult = DialogResult.Cancel}

    Public Sub New(ByVal disco As String, ByVal proc As String)
        Text = "Contraseña"
        ClientSize = New Size(284, 80)
        StartPosition = FormStartPosition.CenterScreen
        Controls.AddRange(New Control() {txtPassword, cmdAceptar, cmdCancelar})
        AcceptButton = cmdAceptar
        CancelButton = cmdCancelar
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        MsgBox("Contraseña incorrecta.", MsgBoxStyle.Exclamation, Text)
        txtPassword.Text = ""
    End Sub
End Class
End Namespace
