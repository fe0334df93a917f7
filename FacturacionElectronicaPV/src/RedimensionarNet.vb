''' <summary>
''' Fits a form designed at one size to another (Redimensionar.Redimensionar); with centrar the form
''' is also placed in the middle of the screen.
''' </summary>
Public Class RedimensionarNet
    Inherits Global.Redimensionar.Redimensionar

    Public Sub New(ByVal con As ConexionNet, ByVal disco As String, ByVal proc As String)
    End Sub

    Public Overloads Sub CambiarTamaño(ByVal formulario As Form, ByVal anchoDiseño As Integer, ByVal altoDiseño As Integer,
                                       ByVal anchoNuevo As Integer, ByVal altoNuevo As Integer, ByVal centrar As Boolean)
        MyBase.CambiarTamaño(formulario, anchoDiseño, altoDiseño, anchoNuevo, altoNuevo)
        If centrar Then formulario.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
