'confirma el comienzo de un inventario: Aceptar devuelve OK
Public Class frmAvisoInventario
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAviso As Label
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents cmdCancelar As Button

    Public Sub New()
        Me.Text = "Inventario"
        Me.ClientSize = New Size(420, 170)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        lblAviso = New Label With {.Location = New Point(15, 15), .Size = New Size(390, 80), .Name = "lblAviso",
                                   .Text = "Se va a comenzar un inventario nuevo: las cantidades que se graben desde ahora forman parte de él. ¿Desea comenzarlo?"}
        ' Setting DialogResult on a button closes the modal dialog with that result when it is
        ' pressed, so no Click handlers are needed. Aceptar returns OK and Cancelar returns
        ' Cancel.
        cmdAceptar = New Button With {.Location = New Point(95, 110), .Size = New Size(110, 40), .Name = "cmdAceptar", .Text = "Aceptar", .DialogResult = DialogResult.OK}
        cmdCancelar = New Button With {.Location = New Point(215, 110), .Size = New Size(110, 40), .Name = "cmdCancelar", .Text = "Cancelar", .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange({lblAviso, cmdAceptar, cmdCancelar})
        ' Enter presses Aceptar and Escape presses Cancelar, so the keyboard gives the same
        ' results as the two buttons.
        Me.AcceptButton = cmdAceptar
        Me.CancelButton = cmdCancelar
    End Sub
End Class
