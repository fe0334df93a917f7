''' <summary>
''' Fits a form designed at one size to another (the size its opener gives, or the screen): the
''' form and every control in it are scaled by the same factors.
''' </summary>
Public Class RedimensionarNet
    Private ReadOnly _con As ConexionNet

    Public Sub New(ByVal con As ConexionNet, ByVal disco As String, ByVal proc As String)
        _con = con
    End Sub

    ''' <summary>With centrar the form is also placed in the middle of the screen.</summary>
    Public Sub CambiarTamaño(ByVal formulario As Form, ByVal anchoDiseño As Integer, ByVal altoDiseño As Integer,
                             ByVal anchoNuevo As Integer, ByVal altoNuevo As Integer, ByVal centrar As Boolean)
        If anchoDiseño <= 0 OrElse altoDiseño <= 0 OrElse anchoNuevo <= 0 OrElse altoNuevo <= 0 Then Exit Sub
        formulario.Scale(New SizeF(CSng(anchoNuevo / anchoDiseño), CSng(altoNuevo / altoDiseño)))
        If centrar Then formulario.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
