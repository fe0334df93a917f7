' Turns a decimal amount given as text into uppercase Spanish words. EnLetras splits the text at
' the decimal point and reads the integer digits from the highest place down. For each three-digit
' group it appends the hundreds, tens and units words, and it adds MIL or MILLON/MILLONES at the
' group boundaries. It reads the decimal digits by calling itself and joins the two parts with
' CON. ConEspacio runs after each step so words are separated by one space, except after the
' prefixes that must join the following unit word.
Option Explicit Off
Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Returns "" when Val(numero) lies outside ±999,999,999. Otherwise it returns the trimmed
    ''' words, followed by a space and moneda when moneda isn't empty. For example, "1000000" gives
    ''' "UN MILLON" and "1000" gives "MIL".
    ''' </summary>
    Public Function EnLetras(ByVal numero As String, ByVal moneda As String) As String
        Dim i As Integer
        Dim posicion As Integer
        Dim escadena As String
        Dim Nr As String
        Dim deciamos As String
        Dim entero As String
        Dim resto As String
        EnLetras = ""
        ' escadena switches from CONTINUAR to DESDE at the first ".", and it never switches back.
        ' Digits before that point go to entero, and all later digits go to resto, with any
        ' further dots skipped.
        escadena = "CONTINUAR"
        For i = 1 To Len(numero)
            If Mid$(numero, i, 1) = "." Then
                escadena = "DESDE"
            Else
                If escadena = "CONTINUAR" Then
                    entero = entero + Mid$(numero, i, 1)
                Else
                    resto = resto + Mid$(numero, i, 1)
                End If
            End If
        Next
        ' A single decimal digit stands for tenths, so "12.5" gets resto "50" and reads CINCUENTA
        ' rather than CINCO.
        If Len(resto) = 1 Then
            resto = resto + "0"
        End If
        If Len(resto) > 0 Then
            ' The recursive call passes an empty moneda, so it returns only the words for the
            ' decimal digits, read as the whole number they form; "50" gives "CINCUENTA".
            resto = EnLetras(resto, "")
        End If
        ' deciamos tells the units step whether the tens word already covered the unit digit
        ' (DESDE, as in DOCE or VEINTE) or whether a unit word must still follow (CONTINUAR).
        deciamos = "CONTINUAR"
        If Val(numero) >= -999999999 And Val(numero) <= 999999999 Then
            ' i counts places from the right (1 = units, 4 = thousands, 7 = millions), and
            ' posicion is the matching character index from the left. For entero "4520", i=4 gives
            ' posicion 1 and i=1 gives posicion 4.
            For i = Len(entero) To 1 Step -1
                posicion = Len(entero) - (i - 1)
                Select Case i
                    Case 3, 6, 9
                        Nr = Mid$(entero, posicion, 1)
                        Select Case Nr
                            Case "1"
                                ' CIEN is used only when both following digits are "0", as in the
                                ' "100" of "100500". Otherwise the word is CIENTO, as in "105"
                                ' giving CIENTO CINCO.
                                If Mid$(entero, posicion + 1, 1) = "0" And Mid$(entero, posicion + 2, 1) = "0" Then
                                    EnLetras = EnLetras & "CIEN"
                                Else
                                    EnLetras = EnLetras & "CIENTO"
                                End If
                            Case "2"
                                EnLetras = EnLetras & "DOSCIENTOS"
                            Case "3"
                                EnLetras = EnLetras & "TRESCIENTOS"
                            Case "4"
                                EnLetras = EnLetras & "CUATROCIENTOS"
                            Case "5"
                                EnLetras = EnLetras & "QUINIENTOS"
                            Case "6"
                                EnLetras = EnLetras & "SEISCIENTOS"
                            Case "7"
                                EnLetras = EnLetras & "SETECIENTOS"
                            Case "8"
                                EnLetras = EnLetras & "OCHOCIENTOS"
                            Case "9"
                                EnLetras = EnLetras & "NOVECIENTOS"
                        End Select
                    Case 2, 5, 8
                        ' deciamos is reset for every group, so a "0" tens digit, which matches no
                        ' case below, leaves the unit digit to be spoken.
                        deciamos = "CONTINUAR"
                        Nr = Mid$(entero, posicion, 1)
                        Select Case Nr
                            Case "1"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    deciamos = "DESDE"
                                    EnLetras = EnLetras & "DIEZ"
                                End If
                                If Mid$(entero, posicion + 1, 1) = "1" Then
                                    deciamos = "DESDE"
                                    EnLetras = EnLetras & "ONCE"
                                End If
                                If Mid$(entero, posicion + 1, 1) = "2" Then
                                    deciamos = "DESDE"
                                    EnLetras = EnLetras & "DOCE"
                                End If
                                If Mid$(entero, posicion + 1, 1) = "3" Then
                                    deciamos = "DESDE"
                                    EnLetras = EnLetras & "TRECE"
                                End If
                                If Mid$(entero, posicion + 1, 1) = "4" Then
                                    deciamos = "DESDE"
                                    EnLetras = EnLetras & "CATORCE"
                                End If
                                If Mid$(entero, posicion + 1, 1) = "5" Then
                                    deciamos = "DESDE"
                                    EnLetras = EnLetras & "QUINCE"
                                End If
                                ' Unit digits 6 to 9 after a 1 produce DIECI plus the unit word.
                                ' "17" becomes DIECISIETE because ConEspacio adds no space after
                                ' DIECI.
                                If Mid$(entero, posicion + 1, 1) > "5" Then
                                    deciamos = "CONTINUAR"
                                    EnLetras = EnLetras & "DIECI"
                                End If
                            Case "2"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "VEINTE"
                                    deciamos = "DESDE"
                                Else
                                    ' "23" yields VEINTI here and TRES at the units step, giving
                                    ' VEINTITRES, since ConEspacio leaves no space after VEINTI.
                                    EnLetras = EnLetras & "VEINTI"
                                    deciamos = "CONTINUAR"
                                End If
                            Case "3"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "TREINTA"
                                    deciamos = "DESDE"
                                Else
                                    ' The space after Y comes from ConEspacio at the end of this
                                    ' iteration, so "31" becomes "TREINTA Y UN".
                                    EnLetras = EnLetras & "TREINTA Y"
                                    deciamos = "CONTINUAR"
                                End If
                            Case "4"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "CUARENTA"
                                    deciamos = "DESDE"
                                Else
                                    EnLetras = EnLetras & "CUARENTA Y"
                                    deciamos = "CONTINUAR"
                                End If
                            Case "5"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "CINCUENTA"
                                    deciamos = "DESDE"
                                Else
                                    EnLetras = EnLetras & "CINCUENTA Y"
                                    deciamos = "CONTINUAR"
                                End If
                            Case "6"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "SESENTA"
                                    deciamos = "DESDE"
                                Else
                                    EnLetras = EnLetras & "SESENTA Y"
                                    deciamos = "CONTINUAR"
                                End If
                            Case "7"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "SETENTA"
                                    deciamos = "DESDE"
                                Else
                                    EnLetras = EnLetras & "SETENTA Y"
                                    deciamos = "CONTINUAR"
                                End If
                            Case "8"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "OCHENTA"
                                    deciamos = "DESDE"
                                Else
                                    EnLetras = EnLetras & "OCHENTA Y"
                                    deciamos = "CONTINUAR"
                                End If
                            Case "9"
                                If Mid$(entero, posicion + 1, 1) = "0" Then
                                    EnLetras = EnLetras & "NOVENTA"
                                    deciamos = "DESDE"
                                Else
                                    EnLetras = EnLetras & "NOVENTA Y"
                                    deciamos = "CONTINUAR"
                                End If

                        End Select
                    Case 1, 4, 7
                        Nr = Mid$(entero, posicion, 1)
                        Select Case Nr
                            Case "1"
                                ' Unit 1 is written UN. In the thousands or millions place it is
                                ' dropped while nothing has been written yet, so "1000" reads MIL
                                ' and "1500" reads MIL QUINIENTOS. When a tens prefix is already
                                ' present, UN is kept, so "21000" gives VEINTIUN MIL.
                                If deciamos = "CONTINUAR" Then
                                    If i = 1 Then
                                        EnLetras = EnLetras & "UN"
                                    Else
                                        ' With no words written yet, the Else branch leaves
                                        ' EnLetras empty, so the later MIL or MILLON step starts
                                        ' the text itself.
                                        If Len(EnLetras) > 0 Then EnLetras = EnLetras & "UN" Else EnLetras = ""
                                    End If
                                End If
                            Case "2"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "DOS"
                                End If
                            Case "3"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "TRES"
                                End If
                            Case "4"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "CUATRO"
                                End If
                            Case "5"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "CINCO"
                                End If
                            Case "6"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "SEIS"
                                End If
                            Case "7"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "SIETE"
                                End If
                            Case "8"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "OCHO"
                                End If
                            Case "9"
                                If deciamos = "CONTINUAR" Then
                                    EnLetras = EnLetras & "NUEVE"
                                End If

                        End Select
                End Select
                ' This runs after the thousands unit digit has been handled, so MIL follows the
                ' whole thousands group, as in "45000" reading CUARENTA Y CINCO MIL.
                If i = 4 Then
                    ' When Len(entero) <= 6, MIL is always appended at i = 4. For longer amounts
                    ' it is left out when the thousands digits are all "0", as in "123000456".
                    If Val(Mid$(entero, Math.Max(1, posicion - 2), Math.Min(3, posicion))) <> 0 Or Len(entero) <= 6 Then
                        EnLetras = ConEspacio(EnLetras) & "MIL"
                    End If
                End If
                If i = 7 Then
                    ' A lone leading 1 in a seven-digit amount was skipped at the units step, so
                    ' "UN" is supplied here and "1000000" gives "UN MILLON". Any other millions
                    ' count, such as "10000000" or "21000000", takes MILLONES.
                    If Len(entero) = 7 And Mid$(entero, 1, 1) = "1" Then
                        If Len(EnLetras) = 0 Then EnLetras = "UN"
                        EnLetras = ConEspacio(EnLetras) & "MILLON"
                    Else
                        EnLetras = ConEspacio(EnLetras) & "MILLONES"
                    End If
                End If
                ' A space is added after each place so the next word starts separated. Empty text
                ' and the DIECI/VEINTI prefixes are left unchanged.
                EnLetras = ConEspacio(EnLetras)
            Next i

            If resto <> "" Then
                ' A leading "0" in entero produces no words in the loop, so CERO is put in front.
                ' "0.75" becomes "CERO CON SETENTA Y CINCO".
                If Mid$(entero, 1, 1) = "0" Then
                    EnLetras = "CERO " + EnLetras + "CON " + resto
                Else
                    ' EnLetras already ends with a space from ConEspacio, so CON follows with
                    ' exactly one space. "12.5" gives "DOCE CON CINCUENTA".
                    EnLetras = EnLetras + "CON " + resto
                End If
            Else
                ' Only an integer part that starts with "0" and produced no words, such as "0" or
                ' "000", becomes CERO.
                If Mid$(entero, 1, 1) = "0" And Len(EnLetras) = 0 Then
                    EnLetras = "CERO" + EnLetras
                Else
                End If
            End If
            ' Trim removes the trailing space that ConEspacio leaves after the last word, before
            ' moneda is added.
            EnLetras = Trim(EnLetras)
            If Len(moneda) > 0 Then
                EnLetras = EnLetras + " " + moneda
            End If
            Exit Function
        Else
            ' An out-of-range amount returns an empty string, and moneda is not appended either.
            EnLetras = ""
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' ConEspacio appends one space unless the text is empty, already ends in a space, or ends in
    ''' DIECI or VEINTI, which must join directly to the unit word that follows. Because empty text
    ''' is returned unchanged, no leading space appears before the first word.
    ''' </summary>
    Private Function ConEspacio(ByVal texto As String) As String
        If Len(texto) > 0 AndAlso Right$(texto, 1) <> " " AndAlso Right$(texto, 5) <> "DIECI" AndAlso Right$(texto, 6) <> "VEINTI" Then
            Return texto & " "
        End If
        Return texto
    End Function
End Class
