''' <summary>
''' The button filled at once, as the till's panels (019) build theirs: value, caption, label text,
''' images and colours; an argument of another type than the property it fills is left out.
''' </summary>
Partial Public Class ObjetoPanel

    Public Sub New(ByVal valor As Object, ByVal texto As String, ByVal textoLabel As String, ByVal imagen As Object,
                   ByVal colorMarco As Object, ByVal colorBoton As System.Drawing.Color, ByVal imagenPicture As Object,
                   ByVal textoExtra As String, ByVal mostrarLabel As Boolean, Optional ByVal forma As Object = Nothing)
        Me.New()
        Me.Valor = valor
        TextoBoton = texto
        TextoLabel = textoLabel
        If TypeOf imagen Is System.Drawing.Image Then ImagenBoton = imagen
        If TypeOf colorMarco Is System.Drawing.Color Then ColorMarcoBoton = colorMarco
        Me.ColorBoton = colorBoton
        If TypeOf imagenPicture Is System.Drawing.Image Then ImagenPictureBox = imagenPicture
        VisibleLabel = mostrarLabel
    End Sub

    Public Sub New(ByVal valor As Object, ByVal texto As String, ByVal textoLabel As String, ByVal imagen As Object,
                   ByVal colorMarco As Object, ByVal colorBoton As System.Drawing.Color, ByVal textoExtra As String,
                   ByVal mostrarLabel As Boolean)
        Me.New(valor, texto, textoLabel, imagen, colorMarco, colorBoton, Nothing, textoExtra, mostrarLabel)
    End Sub

End Class
