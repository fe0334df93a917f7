' Two shared classes of the program that this part's forms use and that are being written in their
' own projects (BotonAyuda, Comprobaciones). Until those land, these part-private copies, with only
' what this part calls, let it build; drop this file and reference the projects once they are in.

Namespace Global.BotonAyuda
    ''' <summary>The help button: opens its help page (WebAyuda) in the browser.</summary>
    Friend Class BotonAyuda
        Inherits Button

        Public Property WebAyuda As String = ""

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If WebAyuda.Length > 0 Then Process.Start(If(WebAyuda.Contains("://"), WebAyuda, "http://" & WebAyuda))
        End Sub
    End Class
End Namespace

''' <summary>Input checks: keeps a typed key only when it fits a number with the given decimals.</summary>
Friend Class Comprobaciones
    Public Function textoNumerico(ByVal tecla As Char, ByVal control As Object, ByVal decimales As Integer) As Char
        If Char.IsDigit(tecla) OrElse Char.IsControl(tecla) Then Return tecla
        Dim separador As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If decimales > 0 AndAlso (tecla = "."c OrElse tecla = ","c) AndAlso Not CStr(control.Text).Contains(separador) Then Return CChar(separador)
        Return ChrW(0)
    End Function
End Class
