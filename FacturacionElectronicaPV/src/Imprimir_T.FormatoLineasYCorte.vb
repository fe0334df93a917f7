' Builds fixed-width text rows for a ticket printer and sends a paper-cut sequence as raw
' characters. s1 makes a line labelled PV, P: and T:, and spp makes a row of four columns whose
' free-text column gets whatever width the others leave. Both widen fields with space-padding
' loops, so fields are never shortened except the free-text one. spp reads the shared fuenteTama
' field. CortarTicket does not use the formatters and writes straight to the named printer.
Partial Public Class Imprimir_T

    ''' <summary>
    ''' spp reads this to size its last column: zero, the Integer default, gives 14 characters and
    ''' any other value gives 16.
    ''' </summary>
    Dim fuenteTama As Integer

    Private Function s1(ByVal x1 As Integer, ByVal s2 As String, ByVal S3 As String, ByVal s4 As String) As String

        Do While Len(s4) < 10
            s4 = " " & s4
        Loop
        Do While Len(S3) < 9
            S3 = " " & S3
        Loop

        ' Twenty characters are reserved for the other padded fields, so the text column takes the
        ' rest. With x1 = 40 it is 20 wide, and the whole line is x1 + 13 characters when S3 and
        ' s4 fit their widths.
        Dim largo As Integer = x1 - 20
        If Len(s2) < largo Then
            Do While Len(s2) < largo
                s2 = s2 & " "
            Loop
        Else
            s2 = Mid(s2, 1, largo)
        End If

        s1 = "PV - " & s2 & " P: " & S3 & " T: " & s4 & " "
    End Function

    Private Function spp(ByVal mostrar As Boolean, ByVal x1 As Integer, ByVal f As String, ByVal g As String, ByVal k As String, ByVal l As String, ByVal n As Boolean, Optional ByVal mostrardir As Boolean = False) As String
        Dim st As String = ""
        Dim y As Integer = 16
        If fuenteTama = 0 Then
            y = 14
        End If
        Do While Len(l) < y
            l = " " & l
        Loop
        Do While Len(f) < 3
            f = f & " "
        Loop
        If n = False Then
            k = ""
        Else
            ' Each pass adds a space on both sides, so k ends at 9 or 10 characters: "12" grows to
            ' 4, 6, 8, then 10.
            Do While Len(k) < 9
                k = " " & k & " "
            Loop
        End If

        Dim largo As Integer

        ' This is the width left for g after the other three columns. With x1 = 30, fuenteTama =
        ' 0, f = "2" and k = "5.00" with n True, it is 30 - (14 + 3 + 10) = 3.
        largo = x1 - (Len(l) + Len(f) + Len(k))

        mostrar = False
        ' A longer g is cut to largo, and a shorter one is right-padded, so in both branches g
        ' ends up exactly largo characters wide.
        If Len(g) > largo Then
            If mostrar Then 'Saltar columnas
                Dim maxcols As Integer = x1 - Len(f)
                Dim lineas() As String
                lineas = s3(maxcols, g).Split(vbCrLf)
                For i As Integer = 0 To lineas.Length - 1
                    Dim dato As String = lineas(i).Replace(vbTab, "")
                    If i = 0 Then
                        st = st & f & dato & vbNewLine
                        'cuando es uno solo y se pasa al siguiente ticket
                        If i = lineas.Length - 1 Then
                            dato = ""
                            Do While dato.Length < largo
                                dato = dato & " "
                            Loop
                            st = st & "  " & dato & k & l
                        End If
                    Else
                        If dato.Length > largo Then
                            st = st & "  " & dato & vbNewLine
                            'cuando es muchos y llega el final
                            If i = lineas.Length - 1 Then
                                dato = ""
                                Do While dato.Length < largo
                                    dato = dato & " "
                                Loop
                                st = st & "  " & dato & k & l
                            End If
                        Else
                            Do While dato.Length < largo
                                dato = dato & " "
                            Loop
                            st = st & "  " & dato & k & l
                        End If
                    End If
                Next
            Else
                g = Mid(g, 1, largo)
                If mostrardir Then
                    st = "    " & f & g & "  Dir:  " & k & "    " & l
                Else
                    st = "    " & f & g & "             " & k & "    " & l
                End If
            End If
        Else
            Do While g.Length < largo
                g = g & " "
            Loop
            ' The four leading spaces and the literal separators are not counted in largo. The row
            ' is therefore x1 + 16 characters with the "Dir:" label and x1 + 21 without it.
            If mostrardir Then
                st = "    " & f & g & "  Dir:  " & k & "    " & l
            Else
                st = "    " & f & g & "             " & k & "    " & l
            End If
        End If
        Return st
    End Function

    ''' <summary>
    ''' Envia a imprimir el texto de corte a la impresora
    ''' </summary>
    ''' <param name="impresora">Impresora</param>
    ''' <param name="secuencia">Texto en caracteres ASCII para cortar el papel</param>
    ''' <param name="puerto">Puerto</param>
    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim cortar1 As String = ""
        Dim cortar2 As String = ""
        Dim cortar3 As String = ""
        Dim cortar4 As String = ""
        Dim cortar5 As String = ""

        ' Only the first five comma-separated values are read, and any further ones are ignored.
        ' Missing ones stay empty.
        If UBound(Split(secuencia, ",")) >= 0 Then
            cortar1 = Split(secuencia, ",")(0)
        End If
        If UBound(Split(secuencia, ",")) >= 1 Then
            cortar2 = Split(secuencia, ",")(1)
        End If
        If UBound(Split(secuencia, ",")) >= 2 Then
            cortar3 = Split(secuencia, ",")(2)
        End If
        If UBound(Split(secuencia, ",")) >= 3 Then
            cortar4 = Split(secuencia, ",")(3)
        End If
        If UBound(Split(secuencia, ",")) >= 4 Then
            cortar5 = Split(secuencia, ",")(4)
        End If
        ' Val turns each value into a number and Chr turns it into one character. An empty value
        ' gives Val("") = 0, so exactly five characters are always sent. For example, "65,66"
        ' sends characters 65 and 66 followed by three zero characters.
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(cortar1)) &
                                            Chr(Val(cortar2)) &
                                            Chr(Val(cortar3)) &
                                            Chr(Val(cortar4)) &
                                            Chr(Val(cortar5)))
    End Sub
End Class
