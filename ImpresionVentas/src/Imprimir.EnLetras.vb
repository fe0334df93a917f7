' Turns a numeric string into Spanish words for printed amounts, optionally followed by a currency
' name. EnLetras first splits the text at the decimal point, pads or converts the fractional
' digits, and calls itself on them when there are more than two. It then walks the integer digits
' from the most significant one, choosing hundreds, tens or units wording by each digit's place
' from the right, and adds the Mil and Millones scale words after the thousands and millions
' digits. The local flag first records that a point was seen, then carries whether the tens digit
' already produced a word for the units digit that follows.
Partial Public Class Imprimir
    Function EnLetras(ByVal numero As String, ByVal moneda As String) As String
        Dim lnDecimales As String
        Dim enteros As String
        Dim i As Integer
        Dim x As Integer
        Dim flag As String
        EnLetras = ""
        ' flag starts at N so that digits go to enteros until a point is seen.
        flag = "N"
        ' Splits the characters on flag. Characters before the first "." go to enteros and
        ' those after it go to lnDecimales. The "." character only switches flag. Example: "12.5"
        ' gives enteros "12" and lnDecimales "5".
        For x = 1 To Len(numero)
            If Mid(numero, x, 1) = "." Then

                ' A later point only sets flag again, so "1.2.3" puts 1 in enteros and 23 in
                ' lnDecimales.
                flag = "S"
            Else
                If flag = "N" Then
                    enteros = enteros + Mid(numero, x, 1)
                Else
                    lnDecimales = lnDecimales + Mid(numero, x, 1)
                End If
            End If
        Next x

        ' A single fractional digit is read as tenths, so "12.5" keeps "50" as its fraction text.
        If Len(lnDecimales) = 1 Then
            lnDecimales = lnDecimales + "0"
        End If
        ' Three or more fractional digits are replaced by their own conversion; the empty moneda
        ' keeps the inner call from adding a currency name.
        If Len(lnDecimales) > 2 Then
            lnDecimales = EnLetras(lnDecimales, "")
        End If
        ' flag is reused from here on for the tens step, so it must be back at N before the digit
        ' loop starts.
        flag = "N"

        ' Val reads the whole text, fraction included, so "999999999.5" is above the limit and
        ' gives an empty result, as does any negative value.
        If Val(numero) >= 0 And Val(numero) <= 999999999 Then
            ' i is the digit's place counted from the right and x its index from the left; for
            ' "345", i=3 maps to x=1, i=2 to x=2 and i=1 to x=3.
            For i = Len(enteros) To 1 Step -1
                x = Len(enteros) - (i - 1)
                ' Places 3, 6 and 9 are hundreds, 2, 5 and 8 are tens, and 1, 4 and 7 are units of
                ' the units, thousands and millions groups; any other place matches no case.
                Select Case i
                    Case 3, 6, 9
                        ' A zero hundreds digit matches no case and adds nothing.
                        Select Case Mid(enteros, x, 1)
                            Case "9"
                                EnLetras = EnLetras & "Novecientos "
                            Case "8"
                                EnLetras = EnLetras & "Ochocientos "
                            Case "7"
                                EnLetras = EnLetras & "Setecientos "
                            Case "6"
                                EnLetras = EnLetras & "Seiscientos "
                            Case "5"
                                EnLetras = EnLetras & "Quinientos "
                            Case "4"
                                EnLetras = EnLetras & "Cuatrocientos "
                            Case "3"
                                EnLetras = EnLetras & "Trescientos "
                            Case "2"
                                EnLetras = EnLetras & "Doscientos "
                            Case "1"
                                ' Cien is used only when both following digits are zeros, so "100"
                                ' gives Cien and "101" gives Ciento. Both digits exist because i
                                ' is at least 3 here.
                                If Mid(enteros, x + 1, 1) = "0" And Mid(enteros, x + 2, 1) = "0" Then
                                    EnLetras = EnLetras & "Cien "
                                Else
                                    EnLetras = EnLetras & "Ciento "
                                End If
                        End Select
                    Case 2, 5, 8

                        ' Digits 2 to 9 add a tens word only when the next digit is 0, and then
                        ' set flag to S; otherwise they add nothing and set N. A zero tens digit
                        ' matches no case and leaves flag as the previous group set it.
                        Select Case Mid(enteros, x, 1)
                            Case "9"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Noventa "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            Case "8"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Ochenta "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            Case "7"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Setenta "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            Case "6"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Sesenta "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            Case "5"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Cincuenta "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            Case "4"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Cuarenta "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            Case "3"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Treinta "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            Case "2"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "Veinte "
                                    flag = "S"
                                Else
                                    EnLetras = EnLetras & ""
                                    flag = "N"
                                End If
                            ' With a tens digit of 1, the next digit picks Diez through Quince for
                            ' 10 to 15 and sets flag to S.
                            Case "1"
                                If Mid(enteros, x + 1, 1) = "0" Then
                                    flag = "S"
                                    EnLetras = EnLetras & "Diez "
                                End If
                                If Mid(enteros, x + 1, 1) = "1" Then
                                    flag = "S"
                                    EnLetras = EnLetras & "Once "
                                End If
                                If Mid(enteros, x + 1, 1) = "2" Then
                                    flag = "S"
                                    EnLetras = EnLetras & "Doce "
                                End If
                                If Mid(enteros, x + 1, 1) = "3" Then
                                    flag = "S"
                                    EnLetras = EnLetras & "Trece "
                                End If
                                If Mid(enteros, x + 1, 1) = "4" Then
                                    flag = "S"
                                    EnLetras = EnLetras & "Catorce "
                                End If
                                If Mid(enteros, x + 1, 1) = "5" Then
                                    flag = "S"
                                    EnLetras = EnLetras & "Quince "
                                End If
                                ' This is a string comparison; digit characters sort in numeric
                                ' order, so 16 to 19 land here.
                                If Mid(enteros, x + 1, 1) > "5" Then
                                    flag = "N"
                                    EnLetras = EnLetras & ""
                                End If
                        End Select
                    Case 1, 4, 7
                        ' Units digits check the flag from the tens step, but each branch appends
                        ' an empty string, so they add no words; a zero units digit matches no
                        ' case.
                        Select Case Mid(enteros, x, 1)
                            Case "9"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "8"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "7"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "6"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "5"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "4"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "3"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "2"
                                If flag = "N" Then
                                    EnLetras = EnLetras & ""
                                End If
                            Case "1"
                                If flag = "N" Then
                                    If i = 1 Then
                                        EnLetras = EnLetras & ""
                                    Else
                                        If Len(EnLetras) > 0 Then
                                            EnLetras = EnLetras & ""
                                        Else
                                            EnLetras = ""
                                        End If
                                    End If
                                End If
                        End Select
                End Select
                ' After the thousands units digit, x points at it, so Mid(enteros, 1, x) is the
                ' value in thousands. Mil is added when that group is nonzero or the number has at
                ' most six digits: "1005000" gives 1005 Mod 1000 = 5 and adds Mil, while "5000000"
                ' adds none.
                If i = 4 Then
                    If Val(Mid(enteros, 1, x)) Mod 1000 <> 0 Or Len(enteros) <= 6 Then

                        EnLetras = EnLetras & "Mil "
                    End If
                End If
                ' The millions word follows the millions units digit, and only a seven-digit
                ' number starting with 1 gets Un Millon; "1500000" yields "Un Millon Quinientos
                ' Mil " because 1500 Mod 1000 is 500.
                If i = 7 Then
                    If Len(enteros) = 7 And Mid(enteros, 1, 1) = "1" Then
                        If Len(EnLetras) = 0 Then
                            EnLetras = ""
                        End If
                        EnLetras = EnLetras & "Un Millon "
                    Else
                        EnLetras = EnLetras & "Millones "
                    End If
                End If
            Next i

            ' The fractional text, either two digits or their words, is appended straight after
            ' the integer words. Mid returns an empty string when enteros is empty, as for ".5",
            ' and the empty literals leave the text as it is.
            If lnDecimales <> "" Then
                If Mid(enteros, 1, 1) = "" Then
                    EnLetras = "" & EnLetras & "" & lnDecimales
                Else
                    EnLetras = EnLetras & "" & lnDecimales
                End If
            Else
                If Mid(enteros, 1, 1) = "" Then
                    EnLetras = "" & EnLetras
                End If
            End If

            ' A currency name is added only when it has more than two characters, so the empty
            ' moneda passed by the recursive call adds nothing.
            If Len(moneda) > 2 Then
                EnLetras = EnLetras & "con " & moneda
            End If
        Else
            ' Out-of-range values give an empty string, and no currency name is appended.
            EnLetras = ""
        End If
    End Function

End Class
