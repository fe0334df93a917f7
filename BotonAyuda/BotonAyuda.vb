''' <summary>El botón de ayuda de los formularios: abre su página de ayuda (WebAyuda) en el navegador.</summary>
Public Class BotonAyuda
    Inherits Button

    Public Property WebAyuda As String = ""

    Public Sub New()
        Text = "Ayuda"
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        If WebAyuda.Length > 0 Then Process.Start(If(WebAyuda.Contains("://"), WebAyuda, "http://" & WebAyuda))
    End Sub
End Class
