' Builds fixed-width text rows for printing invoice lines by padding with spaces, so that a
' description, an optional code column and a right-aligned value together fill a given width.
' PadBoth_ and PadFront share one shape. Each first pads the code and value columns to minimum
' widths and derives the room left for the description. It then pads, truncates, or wraps that
' description into CRLF-separated rows through PonerEnRenglones, with the code columns on the last
' row. PadFront also reads MultiplicadorCaracteresFactura to choose its value column width, while
' PadImporte and AlinearDerecha right-align a single value after a label.
Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Read here only by PadFront: when it is zero, the value column there is 10 characters wide
    ''' instead of 12.
    ''' </summary>
    Dim MultiplicadorCaracteresFactura As Integer

    Private Function PadBoth_(ByVal bMostrarCodigo As Boolean, ByVal Width As Integer, ByVal PadChar As String, texto As String, CodigoProducto As String, CodigoPlanta As String, ByVal escribirCodigoPlanta As Boolean) As String

        Dim Result As String = ""

        While Len(CodigoPlanta) < 7

            CodigoPlanta = " " + CodigoPlanta

        End While
        While Len(PadChar) < 2

            PadChar = PadChar + " "

        End While
        If Not escribirCodigoPlanta Then

            CodigoProducto = ""
        Else

            While Len(CodigoProducto) < 6

                CodigoProducto = " " + CodigoProducto

            End While
            CodigoProducto = CodigoProducto + " "
        End If

        ' Room left for the description. Example: Width 40 with PadChar padded to 2, CodigoPlanta
        ' to 7, CodigoProducto to 7 (6 plus a space) and the single space written before
        ' CodigoPlanta gives 40 - 17 = 23, so a padded row comes out exactly 40 long.
        Dim SizeOfText As Integer = Width - (Len(CodigoPlanta) + Len(PadChar) + Len(CodigoProducto) + 1)

        ' Uses >= rather than >, so text exactly SizeOfText long also goes to the truncating path.
        ' That path keeps SizeOfText - 1 characters plus a trailing space, preserving the same
        ' total width.
        If Len(texto) >= SizeOfText Then

            If bMostrarCodigo Then

                Dim padNeeded As Integer = Width - Len(PadChar)
                ' Wrapping uses the full width minus the prefix, and the code columns are appended
                ' only after the last wrapped row.
                Dim arreglotexto As String() = PonerEnRenglones(padNeeded, texto).Split(New String() {vbCrLf}, StringSplitOptions.None)

                For X = 0 To arreglotexto.Length - 1

                    Dim linea As String = arreglotexto(X).Replace(vbCrLf, "")

                    If X = 0 Then

                        Result = Result + PadChar + linea + "" + vbCrLf

                        ' A single wrapped row leaves no place for the codes, so an extra blank
                        ' row of SizeOfText spaces is added to carry them.
                        If X = arreglotexto.Length - 1 Then

                            linea = ""

                            While linea.Length < SizeOfText

                                linea = linea + " "

                            End While

                            Result = Result + " " + linea + CodigoProducto + CodigoPlanta

                        End If

                    Else

                        ' A row wider than the description column cannot share a line with the
                        ' codes, so it is written alone. When it is the last row, it is followed
                        ' by a blank row carrying the codes.
                        If linea.Length > SizeOfText Then

                            Result = Result + "" + linea + "" + vbCrLf

                            If X = arreglotexto.Length - 1 Then

                                linea = ""

                                While linea.Length < SizeOfText

                                    linea = linea + " "

                                End While

                                Result = Result + " " + linea + CodigoProducto + CodigoPlanta

                            End If

                        Else

                            While linea.Length < SizeOfText

                                linea = linea + " "

                            End While

                            Result = Result + " " + linea + CodigoProducto + CodigoPlanta

                        End If
                    End If

                Next

            Else

                texto = Mid(texto, 1, SizeOfText - 1) + " "

                Result = PadChar + texto + CodigoProducto + " " + CodigoPlanta

            End If

        Else

            While Len(texto) < SizeOfText

                texto = texto + " "

            End While
            Result = PadChar + texto + CodigoProducto + " " + CodigoPlanta

        End If

        Return Result

    End Function

    Private Function PadFront(ByVal bMostrarCodigo As Boolean, ByVal Width As Integer, ByVal PadChar As String, texto As String, CompletadoDeEspacios As String, CodigoPlanta As String, ByVal escribirCodigoPlanta As Boolean) As String

        Dim Result As String = ""

        Dim AnchoPrint As Integer = 12

        ' Example: with the field at 0 the value column is 10 wide, and with PadChar padded to 3
        ' and CompletadoDeEspacios to 9, Width 40 leaves 40 - 22 = 18 for the text. Unlike
        ' PadBoth_, no separator space is subtracted.
        If MultiplicadorCaracteresFactura = 0 Then

            AnchoPrint = 10

        End If

        While Len(CodigoPlanta) < AnchoPrint

            CodigoPlanta = " " + CodigoPlanta

        End While
        While Len(PadChar) < 3

            PadChar = PadChar + " "

        End While
        If Not escribirCodigoPlanta Then

            CompletadoDeEspacios = ""
        Else

            While Len(CompletadoDeEspacios) < 9

                CompletadoDeEspacios = " " + CompletadoDeEspacios

            End While
        End If

        Dim SizeOfText As Integer = Width - (Len(CodigoPlanta) + Len(PadChar) + Len(CompletadoDeEspacios))

        ' Uses a strict >, so text of exactly SizeOfText characters stays whole in the padding
        ' path.
        If Len(texto) > SizeOfText Then

            If Not bMostrarCodigo Then

                ' Keeps exactly SizeOfText characters with no trailing space, which is also how
                ' the row reaches Width.
                texto = Mid(texto, 1, SizeOfText)

                Result = PadChar + texto + CompletadoDeEspacios + CodigoPlanta

            Else

                Dim padNeeded As Integer = Width - Len(PadChar)
                Dim arreglotexto As String() = PonerEnRenglones(padNeeded, texto).Split(New String() {vbCrLf}, StringSplitOptions.None)

                For X = 0 To arreglotexto.Length - 1

                    Dim linea As String = arreglotexto(X).Replace(vbCrLf, "")

                    If X = 0 Then

                        Result = Result + PadChar + linea + "" + vbCrLf

                        If X = arreglotexto.Length - 1 Then

                            linea = ""

                            While linea.Length < SizeOfText

                                linea = linea + " "

                            End While

                            ' Continuation and code rows start with eleven spaces instead of the
                            ' prefix.
                            Result = Result + "           " + linea + CompletadoDeEspacios + CodigoPlanta

                        End If

                    Else


                        If linea.Length > SizeOfText Then

                            Result = Result + "           " + linea + "" + vbCrLf

                            If X = arreglotexto.Length - 1 Then

                                linea = ""

                                While linea.Length < SizeOfText

                                    linea = linea + " "

                                End While

                                Result = Result + "           " + linea + CompletadoDeEspacios + CodigoPlanta

                            End If

                        Else

                            While linea.Length < SizeOfText

                                linea = linea + " "

                            End While

                            Result = Result + "           " + linea + CompletadoDeEspacios + CodigoPlanta

                        End If
                    End If

                Next

            End If

        Else

            While texto.Length < SizeOfText

                texto = texto + " "

            End While
            Result = PadChar + texto + CompletadoDeEspacios + CodigoPlanta


        End If

        Return Result

    End Function

    Private Function PadImporte(importe As String, texto As String) As Object

        ' An amount longer than 13 characters is kept whole, so the row widens rather than being
        ' cut.
        While Len(importe) < 13

            importe = " " + importe

        End While
        Return texto + " " + importe
    End Function

    Private Function AlinearDerecha(ByVal Width As Integer, texto As String, valor As String) As String

        ' If texto alone already reaches Width, valor is appended unpadded. Example: Width 20 with
        ' texto "Total:" (6) and valor "15.00" (5) adds 9 leading spaces, giving 20 characters in
        ' all.
        While Len(valor) < Width - Len(texto)

            valor = " " + valor

        End While
        Return texto + valor
    End Function

End Class
