' Builds plain-text printouts as strings of vbCrLf-separated lines fitted to a given character
' width: a ticket header with customer and ticket data, and a discount voucher. Both read rows
' through the shared bd connection. They take each query text, column name and fixed label from
' Funciones.rc_leerIni by number, and lay out lines with insertarSaltos, centrarTexto and
' pieImagen. Both finish with the number of blank lines returned by numeroLineasFinales. Free
' comment text is cut into width-sized lines by comentariosTicket, which splits on line breaks and
' passes each piece to comentarios.
Imports System.Drawing.Printing
Imports System.Management
Imports ComprobacionQR

Partial Public Class Imprimir_T
    ''' <summary>
    ''' Every query in these functions goes through this connection, so it has to be set before any
    ''' of them is called.
    ''' </summary>
    Private bd As ConexionNet
    ''' <summary>
    ''' Appended after the amount on the voucher's value line.
    ''' </summary>
    Dim symboloMoneda As String

#Region "FUNCIONES AUXILIARES"

    ''' <summary>
    ''' Returns the header text for ticket num_ticket, with lines no wider than num_ancho. If the
    ''' ticket query returns no row, the result is only the trailing blank lines.
    ''' </summary>
    Private Function cabeceraCliente(ByVal num_ancho As Integer, ByVal num_ticket As Long) As String
        Dim textoImprimir As String = ""
        Dim cliente As String
        Dim reader As DataTableReader
        Dim readerCabecera As DataTableReader
        Dim sql As String
        Dim textoTemporal As String
        Dim lineas As Integer
        Dim q As Integer

        'CREAMOS LA PRIMERA PARTE DEL TICKET DONDE SE INDICA EL NOMBRE DEL C.C. Y LA DIRECCION
        sql = Funciones.rc_leerIni(130051) & num_ticket
        reader = bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            ' Each row of this second query gives one header line. The line is wrapped to the
            ' width, and lines that are blank after trimming are dropped.
            readerCabecera = bd.ConsultaBD_DataTableReader(Funciones.rc_leerIni(56884))
            While readerCabecera.Read
                textoTemporal = insertarSaltos(readerCabecera(Funciones.rc_leerIni(55819)), num_ancho)
                If Trim(textoTemporal).Length > 0 Then
                    textoImprimir += textoTemporal & vbCrLf
                End If
            End While
            readerCabecera.Close()
            textoImprimir += vbCrLf
            ' Two field values from the first ticket row are joined by a fixed separator text and
            ' centred. The next lines do the same for the date, the time and another pair of
            ' fields.
            textoTemporal = Funciones.rc_leerIni(57228) & reader(Funciones.rc_leerIni(53577)) & Funciones.rc_leerIni(12931) & reader(Funciones.rc_leerIni(63188))
            textoImprimir += centrarTexto(textoTemporal, num_ancho) & vbCrLf
            textoTemporal = Funciones.rc_leerIni(63201) & FormatDateTime(reader(Funciones.rc_leerIni(10909)), DateFormat.ShortDate)
            textoImprimir += centrarTexto(textoTemporal, num_ancho) & vbCrLf
            textoTemporal = Funciones.rc_leerIni(63232) & FormatDateTime(reader(Funciones.rc_leerIni(63261)), DateFormat.ShortTime)
            textoImprimir += centrarTexto(textoTemporal, num_ancho) & vbCrLf
            textoTemporal = Funciones.rc_leerIni(63284) & reader(Funciones.rc_leerIni(63323)) & Funciones.rc_leerIni(12931) & reader(Funciones.rc_leerIni(63336))
            textoImprimir += centrarTexto(textoTemporal, num_ancho) & vbCrLf
            textoImprimir += vbCrLf
            cliente = insertarSaltos("Cliente: ", num_ancho)
            textoImprimir += centrarTexto(cliente, num_ancho) & vbCrLf
            'IMAGEN PIE
            textoImprimir += pieImagen(num_ancho) & vbCrLf
            ' The first row is already current, so its value is printed before the loop. The loop
            ' then prints the same column for each remaining row, and all of these lines sit
            ' between two pieImagen blocks.
            textoTemporal = reader(Funciones.rc_leerIni(63390))
            textoImprimir += centrarTexto(textoTemporal, num_ancho) & vbCrLf
            While reader.Read
                textoTemporal = reader(Funciones.rc_leerIni(63390))
                textoImprimir += centrarTexto(textoTemporal, num_ancho) & vbCrLf
            End While
            textoImprimir += pieImagen(num_ancho) & vbCrLf
            sql = Funciones.rc_leerIni(63405)
            ' Reusing reader means the Close after the If closes this second result, not the
            ' ticket rows.
            reader = bd.ConsultaBD_DataTableReader(sql)
            If reader.Read Then
                If Not IsDBNull(reader(Funciones.rc_leerIni(58654))) Then
                    If reader(Funciones.rc_leerIni(58654)).ToString.Length > 0 Then
                        ' Text longer than the width is cut into fixed slices with no word breaks.
                        ' For example, 70 characters at width 32 give q = 1, 33 and 65, so the
                        ' lines hold 32, 32 and 6 characters.
                        If reader(Funciones.rc_leerIni(58654)).ToString.Length > num_ancho Then
                            q = 1
                            While q <= reader(Funciones.rc_leerIni(58654)).ToString.Length
                                textoImprimir += Mid(reader(Funciones.rc_leerIni(58654)), q, num_ancho) & vbCrLf
                                q += num_ancho
                            End While
                        Else
                            textoImprimir = textoImprimir & reader(Funciones.rc_leerIni(58654)) & vbCrLf
                        End If
                    End If
                End If
            End If
        End If

        reader.Close()

        lineas = numeroLineasFinales()
        For j As Integer = 1 To lineas
            textoImprimir += vbCrLf
        Next

        Return textoImprimir
    End Function

#End Region

#Region "ALBARAN A VALER"

    ''' <summary>
    ''' Builds a voucher: the header lines, a boxed code, the reference, a comment, an optional
    ''' validity line and an optional amount line. codigoVale, fechaCaducidad and importe must not
    ''' be Nothing because their Length is read.
    ''' </summary>
    Private Function valeDescuento(ByVal num_ancho As Integer, ByVal codigoVale As String, ByVal fechaCaducidad As String, ByVal referencia As String, ByVal importe As String) As String
        Dim comentarioVale As String = ""
        Dim textoImprimir As String = ""

        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(Funciones.rc_leerIni(54206))
        If reader.Read Then comentarioVale = IIf(IsDBNull(reader(Funciones.rc_leerIni(12995))), "", reader(Funciones.rc_leerIni(12995)))
        reader.Close()

        Dim readerCabecera As DataTableReader = bd.ConsultaBD_DataTableReader(Funciones.rc_leerIni(56884))
        Dim separador As String
        Dim codigo As String
        Dim comentario As String
        Dim lineas As Integer
        Dim textoTemporal As String

        While readerCabecera.Read
            textoTemporal = insertarSaltos(readerCabecera(Funciones.rc_leerIni(55819)), num_ancho)
            If Trim(textoTemporal).Length > 0 Then
                textoImprimir += textoTemporal & vbCrLf
            End If
        End While
        readerCabecera.Close()
        textoImprimir += vbCrLf
        textoImprimir += insertarSaltos(Funciones.rc_leerIni(54280), num_ancho) & vbCrLf
        separador = Funciones.rc_leerIni(54309)
        textoImprimir += insertarSaltos(separador, num_ancho) & vbCrLf
        textoImprimir += insertarSaltos(Funciones.rc_leerIni(54360), num_ancho) & vbCrLf
        codigo = codigoVale
        ' The code is wrapped to two less than the separator's width, which leaves room for the
        ' framing text added on each side.
        codigo = insertarSaltos(codigo, separador.Length - 2)
        ' A four-character code gets a different closing piece than codes of other lengths. Both
        ' cases use the same opening piece.
        If codigoVale.Length = 4 Then
            codigo = Funciones.rc_leerIni(51692) & codigo & Funciones.rc_leerIni(130985)
        Else
            codigo = Funciones.rc_leerIni(51692) & codigo & Funciones.rc_leerIni(51692)
        End If
        textoImprimir += insertarSaltos(codigo, num_ancho) & vbCrLf
        textoImprimir += insertarSaltos(Funciones.rc_leerIni(54360), num_ancho) & vbCrLf
        textoImprimir += insertarSaltos(separador, num_ancho) & vbCrLf
        textoImprimir += insertarSaltos(Funciones.rc_leerIni(54411) & referencia, num_ancho) & vbCrLf

        ' A comment from comentarioValeSesion takes priority. Otherwise the stored comment is
        ' used, and a fixed text is used if that is empty.
        comentario = comentarioValeSesion()
        If comentario.Length = 0 Then
            Dim textoComentario As String = ""
            Dim readerComentarios As DataTableReader
            Dim x As Integer

            readerComentarios = bd.ConsultaBD_DataTableReader(Funciones.rc_leerIni(54428))
            If readerComentarios.Read Then textoComentario = readerComentarios(Funciones.rc_leerIni(54624))
            readerComentarios.Close()

            x = 1
            If textoComentario = "" Then textoComentario = Funciones.rc_leerIni(54645)
            ' Slices the comment into width-sized chunks. For example, 25 characters at width 10
            ' give characters 1–10, then 11–20 (x = 11), and then Substring(20) gives 21–25, after
            ' which x = 25 ends the loop.
            If textoComentario.Length > num_ancho Then
                textoImprimir += Mid(textoComentario, x, num_ancho) & vbCrLf
                x = num_ancho + 1
                While x < textoComentario.Length
                    If textoComentario.Substring(x).Length > num_ancho Then
                        textoImprimir += Mid(textoComentario, x, num_ancho) & vbCrLf
                        x += num_ancho
                    Else
                        textoImprimir += textoComentario.Substring(x - 1) & vbCrLf
                        x = textoComentario.Length
                    End If
                End While
            Else
                textoImprimir += textoComentario & vbCrLf
            End If
        Else
            textoImprimir += comentariosTicket(num_ancho, comentario)
        End If

        textoImprimir += vbCrLf
        ' The validity block appears only when an expiry date is given. It shows today's date as
        ' the start.
        If fechaCaducidad.Length > 0 Then
            textoImprimir += Funciones.rc_leerIni(63667)
            textoImprimir += Funciones.rc_leerIni(54994) & DateTime.Now.ToShortDateString() & Funciones.rc_leerIni(55013) & fechaCaducidad & Funciones.rc_leerIni(63750)
        End If

        If importe.Length > 0 Then
            ' CDbl parses with the current culture and throws if importe is not numeric. The
            ' amount line is printed only for values above zero.
            If CDbl(importe) > 0 Then
                textoImprimir += Funciones.rc_leerIni(63525)
                textoImprimir += Funciones.rc_leerIni(55075) & importe & Funciones.rc_leerIni(12931) & symboloMoneda & vbCrLf
                textoImprimir += vbCrLf
            End If
        End If

        lineas = numeroLineasFinales()
        For j As Integer = 1 To lineas
            textoImprimir += vbCrLf
        Next

        Return textoImprimir
    End Function

    ''' <summary>
    ''' No return type is declared, so the function returns Object that holds the wrapped string. If
    ''' no row is found, the comment is empty and the result is a single line break.
    ''' </summary>
    Public Function Crearcomentariovaledescuento(ByVal numCaracteres As Integer)
        Dim textoImprimir As String = ""
        Dim comentarios As String = ""

        Dim readerComentarios As DataTableReader

        readerComentarios = bd.ConsultaBD_DataTableReader("select COMENTARIO_VALORES from puntoventa")
        If readerComentarios.Read Then
            ' Reads column 0, which is the only column the query selects.
            comentarios = readerComentarios(0)
        End If
        readerComentarios.Close()

        Dim x = 1
        If comentarios.Length > numCaracteres Then
            textoImprimir += Mid(comentarios, x, numCaracteres) & vbCrLf
            x = numCaracteres + 1
            While x < comentarios.Length
                If comentarios.Substring(x).Length > numCaracteres Then
                    textoImprimir += Mid(comentarios, x, numCaracteres) & vbCrLf
                    x += numCaracteres
                Else
                    textoImprimir += comentarios.Substring(x - 1) & vbCrLf
                    x = comentarios.Length
                End If
            End While
        Else
            textoImprimir += comentarios & vbCrLf
        End If

        Return textoImprimir
    End Function

#End Region

#Region "FUNCIONES COMENTARIOS"

    ''' <summary>
    ''' Wraps one piece of text into lines of at most num characters, each ending in vbCrLf. Empty
    ''' input returns an empty string.
    ''' </summary>
    Private Function comentarios(num As Integer, ByVal texto As String) As String
        Dim coment As String = ""
        Dim i As Integer
        If texto.Length > 0 Then
            i = 1
            ' Pieces split on Chr(13) still start with the line feed of the original vbCrLf, and
            ' this line removes it. A piece holding only that line feed becomes an empty line.
            If Asc(texto(0)) = 10 Then texto = texto.Substring(1)
            If texto.Length > num Then
                coment += Mid(texto, i, num) & vbCrLf
                i = num + 1
                ' The loop runs while i <= Length, and the last slice sets i past the end. For
                ' example, 20 characters at num 10 give Mid(1,10), and then Substring(10) for
                ' characters 11–20, with i = 21.
                While i <= texto.Length
                    If texto.Substring(i).Length > num Then
                        coment += Mid(texto, i, num) & vbCrLf
                        i += num
                    Else
                        coment += texto.Substring(i - 1) & vbCrLf
                        i = texto.Length + 1
                    End If
                End While
            Else
                coment += texto & vbCrLf
            End If
        End If

        Return coment
    End Function

    ''' <summary>
    ''' Lays out multi-line comment text by wrapping each original line separately to the width.
    ''' </summary>
    Private Function comentariosTicket(ByVal size As Integer, ByVal texto As String) As String
        Dim coment As String = ""
        If texto.Contains(vbCrLf) Then
            ' Splitting on Chr(13) alone leaves the Chr(10) at the start of each later piece, and
            ' comentarios strips it.
            Dim separador As String() = texto.Split(Chr(13))
            For Each str As String In separador
                coment += comentarios(size, str)
            Next
        Else
            coment += comentarios(size, texto)
        End If
        ' Drops the final vbCrLf so the caller decides what follows the comment. The length check
        ' avoids Substring on an empty result.
        If coment.Length > 0 Then coment = coment.Substring(0, coment.Length - 2)
        Return coment
    End Function

#End Region

End Class
