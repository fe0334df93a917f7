''' <summary>
''' Ajusta un formulario diseñado a un tamaño a otro (la pantalla o el que le da quien lo abre): el
''' formulario y todos sus controles se escalan con los mismos factores.
''' </summary>
Public Class Redimensionar

    Public Sub CambiarTamaño(ByVal formulario As Form, ByVal anchoDiseño As Double, ByVal altoDiseño As Double,
                             ByVal anchoNuevo As Double, ByVal altoNuevo As Double)
        If anchoDiseño <= 0 OrElse altoDiseño <= 0 OrElse anchoNuevo <= 0 OrElse altoNuevo <= 0 Then Exit Sub
        formulario.Scale(New SizeF(CSng(anchoNuevo / anchoDiseño), CSng(altoNuevo / altoDiseño)))
    End Sub

End Class
