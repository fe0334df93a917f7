' Converts a numeric string into uppercase Spanish words for an amount, optionally followed by a
' currency word. The single method splits the text at the decimal point and renders the fractional
' digits by calling itself recursively. It then walks the integer digits from most to least
' significant, adding hundreds, tens and units words and the MIL, MILLON or MILLONES scale words.
' A flag carried from each tens step to the following units step decides whether the units digit
' still needs its own word. Values outside plus or minus 999,999,999 give an empty string.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class Imprimir_R
    ''' <summary>
    ''' The result is the integer in words, then " CON " and the two-digit fraction in words when
    ''' there is one, then moneda. Each word keeps a trailing space, so "21" yields "VEINTIUN ".
    ''' </summary>
    Function EnLetras(ByVal numero As String, ByVal moneda As String) As String

        ' entero and decimales start unassigned and are built by concatenation, where & treats
        ' Nothing as empty. A number with no "." therefore leaves decimales with length 0.
        Dim entero As String
        Dim decimales As String
        ' flag has two roles. While splitting, "1" means before the decimal point and "2" means
        ' after it. While building words, "2" means the tens word already named the units digit.
        Dim flag As String
        Dim pos As Integer
        Dim tres As Integer
        Dim cifras As String = ""

        flag = "1"

        ' Characters are not validated. Each character other than "." goes to entero until a point
        ' has been seen, and to decimales after that.
        For pos = 1 To Len(numero)
            If Mid(numero, pos, 1) = "." Then
                flag = "2"
            Else

                If flag = "1" Then entero = entero & Mid(numero, pos, 1) Else decimales = decimales & Mid(numero, pos, 1)

            End If
        Next


        ' A single decimal digit is tenths, so "7.5" becomes "50" and reads CINCUENTA, not CINCO.
        ' Longer fractions go to the recursive call whole and are read as an integer.
        If Len(decimales) = 1 Then decimales = decimales & "0"
        ' The recursive call passes an empty moneda, so the fraction gets no currency word, and
        ' its words replace the digits held in decimales.
        If Len(decimales) > 0 Then decimales = EnLetras(decimales, "")


        flag = "1"
        ' The range test applies Val to the whole text, fraction included, while the words come
        ' from the split digit strings.
        If ((Val(numero) >= -999999999) And (Val(numero) <= 999999999)) Then
            ' pos is the digit's place counted from the right: 1 is units, 4 is thousands units
            ' and 7 is millions units. tres is that digit's index from the left, so for "345" the
            ' places 3, 2, 1 map to indexes 1, 2, 3.
            For pos = Len(entero) To 1 Step -1

                tres = Len(entero) - (pos - 1)

                Select Case pos
                    ' These are the hundreds places of each group. A "1" reads CIEN only when the
                    ' next two digits are "00", as in "100"; a "0" adds nothing.
                    Case 3, 6, 9
                        Select Case Mid(entero, tres, 1)
                            Case "1"
                                If Mid(entero, tres + 1, 1) = "0" And Mid(entero, tres + 2, 1) = "0" Then
                                    cifras = cifras & "CIEN "
                                Else
                                    cifras = cifras & "CIENTO "
                                End If
                            Case "2"
                                cifras = cifras & "DOSCIENTOS "
                            Case "3"
                                cifras = cifras & "TRESCIENTOS "
                            Case "4"
                                cifras = cifras & "CUATROCIENTOS "
                            Case "5"
                                cifras = cifras & "QUINIENTOS "
                            Case "6"
                                cifras = cifras & "SEISCIENTOS "
                            Case "7"
                                cifras = cifras & "SETECIENTOS "
                            Case "8"
                                cifras = cifras & "OCHOCIENTOS "
                            Case "9"
                                cifras = cifras & "NOVECIENTOS "
                        End Select

                    ' Tens words that fully name the pair, such as DIEZ to QUINCE, VEINTE or
                    ' TREINTA, set flag to "2" so the units digit is skipped: "115" gives CIENTO
                    ' QUINCE. The prefixes DIECI and VEINTI and the "Y" forms set flag to "1" so a
                    ' units word follows: "17" gives DIECISIETE. A tens digit of "0" matches no
                    ' case and leaves flag at "1".
                    Case 2, 5, 8
                        Select Case Mid(entero, tres, 1)
                            Case "1"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    flag = "2"
                                    cifras = cifras & "DIEZ "
                                End If
                                If Mid(entero, tres + 1, 1) = "1" Then
                                    flag = "2"
                                    cifras = cifras & "ONCE "
                                End If
                                If Mid(entero, tres + 1, 1) = "2" Then
                                    flag = "2"
                                    cifras = cifras & "DOCE "
                                End If
                                If Mid(entero, tres + 1, 1) = "3" Then
                                    flag = "2"
                                    cifras = cifras & "TRECE "
                                End If
                                If Mid(entero, tres + 1, 1) = "4" Then
                                    flag = "2"
                                    cifras = cifras & "CATORCE "
                                End If
                                If Mid(entero, tres + 1, 1) = "5" Then
                                    flag = "2"
                                    cifras = cifras & "QUINCE "
                                End If
                                ' This compares one-character strings, so only "6" to "9" reach
                                ' this branch once the equality tests above have failed.
                                If Mid(entero, tres + 1, 1) > "5" Then
                                    flag = "1"
                                    cifras = cifras & "DIECI"
                                End If
                            Case "2"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "VEINTE "
                                    flag = "2"
                                Else
                                    cifras = cifras & "VEINTI"
                                    flag = "1"
                                End If
                            Case "3"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "TREINTA "
                                    flag = "2"
                                Else
                                    cifras = cifras & "TREINTA Y "
                                    flag = "1"
                                End If
                            Case "4"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "CUARENTA "
                                    flag = "2"
                                Else
                                    cifras = cifras & "CUARENTA Y "
                                    flag = "1"
                                End If
                            Case "5"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "CINCUENTA "
                                    flag = "2"
                                Else
                                    cifras = cifras & "CINCUENTA Y "
                                    flag = "1"
                                End If
                            Case "6"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "SESENTA "
                                    flag = "2"
                                Else
                                    cifras = cifras & "SESENTA Y "
                                    flag = "1"
                                End If
                            Case "7"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "SETENTA "
                                    flag = "2"
                                Else
                                    cifras = cifras & "SETENTA Y "
                                    flag = "1"
                                End If
                            Case "8"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "OCHENTA "
                                    flag = "2"
                                Else
                                    cifras = cifras & "OCHENTA Y "
                                    flag = "1"
                                End If
                            Case "9"
                                If Mid(entero, tres + 1, 1) = "0" Then
                                    cifras = cifras & "NOVENTA "
                                    flag = "2"
                                Else
                                    cifras = cifras & "NOVENTA Y "
                                    flag = "1"
                                End If
                        End Select

                    ' These are the units places of each group. A "1" reads UN in the last place
                    ' or after earlier words. It is dropped when it leads a thousands or millions
                    ' group with nothing before it, so "1500" gives MIL QUINIENTOS while "21000"
                    ' gives VEINTIUN MIL.
                    Case 1, 4, 7
                        Select Case Mid(entero, tres, 1)
                            Case "1"
                                If flag = "1" Then
                                    If pos = 1 Then
                                        cifras = cifras & "UN "
                                    Else
                                        If Len(cifras) > 0 Then
                                            cifras = cifras & "UN "
                                        Else
                                            cifras = ""
                                        End If
                                    End If
                                End If
                            Case "2"
                                If flag = "1" Then cifras = cifras & "DOS "
                            Case "3"
                                If flag = "1" Then cifras = cifras & "TRES "
                            Case "4"
                                If flag = "1" Then cifras = cifras & "CUATRO "
                            Case "5"
                                If flag = "1" Then cifras = cifras & "CINCO "
                            Case "6"
                                If flag = "1" Then cifras = cifras & "SEIS "
                            Case "7"
                                If flag = "1" Then cifras = cifras & "SIETE "
                            Case "8"
                                If flag = "1" Then cifras = cifras & "OCHO "
                            Case "9"
                                If flag = "1" Then cifras = cifras & "NUEVE "
                        End Select
                        ' Resetting flag after every units digit stops a tens-word suppression
                        ' from reaching the next group.
                        flag = "1"

                End Select

                ' The Mid call reads up to three digits ending at tres, which is the whole
                ' thousands group. In "2000000", tres is 4, so Mid(entero, 2, 3) returns "000".
                If pos = 4 Then
                    ' This tests the thousands digits, plus the total length. For example, "5000"
                    ' gets MIL but "1000000" does not.
                    If Val(Mid(entero, Math.Max(1, tres - 2), Math.Min(3, tres))) <> 0 Or Len(entero) <= 6 Then cifras = cifras & "MIL "
                End If

                If pos = 7 Then
                    ' Only a seven-digit number starting with "1" takes the singular. Its leading
                    ' "1" was dropped by the units step, so "UN " is restored when nothing else
                    ' was built. Eight- and nine-digit numbers take MILLONES.
                    If Len(entero) = 7 And Mid(entero, 1, 1) = "1" Then

                        If Len(cifras) = 0 Then cifras = "UN "
                        cifras = cifras & "MILLON "

                    Else
                        cifras = cifras & "MILLONES "
                    End If
                End If
            Next
            ' When the integer starts with "0", CERO is placed before the (empty) integer words.
            ' For example, "0.5" joins "CERO ", "", " CON " and "CINCUENTA " from the recursive
            ' call.
            If decimales <> "" Then
                If Mid(entero, 1, 1) = "0" Then
                    EnLetras = "CERO " + cifras + " CON " + decimales
                Else
                    EnLetras = cifras + " CON " + decimales
                End If
            Else
                ' Without a fraction, CERO appears only when the first digit is "0" and no words
                ' were built, as for "0".
                If Mid(entero, 1, 1) = "0" And cifras = "" Then
                    EnLetras = "CERO " + cifras
                Else
                    EnLetras = cifras
                End If

            End If
            ' The currency word follows after one space. The out-of-range branch below returns ""
            ' with no currency at all.
            If Len(moneda) > 0 Then EnLetras = EnLetras + " " + moneda
        Else
            EnLetras = ""
        End If
    End Function

End Class
