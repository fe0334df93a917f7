''' <summary>
''' A company tax id (CIF): an organisation letter, seven digits and a control character, a digit or
''' a letter (JABCDEFGHI) made from the digits.
''' </summary>
Public NotInheritable Class CalculosCIFDNI

    Public Shared Function ValidarCIF(ByVal cif As String) As Boolean
        If String.IsNullOrEmpty(cif) Then Return False
        cif = cif.Trim().ToUpperInvariant()
        If cif.Length <> 9 OrElse "ABCDEFGHJKLMNPQRSUVW".IndexOf(cif(0)) < 0 Then Return False
        Dim suma As Integer = 0
        For i As Integer = 1 To 7
            If Not Char.IsDigit(cif(i)) Then Return False
            Dim d As Integer = AscW(cif(i)) - AscW("0"c)
            If i Mod 2 = 1 Then
                d *= 2
                d = d \ 10 + d Mod 10
            End If
            suma += d
        Next
        Dim control As Integer = (10 - suma Mod 10) Mod 10
        Dim c As Char = cif(8)
        Return c = ChrW(AscW("0"c) + control) OrElse c = "JABCDEFGHI"(control)
    End Function

End Class
