''' <summary>
''' Shows a given text in a form placed at a caller-supplied screen position, closing when the exit
''' button is clicked.
''' </summary>
Public Class frmMuestraRespuesta

    Sub New(posicion As Point, texto As String)
        MyBase.New

        InitializeComponent()
        Me.Location = posicion

        txtRespuesta.Text = texto

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub


    Private Sub frmMuestraRespuesta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clears any text selection so the answer does not appear highlighted when the form opens.
        txtRespuesta.SelectionLength = 0

    End Sub
End Class
