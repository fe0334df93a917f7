' Builds fixed-width text lines for a printed receipt and reads the small database values that go
' into them. DibujarText, DibujarDetalle and DibujarTotal pad or cut each column so that a line
' fills MaxLargo characters. When Asignar is set, a description too long for its column is wrapped
' instead, and the amount columns move to the final line. FormatearLinea and LimpiarTexto strip a
' centring marker from free text, and FormatearLinea aligns it. The query functions share the
' connection in cx, read only the first row, close their reader and fall back to a default when
' there is no row or the field is null.
Partial Public Class Imprimir_T
    ''' <summary>
    ''' Shared connection used by every query function; it must be set before any of them runs.
    ''' </summary>
    Private cx As ConexionNet
    ''' <summary>
    ''' Read only by DibujarText: 0 narrows the last column from 12 to 10 characters.
    ''' </summary>
    Private CajaSeleccionada As Integer
    ''' <summary>
    ''' Example: MaxLargo 40, CajaSeleccionada nonzero and DarVueltas set, so the widths are 3 (ss2)
    ''' + 12 (ss4) + 9 (ss3). That leaves iii = 16 for ss1. A description of 16 or fewer characters
    ''' is padded to 16, giving exactly 40.
    ''' </summary>
    Private Function DibujarText(ByVal Asignar As Boolean, ByVal MaxLargo As Integer, _
                         ByVal ss2 As String, ByVal ss1 As String, ByVal ss3 As String, _
                         ByVal ss4 As String, ByVal DarVueltas As Boolean) As String

        Dim ret As String
        Dim n As Integer
        Dim iii As Integer

        ret = ""

        n = 12
        If CajaSeleccionada = 0 Then
            n = 10
        End If

        Do While Len(ss4) < n
            ss4 = " " & ss4
        Loop

        Do While Len(ss2) < 3
            ss2 = ss2 & " "
        Loop

        ' Without DarVueltas the ss3 column is dropped entirely, so its 9 characters go to the
        ' description.
        If Not DarVueltas Then
            ss3 = ""
        Else
            Do While Len(ss3) < 9
                ss3 = " " & ss3
            Loop
        End If

        iii = MaxLargo - (Len(ss4) + Len(ss2) + Len(ss3))

        ' A description of exactly iii characters stays on one line; only longer text is wrapped
        ' or cut.
        If Len(ss1) > iii Then
            If Asignar Then
                Dim ss As String
                Dim lrg As Integer
                Dim arrSS() As String

                lrg = MaxLargo - Len(ss2)

                ' The text goes in with width MaxLargo minus the ss2 column. The result is split
                ' on carriage returns, and stray line feeds are removed, so each array item is one
                ' printed line.
                ss = MormatearStringResponsivo(lrg, ss1)

                arrSS = ss.Split(vbCr)

                For i = 0 To arrSS.Length - 1
                    Dim sss As String
                    sss = arrSS(i).Replace(vbLf, "")

                    ' The first piece is printed after ss2 and always ends its own line. If it is
                    ' the only piece, the amounts go on a following line of blanks padded to iii.
                    If i = 0 Then
                        ret = ret & ss2 & sss & vbCrLf

                        If i = arrSS.Length - 1 Then
                            sss = ""
                            Do While sss.Length < iii
                                sss = sss & " "
                            Loop
                            ret = ret & " " & sss & ss3 & ss4

                        End If
                    Else
                        ' A later piece wider than iii gets a line to itself. When it is the last
                        ' piece, the amounts follow on a padded blank line. A narrower piece is
                        ' padded and the amounts are appended to it directly.
                        If sss.Length > iii Then
                            ret = ret & " " & sss & vbCrLf

                            If i = arrSS.Length - 1 Then
                                sss = ""
                                Do While sss.Length < iii
                                    sss = sss & " "
                                Loop
                                ret = ret & " " & sss & ss3 & ss4

                            End If
                        Else
                            Do While sss.Length < iii
                                sss = sss & " "
                            Loop

                            ret = ret & " " & sss & ss3 & ss4

                        End If



                    End If


                Next

            Else

                ' Without Asignar, the overflow is cut off, so the line never exceeds the computed
                ' width.
                ss1 = Mid(ss1, 1, iii)

                ret = ss2 & ss1 & ss3 & ss4

            End If
        Else
            Do While ss1.Length < iii
                ss1 = ss1 & " "
            Loop
            ret = ss2 & ss1 & ss3 & ss4
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Same layout as DibujarText, but the widths are 2 (ss2), 7 (ss3) and 6+1 (ss4), and ss4 is
    ''' printed before ss3. The extra 1 in iii is the space placed before ss3. Example: MaxLargo 40
    ''' gives iii = 40 - (7+7+2+1) = 23, so 2+23+7+1+7 = 40.
    ''' </summary>
    Private Function DibujarDetalle(ByVal Asignar As Boolean, ByVal MaxLargo As Integer, _
                         ByVal ss2 As String, ByVal ss1 As String, ByVal ss4 As String, _
                         ByVal ss3 As String, ByVal DarVueltas As Boolean) As String


        Dim ret As String
        Dim iii As Integer

        ret = ""

        Do While Len(ss3) < 7
            ss3 = " " & ss3
        Loop

        Do While Len(ss2) < 2
            ss2 = ss2 & " "
        Loop

        If Not DarVueltas Then
            ss4 = ""
        Else
            Do While Len(ss4) < 6
                ss4 = " " & ss4
            Loop

            ss4 = ss4 & " "
        End If

        
        iii = MaxLargo - (Len(ss4) + Len(ss3) + Len(ss2) + 1)

        ' Uses >= here, unlike DibujarText, so text exactly iii long is also cut or wrapped.
        If Len(ss1) >= iii Then
            If Asignar Then 'When Asignar - Considera traer un vbCrLf
                Dim ss As String
                Dim lrg As Integer
                Dim arrSS() As String

                lrg = MaxLargo - Len(ss2)

                ss = MormatearStringResponsivo(lrg, ss1)

                arrSS = ss.Split(vbCr)

                For i = 0 To arrSS.Length - 1
                    Dim sss As String
                    sss = arrSS(i).Replace(vbLf, "")

                    If i = 0 Then
                        ret = ret & ss2 & sss & vbCrLf


                        If i = arrSS.Length - 1 Then
                            sss = ""
                            Do While sss.Length < iii
                                sss = sss & " "
                            Loop
                            ret = ret & " " & sss & ss4 & ss3

                        End If

                    Else

                        If sss.Length > iii Then
                            ret = ret & " " & sss & vbCrLf

                            If i = arrSS.Length - 1 Then
                                sss = ""
                                Do While sss.Length < iii
                                    sss = sss & " "
                                Loop
                                ret = ret & " " & sss & ss4 & ss3

                            End If
                        Else
                            Do While sss.Length < iii
                                sss = sss & " "
                            Loop

                            ret = ret & " " & sss & ss4 & ss3

                        End If

                    End If
                Next

            Else

                ' Cut to iii-1 and then a space added, so the description still takes iii
                ' characters but never touches the next column.
                ss1 = Mid(ss1, 1, iii - 1) & " "

                ret = ss2 & ss1 & ss4 & " " & ss3

            End If
        Else

            Do While Len(ss1) < iii
                ss1 = ss1 & " "
            Loop
            ret = ss2 & ss1 & ss4 & " " & ss3
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Right-aligns the number in 13 characters after the type and a space. For example, "123" gets
    ''' 10 leading spaces.
    ''' </summary>
    Private Function DibujarTalonario(ByVal Numero As String, _
                        ByVal Tipo As String) As Object

        Do While Len(Numero) < 13
            Numero = " " & Numero
        Loop

        Return Tipo & " " & Numero
    End Function
    Private Function TraerDatoDocumento(ByVal Numero As Long, ByVal Tipo As String) As String
        Dim res1 As String
        Dim sql1 As String
        Dim dt1 As DataTableReader

        res1 = ""

        ' Doubling single quotes keeps a quote in Tipo from ending the SQL literal; Tipo is
        ' inserted three times and Numero once.
        Tipo = Replace(Tipo, "'", "''")

        sql1 = "CONSULTA_DOCUMENTO_1" & Tipo & "CONSULTA_DOCUMENTO_2" & Tipo & "CONSULTA_DOCUMENTO_3" & Tipo & "CONSULTA_DOCUMENTO_4" & Numero

        dt1 = cx.ConsultaBD_DataTableReader(sql1)

        If dt1.Read Then
            ' A null field gives "". Any matching value is then replaced by a fixed text, and the
            ' check runs on the lowercased value.
            res1 = If(IsDBNull(dt1("CAMPO_DOCUMENTO")), "", dt1("CAMPO_DOCUMENTO"))

            If LCase(res1).Contains("TEXTO_BUSCADO") Then
                res1 = "TEXTO_REEMPLAZO"
            End If
        End If

        dt1.Close()

        Return res1
    End Function
    Private Function FormatearLinea(ByVal texto As String, ByVal MaxLargo As Integer, ByVal Resaltar As Boolean, _
                                    Optional ByVal Alineacion As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim ret As String

        ret = ""

        ' Empty text yields "" with no line break, so the caller gets no blank line for it.
        If IsDBNull(texto) Then
            texto = ""
        End If

        ' The marker forces centring whatever Alineacion was passed, and it is removed before the
        ' text is measured.
        If texto.Contains("MARCA_CENTRADO") Then
            Alineacion = HorizontalAlignment.Center
            texto = texto.Replace("MARCA_CENTRADO", "")
        End If

        If texto.Length > 0 Then
            If Alineacion = HorizontalAlignment.Center Then
                ret = IIf(Resaltar, "", "") & CentrarTexto(texto, MaxLargo) & vbCrLf
            ElseIf Alineacion = HorizontalAlignment.Left Then
                ' Left alignment returns the text unpadded; any alignment other than Center or
                ' Left goes to AlinearDerecha.
                ret = IIf(Resaltar, "", "") & texto & vbCrLf
            Else
                ret = AlinearDerecha(texto, MaxLargo) & vbCrLf
            End If
        End If

        Return ret
    End Function
    ''' <summary>
    ''' The amount columns take 9 + 1 + 10 = 20 characters, so the description gets MaxLargo - 20.
    ''' For MaxLargo 40, that is 20 + 9 + 1 + 10 = 40. Longer Cantidad or Valor strings are not cut
    ''' and make the line wider.
    ''' </summary>
    Private Function DibujarTotal(ByVal MaxLargo As Integer, ByVal Descripcion As String, _
                                  ByVal Cantidad As String, ByVal Valor As String) As String
        Dim lrg As Integer

        Do While Len(Valor) < 10
            Valor = " " & Valor
        Loop

        Do While Len(Cantidad) < 9
            Cantidad = " " & Cantidad
        Loop

        lrg = MaxLargo - 20

        If Len(Descripcion) < lrg Then
            Do While Len(Descripcion) < lrg
                Descripcion = Descripcion & " "
            Loop
        Else
            Descripcion = Mid(Descripcion, 1, lrg)
        End If

        Return Descripcion & Cantidad & " " & Valor
    End Function
    ''' <summary>
    ''' Same marker removal as FormatearLinea, but with no alignment and no line break.
    ''' </summary>
    Private Function LimpiarTexto(ByVal texto As String) As String
        Dim ret As String

        ret = ""

        If IsDBNull(texto) Then
            texto = ""
        End If

        If texto.Contains("MARCA_CENTRADO") Then
            texto = texto.Replace("MARCA_CENTRADO", "")
        End If

        If texto.Length > 0 Then
            ret = texto
        End If

        Return ret
    End Function
    ''' <summary>
    ''' True only when the first row's field equals the A value; no row or a null field gives False.
    ''' VerificarConfiguracionB runs the same query separately and tests the B value.
    ''' </summary>
    Private Function VerificarConfiguracionA() As Boolean
        Dim res1 As Boolean
        Dim sql1 As String
        Dim dt1 As DataTableReader

        res1 = False

        sql1 = "CONSULTA_CONFIGURACION"

        dt1 = cx.ConsultaBD_DataTableReader(sql1)

        If dt1.Read Then
            If Not IsDBNull(dt1("CAMPO_CONFIGURACION")) Then
                If dt1("CAMPO_CONFIGURACION") = "VALOR_CONFIGURACION_A" Then
                    res1 = True
                End If
            End If
        End If

        dt1.Close()

        Return res1
    End Function
    Private Function VerificarConfiguracionB() As Boolean
        Dim res1 As Boolean
        Dim sql1 As String
        Dim dt1 As DataTableReader

        res1 = False

        sql1 = "CONSULTA_CONFIGURACION"

        dt1 = cx.ConsultaBD_DataTableReader(sql1)

        If dt1.Read Then
            If Not IsDBNull(dt1("CAMPO_CONFIGURACION")) Then
                If dt1("CAMPO_CONFIGURACION") = "VALOR_CONFIGURACION_B" Then
                    res1 = True
                End If
            End If
        End If

        dt1.Close()

        Return res1
    End Function
    ''' <summary>
    ''' Returns the preset default unless the first row has a non-null field. TraerValor2 and
    ''' TraerValor3 follow the same pattern with their own queries.
    ''' </summary>
    Private Function TraerValor1() As String
        Dim res1 As String
        Dim sql1 As String
        Dim dt1 As DataTableReader

        res1 = "VALOR_INICIAL_1"

        sql1 = "CONSULTA_VALOR_1"

        dt1 = cx.ConsultaBD_DataTableReader(sql1)

        If dt1.Read Then
            If Not IsDBNull(dt1("CAMPO_VALOR")) Then
                res1 = dt1("CAMPO_VALOR")
            End If
        End If

        dt1.Close()

        Return res1
    End Function
    Private Function TraerValor2() As String
        Dim res1 As String
        Dim sql1 As String
        Dim dt1 As DataTableReader

        res1 = "VALOR_INICIAL_2"

        sql1 = "CONSULTA_VALOR_2"

        dt1 = cx.ConsultaBD_DataTableReader(sql1)

        If dt1.Read Then
            If Not IsDBNull(dt1("CAMPO_VALOR")) Then
                res1 = dt1("CAMPO_VALOR")
            End If
        End If

        dt1.Close()

        Return res1
    End Function
    Private Function TraerValor3() As String
        Dim res1 As String
        Dim sql1 As String
        Dim dt1 As DataTableReader

        res1 = "VALOR_INICIAL_2"

        sql1 = "CONSULTA_VALOR_3"

        dt1 = cx.ConsultaBD_DataTableReader(sql1)

        If dt1.Read Then
            If Not IsDBNull(dt1("CAMPO_VALOR")) Then
                res1 = dt1("CAMPO_VALOR")
            End If
        End If

        dt1.Close()

        Return res1
    End Function
End Class
