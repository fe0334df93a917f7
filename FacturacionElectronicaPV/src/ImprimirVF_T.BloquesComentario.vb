' Builds fixed-width receipt text blocks by concatenating database query results with GTS string
' resources, and ends each output line with the GTS(50067) separator. Crearbloqueemail and
' Crearcomentariocambio both open with the header lines from the GTS(56884) query and both end
' with as many extra separators as listenerReader_lineas returns. Long values are cut into
' numCaracteres-wide pieces, either by inline Mid loops or by Partir_linea, which
' Trim_salto_recursivo applies to each Cr-delimited piece of multi-line text. On a normal run,
' each method closes every DataTableReader it opens.
Partial Public Class ImprimirVF_T
    ''' <summary>
    ''' Appended after the amount and GTS(12931) in the change line of Crearcomentariocambio; that
    ''' is its only read in this file.
    ''' </summary>
    Private St_serieycorrelativo As String
    ''' <summary>
    ''' Returns the block as one string; only the trailing padding separators are added when the
    ''' store query finds no row.
    ''' </summary>
    Private Function Crearbloqueemail(ByVal numCaracteres As Integer, ByVal CodigoComercio As Long) As String
        Crearbloqueemail = ""


        Dim cadenaconsulta As String
        Dim iRecibodelocal As Integer
        Dim stunemail As String


        Dim RDOconsulta As DataTableReader

        ' The store code is appended straight onto the query text, so the query is specific to the
        ' CodigoComercio passed in.
        cadenaconsulta = Cadenas.GTS(130051) & CodigoComercio

        RDOconsulta = Conexion.ConsultaBD_DataTableReader(cadenaconsulta)

        If RDOconsulta.Read Then
            Dim lista As DataTableReader
            lista = Conexion.ConsultaBD_DataTableReader(Cadenas.GTS(56884))
            While lista.Read
                ' Trim_salto cuts each header value to numCaracteres, and blank results are
                ' skipped, so the header never contains an empty line.
                stunemail = Trim_salto(lista.Item(Cadenas.GTS(55819)), numCaracteres)
                If Trim(stunemail).Length > 0 Then
                    Crearbloqueemail = Crearbloqueemail & stunemail & Cadenas.GTS(50067)
                End If
            End While

            lista.Close()

            Crearbloqueemail = Crearbloqueemail & Cadenas.GTS(50067)

            Dim linea As String
            ' Two fields of the first row are joined by GTS(12931), then Ajustar_linea fits the
            ' result to the line width.
            linea = Cadenas.GTS(57228) & RDOconsulta.Item(Cadenas.GTS(53577)) & Cadenas.GTS(12931) & RDOconsulta.Item(Cadenas.GTS(63188))

            Crearbloqueemail = Crearbloqueemail & Ajustar_linea(linea, numCaracteres) & Cadenas.GTS(50067)

            linea = Cadenas.GTS(63201)
            ' ShortDate and ShortTime formatting follow the current culture, so the printed date
            ' and time layout depends on the machine settings.
            linea = linea & FormatDateTime(RDOconsulta.Item(Cadenas.GTS(10909)), DateFormat.ShortDate)
            Crearbloqueemail = Crearbloqueemail & Ajustar_linea(linea, numCaracteres) & Cadenas.GTS(50067)

            linea = Cadenas.GTS(63232)
            linea = linea & FormatDateTime(RDOconsulta.Item(Cadenas.GTS(63261)), DateFormat.ShortTime)
            Crearbloqueemail = Crearbloqueemail & Ajustar_linea(linea, numCaracteres) & Cadenas.GTS(50067)

            linea = Cadenas.GTS(63284) & RDOconsulta.Item(Cadenas.GTS(63323)) & Cadenas.GTS(12931) & RDOconsulta.Item(Cadenas.GTS(63336))
            Crearbloqueemail = Crearbloqueemail & Ajustar_linea(linea, numCaracteres) & Cadenas.GTS(50067)

            Crearbloqueemail = Crearbloqueemail & Cadenas.GTS(50067)

            linea = Trim_salto(Cadenas.GTS(63349), numCaracteres)
            Crearbloqueemail = Crearbloqueemail & Ajustar_linea(linea, numCaracteres) & Cadenas.GTS(50067)

            Crearbloqueemail = Crearbloqueemail & Crearlineaguiones(numCaracteres) & Cadenas.GTS(50067)

            ' Read at the If above has already positioned the reader on the first row, so that
            ' row's GTS(63390) value is written here; the While loop below starts at the second
            ' row.
            linea = RDOconsulta.Item(Cadenas.GTS(63390))
            Crearbloqueemail = Crearbloqueemail & Ajustar_linea(linea, numCaracteres) & Cadenas.GTS(50067)

            While RDOconsulta.Read
                linea = RDOconsulta.Item(Cadenas.GTS(63390))
                Crearbloqueemail = Crearbloqueemail & Ajustar_linea(linea, numCaracteres) & Cadenas.GTS(50067)
            End While

            Crearbloqueemail = Crearbloqueemail & Crearlineaguiones(numCaracteres) & Cadenas.GTS(50067)

            ' The first reader is closed before the variable is reused; the Close after the If
            ' then closes the second reader, or the first one when it had no row.
            RDOconsulta.Close()
            cadenaconsulta = Cadenas.GTS(63405)
            RDOconsulta = Conexion.ConsultaBD_DataTableReader(cadenaconsulta)
            If RDOconsulta.Read Then
                If Not IsDBNull(RDOconsulta.Item(Cadenas.GTS(58654))) Then
                    If RDOconsulta.Item(Cadenas.GTS(58654)).ToString.Length > 0 Then
                        ' Values longer than the width are cut into numCaracteres pieces, e.g. 25
                        ' characters at width 10 give Mid(1,10), Mid(11,10) and Mid(21,10), the
                        ' last holding 5 characters, and the loop stops at position 31.
                        If RDOconsulta.Item(Cadenas.GTS(58654)).ToString.Length > numCaracteres Then
                            iRecibodelocal = 1
                            While iRecibodelocal <= RDOconsulta.Item(Cadenas.GTS(58654)).ToString.Length
                                Crearbloqueemail = Crearbloqueemail & Mid(RDOconsulta.Item(Cadenas.GTS(58654)), iRecibodelocal, numCaracteres) & Cadenas.GTS(50067)
                                iRecibodelocal = iRecibodelocal + numCaracteres
                            End While
                        Else
                            Crearbloqueemail = Crearbloqueemail & RDOconsulta.Item(Cadenas.GTS(58654)) & Cadenas.GTS(50067)
                        End If
                    End If
                End If
            End If
        End If

        RDOconsulta.Close()

        Dim I As Integer
        ' Adds blank separator lines after the block, one per count from listenerReader_lineas; a
        ' count of zero or less adds none.
        I = listenerReader_lineas()
        For J As Integer = 1 To I
            Crearbloqueemail = Crearbloqueemail & Cadenas.GTS(50067)
        Next

        Return Crearbloqueemail
    End Function

    ''' <summary>
    ''' Builds the change receipt: header, a store-code frame, the facturar line, the till name or
    ''' cabeceracaja text, then optional card and change lines and padding.
    ''' </summary>
    Private Function Crearcomentariocambio(ByVal numCaracteres As Integer, ByVal iCodigoComercio As String, ByVal PagoConTarjeta As String, ByVal facturar As String, ByVal ComentarioCambio As String) As String
        Crearcomentariocambio = ""

        Dim pieComentarioCambio As String = ""
        Dim cliente As String = ""
        Dim cadenaconsulta As String = Cadenas.GTS(54206)
        Dim RD_consulta As DataTableReader = Conexion.ConsultaBD_DataTableReader(cadenaconsulta)
        If RD_consulta.Read Then
            pieComentarioCambio = IIf(IsDBNull(RD_consulta.Item(Cadenas.GTS(12995))), "", RD_consulta.Item(Cadenas.GTS(12995)))
        End If
        RD_consulta.Close()

        cadenaconsulta = Cadenas.GTS(56884)
        Dim lista As DataTableReader = Conexion.ConsultaBD_DataTableReader(cadenaconsulta)
        Dim stunemail As String
        While lista.Read
            stunemail = Trim_salto(lista.Item(Cadenas.GTS(55819)), numCaracteres)
            If Trim(stunemail).Length > 0 Then
                cliente = cliente & stunemail & Cadenas.GTS(50067)
            End If
        End While
        lista.Close()

        cliente = cliente & Cadenas.GTS(50067)

        cliente = cliente & Trim_salto(Cadenas.GTS(54280), numCaracteres) & Cadenas.GTS(50067)

        ' The same recuadro line is written above and below the code line, framing it together
        ' with the GTS(54360) lines.
        Dim recuadro As String = Cadenas.GTS(54309)
        cliente = cliente & Trim_salto(recuadro, numCaracteres) & Cadenas.GTS(50067)
        cliente = cliente & Trim_salto(Cadenas.GTS(54360), numCaracteres) & Cadenas.GTS(50067)

        Dim codigoTienda As String = iCodigoComercio
        ' The code is cut to two less than the frame width, leaving room for the two strings added
        ' on either side.
        codigoTienda = Trim_salto(codigoTienda, recuadro.Length - 2)
        ' A four-character code is closed on the right with GTS(130985), while any other length is
        ' closed with GTS(51692) on both sides.
        If iCodigoComercio.Length = 4 Then
            codigoTienda = Cadenas.GTS(51692) & codigoTienda & Cadenas.GTS(130985)
        Else
            codigoTienda = Cadenas.GTS(51692) & codigoTienda & Cadenas.GTS(51692)
        End If
        cliente = cliente & Trim_salto(codigoTienda, numCaracteres) & Cadenas.GTS(50067)

        cliente = cliente & Trim_salto(Cadenas.GTS(54360), numCaracteres) & Cadenas.GTS(50067)
        cliente = cliente & Trim_salto(recuadro, numCaracteres) & Cadenas.GTS(50067)

        cliente = cliente & Trim_salto(Cadenas.GTS(54411) & facturar, numCaracteres) & Cadenas.GTS(50067)

        ' An empty cabeceracaja result falls back to a till name read from the database; otherwise
        ' its possibly multi-line text is wrapped piece by piece.
        Dim numPiePedido As String = cabeceracaja()
        If numPiePedido.Length = 0 Then
            Dim nombreCaja As String = ""
            cadenaconsulta = Cadenas.GTS(54428)
            Dim RD_consultaCaja As DataTableReader = Conexion.ConsultaBD_DataTableReader(cadenaconsulta)
            If RD_consultaCaja.Read Then
                nombreCaja = RD_consultaCaja.Item(Cadenas.GTS(54624))
            End If
            RD_consultaCaja.Close()

            Dim iRecibodelocal As Integer = 1
            ' Uses the GTS(54645) default when the query gave no row or an empty name.
            If nombreCaja = "" Then
                nombreCaja = Cadenas.GTS(54645)
            End If
            ' Wraps the name at numCaracteres, e.g. 23 characters at width 10 give lines of 10, 10
            ' and 3 characters; a name that fits is written unchanged.
            If nombreCaja.Length > numCaracteres Then
                cliente = cliente & Mid(nombreCaja, iRecibodelocal, numCaracteres) & Cadenas.GTS(50067)
                iRecibodelocal = numCaracteres + 1
                While iRecibodelocal <= nombreCaja.Length
                    If nombreCaja.Substring(iRecibodelocal - 1).Length > numCaracteres Then
                        cliente = cliente & Mid(nombreCaja, iRecibodelocal, numCaracteres) & Cadenas.GTS(50067)
                        iRecibodelocal = iRecibodelocal + numCaracteres
                    Else
                        cliente = cliente & nombreCaja.Substring(iRecibodelocal - 1) & Cadenas.GTS(50067)
                        iRecibodelocal = nombreCaja.Length + 1
                    End If
                End While
            Else
                cliente = cliente & nombreCaja & Cadenas.GTS(50067)
            End If

        Else

            ' Trim_salto_recursivo removes its own last two characters, and the separator added
            ' next ends this part.
            cliente += Trim_salto_recursivo(numCaracteres, numPiePedido)
        End If

        cliente = cliente + Cadenas.GTS(50067)
        If PagoConTarjeta.Length > 0 Then
            cliente = cliente & Cadenas.GTS(63667)
            ' The card line uses today's date from the local clock, not a date stored with the
            ' sale.
            cliente = cliente & Cadenas.GTS(54994) & DateTime.Now.ToShortDateString() & Cadenas.GTS(55013) & PagoConTarjeta & Cadenas.GTS(63750)
        End If
        If ComentarioCambio.Length > 0 Then
            ' CDbl throws on non-numeric text, and a value of zero or less adds no change line.
            If CDbl(ComentarioCambio) > 0 Then
                cliente = cliente & Cadenas.GTS(63525)
                cliente = cliente + Cadenas.GTS(55075) + ComentarioCambio + Cadenas.GTS(12931) & St_serieycorrelativo & Cadenas.GTS(50067)
                cliente = cliente + Cadenas.GTS(50067)
            End If
        End If
        Dim I As Integer = listenerReader_lineas()
        For J As Integer = 1 To I
            cliente = cliente + Cadenas.GTS(50067)
        Next

        Crearcomentariocambio = cliente
    End Function

    ''' <summary>
    ''' Wraps the single GTS(54624) value from the GTS(130990) query to numCaracteres. The result is
    ''' always a String, even though the return type is Object.
    ''' </summary>
    Public Function Crearcomentariovaledescuento(ByVal numCaracteres As Integer) As Object

        Dim cliente As String = ""
        Dim stuComentarioDescuentos As String = ""
        Dim cadenaconsulta As String = Cadenas.GTS(130990)
        Dim RDOconsulta As DataTableReader = Conexion.ConsultaBD_DataTableReader(cadenaconsulta)
        If RDOconsulta.Read Then
            stuComentarioDescuentos = RDOconsulta.Item(Cadenas.GTS(54624))
        End If
        RDOconsulta.Close()

        Dim iRecibodelocal As Integer = 1
        ' When the query finds no row, the text stays empty and the result is a single separator.
        If stuComentarioDescuentos.Length > numCaracteres Then
            cliente = cliente & Mid(stuComentarioDescuentos, iRecibodelocal, numCaracteres) & Cadenas.GTS(50067)
            iRecibodelocal = numCaracteres + 1
            While iRecibodelocal <= stuComentarioDescuentos.Length
                If stuComentarioDescuentos.Substring(iRecibodelocal - 1).Length > numCaracteres Then
                    cliente = cliente & Mid(stuComentarioDescuentos, iRecibodelocal, numCaracteres) & Cadenas.GTS(50067)
                    iRecibodelocal = iRecibodelocal + numCaracteres
                Else
                    cliente = cliente & stuComentarioDescuentos.Substring(iRecibodelocal - 1) & Cadenas.GTS(50067)
                    iRecibodelocal = stuComentarioDescuentos.Length + 1
                End If
            End While
        Else
            cliente = cliente & stuComentarioDescuentos & Cadenas.GTS(50067)
        End If
        Return cliente

    End Function

    ''' <summary>
    ''' Wraps one line into numCaracteres-wide pieces and ends each piece with the separator; empty
    ''' input returns an empty string.
    ''' </summary>
    Private Function Partir_linea(ByVal numCaracteres As Integer, ByVal texto As String) As String
        Dim resultado As String = ""
        If texto.Length > 0 Then
            Dim posicion As Integer = 1
            ' Drops a leading line feed (code 10). Splitting on Cr leaves any following line feed
            ' at the start of the next piece. A piece holding only a line feed still yields one
            ' separator, i.e. an empty line.
            If Asc(texto(0)) = 10 Then
                texto = texto.Substring(1)
            End If
            If texto.Length > numCaracteres Then
                resultado = resultado & Mid(texto, posicion, numCaracteres) & Cadenas.GTS(50067)
                posicion = numCaracteres + 1
                While posicion <= texto.Length
                    ' Example at width 10 for 23 characters: Mid(1,10), then position 11 leaves 13
                    ' characters, so Mid(11,10); position 21 leaves 3, which are written whole,
                    ' and position jumps to 24 to end the loop.
                    If texto.Substring(posicion - 1).Length > numCaracteres Then
                        resultado = resultado & Mid(texto, posicion, numCaracteres) & Cadenas.GTS(50067)
                        posicion = posicion + numCaracteres
                    Else
                        resultado = resultado & texto.Substring(posicion - 1) & Cadenas.GTS(50067)
                        posicion = texto.Length + 1
                    End If
                End While
            Else
                resultado = resultado & texto & Cadenas.GTS(50067)
            End If
        End If
        Return resultado
    End Function

    Private Function Trim_salto_recursivo(ByVal numCaracteres As Integer, ByVal texto As String) As String
        Dim resultado As String = ""
        ' Text without the separator is wrapped as a single line. Otherwise it is split on Cr
        ' only, and each piece is wrapped separately so line breaks in the source are kept.
        If texto.Contains(Cadenas.GTS(50067)) Then
            Dim lineas() As String = texto.Split(New Char() {ControlChars.Cr})
            For Each linea As String In lineas
                resultado += Partir_linea(numCaracteres, linea)
            Next
        Else
            resultado += Partir_linea(numCaracteres, texto)
        End If
        If resultado.Length > 0 Then
            ' Cuts the last two characters of the joined result, so the caller must append its own
            ' line ending.
            resultado = resultado.Substring(0, resultado.Length - 2)
        End If
        Return resultado
    End Function

End Class
