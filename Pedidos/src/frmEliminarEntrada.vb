''' <summary>
''' Confirmation dialog that shows a product name, takes the caller's position and size, and applies
''' the shared colorizer when one is set; its two buttons set DialogResult to Yes or No, which
''' closes the form when it is shown modally.
''' </summary>
Public Class frmEliminarEntrada
    Public Sub New(ByVal nomProducto As String, ByVal tam As Size, ByVal posicion As Point)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        lblNomProductoEliminar.Text = nomProducto
        Me.Location = posicion
        Dim Redimensionar As Redimensionar.Redimensionar
        Redimensionar = New Redimensionar.Redimensionar
        ' Scales the form from its designer size to the size the caller requested.
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tam.Width, tam.Height)

        ' Coloring is skipped when no colorizer has been assigned.
        If Not IsNothing(OrderDispatch.ColorearModule.Colorizer) Then
            OrderDispatch.ColorearModule.Colorizer.ColorearFormulario(Me)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
End Class
