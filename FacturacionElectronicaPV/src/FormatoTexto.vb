''' <summary>
''' The text layout the ticket printers share: a line aligned within the paper width, a separator
''' line, text wrapped to the width, and text without accents for printers that lack them. Each
''' printer class names these in its own words; they hand on to the functions here.
''' </summary>
Friend Module FormatoTexto

    ''' <summary>
    ''' Fits texto to ancho characters: cut when longer, padded on the right (left alignment), on the
    ''' left (right alignment) or on both sides (centre). "&lt;C&gt;" in the text asks for centring.
    ''' </summary>
    Public Function AlinearTexto(ByVal texto As Object, ByVal ancho As Object, Optional ByVal negrita As Object = False,
                                 Optional ByVal alineacion As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim t As String = If(texto Is Nothing OrElse IsDBNull(texto), "", CStr(texto))
        Dim n As Integer = CInt(Val(ancho))
        If t.Contains("<C>") Then
            alineacion = HorizontalAlignment.Center
            t = t.Replace("<C>", "")
        End If
        If n <= 0 Then Return t
        If t.Length > n Then t = t.Substring(0, n)
        Select Case alineacion
            Case HorizontalAlignment.Right
                Return t.PadLeft(n)
            Case HorizontalAlignment.Center
                Return t.PadLeft(t.Length + (n - t.Length) \ 2).PadRight(n)
            Case Else
                Return t.PadRight(n)
        End Select
    End Function

    ''' <summary>The callers give the text and the width in either order.</summary>
    Public Function Centrar(ByVal a As Object, Optional ByVal b As Object = Nothing) As String
        If a Is Nothing Then Return ""
        If b Is Nothing Then Return AlinearTexto(a, CStr(If(a, "")).Length, False, HorizontalAlignment.Center)
        If TypeOf a Is String Then Return AlinearTexto(a, b, False, HorizontalAlignment.Center)
        Return AlinearTexto(b, a, False, HorizontalAlignment.Center)
    End Function

    Public Function AlinearDerecha(ByVal a As Object, ByVal b As Object) As String
        If TypeOf a Is String Then Return AlinearTexto(a, b, False, HorizontalAlignment.Right)
        Return AlinearTexto(b, a, False, HorizontalAlignment.Right)
    End Function

    ''' <summary>A row of dashes as wide as the paper.</summary>
    Public Function LineaSeparadora(ByVal ancho As Object) As String
        Return New String("-"c, Math.Max(0, CInt(Val(ancho))))
    End Function

    ''' <summary>
    ''' Cuts the text into lines of ancho characters joined by line breaks (its own line breaks
    ''' kept), with no break after the last one. The callers give the width and the text in either
    ''' order.
    ''' </summary>
    Public Function AjustarTexto(ByVal a As Object, ByVal b As Object) As String
        Dim texto As String, ancho As Integer
        If TypeOf a Is String Then
            texto = CStr(a) : ancho = CInt(Val(b))
        Else
            texto = If(b Is Nothing OrElse IsDBNull(b), "", CStr(b)) : ancho = CInt(Val(a))
        End If
        If ancho <= 0 Then Return texto
        Dim lineas As New List(Of String)
        For Each parte As String In texto.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            Do While parte.Length > ancho
                lineas.Add(parte.Substring(0, ancho))
                parte = parte.Substring(ancho)
            Loop
            lineas.Add(parte)
        Next
        Return String.Join(vbCrLf, lineas)
    End Function

    ''' <summary>The text with its accented letters written plain (á to a, ñ to n), for ticket printers.</summary>
    Public Function QuitarAcentos(ByVal texto As Object) As String
        Dim t As String = If(texto Is Nothing OrElse IsDBNull(texto), "", CStr(texto))
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In t.Normalize(System.Text.NormalizationForm.FormD)
            If Globalization.CharUnicodeInfo.GetUnicodeCategory(ch) <> Globalization.UnicodeCategory.NonSpacingMark Then sb.Append(ch)
        Next
        Return sb.ToString().Normalize(System.Text.NormalizationForm.FormC)
    End Function

    Public Function AlinearIzquierda(ByVal a As Object, ByVal b As Object) As String
        If TypeOf a Is String Then Return AlinearTexto(a, b, False, HorizontalAlignment.Left)
        Return AlinearTexto(b, a, False, HorizontalAlignment.Left)
    End Function

    ''' <summary>
    ''' One line of ancho characters with izquierda at its start and derecha at its end (a label and
    ''' its value, a document number and its date); izquierda is cut when both do not fit.
    ''' </summary>
    Public Function Extremos(ByVal ancho As Object, ByVal izquierda As Object, ByVal derecha As Object) As String
        Dim n As Integer = CInt(Val(ancho))
        Dim i As String = If(izquierda Is Nothing OrElse IsDBNull(izquierda), "", CStr(izquierda))
        Dim d As String = If(derecha Is Nothing OrElse IsDBNull(derecha), "", CStr(derecha))
        If n <= 0 Then Return i & " " & d
        If i.Length + d.Length + 1 > n Then i = i.Substring(0, Math.Max(0, n - d.Length - 1))
        Return i.PadRight(Math.Max(0, n - d.Length)) & d
    End Function

    ''' <summary>A row of the given character as wide as the paper (dashes, stars, dots).</summary>
    Public Function RepetirCaracter(ByVal ancho As Object, ByVal caracter As Char) As String
        Return New String(caracter, Math.Max(0, CInt(Val(ancho))))
    End Function

    ''' <summary>
    ''' One line of ancho characters in three columns (a description and two amounts or headings): the
    ''' first on the left, the other two aligned right in a quarter of the width each.
    ''' </summary>
    Public Function TresColumnas(ByVal ancho As Object, ByVal primera As Object, ByVal segunda As Object, ByVal tercera As Object) As String
        Dim n As Integer = CInt(Val(ancho))
        Dim columna As Integer = Math.Max(1, n \ 4)
        Return AlinearTexto(primera, Math.Max(0, n - 2 * columna)) & AlinearTexto(segunda, columna, False, HorizontalAlignment.Right) &
               AlinearTexto(tercera, columna, False, HorizontalAlignment.Right)
    End Function

End Module
