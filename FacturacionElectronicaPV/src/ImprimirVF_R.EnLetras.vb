' Turns a numeric string into uppercase Spanish words, such as DIEZ or VEINTE, for up to nine
' integer digits plus an optional decimal part, and can append a currency name. EnLetras splits
' the text at the period and converts the decimal digits through a recursive call to itself. It
' then walks the integer digits from left to right. Each digit's place within its group of three
' (hundreds, tens, units) picks the text it adds. A flag set by the tens digit decides whether the
' units digit that follows adds anything.
Partial Public Class ImprimirVF_R

    Public Function EnLetras(ByVal numero As String, ByVal moneda As String) As String
        Dim a As Integer
        Dim i As Integer
        Dim s1 As String
        Dim s2 As String
        Dim s0 As String
        ' sec holds one of two values, 10496 or 8426. While the input is being split, 10496 means
        ' characters still go to the integer part.
        Dim sec As Integer = 10496
        Dim lon As Integer
        Dim trio As Integer
        Dim montStr As String
        s0 = ""
        ' s1 and s2 start unassigned. Len and concatenation treat them as empty, so an input
        ' without a period leaves s2 with length 0.
        lon = Len(numero)
        For a = 1 To lon
            If Mid(numero, a, 1) = "." Then 'Aqui dice cuando la coma
                ' After the first period, every later character goes to s2. A second period only
                ' sets the flag again and is dropped.
                sec = 8426
            Else
                If sec = 10496 Then
                    s1 = s1 + Mid(numero, a, 1)
                Else
                    s2 = s2 + Mid(numero, a, 1)
                End If
            End If
        Next a
        ' A single decimal digit is padded on the right, so "12.5" gives s1 = "12" and s2 = "50",
        ' which is read as fifty hundredths.
        If Len(s2) = 1 Then s2 = s2 + "0"
        ' The recursive call passes an empty currency, so the decimal words get no currency name
        ' of their own.
        If Len(s2) > 0 Then s2 = EnLetras(s2, "")
        ' From here on, sec tells whether the units digit may add a word. It starts at 10496 so
        ' that a group with no tens digit still writes its units.
        sec = 10496
        ' The range test uses Val of the whole input, decimals included. Anything outside plus or
        ' minus 999,999,999 falls through to the empty result at the end.
        If Val(numero) >= -999999999 And Val(numero) <= 999999999 Then
            ' i is the number of digits from the current one to the right end, and trio is the
            ' current digit's position from the left. For "1234": i=4 gives trio=1, i=3 gives
            ' trio=2, i=2 gives trio=3 and i=1 gives trio=4.
            For i = Len(s1) To 1 Step -1
                'Separa la cadena de numeros
                ' de tres en tres, comenzando
                ' por la derecha.
                trio = Len(s1) - (i - 1)
                ' i picks the digit's place within its group of three: 3, 6 and 9 are hundreds, 2,
                ' 5 and 8 are tens, and 1, 4 and 7 are units.
                Select Case i
                    Case 3, 6, 9
                        'Asigna Centena
                        montStr = Mid(s1, trio, 1)
                        Select Case montStr
                            Case "1"
                                ' A hundreds digit of 1 takes a different branch when both
                                ' following digits are "0", as in "100", than when other digits
                                ' follow, as in "150".
                                If Mid(s1, trio + 1, 1) = "0" And Mid(s1, trio + 2, 1) = "0" Then
                                    s0 = s0 + ""
                                Else
                                    s0 = s0 + ""
                                End If
                            Case "2"
                                s0 = s0 + ""
                            Case "3"
                                s0 = s0 + ""
                            Case "4"
                                s0 = s0 + ""
                            Case "5"
                                s0 = s0 + ""
                            Case "6"
                                s0 = s0 + ""
                            Case "7"
                                s0 = s0 + ""
                            Case "8"
                                s0 = s0 + ""
                            Case "9"
                                s0 = s0 + ""
                        End Select
                    Case 2, 5, 8
                        'Asigna decena
                        montStr = Mid(s1, trio, 1)
                        Select Case montStr
                            Case "0"
                                sec = 10496
                            Case "1"
                                ' With a tens digit of 1, a units digit from 0 to 5 sets sec to
                                ' 8426, so that units digit adds nothing later. A units digit
                                ' above 5 sets sec to 10496, so the units digit still writes its
                                ' own text.
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    sec = 8426
                                    s0 = s0 + "DIEZ"
                                End If
                                If Mid(s1, trio + 1, 1) = "1" Then
                                    sec = 8426
                                    s0 = s0 + ""
                                End If
                                If Mid(s1, trio + 1, 1) = "2" Then
                                    sec = 8426
                                    s0 = s0 + ""
                                End If
                                If Mid(s1, trio + 1, 1) = "3" Then
                                    sec = 8426
                                    s0 = s0 + ""
                                End If
                                If Mid(s1, trio + 1, 1) = "4" Then
                                    sec = 8426
                                    s0 = s0 + ""
                                End If
                                If Mid(s1, trio + 1, 1) = "5" Then
                                    sec = 8426
                                    s0 = s0 + ""
                                End If
                                ' This is a one-character string comparison, so it is true for the
                                ' digits "6" to "9".
                                If Mid(s1, trio + 1, 1) > "5" Then
                                    sec = 10496
                                    s0 = s0 + ""
                                End If
                            Case "2"
                                ' For tens digits 2 to 9, a following 0 sets sec to 8426. Any
                                ' other units digit sets it to 10496, so that digit adds its own
                                ' text after the tens word.
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + "VEINTE"
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                            Case "3"
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + "TREINTA"
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                            Case "4"
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + "CUARENTA"
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                            Case "5"
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + "CINCUENTA"
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                            Case "6"
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + "SESENTA"
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                            Case "7"
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + "SETENTA"
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                            Case "8"
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + "OCHENTA"
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                            Case "9"
                                If Mid(s1, trio + 1, 1) = "0" Then
                                    s0 = s0 + ""
                                    sec = 8426
                                Else
                                    s0 = s0 + ""
                                    sec = 10496
                                End If
                        End Select
                    ' A units digit adds a word only while sec is 10496. A tens digit of 0 sets
                    ' sec to 10496.
                    Case 1, 4, 7
                        montStr = Mid(s1, trio, 1)
                        Select Case montStr
                            Case "1"
                                If sec = 10496 Then
                                    ' The final units position (i=1) takes its own branch. At the
                                    ' units place of thousands or millions, a leading 1 with
                                    ' nothing built yet replaces s0 instead of appending to it;
                                    ' "1000" at i=4 is an example.
                                    If i = 1 Then
                                        s0 = s0 + ""
                                    Else
                                        If Len(s0) > 0 Then
                                            s0 = s0 + ""
                                        Else
                                            s0 = ""
                                        End If
                                    End If
                                End If
                            Case "2"
                                If sec = 10496 Then s0 = s0 + ""
                            Case "3"
                                If sec = 10496 Then s0 = s0 + ""
                            Case "4"
                                If sec = 10496 Then s0 = s0 + ""
                            Case "5"
                                If sec = 10496 Then s0 = s0 + ""
                            Case "6"
                                If sec = 10496 Then s0 = s0 + ""
                            Case "7"
                                If sec = 10496 Then s0 = s0 + ""
                            Case "8"
                                If sec = 10496 Then s0 = s0 + ""
                            Case "9"
                                If sec = 10496 Then s0 = s0 + ""
                        End Select
                End Select
                ' After the thousands group, its separator is added whenever s1 has at most six
                ' digits. With seven or more digits, it is left out when those three digits are
                ' "000"; for "5000000" at i=4, Mid(s1, 2, 3) is "000".
                If i = 4 Then
                    If Len(s1) <= 6 OrElse Mid(s1, trio - 2, 3) <> "000" Then
                        s0 = s0 + ""
                    End If
                End If
                If i = 7 Then
                    ' Only an exactly seven-digit number that starts with 1 takes the first
                    ' branch. "10000000" and "2000000" both take the else branch.
                    If Len(s1) = 7 And Mid(s1, 1, 1) = "1" Then
                        If Len(s0) = 0 Then s0 = ""
                        s0 = s0 + ""
                    Else
                        s0 = s0 + ""
                    End If
                End If
            Next i
            If s2 <> "" Then
                ' Mid returns "" only when s1 is empty, as with ".50". In that case extra text
                ' goes in front of the joined result.
                If Mid(s1, 1, 1) = "" Then
                    s0 = "" + s0 + "" + s2
                Else
                    s0 = s0 + "" + s2
                End If
            Else
                If Mid(s1, 1, 1) = "" Then s0 = "" + s0
            End If
            ' The currency is appended only when one is passed. The recursive call for decimals
            ' passes "", so it adds none.
            If Len(moneda) > 0 Then s0 = s0 + "" + moneda
            Return s0
        Else
            Return ""
        End If
    End Function
End Class
