' Builds fixed-width, dot-padded text lines for printing, part of the ImprimirVF_F class.
' crIniLineVuelta assembles a header-style line of dot-filled, pipe-separated fields. crLineVuelta
' assembles a row from a short prefix, a description, an optional middle field and a right-aligned
' quantity, sized to c_st. The class field decimalesImpresion must be set before crLineVuelta is
' called, because it decides how wide the quantity column is.
Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Only read in crLineVuelta here: zero makes the quantity column 14 characters wide, and any
    ''' other value makes it 16.
    ''' </summary>
    Private decimalesImpresion As Integer

    ''' <summary>
    ''' Pads espacios on the left to 10 characters and texto on the left to 9, and fits PuntosVuelta
    ''' exactly to c_st - 20 characters. Inputs already longer than their target are not shortened,
    ''' except PuntosVuelta.
    ''' </summary>
    Private Function crIniLineVuelta(ByVal c_st As Integer, ByVal PuntosVuelta As String, ByVal texto As String, ByVal espacios As String) As String
        While Len(espacios) < 10
            espacios = "." + espacios
        End While
        While Len(texto) < 9
            texto = "." + texto
        End While
        ' With c_st = 40, PuntosVuelta becomes exactly 20 characters, either padded with trailing
        ' dots or cut.
        Dim vAjusta As Integer = c_st - 20                                 'AJUSTAR LOS PUNTOS DEPENDIENDO DEL ESPACIO
        If Len(PuntosVuelta) < vAjusta Then
            While Len(PuntosVuelta) < vAjusta
                PuntosVuelta = PuntosVuelta + "."
            End While
        Else
            PuntosVuelta = Mid(PuntosVuelta, 1, vAjusta)
        End If
        ' When no input exceeds its target, the result is c_st + 2 characters long: 1 + (c_st-20)
        ' + 1 + 9 + 1 + 10 + 1.
        crIniLineVuelta = " " + PuntosVuelta + "|" + texto + "|" + espacios + ">"
    End Function

    ''' <summary>
    ''' Returns a line of c_st characters whenever the fixed parts leave room. The description
    ''' receives whatever width the quantity, prefix and middle field do not use.
    ''' </summary>
    Private Function crLineVuelta(ByVal cortaLinea As Boolean, ByVal c_st As Integer, ByVal vuelta_texto As String, ByVal texto As String, ByVal cantidad As String, ByVal libre As String, ByVal usaLibre As Boolean, Optional ByVal IsBListadoSinBdey As Boolean = False) As String
        Dim linea As String = ""
        Dim cant_lineas As Integer = 16
        If decimalesImpresion = 0 Then
            cant_lineas = 14
        End If

        While Len(cantidad) < cant_lineas
            cantidad = "." + cantidad
        End While

        While Len(vuelta_texto) < 3
            vuelta_texto = vuelta_texto + "."
        End While

        If Not usaLibre Then
            libre = ""
        Else
            ' Grows by one dot on each side per pass, so the final length is 9 from an odd start
            ' and 10 from an even one: "" becomes 10 dots, and "ABC" becomes "...ABC...".
            While Len(libre) < 9
                libre = "." + libre + "."
            End While
        End If
        ' With c_st = 40, a 16-character quantity, prefix "1.." and no middle field, the
        ' description gets 40 - 16 - 3 - 0 = 21 characters.
        Dim lt As Integer = c_st - Len(cantidad) - Len(vuelta_texto) - Len(libre)

        cortaLinea = False
        If Len(texto) > lt Then
            If cortaLinea Then
                Dim lt2 = c_st - Len(vuelta_texto)
                Dim s As String = grDrtoEmite18(lt2, texto)
                Dim splitted = s.Split(Chr(13))
                Dim i As Integer
                For i = 0 To splitted.Length - 1
                    Dim splitt = splitted(i).Replace(Chr(13), "")
                    If i = 0 Then
                        'Crearia segun entiendo una fila por cada 18 caracteres del
                        'texto
                        linea = linea + vuelta_texto + splitt + Chr(13)
                        If i = splitted.Length - 1 Then

                            splitt = ""
                            While splitt.Length < lt
                                splitt = splitt + "."
                            End While

                            linea = linea + ">" + "|" + splitt + libre + cantidad
                        End If
                    Else
                        If splitt.Length > lt Then
                            linea = linea + ">" + "|" + splitt + Chr(13)
                            If i = splitted.Length - 1 Then
                                splitt = ""
                                While splitt.Length < lt
                                    splitt = splitt + "."
                                End While
                                linea = linea + ">" + "|" + splitt + libre + cantidad
                            End If
                        Else
                            While splitt.Length < lt
                                splitt = splitt + "."
                            End While
                            linea = linea + ">" + "|" + splitt + libre + cantidad
                        End If
                    End If

                Next
            Else
                ' Text longer than the space left is cut at lt characters, so the quantity stays
                ' right-aligned at the end of the line.
                texto = Mid(texto, 1, lt)
                If IsBListadoSinBdey Then
                    linea = "" + vuelta_texto + texto + "" + libre + "" + cantidad + ""
                Else
                    linea = "" + vuelta_texto + texto + "" + libre + "" + cantidad + ""
                End If
            End If
        Else
            ' Short text is padded with trailing dots up to lt, so "ABC" fills 21 characters in
            ' the example above.
            While texto.Length < lt
                texto = texto + "."
            End While
            If IsBListadoSinBdey Then
                linea = "" + vuelta_texto + texto + "" + libre + "" + cantidad + ""
            Else
                linea = "" + vuelta_texto + texto + "" + libre + "" + cantidad + ""
            End If
        End If
        Return linea
    End Function

End Class
