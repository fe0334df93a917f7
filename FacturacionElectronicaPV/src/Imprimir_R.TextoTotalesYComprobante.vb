' Builds the plain-text bodies of two printed tickets, each laid out to a fixed width `ancho`: the
' totals section of an invoice and a standalone voucher. Each function queries the database
' through `conexion`, walks the returned `DataTableReader` rows and concatenates padded, centred
' or wrapped lines, with the `A.Cadenas.Texto(50067)` string appended after each line. Both
' functions end by adding the number of `LineasFinalTicket()` trailing strings, so every ticket
' gets the same tail whether or not its data was found.
Imports ComprobacionQR
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class Imprimir_R

    Private numeroDecimales As Integer
#Region "Codigo Parcial"
    ''' <summary>
    ''' Starts with a separator, adds one line per detail row from the first query, then appends the
    ''' optional amount lines and the subtotal from a second query. It then adds the fixed tail
    ''' strings, the current date and time, and the trailing lines.
    ''' </summary>
    Private Function TextoTotalesFactura(ByVal ancho As Integer, ByVal idFactura As Integer, ByVal decimales As Integer) As String
        Dim texto As String = ""
        Dim lector As DataTableReader
        Dim total As Double = 0
        texto = LineaSeparadora(ancho) _
            & A.Cadenas.Texto(50067)
        Dim lineasDetalle As String = ""
        Dim consulta As String = ""
        consulta = A.Cadenas.Texto(61886) _
            & idFactura _
            & A.Cadenas.Texto(15425)
        ' Each detail row yields one formatted line. An invoice with no detail rows simply adds
        ' nothing here.
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim importe As Double = CDbl(lector.Item(A.Cadenas.Texto(14838)))
            ' Keeps two decimals by truncating, not rounding. The `Round(..., 6)` first absorbs
            ' binary error: 1.15 * 100 gives 114.99999999999999, which rounds to 115 and stays
            ' 1.15 instead of dropping to 1.14. A value of 12.349 becomes 1234.9, truncates to
            ' 1234 and ends as 12.34.
            importe = Math.Truncate(Math.Round(importe * 100, 6)) / 100
            Dim diferencia As Double = lector.Item(A.Cadenas.Texto(10968)) - importe
            diferencia = Math.Truncate(diferencia * 100) / 100
            lineasDetalle = lineasDetalle _
                & FormatearLinea(PrefijoDetalle() & A.Cadenas.Texto(12931) & lector.Item(A.Cadenas.Texto(14896)) &
                A.Cadenas.Texto(59882), "", FormatNumber(importe, decimales), ancho) & A.Cadenas.Texto(50067)
        End While
        texto = texto _
            & lineasDetalle
        ' Only the first row of this second query is used. If it returns no row, the amount and
        ' subtotal lines are skipped, but the tail, the date line and the trailing lines are still
        ' appended.
        lector = conexion.ConsultaBD_DataTableReader(A.Cadenas.Texto(62150) & idFactura)
        If lector.Read Then

            total = CDbl(lector.Item(A.Cadenas.Texto(10968)))
            ' A DBNull check comes before the comparison, because comparing DBNull with 0 would
            ' fail. A zero amount prints no line, while negative amounts are printed.
            If Not IsDBNull(lector.Item(A.Cadenas.Texto(16467))) Then
                If lector.Item(A.Cadenas.Texto(16467)) <> 0 Then
                    Dim etiquetaPrimera As String = ""
                    Dim importePrimero As String = FormatNumber(lector.Item(A.Cadenas.Texto(16467)), decimales)
                    etiquetaPrimera = A.Cadenas.Texto(59970) & lector.Item(A.Cadenas.Texto(59981)) & A.Cadenas.Texto(59882)
                    ' Pads the label on the right until label plus amount reach `ancho`, so the
                    ' amount ends at the right edge. With `ancho` 40 and "12.50" (5 chars), the
                    ' label grows to 35 characters.
                    While etiquetaPrimera.Length < ancho - importePrimero.Length
                        etiquetaPrimera &= A.Cadenas.Texto(12931)
                    End While
                    texto = texto _
                       & etiquetaPrimera _
                       & importePrimero _
                       & A.Cadenas.Texto(50067)
                End If
            End If
            If Not IsDBNull(lector.Item(A.Cadenas.Texto(16436))) Then
                If lector.Item(A.Cadenas.Texto(16436)) <> 0 Then
                    Dim etiquetaSegunda As String = ""
                    Dim importeSegundo As String = FormatNumber(lector.Item(A.Cadenas.Texto(16436)), decimales)
                    etiquetaSegunda = A.Cadenas.Texto(60000) & lector.Item(A.Cadenas.Texto(60023)) & A.Cadenas.Texto(59882)
                    While etiquetaSegunda.Length < ancho - importeSegundo.Length
                        etiquetaSegunda &= A.Cadenas.Texto(12931)
                    End While
                    texto = texto _
                       & etiquetaSegunda _
                       & importeSegundo _
                       & A.Cadenas.Texto(50067)
                End If
            End If
            If Not IsDBNull(lector.Item(A.Cadenas.Texto(14081))) Then
                ' Unlike the two lines above, this amount is printed only when it is strictly
                ' positive, so zero and negative values are both omitted.
                If lector.Item(A.Cadenas.Texto(14081)) > 0 Then
                    Dim etiquetaTercera As String = ""
                    Dim importeTercero As String = FormatNumber(lector.Item(A.Cadenas.Texto(14081)), decimales)
                    etiquetaTercera = A.Cadenas.Texto(60064)
                    While etiquetaTercera.Length < ancho - importeTercero.Length
                        etiquetaTercera &= A.Cadenas.Texto(12931)
                    End While
                    texto = texto _
                       & etiquetaTercera _
                       & importeTercero _
                       & A.Cadenas.Texto(50067)
                End If
            End If
            texto = texto _
               & AlinearDerecha(LineaSeparadora(11), ancho) _
                & A.Cadenas.Texto(50067)

            Dim lineaSubtotal As String = FormatNumber(lector.Item(A.Cadenas.Texto(10968)), decimales)
            ' Places label and amount in the right half of the line. With `ancho` 40, a
            ' 7-character label and "123.45", the amount is left-padded to 13 (20 - 7), the label
            ' makes it 20, and the second loop left-pads it to 40. Because `/` is floating
            ' division, an odd width such as 41 pads the amount to 14.
            While lineaSubtotal.Length < (ancho / 2) - A.Cadenas.Texto(60089).Length
                lineaSubtotal = A.Cadenas.Texto(12931) & lineaSubtotal
            End While
            lineaSubtotal = A.Cadenas.Texto(60089) & lineaSubtotal
            While lineaSubtotal.Length < ancho
                lineaSubtotal = A.Cadenas.Texto(12931) & lineaSubtotal
            End While

            texto = texto _
               & lineaSubtotal _
               & A.Cadenas.Texto(50067)
        End If
        ' These fixed strings follow the totals block even when the totals row was missing.
        texto = texto _
            & A.Cadenas.Texto(50067)
        texto = texto _
            & A.Cadenas.Texto(50067)
        texto = texto _
            & A.Cadenas.Texto(50067)
        texto = texto _
        & A.Cadenas.Texto(50888)
        texto = texto _
            & LineaSeparadora(ancho) _
            & A.Cadenas.Texto(50067)
        ' Uses the clock at print time, not any date stored with the invoice. The time is
        ' left-padded so that date plus time fill `ancho`.
        Dim fecha As String = Date.Now.ToShortDateString
        Dim hora As String = Format(Date.Now, A.Cadenas.Texto(62243))
        While hora.Length < ancho - fecha.Length
            hora = A.Cadenas.Texto(12931) & hora
        End While
        texto = texto _
            & fecha _
            & hora _
            & A.Cadenas.Texto(50067)

        Dim lineasFinales As Integer = LineasFinalTicket()
        ' When `LineasFinalTicket()` returns zero or less, the loop body never runs.
        For i = 1 To lineasFinales
            texto = texto _
                & A.Cadenas.Texto(50067)
        Next

        Return texto
    End Function
#End Region
#Region "Codigo Parcial"
    ''' <summary>
    ''' If the first query returns no row, the result holds only the trailing lines.
    ''' </summary>
    Private Function TextoComprobante(ByVal ancho As Integer, ByVal idComprobante As Long) As String
        Dim texto As String = ""
        Dim consulta As String = A.Cadenas.Texto(62254) & idComprobante
        Dim lector As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then

            ' Header rows whose text is blank after `Trim` add nothing, so empty header entries
            ' leave no blank lines.
            Dim lectorCabecera As DataTableReader = conexion.ConsultaBD_DataTableReader(A.Cadenas.Texto(56884))
            While lectorCabecera.Read

                Dim lineaCabecera As String = CentrarTexto(lectorCabecera.Item(A.Cadenas.Texto(55819)), ancho)
                If Trim(lineaCabecera).Length > 0 Then
                    texto = texto & lineaCabecera & A.Cadenas.Texto(50067)
                End If
            End While
            texto = texto & A.Cadenas.Texto(50067)
            ' These header fields come from the first row of the voucher query. That same row also
            ' supplies the first detail line below, before the loop moves on.
            Dim linea As String = A.Cadenas.Texto(57228) & lector.Item(A.Cadenas.Texto(53577)) & A.Cadenas.Texto(12931) & lector.Item(A.Cadenas.Texto(63188))
            texto = texto & AjustarLinea(linea, ancho) & A.Cadenas.Texto(50067)
            linea = A.Cadenas.Texto(63201) & FormatDateTime(CDate(lector.Item(A.Cadenas.Texto(10909))), DateFormat.ShortDate)
            texto = texto & AjustarLinea(linea, ancho) & A.Cadenas.Texto(50067)
            linea = A.Cadenas.Texto(63232) & FormatDateTime(CDate(lector.Item(A.Cadenas.Texto(63261))), DateFormat.ShortTime)
            texto = texto & AjustarLinea(linea, ancho) & A.Cadenas.Texto(50067)
            linea = A.Cadenas.Texto(63284) & lector.Item(A.Cadenas.Texto(63323)) & A.Cadenas.Texto(12931) & lector.Item(A.Cadenas.Texto(63336))
            texto = texto & AjustarLinea(linea, ancho) & A.Cadenas.Texto(50067)
            texto = texto & A.Cadenas.Texto(50067)
            linea = CentrarTexto(A.Cadenas.Texto(63349), ancho)
            texto = texto & AjustarLinea(linea, ancho) & A.Cadenas.Texto(50067)
            texto = texto & LineaSeparadora(ancho) & A.Cadenas.Texto(50067)
            linea = lector.Item(A.Cadenas.Texto(63390))
            texto = texto & AjustarLinea(linea, ancho) & A.Cadenas.Texto(50067)
            ' The same reader continues past the first row, so each remaining row adds exactly one
            ' detail line.
            While lector.Read
                linea = lector.Item(A.Cadenas.Texto(63390))
                texto = texto & AjustarLinea(linea, ancho) & A.Cadenas.Texto(50067)
            End While
            texto = texto & LineaSeparadora(ancho) & A.Cadenas.Texto(50067)
            consulta = A.Cadenas.Texto(63405)
            ' Reusing `lector` drops the voucher reader, whose rows are all consumed by this
            ' point. Only the first row of this query is used.
            lector = conexion.ConsultaBD_DataTableReader(consulta)
            If lector.Read Then
                If Not IsDBNull(lector.Item(A.Cadenas.Texto(58654))) Then
                    If lector.Item(A.Cadenas.Texto(58654)).ToString.Length > 0 Then
                        ' Text longer than `ancho` is cut into `ancho`-character chunks, using
                        ' `Mid` with 1-based positions. With a length of 95 and `ancho` 40, chunks
                        ' start at 1, 41 and 81, giving lengths 40, 40 and 15.
                        If lector.Item(A.Cadenas.Texto(58654)).ToString.Length > ancho Then
                            Dim posicion As Integer = 1
                            While posicion <= lector.Item(A.Cadenas.Texto(58654)).ToString.Length
                                texto = texto & Mid(lector.Item(A.Cadenas.Texto(58654)), posicion, ancho) & A.Cadenas.Texto(50067)
                                posicion += ancho
                            End While
                        Else
                            texto = texto & lector.Item(A.Cadenas.Texto(58654)) & A.Cadenas.Texto(50067)
                        End If
                    End If
                End If
            End If
        End If
        Dim lineasFinales As Integer = LineasFinalTicket()
        For i = 1 To lineasFinales
            texto = texto & A.Cadenas.Texto(50067)
        Next

        Return texto
    End Function
#End Region

End Class
