''' <summary>
''' Asks whether to delete one of the product's barcodes. It opens over the barcode panel, at the
''' place and size the product screen gives; Eliminar answers OK.
''' </summary>
Public Class frmEliminarCBarras

    Public Sub New(posicion As Point, tamaño As Size, redimensionar As Redimensionar.Redimensionar, colorear As Redimensionar.Colorear, codigoBarras As String)
        InitializeComponent()
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = posicion
        Me.Size = tamaño
        redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colorear.ColorearFormulario(Me)
        lblCodigo.Text = codigoBarras
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
