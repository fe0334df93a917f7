' Turns ticket template lines into printable text and sends raw control codes to a printer.
' TipoLinea walks a template line word by word, and when it meets a placeholder token it passes it
' to DatosLinea. DatosLinea reads the matching pending row from one of several temporary ticket
' tables and returns that row's text for the placeholder. formateartiempo adds the treatment start
' time, and the two padding helpers cut text and pad it to a fixed width. CortarTicket and
' ImprimirMesa stand alone: one sends a comma-separated code list to the printer, and the other
' reads a flag from the parametros table.
Partial Public Class Imprimir_R

    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim cod1 As String = ""
        Dim cod2 As String = ""
        Dim cod3 As String = ""
        Dim cod4 As String = ""
        Dim cod5 As String = ""

        ' Positions missing from the comma list stay empty, and each of the five positions is
        ' converted with Val and then Chr. The printer therefore always gets exactly five
        ' characters.
        If UBound(Strings.Split(secuencia, ",")) > 0 Then cod1 = Strings.Split(secuencia, ",")(0)
        If UBound(Strings.Split(secuencia, ",")) > 1 Then cod2 = Strings.Split(secuencia, ",")(1)
        If UBound(Strings.Split(secuencia, ",")) > 2 Then cod3 = Strings.Split(secuencia, ",")(2)
        If UBound(Strings.Split(secuencia, ",")) > 3 Then cod4 = Strings.Split(secuencia, ",")(3)
        If UBound(Strings.Split(secuencia, ",")) >= 4 Then cod5 = Strings.Split(secuencia, ",")(4)

        RawPrinterHelper.SendStringToPrinter(impresora,
                                             Chr(CInt(Val(cod1))) & Chr(CInt(Val(cod2))) & Chr(CInt(Val(cod3))) & Chr(CInt(Val(cod4))) & Chr(CInt(Val(cod5))))
    End Sub

    Friend Function ImprimirMesa() As Boolean
        Dim VarSql As String = "SELECT * FROM parametros"
        Dim DRBD As DataTableReader = Conexion.ConsultaBD_DataTableReader(VarSql)
        ' Only the first row of parametros is read. The flag is true only when imprimir_mesa is
        ' exactly "SI", and the method returns False when the table has no rows.
        If DRBD.Read Then
            Return IIf(DRBD("imprimir_mesa") = "SI", True, False)
        Else
            Return False
        End If
    End Function

    Private Function RellenaAlFinal(cadena As String, longitud As Integer) As String
        Dim resta As Integer
        Dim valor As String = ""

        resta = cadena.Length
        ' Text longer than longitud is cut to its first longitud characters.
        If resta > longitud Then
            Dim cantidad As Integer = resta - longitud
            valor = cadena.Remove(longitud, cantidad)
        Else
            valor = cadena
        End If

        resta = (longitud - valor.Length) \ 2

        ' Spaces are added on the right and then on the left in turn, so the text ends up centred
        ' with any odd space on the right. For example, "AB" with width 5 becomes "AB ", then " AB
        ' ", then " AB  ".
        While valor.Length < longitud
            valor += " "
            If valor.Length < longitud Then valor = " " + valor
        End While

        Return valor
    End Function

    Private Function RellenaAlInicio(cadena As String, longitud As Integer) As String
        Dim resta As Integer
        Dim valor As String = ""

        resta = cadena.Length
        ' Text longer than longitud is cut to its first longitud characters. The result is then
        ' padded on the left, so "42" at width 5 becomes "   42".
        If resta > longitud Then
            Dim cantidad As Integer = resta - longitud
            valor = cadena.Remove(longitud, cantidad)
        Else
            valor = cadena
        End If

        resta = longitud - valor.Length
        For i As Integer = 1 To resta
            valor = " " & valor
        Next

        Return valor
    End Function

    Private Function TipoLinea(ByVal lista As String, Cantidad As Long, anchura As Integer, blnImpresionCuenta As Boolean, Agrupa2Lineas As Boolean, Optional blnMosNombrePro As Boolean = False, Optional blnHoraTratamiento As Boolean = False) As String
        Dim pos As Integer
        Dim Cadena As String
        Dim arrCadena As String()
        Dim TLinea As String = ""
        Dim blnEnToken As Boolean
        Dim Agrupa As Boolean = False

        blnEnToken = False
        Cadena = ""

        ' When printing an account, a line containing the quantity placeholder is replaced whole
        ' by "*", the id and today's date. That text has no placeholder markers, so it is copied
        ' through as literal words.
        If blnImpresionCuenta Then
            If InStr(lista, linea_cab_cant) <> 0 Then lista = "*" & Cantidad & "         " & Date.Now.ToShortDateString()
        End If

        Dim strLinea As String
        If Agrupa2Lineas Then
            If InStr(lista, linea_cab_cant) <> 0 Then
                ' IndexOf is zero-based, so it equals the number of characters before the first
                ' "#". Mid therefore takes the text before "#", and Replace removes every copy of
                ' that text. The line must contain a "#", because a length of -1 makes Mid throw.
                strLinea = Mid(lista, 1, lista.IndexOf("#"))
                lista = lista.Replace(strLinea, "")
            End If
        End If

        If blnMosNombrePro Then
            If InStr(lista, linea_cab_cant) <> 0 Then lista = "£@" & Cantidad & "         " & Date.Now.ToShortDateString()
        End If

        arrCadena = Split(lista, " ")

        ' A placeholder starts at a word beginning with "£" and ends at the first word ending with
        ' "µ". Words in between are joined back with single spaces so that the full token can be
        ' matched.
        For pos = 0 To UBound(arrCadena)
            If indexPL(arrCadena(pos)) Then
                blnEnToken = True
                TLinea = arrCadena(pos)
                If finPL(arrCadena(pos)) Then
                    Dim sCadena As String = DatosLinea(TLinea, Cantidad, anchura, blnImpresionCuenta, Agrupa2Lineas, blnMosNombrePro, "0,00", "0,00", blnHoraTratamiento)
                    Cadena &= sCadena
                    ' A blank employee or product value throws away everything built so far on
                    ' this line. Words that come after the placeholder are still appended.
                    If (TLinea = linea_empleado Or TLinea = linea_producto) And sCadena.Trim.Length = 0 Then Cadena = ""
                    blnEnToken = False
                End If
            ElseIf blnEnToken Then
                TLinea = TLinea & " " & arrCadena(pos)
                If finPL(arrCadena(pos)) Then
                    Dim sCadena As String = DatosLinea(TLinea, Cantidad, anchura, blnImpresionCuenta, Agrupa2Lineas, blnMosNombrePro, "0,00", "0,00", blnHoraTratamiento)
                    Cadena &= sCadena
                    If (TLinea = linea_empleado Or TLinea = linea_producto) And sCadena.Trim.Length = 0 Then Cadena = ""
                    blnEnToken = False
                End If
            Else
                ' Every literal word is added with a leading space, which is why the first
                ' character is removed after the loop.
                Cadena = Cadena & " " & arrCadena(pos)
                Agrupa = True
            End If
        Next

        If Left(Cadena, 1) = " " Then Cadena = Mid(Cadena, 2)

        ' In account printing, lines carrying a subtotal are suppressed. This includes the
        ' "SUBTOTAL " text that DatosLinea produces for the total placeholder.
        If blnImpresionCuenta And Cadena.Contains("SUBTOTAL ") Then Cadena = ""

        Return Cadena

    End Function

    Private Function indexPL(ByVal lista As String) As Boolean
        If Left(lista, 1) = "£" Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function finPL(ByVal lista As String) As Boolean
        If Strings.Right(lista, 1) = "µ" Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function DatosLinea(ByVal lista As String,
                              ByVal Cantidad As Long,
                              ByVal anchura As Integer,
                              ByVal blnImpresionCuenta As Boolean,
                              ByVal Agrupa2Lineas As Boolean,
                              ByVal blnMosNombrePro As Boolean,
                              Optional PrecioBase As String = "0,00",
                              Optional Iva As String = "0,00",
                              Optional blnHoraTratamiento As Boolean = False) As String
        Dim Fecha As String = Strings.Format(Date.Now, "dd/MM/yyyy")
        Dim Hora As String = Date.Now.ToShortTimeString
        Dim strTiempo As String = ""
        Dim strEmpleado As String = "EMPLEADO_"
        Dim strProducto As String = "PRODUCTO_"
        Dim strReferencia As String = "REFERENCIA_"
        Dim strPrecio As String = "0,00"
        Dim strPrecioUni As String = ""
        Dim strTotal As String = ""
        Dim strDescripcion As String
        Dim strTabla As String
        Dim DRBD As DataTableReader

        ' Cantidad holds the id_tmp_tickets of the row to read. A value of -1 skips the lookup and
        ' shows 99999 as the quantity, while the other fields keep their default text.
        If Cantidad = -1 Then
            Cantidad = 99999
        Else
            ' Each later flag overrides the earlier ones, so the treatment table wins over the
            ' name table, which wins over the grouped table, then the account table, then the
            ' default table.
            strTabla = "tmp_tickets"
            If blnImpresionCuenta Then strTabla = "tmp_tickets_cuenta"
            If Agrupa2Lineas Then strTabla = "tmp_tickets_agrupados"
            If blnMosNombrePro Then strTabla = "tmp_tickets_nombre"
            If blnHoraTratamiento Then strTabla = "tmp_tratamientos"
            ' Only rows that are not yet charged (cobrado = 'N') and are locked (bloqueo = 'S')
            ' are read. If no row matches, the EMPLEADO_/PRODUCTO_/REFERENCIA_ defaults and the
            ' "0,00" price are returned.
            DRBD = Conexion.ConsultaBD_DataTableReader("SELECT " & strTabla & ".* FROM " & strTabla & " WHERE cobrado = 'N' AND bloqueo='S' AND " & strTabla & ".id_tmp_tickets = " & Cantidad)
            If DRBD.Read Then
                If Agrupa2Lineas Then
                    Fecha = Strings.Format(DRBD("hora"), "dd/MM/yyyy")
                Else
                    Fecha = Strings.Format(DRBD("hora"), "dd/MM/yyyy")
                End If
                strTiempo = formateartiempo(CLng(DRBD("secuencia_prod")))
                strEmpleado = IIf(IsDBNull(DRBD("empleado_linea")), "", DRBD("empleado_linea"))
                strProducto = IIf(IsDBNull(DRBD("producto_linea")), "", DRBD("producto_linea"))
                strReferencia = IIf(IsDBNull(DRBD("referencia_linea")), "", DRBD("referencia_linea"))
                ' anchura is passed as FormatNumber's number of digits after the decimal point.
                strPrecio = FormatNumber(DRBD("pvp"), anchura)
                strPrecioUni = FormatNumber(DRBD("pvp_sin_iva"), anchura)
                strTotal = cargartotal(Cantidad)
            End If
        End If

        strDescripcion = ""
        ' Both sides are upper-cased, so template tokens match whatever their letter case. A token
        ' with no matching case returns an empty string.
        Select Case UCase(lista)

            Case UCase(linea_cab_cant)
                strDescripcion = Cantidad
            Case UCase(linea_cab_fech)
                strDescripcion = " " & Fecha
            Case UCase(linea_cab_dia)
                strDescripcion = strTiempo
            Case UCase(linea_empleado)
                strDescripcion = strEmpleado
            Case UCase(linea_hora)
                strDescripcion = " " & Hora
            Case UCase(linea_pvp)
                strDescripcion = strPrecio
            Case UCase(linea_pvp_sin_iva)
                strDescripcion = strPrecioUni
            Case UCase(linea_base)
                strDescripcion = PrecioBase
            Case UCase(linea_iva)
                strDescripcion = Iva
            Case UCase(linea_pvp_total)
                If blnImpresionCuenta Then
                    strDescripcion = "SUBTOTAL " & strTotal
                Else
                    strDescripcion = strTotal
                End If
            Case UCase(linea_producto)
                strDescripcion = strProducto
            Case UCase(linea_referencia)
                strDescripcion = strReferencia
            Case UCase(linea_cab_IVA)
                strDescripcion = CalcularIva()
        End Select

        Return strDescripcion
    End Function

    Private Function formateartiempo(secuencia As Long) As String
        Dim resultadoFecha As String = "01/01/1900"

        ' If secuencia is not positive, or no treatment row matches, the fixed default text is
        ' returned.
        If secuencia > 0 Then
            Dim consulta As String
            Dim respuestaConsulta As DataTableReader
            Dim respuesta As String
            consulta = "select tiempo, tiempo_inicio from tmp_tratamientos where secuencia = " & secuencia
            respuestaConsulta = Conexion.ConsultaBD_DataTableReader(consulta)
            If respuestaConsulta.Read Then
                respuesta = IIf(IsDBNull(respuestaConsulta("tiempo")), "", respuestaConsulta("tiempo"))
                ' Only the first character of tiempo is kept and ":00" is appended to it. It is
                ' then joined with a space after tiempo_inicio.
                If respuesta.Length > 0 Then respuesta = respuesta.Substring(0, 1) & ":00"
                resultadoFecha = respuestaConsulta("tiempo_inicio") & " " & respuesta
            End If
        End If

        Return resultadoFecha

    End Function

End Class
