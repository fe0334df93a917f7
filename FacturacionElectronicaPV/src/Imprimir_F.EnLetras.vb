' Spells a decimal amount given as text in uppercase Spanish words, with an optional currency word
' at the end. EnLetras first splits the text at the decimal point. It turns the fraction into
' words by calling itself on the two-digit cents value, then walks the integer digits from the
' most significant one, choosing each word by the digit's place value. A string flag carried
' between digits records whether a tens word already covers the units digit, and it is reset after
' each MIL or MILLON group. Amounts whose Val falls outside plus or minus 999999999 yield an empty
' string.
Partial Public Class Imprimir_F

    ''' <summary>
    ''' Each word carries its own trailing space, so the result usually ends in a space and can hold
    ''' doubled spaces; for example "25.5" with an empty moneda returns "VEINTICINCO CON CINCUENTA
    ''' ".
    ''' </summary>
    Public Function EnLetras(ByVal numero As String, ByVal moneda As String) As String
        Dim Centimos As String
        Dim Entero As String

        Dim iContador As Integer
        Dim Cadena As String
        Dim Letra As String
        Dim lonNumero As Integer
        Dim sCten As String

        ' Letra first acts as the split state: "dEntrada" while reading the integer part,
        ' "dSalida" once a "." is seen, after which every non-point character goes to Centimos.
        Centimos = "" : Entero = ""
        Letra = "dEntrada" : Cadena = ""

        lonNumero = Len(numero)
        iContador = 1
        Do While iContador <= lonNumero

            sCten = Mid(numero, iContador, 1)

            If sCten = "." Then
                Letra = "dSalida"
            Else
                If Letra = "dEntrada" Then
                    Entero = Entero & Mid(numero, iContador, 1)
                Else
                    Centimos = Centimos & Mid(numero, iContador, 1)
                End If
            End If
            iContador = iContador + 1
        Loop

        ' A single fraction digit is a tenth, so "5" becomes "50" and reads as CINCUENTA; two or
        ' more digits are kept as typed, so "05" reads as CINCO.
        If Len(Centimos) = 1 Then
            Centimos = Centimos & "0"
        End If

        If Len(Centimos) > 0 Then
            ' The recursive call passes an empty moneda so no currency word lands between the
            ' cents and CON.
            Centimos = EnLetras(Centimos, "")
        End If

        ' From here Letra is the units flag: "dEntrada" lets the units digit add its word,
        ' "dSalida" means the tens word (DIEZ to QUINCE, VEINTE or a round ten) already names the
        ' whole pair.
        Letra = "dEntrada"

        ' Val reads the leading numeric part of the whole text, fraction included; the place cases
        ' below cover up to nine integer digits.
        If (Val(numero) >= -999999999 And Val(numero) <= 999999999) Then


            ' iContador is the digit's place counted from the right (1 units, 4 thousands units, 7
            ' millions units) and x is the same digit's position from the left, so Mid(Entero, x +
            ' 1, 1) is the next lower digit. Characters other than 1 to 9, such as 0 or a minus
            ' sign, match no case and add no word.
            iContador = Len(Entero)
            Do While iContador >= 1
                Dim x As Integer
                x = Len(Entero) - iContador + 1
                Select Case iContador
                    Case 3, 6, 9
                        Select Case Mid(Entero, x, 1)
                            Case "1"
                                ' CIEN is used only when both lower digits are "0"; otherwise
                                ' CIENTO leaves room for the rest of the group.
                                If ((Mid(Entero, x + 1, 1) = "0") And (Mid(Entero, x + 2, 1) = "0")) Then
                                    Cadena = Cadena & "CIEN"
                                Else
                                    Cadena = Cadena & "CIENTO"
                                End If
                            Case "2"
                                Cadena = Cadena & "DOSCIENTOS"
                            Case "3"
                                Cadena = Cadena & "TRESCIENTOS"
                            Case "4"
                                Cadena = Cadena & "CUATROCIENTOS"
                            Case "5"
                                Cadena = Cadena & "QUINIENTOS"
                            Case "6"
                                Cadena = Cadena & "SEISCIENTOS"
                            Case "7"
                                Cadena = Cadena & "SETECIENTOS"
                            Case "8"
                                Cadena = Cadena & "OCHOCIENTOS"
                            Case "9"
                                Cadena = Cadena & "NOVECIENTOS"
                        End Select

                    Case 2, 5, 8
                        Select Case Mid(Entero, x, 1)
                            Case "1"
                                ' For a tens digit of 1 the next digit picks a complete word from
                                ' DIEZ to QUINCE, so Letra becomes "dSalida" to skip the units
                                ' word; digits 6 to 9 (a string compare against "5") give the
                                ' prefix DIECI that the units word completes, as DIECI plus SIETE.
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "DIEZ "
                                End If
                                If Mid(Entero, x + 1, 1) = "1" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "ONCE "
                                End If
                                If Mid(Entero, x + 1, 1) = "2" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "DOCE "
                                End If
                                If Mid(Entero, x + 1, 1) = "3" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "TRECE "
                                End If
                                If Mid(Entero, x + 1, 1) = "4" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "CATORCE "
                                End If
                                If Mid(Entero, x + 1, 1) = "5" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "QUINCE "
                                End If
                                If Mid(Entero, x + 1, 1) > "5" Then
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "DIECI"
                                End If
                            Case "2"
                                ' Each tens digit from 2 to 9 gives a complete round ten when the
                                ' units digit is "0", or else a prefix (VEINTI, or the ten
                                ' followed by Y) that leaves Letra at "dEntrada" so the units word
                                ' follows.
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "VEINTE "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "VEINTI"
                                End If
                            Case "3"
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "TREINTA "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "TREINTA Y "
                                End If
                            Case "4"
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "CUARENTA "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "CUARENTA Y "
                                End If
                            Case "5"
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "CINCUENTA "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "CINCUENTA Y "
                                End If
                            Case "6"
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "SESENTA "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "SESENTA Y "
                                End If
                            Case "7"
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "SETENTA "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "SETENTA Y "
                                End If
                            Case "8"
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "OCHENTA "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "OCHENTA Y "
                                End If
                            Case "9"
                                If Mid(Entero, x + 1, 1) = "0" Then
                                    Letra = "dSalida"
                                    Cadena = Cadena & "NOVENTA "
                                Else
                                    Letra = "dEntrada"
                                    Cadena = Cadena & "NOVENTA Y "
                                End If
                        End Select

                    Case 1, 4, 7

                        Select Case Mid(Entero, x, 1)
                            Case "1"
                                ' A 1 in the thousands or millions place adds nothing when no word
                                ' precedes it, so 1000 reads with MIL alone rather than UN MIL;
                                ' the single-million case gets its UN back below. After a tens
                                ' prefix it gives UN, so 21000000 becomes "VEINTIUN MILLONES ".
                                If Letra = "dEntrada" Then
                                    If iContador = 1 Then
                                        Cadena = Cadena & "UN "
                                    Else
                                        If Len(Cadena) > 0 Then
                                            Cadena = Cadena & "UN "
                                        Else
                                            Cadena = ""
                                        End If
                                    End If
                                End If
                            Case "2"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "DOS "
                                End If
                            Case "3"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "TRES "
                                End If
                            Case "4"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "CUATRO "
                                End If
                            Case "5"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "CINCO "
                                End If
                            Case "6"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "SEIS "
                                End If
                            Case "7"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "SIETE "
                                End If
                            Case "8"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "OCHO "
                                End If
                            Case "9"
                                If Letra = "dEntrada" Then
                                    Cadena = Cadena & "NUEVE "
                                End If
                        End Select
                End Select

                If iContador = 4 Then

                    ' MIL is appended when the thousands digits are not all 0, and always for up
                    ' to six digits, so 5000000 reads without MIL.
                    If Val(Mid(Entero, Math.Max(1, x - 2), Math.Min(3, x))) <> 0 Or Len(Entero) <= 6 Then

                        Cadena = Cadena & " MIL "

                    End If

                    ' Resetting the flag keeps a tens word in the thousands from silencing the
                    ' final units digit; for "10005", DIEZ sets "dSalida", yet CINCO is still
                    ' appended after MIL.
                    Letra = "dEntrada"

                End If

                If iContador = 7 Then

                    ' Only a seven-digit amount starting with 1 is a single million; "1000000"
                    ' reaches here with Cadena empty, gets "UN " and ends as "UN MILLON ", since
                    ' the all-zero thousands slice adds no MIL.
                    If (Len(Entero) = 7 And Mid(Entero, 1, 1) = "1") Then

                        If Len(Cadena) = 0 Then
                            Cadena = "UN "
                        End If

                        Cadena = Cadena & "MILLON "
                    Else
                        Cadena = Cadena & "MILLONES "

                    End If

                    ' Reset for the same reason as after MIL, so the thousands units digit is not
                    ' suppressed by a tens word in the millions.
                    Letra = "dEntrada"

                End If

                iContador = iContador - 1
            Loop

            ' CERO is prefixed only when the integer text starts with "0"; "0.05" gives "CERO CON
            ' CINCO ". With no integer digits, as for ".5", no CERO is added and the result starts
            ' with CON.
            If Centimos <> "" Then

                If Mid(Entero, 1, 1) = "0" Then
                    Cadena = "CERO " & Cadena & "CON " & Centimos
                Else
                    Cadena = Cadena & "CON " & Centimos
                End If

            Else

                ' Without cents, CERO is used only when the integer text starts with "0" and
                ' produced no words, so "0" reads as "CERO ".
                If Mid(Entero, 1, 1) = "0" And Cadena = "" Then
                    Cadena = "CERO " & Cadena
                Else

                End If

            End If

            ' moneda follows after a space; an empty moneda, as in the recursive cents call, adds
            ' nothing.
            If Len(moneda) > 0 Then
                Cadena = Cadena & " " & moneda
            End If

            Return Cadena

        Else
            Return ""
        End If

    End Function

End Class
