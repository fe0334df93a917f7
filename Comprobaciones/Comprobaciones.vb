''' <summary>
''' Filtros de teclado para las cajas de texto (se llaman desde KeyPress: el carácter devuelto
''' sustituye al tecleado y ChrW(0) lo descarta).
''' </summary>
Public Class Comprobaciones

    'Solo dígitos (y las teclas de control, como el retroceso).
    Public Function textoSoloNumeros(ByVal tecla As Char) As Char
        If Char.IsDigit(tecla) OrElse Char.IsControl(tecla) Then Return tecla
        Return ChrW(0)
    End Function

    'Un número con hasta "decimales" cifras decimales: el punto o la coma pasan a ser el separador
    'decimal del sistema, una sola vez y solo si se admiten decimales.
    Public Function textoNumerico(ByVal tecla As Char, ByVal control As Object, ByVal decimales As Integer) As Char
        If Char.IsControl(tecla) Then Return tecla
        Dim separador As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim texto As String = CStr(control.Text)
        Dim posSeparador As Integer = texto.IndexOf(separador)
        If tecla = "."c OrElse tecla = ","c Then
            If decimales > 0 AndAlso posSeparador < 0 Then Return CChar(separador)
            Return ChrW(0)
        End If
        If Not Char.IsDigit(tecla) Then Return ChrW(0)
        'Tras el separador no caben más cifras que las decimales admitidas.
        If posSeparador >= 0 AndAlso control.SelectionLength = 0 AndAlso control.SelectionStart > posSeparador _
            AndAlso texto.Length - posSeparador - 1 >= decimales Then Return ChrW(0)
        Return tecla
    End Function

    'Un número con decimales, sin límite de cifras decimales.
    Public Function ComprobarSoloNumerosDecimales(ByVal tecla As Char, ByVal control As Object) As Char
        Return textoNumerico(tecla, control, Integer.MaxValue)
    End Function

End Class
