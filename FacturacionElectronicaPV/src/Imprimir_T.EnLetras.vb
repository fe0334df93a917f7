' Spells out a numeric string as words, optionally followed by a currency name, by joining
' fragments returned from ObtenerCadena. The input is first split at the character
' ObtenerCadena(2222) into an integer part and a decimal part. The decimal part is padded to at
' least two characters and spelled by a recursive call that has no currency. The integer digits
' are then walked from the most significant one. Each digit's position within its group of three
' selects a hundreds, tens or units fragment, and the flag E carries the tens decision to the
' units digit. Scale words are added at the fourth and seventh positions from the right.
Option Strict Off
Option Explicit On

Imports FacturacionElectronicaPV.Recursos.CadenasCifradas

Partial Public Class Imprimir_T

    ''' <summary>
    ''' Characters after the first separator go to the decimal part, and any later separator
    ''' characters are dropped. Other non-digit characters, such as a sign, stay in the integer
    ''' part. The result is an empty string when Val of the whole input is outside plus or minus
    ''' 999999999.
    ''' </summary>
    Public Function EnLetras(ByVal numero As String, ByVal moneda As String) As String
        'Covierte un numero a letras
        Dim numberStr As String
        Dim literal As String
        Dim parte_decimal As String
        Dim grupos As String
        Dim k As Int32
        Dim Start As Int32
        Dim Factor As Int32
        ' E is only ever set to ObtenerCadena(10496) or ObtenerCadena(8426). While the input is
        ' split, it marks whether the separator has been seen. During conversion, it marks whether
        ' the tens digit already produced the wording that covers the units digit.
        Dim E As String
        grupos = ""
        E = ObtenerCadena(10496)
        literal = ""
        parte_decimal = ""

        'Contar la longitud de la cadena
        numberStr = numero
        Start = Len(numberStr)

        ' For example, "1250.5" gives literal "1250" and parte_decimal "5". An input without a
        ' separator leaves parte_decimal empty.
        For k = 1 To Start
            If Mid(numero, k, 1) = ObtenerCadena(2222) Then
                E = ObtenerCadena(8426)
            Else
                If E = ObtenerCadena(10496) Then
                    literal = literal & Mid(numero, k, 1)
                Else
                    parte_decimal = parte_decimal & Mid(numero, k, 1)
                End If
            End If
        Next k

        ' A single decimal digit gets ObtenerCadena(26591) appended, so "5" is spelled as a
        ' two-character value rather than as one digit.
        If Len(parte_decimal) = 1 Then
            parte_decimal = parte_decimal & ObtenerCadena(26591)
        End If

        If Len(parte_decimal) > 0 Then
            ' The recursion passes an empty moneda so the currency is not added to the decimal
            ' wording. The length guard keeps an empty decimal part from recursing.
            parte_decimal = EnLetras(parte_decimal, "")
        End If

        ' The split loop leaves E at ObtenerCadena(8426) whenever a separator was seen. It must be
        ' reset here because the units cases only append while E equals ObtenerCadena(10496).
        E = ObtenerCadena(10496)

        'Se realiza el proceso de conversion
        If Val(numero) >= -999999999 And Val(numero) <= 999999999 Then

            ' k is the digit's position counted from the right and Factor is its index from the
            ' left. For literal "1250", k=4 reads Factor 1, k=3 reads Factor 2, k=2 reads Factor 3
            ' and k=1 reads Factor 4.
            For k = Len(literal) To 1 Step -1

                Factor = Len(literal) - (k - 1)

                ' Positions 3, 6 and 9 are hundreds, 2, 5 and 8 are tens, and 1, 4 and 7 are
                ' units. A character that matches no case adds nothing.
                Select Case k
                    Case 3, 6, 9
                        Select Case Mid(literal, Factor, 1)

                            Case "1"
                                ' A hundreds "1" picks one fragment when both following characters
                                ' equal ObtenerCadena(26591) and a different fragment otherwise.
                                If Mid(literal, (Factor + 1), 1) = ObtenerCadena(26591) And Mid(literal, (Factor + 2), 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(64914)
                                Else
                                    grupos = grupos & ObtenerCadena(64925)
                                End If
                            Case "2"
                                grupos = grupos & ObtenerCadena(64940)

                            Case "3"
                                grupos = grupos & ObtenerCadena(64963)

                            Case "4"
                                grupos = grupos & ObtenerCadena(64988)

                            Case "5"
                                grupos = grupos & ObtenerCadena(65017)

                            Case "6"
                                grupos = grupos & ObtenerCadena(65040)

                            Case "7"
                                grupos = grupos & ObtenerCadena(65065)

                            ' The two highest digit cases are matched against ObtenerCadena(64908)
                            ' and ObtenerCadena(64911) rather than against literal characters.
                            Case ObtenerCadena(64908)
                                grupos = grupos & ObtenerCadena(65090)

                            Case ObtenerCadena(64911)
                                grupos = grupos & ObtenerCadena(65115)
                        End Select
                    Case 2, 5, 8
                        ' E is reset at every tens position so the decision from the previous
                        ' group of three does not suppress this group's units.
                        E = ObtenerCadena(10496)
                        Select Case Mid(literal, Factor, 1)
                            Case "1"

                                ' For a tens "1", the following character is tested against
                                ' several ObtenerCadena values. A match appends a combined
                                ' fragment and sets E so the units position adds nothing.
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    E = ObtenerCadena(8426)
                                    grupos = grupos & ObtenerCadena(65140)
                                End If

                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(2504) Then
                                    E = ObtenerCadena(8426)
                                    grupos = grupos & ObtenerCadena(65151)
                                End If

                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(64890) Then
                                    E = ObtenerCadena(8426)
                                    grupos = grupos & ObtenerCadena(65162)
                                End If

                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(64893) Then
                                    E = ObtenerCadena(8426)
                                    grupos = grupos & ObtenerCadena(65173)
                                End If

                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(64896) Then
                                    E = ObtenerCadena(8426)
                                    grupos = grupos & ObtenerCadena(65186)
                                End If

                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(64899) Then
                                    E = ObtenerCadena(8426)
                                    grupos = grupos & ObtenerCadena(65203)
                                End If

                                ' This is a string comparison, so any following character that
                                ' sorts after ObtenerCadena(64899) takes this branch. E is left at
                                ' ObtenerCadena(10496), so the units fragment is still appended
                                ' after this one.
                                If Mid(literal, Factor + 1, 1) > ObtenerCadena(64899) Then
                                    E = ObtenerCadena(10496)
                                    grupos = grupos & ObtenerCadena(65218)
                                End If

                            Case "2"
                                ' For tens digits from "2" up, only a following
                                ' ObtenerCadena(26591) switches E. Any other units character keeps
                                ' E so its own fragment is added after the tens fragment.
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65229)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65244)
                                    E = ObtenerCadena(10496)
                                End If

                            Case "3"
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65257)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65274)
                                    E = ObtenerCadena(10496)
                                End If

                            Case "4"
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65295)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65314)
                                    E = ObtenerCadena(10496)
                                End If

                            Case "5"
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65337)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65358)
                                    E = ObtenerCadena(10496)
                                End If
                            Case "6"
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65383)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65400)
                                    E = ObtenerCadena(10496)
                                End If
                            Case "7"
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65421)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65438)
                                    E = ObtenerCadena(10496)
                                End If
                            Case ObtenerCadena(64908)
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65459)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65476)
                                    E = ObtenerCadena(10496)
                                End If
                            Case ObtenerCadena(64911)
                                If Mid(literal, Factor + 1, 1) = ObtenerCadena(26591) Then
                                    grupos = grupos & ObtenerCadena(65497)
                                    E = ObtenerCadena(8426)
                                Else
                                    grupos = grupos & ObtenerCadena(65514)
                                    E = ObtenerCadena(10496)
                                End If
                        End Select

                    Case 1, 4, 7
                        Select Case Mid(literal, Factor, 1)
                            Case "1"
                                ' Units fragments are appended only when the tens position did not
                                ' already cover them. A units position with no tens digit before
                                ' it, such as a one-digit literal, keeps the reset value of E.
                                If E = ObtenerCadena(10496) Then
                                    ' A "1" at k=1 gets its own fragment. At k=4 or k=7 it appends
                                    ' ObtenerCadena(65544) only when grupos already holds text. If
                                    ' grupos is still empty, a leading one adds nothing itself and
                                    ' only the scale word that follows is written.
                                    If k = 1 Then
                                        grupos = grupos & ObtenerCadena(65535)
                                    Else
                                        If Len(grupos) > 0 Then
                                            grupos = grupos & ObtenerCadena(65544)
                                        Else
                                            grupos = ""
                                        End If
                                    End If
                                End If
                            Case "2"
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65551)
                                End If

                            Case "3"
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65560)
                                End If

                            Case "4"
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65571)
                                End If

                            Case "5"
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65586)
                                End If
                            Case "6"
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65599)
                                End If
                            Case "7"
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65610)
                                End If
                            Case ObtenerCadena(64908)
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65623)
                                End If
                            Case ObtenerCadena(64911)
                                If E = ObtenerCadena(10496) Then
                                    grupos = grupos & ObtenerCadena(65634)
                                End If

                        End Select
                End Select
                'Si k=4 indica que los siguientes 3 digitos son los que determinan si se agrega la expresion de miles, Ejm. (1,750.00/1,500,630,000.00)
                If k = 4 Then
                    ' Up to six characters always get the thousands word. Longer literals get it
                    ' only when a digit of the thousands group, at Factor - 2 to Factor, is not
                    ' ObtenerCadena(26591).
                    If Len(literal) <= 6 OrElse (Mid(literal, Factor - 2, 1) <> ObtenerCadena(26591) Or Mid(literal, Factor - 1, 1) <> ObtenerCadena(26591) Or Mid(literal, Factor, 1) <> ObtenerCadena(26591)) Then
                        ' The thousands word is appended after the units digit of the thousands
                        ' group and before k=3 handles the hundreds. This places it between the
                        ' two groups.
                        grupos = grupos & ObtenerCadena(65647)
                    End If
                End If

                'Si k=7, indica que se trata de si se imprime lo de Millones en el caso de que el numero contega 7 digitos Ejm. (1,505,200.25/1,250,074,523,450.00)
                If k = 7 Then
                    ' The first millions fragment is used only for a literal of exactly 7
                    ' characters whose first character equals ObtenerCadena(2504). If the
                    ' leading-one rule left grupos empty, ObtenerCadena(65544) is put in first.
                    ' Literals of 8 or 9 characters always get ObtenerCadena(65671).
                    If Len(literal) = 7 And Mid(literal, 1, 1) = ObtenerCadena(2504) Then
                        If Len(grupos) = 0 Then
                            grupos = ObtenerCadena(65544)
                        End If
                        grupos = grupos & ObtenerCadena(65656)
                    Else
                        grupos = grupos & ObtenerCadena(65671)
                    End If
                End If

            Next k

            ' The decimal wording is joined with ObtenerCadena(65703). When the first character of
            ' literal equals ObtenerCadena(12366), ObtenerCadena(65690) is put before everything,
            ' both with and without decimals.
            If parte_decimal <> "" Then
                If Mid(literal, 1, 1) = ObtenerCadena(12366) Then
                    grupos = ObtenerCadena(65690) & grupos & ObtenerCadena(65703) & parte_decimal
                Else
                    grupos = grupos & ObtenerCadena(65703) & parte_decimal
                End If
            Else
                If Mid(literal, 1, 1) = ObtenerCadena(12366) Then
                    grupos = ObtenerCadena(65690) & grupos
                End If
            End If

            ' The currency, preceded by ObtenerCadena(12931), is appended only for a non-empty
            ' moneda. The recursive call for decimals therefore returns bare wording.
            If Len(moneda) > 0 Then
                grupos = grupos & ObtenerCadena(12931) & moneda
                Return grupos
            Else
                Return grupos
            End If
        Else
            ' Out-of-range values return an empty string rather than raising an error. The split
            ' and the recursive decimal call have already run by this point.
            Return ""
        End If
    End Function


End Class
