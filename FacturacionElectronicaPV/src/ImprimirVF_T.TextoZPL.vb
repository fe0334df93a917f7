' Builds fixed-width text lines for printing, padding fields with the fill character ChrW(12931)
' so the columns line up, and wrapping long text over several lines. It also reads single
' configuration values from a database through the shared oConexion. The width helpers count
' characters and emit lines ended by ChrW(13), and some of them hand line breaking to
' cFormatearCadena. The query helpers each open a DataTableReader, read at most its first row,
' close it, and return a default when no row comes back.
Imports ComunicacionProsegur
Imports ComprobacionQR

Partial Public Class ImprimirVF_T

#Region "Variables de Configuración"
    ''' <summary>
    ''' Shared by every query helper, which uses it without a check, so it must be assigned before
    ''' any of them runs.
    ''' </summary>
    Dim oConexion As ConexionNet
    ''' <summary>
    ''' Read only by cGenerarTextoConLongitud: zero gives a right-hand column 10 characters wide,
    ''' and any other value gives 12.
    ''' </summary>
    Dim tipoImp As Integer
#End Region

#Region "Funciones"

    ''' <summary>
    ''' Makes each line exactly Longitud characters wide. TextoFinal is left-padded to 10 or 12,
    ''' TextoInicial is right-padded to 3, and TextoFinal2 is left-padded to 9 only when FinDeLinea
    ''' (otherwise it is dropped). The text gets what is left. Example: Longitud 40 with tipoImp 0
    ''' and FinDeLinea gives 40-(10+3+9)=18, so "PAN" is padded to 18 and the line is 3+18+9+10=40.
    ''' </summary>
    Private Function cGenerarTextoConLongitud(ByVal Izquierda As Boolean, ByVal Longitud As Integer, ByVal TextoInicial As String, ByVal TextoOriginal As String, ByVal TextoFinal2 As String, ByVal TextoFinal As String, ByVal FinDeLinea As Boolean) As String
        Dim Texto As String = ""
        Dim LongitudTotal As Integer = 12
        If tipoImp = 0 Then LongitudTotal = 10

        While Len(TextoFinal) < LongitudTotal
            TextoFinal = ChrW(12931) & TextoFinal
        End While

        While Len(TextoInicial) < 3
            TextoInicial = TextoInicial & ChrW(12931)
        End While

        If Not FinDeLinea Then
            TextoFinal2 = ""
        Else
            While Len(TextoFinal2) < 9
                TextoFinal2 = ChrW(12931) & TextoFinal2
            End While

        End If

        ' Callers must pass a Longitud larger than the padded fields, or this width drops to zero
        ' or below.
        Dim lngTextoLineas As Integer = Longitud - (Len(TextoFinal) + Len(TextoInicial) + Len(TextoFinal2))
        If Len(TextoOriginal) > lngTextoLineas Then
            If Izquierda Then
                Dim lngTexto As Integer = Longitud - (Len(TextoInicial))
                ' Text too long for the column is only wrapped when Izquierda. The width passed to
                ' cFormatearCadena excludes only the prefix, and its output is split on CRLF so
                ' that each piece becomes its own printed line.
                Dim Datos() As String = cFormatearCadena(lngTexto, TextoOriginal).Split(New String() {vbCrLf}, StringSplitOptions.None)
                For i As Integer = 0 To Datos.Length - 1
                    ' Non-breaking spaces are removed from each piece before its length is
                    ' measured against the column.
                    Dim strTextoImprimir As String = Datos(i).Replace(ChrW(160), "")

                    ' The first piece carries TextoInicial. When it is also the only piece, a line
                    ' of fill plus the right-hand columns follows it, so the amounts still print.
                    If i = 0 Then
                        Texto = Texto & TextoInicial & strTextoImprimir & ChrW(13)
                        If i = Datos.Length - 1 Then
                            strTextoImprimir = ""
                            While strTextoImprimir.Length < lngTextoLineas
                                strTextoImprimir = strTextoImprimir & ChrW(12931)
                            End While
                            Texto = Texto & ChrW(12336) & strTextoImprimir & TextoFinal2 & TextoFinal
                        End If
                    Else
                        ' A later piece wider than the text column gets a line to itself, and the
                        ' amounts go on an extra fill line after the last such piece. A narrower
                        ' piece is padded and carries the amounts on the same line.
                        If strTextoImprimir.Length > lngTextoLineas Then
                            Texto = Texto & ChrW(12336) & strTextoImprimir & ChrW(13)
                            If i = Datos.Length - 1 Then
                                strTextoImprimir = ""
                                While strTextoImprimir.Length < lngTextoLineas
                                    strTextoImprimir = strTextoImprimir & ChrW(12931)
                                End While
                                Texto = Texto & ChrW(12336) & strTextoImprimir & TextoFinal2 & TextoFinal
                            End If
                        Else
                            While strTextoImprimir.Length < lngTextoLineas
                                strTextoImprimir = strTextoImprimir & ChrW(12931)
                            End While

                            Texto = Texto & ChrW(12336) & strTextoImprimir & TextoFinal2 & TextoFinal
                        End If


                    End If
                Next
            Else
                ' Without Izquierda the text is cut to the column width instead of being wrapped,
                ' so the result stays on one line.
                TextoOriginal = Mid(TextoOriginal, 1, lngTextoLineas)
                Texto = TextoInicial & TextoOriginal & TextoFinal2 & TextoFinal
            End If

        Else
            While TextoOriginal.Length < lngTextoLineas
                TextoOriginal = TextoOriginal & ChrW(12931)
            End While

            Texto = TextoInicial & TextoOriginal & TextoFinal2 & TextoFinal
        End If

        Return Texto
    End Function

    ''' <summary>
    ''' Left-pads the code to 13 characters and puts the price and one fill character in front.
    ''' Example: code "A1" becomes 11 fills plus "A1", so the result is the price length plus 14.
    ''' </summary>
    Private Function cDatosZPLN(ByVal strCodigoPrecio As String, ByVal strPrecio As String)
        While Len(strCodigoPrecio) < 13
            strCodigoPrecio = ChrW(12931) & strCodigoPrecio
        End While
        Return strPrecio & ChrW(12931) & strCodigoPrecio
    End Function

    ''' <summary>
    ''' Builds the query from strCampo and lngId and returns the first row's value as text, or ""
    ''' when no row is found.
    ''' </summary>
    Private Function cObtenerValorCampo(ByVal lngId As Long, ByVal strCampo As String) As String
        Dim Texto As String = ""
        Dim strSQL As String = "" & strCampo & "" & strCampo & "" & strCampo & "" & lngId
        Dim dtr As DataTableReader = oConexion.ConsultaBD_DataTableReader(strSQL)
        If dtr.Read() Then
            Texto = CStr(dtr(""))
            If LCase(Texto).Contains("") Then Texto = ""
        End If
        dtr.Close()
        Return Texto
    End Function

    ''' <summary>
    ''' Returns "" for empty input, so the caller can skip the line. Otherwise it centres the text
    ''' with cCentrarTexto, leaves it as is, or right-aligns it with cAlinearDerecha, and ends it
    ''' with ChrW(13). bResaltado only adds its prefix in the centred and left branches.
    ''' </summary>
    Private Function cFormatearLinea(ByVal strDato As String, ByVal lngTexto As Integer, ByVal bResaltado As Boolean, Optional ByVal Alineacion As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim Texto As String = ""
        If IsDBNull(strDato) Then strDato = ""
        If strDato.Contains("") Then
            Alineacion = HorizontalAlignment.Center
            strDato = strDato.Replace("", "")
        End If
        If strDato.Length > 0 Then
            If Alineacion = HorizontalAlignment.Center Then
                Texto = IIf(bResaltado, "", "") & cCentrarTexto(strDato, lngTexto) & ChrW(13)
            ElseIf Alineacion = HorizontalAlignment.Left Then
                Texto = IIf(bResaltado, "", "") & strDato & ChrW(13)
            Else
                Texto = cAlinearDerecha(strDato, lngTexto) & ChrW(13)
            End If
        End If
        Return Texto
    End Function

    ''' <summary>
    ''' Builds a line exactly lngTexto wide: the description is padded or cut to lngTexto-20, the
    ''' quantity is left-padded to 9, and the code to 10, with one fill between them. Example:
    ''' lngTexto 40 gives 20+9+1+10=40.
    ''' </summary>
    Private Function cLineaDatosZPL(ByVal lngTexto As Integer, ByVal strDescripcion As String, ByVal strCantidad As String, ByVal strCodigo As String) As String
        While Len(strCodigo) < 10
            strCodigo = ChrW(12931) & strCodigo
        End While

        While Len(strCantidad) < 9
            strCantidad = ChrW(12931) & strCantidad
        End While

        If Len(strDescripcion) < (lngTexto - 20) Then
            While Len(strDescripcion) < (lngTexto - 20)
                strDescripcion = strDescripcion + ChrW(12931)
            End While
        Else
            strDescripcion = Mid(strDescripcion, 1, (lngTexto - 20))
        End If

        Return strDescripcion & strCantidad & ChrW(12931) & strCodigo
    End Function

    ''' <summary>
    ''' Returns the line after the replacement, or "" when nothing is left, so empty header lines
    ''' can be left out.
    ''' </summary>
    Private Function cLineaEncabezadoZPL(ByVal linea As String) As String
        Dim Texto As String = ""
        If IsDBNull(linea) Then linea = ""
        If linea.Contains("") Then linea = linea.Replace("", "")
        If linea.Length > 0 Then Texto = linea
        Return Texto
    End Function

    ''' <summary>
    ''' True only when a first row exists, its field is not null, and the field matches the compared
    ''' value. A missing row or a null field gives False.
    ''' </summary>
    Private Function bComprobarConfiguracion1() As Boolean
        Dim bResultado As Boolean = False
        Dim strSQL As String = ""
        Dim dtr As DataTableReader = oConexion.ConsultaBD_DataTableReader(strSQL)
        If dtr.Read() Then
            If Not IsDBNull(dtr("")) Then
                If dtr("") = "" Then
                    bResultado = True
                End If
            End If
        End If
        dtr.Close()
        Return bResultado
    End Function

    ''' <summary>
    ''' Same rule as bComprobarConfiguracion1, but run against its own query.
    ''' </summary>
    Private Function bComprobarConfiguracion2() As Boolean
        Dim bResultado As Boolean = False
        Dim strSQL As String = ""
        Dim dtr As DataTableReader = oConexion.ConsultaBD_DataTableReader(strSQL)
        If dtr.Read() Then
            If Not IsDBNull(dtr("")) Then
                If dtr("") = "" Then
                    bResultado = True
                End If
            End If
        End If
        dtr.Close()
        Return bResultado
    End Function

    ''' <summary>
    ''' Returns the first row's field as text. An empty result set or a null field both give "".
    ''' </summary>
    Private Function cObtenerParametroA() As String
        Dim strValor As String = ""
        Dim strSQL As String = ""
        Dim dtr As DataTableReader = oConexion.ConsultaBD_DataTableReader(strSQL)
        If dtr.Read() Then
            If Not IsDBNull(dtr("")) Then strValor = CStr(dtr(""))
        End If
        dtr.Close()
        Return strValor
    End Function

    ''' <summary>
    ''' Same pattern as cObtenerParametroA, with its own query.
    ''' </summary>
    Private Function cObtenerParametroB() As String
        Dim strValor As String = ""
        Dim strSQL As String = ""
        Dim dtr As DataTableReader = oConexion.ConsultaBD_DataTableReader(strSQL)
        If dtr.Read() Then
            If Not IsDBNull(dtr("")) Then strValor = CStr(dtr(""))
        End If
        dtr.Close()
        Return strValor
    End Function

    ''' <summary>
    ''' Same pattern as cObtenerParametroA, with its own query.
    ''' </summary>
    Private Function cObtenerParametroC() As String
        Dim strValor As String = ""
        Dim strSQL As String = ""
        Dim dtr As DataTableReader = oConexion.ConsultaBD_DataTableReader(strSQL)
        If dtr.Read() Then
            If Not IsDBNull(dtr("")) Then strValor = CStr(dtr(""))
        End If
        dtr.Close()
        Return strValor
    End Function

    ''' <summary>
    ''' Narrower variant: TextoFinal is padded to 7 and TextoInicial to 2. With FinDeLinea,
    ''' TextoFinal2 is padded to 6 plus one trailing fill. One more character is reserved for the
    ''' fill placed before TextoFinal. Example: Longitud 32 with FinDeLinea gives 32-(7+2+7+1)=15,
    ''' so "ABC" is padded to 15 and the line is 2+15+7+1+7=32.
    ''' </summary>
    Private Function cGenerarTextoConLongitudReducida(ByVal Izquierda As Boolean, ByVal Longitud As Integer, ByVal TextoInicial As String, ByVal TextoOriginal As String, ByVal TextoFinal2 As String, ByVal TextoFinal As String, ByVal FinDeLinea As Boolean) As String
        Dim Texto As String = ""

        While Len(TextoFinal) < 7
            TextoFinal = ChrW(12931) & TextoFinal
        End While

        While Len(TextoInicial) < 2
            TextoInicial = TextoInicial & ChrW(12931)
        End While

        If Not FinDeLinea Then
            TextoFinal2 = ""
        Else
            While Len(TextoFinal2) < 6
                TextoFinal2 = ChrW(12931) & TextoFinal2
            End While
            TextoFinal2 = TextoFinal2 & ChrW(12931)
        End If

        Dim lngTextoLineas As Integer = Longitud - (Len(TextoFinal) + Len(TextoInicial) + Len(TextoFinal2) + 1)
        ' Text exactly as long as the column also goes to the wrap or cut branch here, whereas
        ' cGenerarTextoConLongitud pads it.
        If Not (Len(TextoOriginal) < lngTextoLineas) Then
            If Izquierda Then
                Dim lngTexto As Integer = Longitud - (Len(TextoInicial))
                Dim Datos() As String = cFormatearCadena(lngTexto, TextoOriginal).Split(New String() {vbCrLf}, StringSplitOptions.None)
                For i As Integer = 0 To Datos.Length - 1
                    Dim strTextoImprimir As String = Datos(i).Replace(ChrW(160), "")

                    If i = 0 Then
                        Texto = Texto & TextoInicial & strTextoImprimir & ChrW(13)
                        If i = Datos.Length - 1 Then
                            strTextoImprimir = ""
                            While strTextoImprimir.Length < lngTextoLineas
                                strTextoImprimir = strTextoImprimir & ChrW(12931)
                            End While
                            Texto = Texto & ChrW(12336) & strTextoImprimir & TextoFinal2 & TextoFinal
                        End If
                    Else
                        If strTextoImprimir.Length > lngTextoLineas Then
                            Texto = Texto & ChrW(12336) & strTextoImprimir & ChrW(13)
                            If i = Datos.Length - 1 Then
                                strTextoImprimir = ""
                                While strTextoImprimir.Length < lngTextoLineas
                                    strTextoImprimir = strTextoImprimir & ChrW(12931)
                                End While
                                Texto = Texto & ChrW(12336) & strTextoImprimir & TextoFinal2 & TextoFinal
                            End If
                        Else
                            While strTextoImprimir.Length < lngTextoLineas
                                strTextoImprimir = strTextoImprimir & ChrW(12931)
                            End While

                            Texto = Texto & ChrW(12336) & strTextoImprimir & TextoFinal2 & TextoFinal
                        End If
                    End If
                Next
            Else
                ' The text is cut one character short and a fill is appended, which keeps a gap
                ' before the right-hand fields while the line stays at width lngTextoLineas.
                TextoOriginal = Mid(TextoOriginal, 1, lngTextoLineas - 1) & ChrW(12931)
                Texto = TextoInicial & TextoOriginal & TextoFinal2 & ChrW(12931) & TextoFinal
            End If
        Else
            While Len(TextoOriginal) < lngTextoLineas
                TextoOriginal = TextoOriginal & ChrW(12931)
            End While

            ' Shorter text is padded to the column, and the reserved extra fill goes between
            ' TextoFinal2 and TextoFinal.
            Texto = TextoInicial & TextoOriginal & TextoFinal2 & ChrW(12931) & TextoFinal
        End If

        Return Texto
    End Function

#End Region
End Class
