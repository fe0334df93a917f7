''' <summary>
''' Shows a confirmation dialog at a given position and size, fills its title, question and detail
''' text, and closes with OK or Cancel in DialogResult for the caller.
''' </summary>
Public Class frmEliminar
    Public Sub New(posicion As Point, tamaño As Size, titulo As String, pregunta As String, descripcion As String)
        Me.InitializeComponent()

        Me.Location = posicion

        Dim redimensionador As New Redimensionar.Redimensionar
        ' Passes the form's designer-set size as the starting size and the requested size as the
        ' target.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        Me.lblTitulo.Text = titulo
        Me.lblInfo.Text = pregunta
        TextBox1.Text = descripcion
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closing with OK confirms.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        ' Closing with Cancel declines.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
