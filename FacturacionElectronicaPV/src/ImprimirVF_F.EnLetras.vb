' Converts a numeric string into uppercase Spanish words for an amount, optionally followed by a
' currency word. EnLetras splits the text at the decimal point and converts the decimal digits by
' calling itself. It then walks the integer digits from the highest place value down to the units,
' appending words for hundreds, tens and units and inserting MIL or MILLON/MILLONES at the group
' boundaries. A string flag carried from the tens step to the units step tells it whether the tens
' word already spoke the unit. Values outside plus or minus 999999999 give an empty string.
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports Microsoft.Reporting.WinForms

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Returns the words for numero with moneda appended after a space when moneda is not empty,
    ''' with spacing kept as built. For example, "1000" with no currency gives "MIL " and "21.5"
    ''' gives "VEINTIUNO CON CINCUENTA ".
    ''' </summary>
    Function EnLetras(ByVal numero As String, ByVal moneda As String) As String
        Dim Num_letra As String = ""
        Dim decimales As String
        Dim enteros As String
        Dim bloque As Integer
        ' flag is set once a "." is seen so that later digits go to decimales. After the split it
        ' is reused to mark that the tens word already includes the units digit. Every "." sets
        ' it, so dots are copied into neither part.
        Dim flag As String = "FALSE"
        Dim i As Integer
        Dim digito As String
        Dim l As Integer

        l = Len(numero)
        ' Characters are copied unchanged, so a leading "-" ends up in enteros. It matches no
        ' digit case below and adds no word.
        For i = 1 To l
            digito = Mid(numero, i, 1)
            If (digito = ".") Then
                flag = "TRUE"
            Else
                If (flag = "FALSE") Then
                    enteros = enteros & Mid(numero, i, 1)
                Else
                    decimales = decimales & Mid(numero, i, 1)
                End If
            End If
        Next
        'Para los dos últimos decimales

        If (Len(decimales) = 1) Then
            ' A single decimal digit is a tenth, so ".5" is padded to "50" and reads CINCUENTA
            ' rather than CINCO.
            decimales = decimales & "0"
        End If
        If (Len(decimales) > 0) Then
            ' The decimal part is converted by a recursive call with no currency, so "05" reads
            ' "CINCO" and "00" reads "CERO ". A decimal part longer than nine digits fails the
            ' range test inside that call and becomes empty, so no CON part is added.
            decimales = EnLetras(decimales, "")
        End If
        flag = "FALSE"
        ' The range test runs Val on the whole text, sign and fraction included, so "999999999.5"
        ' already fails and falls through to the empty result at the end.
        If (Val(numero) >= -999999999 And Val(numero) <= 999999999) Then
            ' i is the digit's place counted from the right (1 units, 2 tens, 3 hundreds, 4
            ' thousands and so on). This lets each Case below handle the same role in every
            ' three-digit group.
            For i = Len(enteros) To 1 Step -1
                ' bloque turns that place into a position from the left for Mid. For enteros
                ' "345", i=3 gives bloque 1 ("3") and i=1 gives bloque 3 ("5").
                bloque = Len(enteros) - (i - 1)
                Select Case i
                    Case 3, 6, 9
                        'conversion de los cientos
                        Select Case Mid(enteros, bloque, 1)
                            Case "1"
                                ' Only an exact 100 within the group reads CIEN; 101 to 199 read
                                ' CIENTO followed by the rest. A digit 0 in any place appends
                                ' nothing.
                                If (Mid(enteros, bloque + 1, 1) = "0") And (Mid(enteros, bloque + 2, 1) = "0") Then
                                    Num_letra = Num_letra & "CIEN "
                                Else
                                    Num_letra = Num_letra & "CIENTO "
                                End If
                            Case "2"
                                Num_letra = Num_letra & "DOSCIENTOS "
                            Case "3"
                                Num_letra = Num_letra & "TRESCIENTOS "
                            Case "4"
                                Num_letra = Num_letra & "CUATROCIENTOS "
                            Case "5"
                                Num_letra = Num_letra & "QUINIENTOS "
                            Case "6"
                                Num_letra = Num_letra & "SEISCIENTOS "
                            Case "7"
                                Num_letra = Num_letra & "SETECIENTOS "
                            Case "8"
                                Num_letra = Num_letra & "OCHOCIENTOS "
                            Case "9"
                                Num_letra = Num_letra & "NOVECIENTOS "
                        End Select
                    Case 2, 5, 8
                        'Conversion de las Decenas
                        Select Case Mid(enteros, bloque, 1)
                            Case "1"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    ' DIEZ through QUINCE already name the units, so flag TRUE
                                    ' makes the units step skip its digit.
                                    flag = "TRUE"
                                    Num_letra = Num_letra & "DIEZ "
                                End If
                                If (Mid(enteros, bloque + 1, 1) = "1") Then
                                    flag = "TRUE"
                                    Num_letra = Num_letra & "ONCE "
                                End If
                                If (Mid(enteros, bloque + 1, 1) = "2") Then
                                    flag = "TRUE"
                                    Num_letra = Num_letra & "DOCE "
                                End If
                                If (Mid(enteros, bloque + 1, 1) = "3") Then
                                    flag = "TRUE"
                                    Num_letra = Num_letra & "TRECE "
                                End If
                                If (Mid(enteros, bloque + 1, 1) = "4") Then
                                    flag = "TRUE"
                                    Num_letra = Num_letra & "CATORCE "
                                End If
                                If (Mid(enteros, bloque + 1, 1) = "5") Then
                                    flag = "TRUE"
                                    Num_letra = Num_letra & "QUINCE "
                                End If
                                ' String comparison of single digits puts "6" to "9" above "5". So
                                ' 16 to 19 are built as DIECI plus the units word, as in
                                ' DIECISIETE.
                                If (Mid(enteros, bloque + 1, 1) > "5") Then
                                    flag = "FALSE"
                                    Num_letra = Num_letra & "DIECI"
                                End If
                            Case "2"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "VEINTE "
                                    flag = "TRUE"
                                Else
                                    ' VEINTI joins directly to the unit word, giving VEINTITRES,
                                    ' while 31 to 99 put "Y " between tens and units.
                                    Num_letra = Num_letra & "VEINTI"
                                    flag = "FALSE"
                                End If
                            Case "3"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "TREINTA "
                                    flag = "TRUE"
                                Else
                                    Num_letra = Num_letra & "TREINTA Y "
                                    flag = "FALSE"
                                End If
                            Case "4"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "CUARENTA "
                                    flag = "TRUE"
                                Else
                                    Num_letra = Num_letra & "CUARENTA Y "
                                    flag = "FALSE"
                                End If
                            Case "5"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "CINCUENTA "
                                    flag = "TRUE"
                                Else
                                    Num_letra = Num_letra & "CINCUENTA Y "
                                    flag = "FALSE"
                                End If
                            Case "6"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "SESENTA "
                                    flag = "TRUE"
                                Else
                                    Num_letra = Num_letra & "SESENTA Y "
                                    flag = "FALSE"
                                End If
                            Case "7"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "SETENTA "
                                    flag = "TRUE"
                                Else
                                    Num_letra = Num_letra & "SETENTA Y "
                                    flag = "FALSE"
                                End If
                            Case "8"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "OCHENTA "
                                    flag = "TRUE"
                                Else
                                    Num_letra = Num_letra & "OCHENTA Y "
                                    flag = "FALSE"
                                End If
                            Case "9"
                                If (Mid(enteros, bloque + 1, 1) = "0") Then
                                    Num_letra = Num_letra & "NOVENTA "
                                    flag = "TRUE"
                                Else
                                    Num_letra = Num_letra & "NOVENTA Y "
                                    flag = "FALSE"
                                End If
                        End Select
                    Case 1, 4, 7
                        'conversion de las unidades
                        Select Case Mid(enteros, bloque, 1)
                            Case "1"
                                ' A 1 after VEINTI, DIECI or "Y " still needs its word, so only
                                ' the flag decides whether it is written.
                                If (flag = "FALSE") Then
                                    If (i = 1) Then
                                        Num_letra = Num_letra & "UNO"
                                    Else
                                        ' In the units place a 1 always reads UNO. In the
                                        ' thousands or millions place, a 1 with nothing before it
                                        ' writes nothing, so "1000" reads "MIL" rather than "UNO
                                        ' MIL"; the millions step supplies UNO itself.
                                        If (Len(Num_letra) > 0) Then
                                            Num_letra = Num_letra & "UNO"
                                        Else
                                            Num_letra = ""
                                        End If
                                    End If
                                End If
                            Case "2"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "DOS"
                                End If
                            Case "3"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "TRES"
                                End If
                            Case "4"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "CUATRO"
                                End If
                            Case "5"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "CINCO"
                                End If
                            Case "6"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "SEIS"
                                End If
                            Case "7"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "SIETE"
                                End If
                            Case "8"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "OCHO"
                                End If
                            Case "9"
                                If (flag = "FALSE") Then
                                    Num_letra = Num_letra & "NUEVE"
                                End If
                        End Select
                        ' Cleared after every units digit so that the next group's tens step
                        ' starts fresh.
                        flag = "FALSE"
                End Select

                If (i = 4) Then 'si son miles incluye la palabra mil
                    ' MIL is always added when enteros has six digits or fewer. With more
                    ' digits it is left out only when the thousands digits are all "0", so
                    ' "200000000" reads "DOSCIENTOS MILLONES".
                    If (Val(Mid(enteros, Math.Max(1, bloque - 2), Math.Min(3, bloque))) <> 0 Or Len(enteros) <= 6) Then
                        ' RTrim and LTrim leave one space before MIL and avoid a leading space
                        ' when nothing came before it, as in "1000".
                        Num_letra = LTrim(RTrim(Num_letra) & " MIL ")
                    End If
                End If
                If (i = 7) Then 'si son millones incluye la palabra millones
                    ' The singular applies only to a seven-digit value starting with 1. The units
                    ' step left Num_letra empty there, so UNO is supplied here, giving "UNO MILLON
                    ' ". Other millions, such as "21000000", take MILLONES.
                    If (Len(enteros) = 7 And Mid(enteros, 1, 1) = "1") Then
                        If (Len(Num_letra) = 0) Then
                            Num_letra = "UNO"
                        End If
                        Num_letra = Num_letra & " MILLON "
                    Else
                        Num_letra = Num_letra & " MILLONES "
                    End If
                End If
            Next
            ' The decimal words follow CON. When the integer part produced no words, as in "0.25",
            ' CERO is put in front, giving "CERO  CON VEINTICINCO".
            If (decimales <> "") Then
                'Si solo es un decimal
                If (Len(Num_letra) = 0) Then
                    Num_letra = "CERO " & Num_letra & " CON " & decimales
                Else
                    Num_letra = Num_letra & " CON " & decimales
                End If
            Else
                ' An integer part of all zeros, or an empty one such as ".", reads "CERO ".
                If (Len(Num_letra) = 0) Then
                    Num_letra = "CERO " & Num_letra
                Else
                End If
            End If

            ' moneda is added only here, so the recursive call for the decimals never repeats the
            ' currency.
            If (Len(moneda) > 0) Then
                Num_letra = Num_letra & " " & moneda
            End If
            Return Num_letra
        End If

        ' Reached only when the range test above fails.
        Return ""

    End Function

End Class
