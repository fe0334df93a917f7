' Draws one complete receipt page for the current invoice as a print-page handler. The page runs
' from a centred header built from a configuration row, through invoice details and item lines, to
' a totals block with discount, surcharges, tip and gift-card difference. After that come an
' optional tax breakdown, converted amounts, footer texts, a reason text with an optional QR code
' and trailing feed lines. Rows come from ConexionBDLocal readers, and every DrawString is placed
' at the running vertical offset Alto, which each block advances before drawing. The horizontal
' origin Larguraservicios switches between the page midpoint, used with a centred StringFormat,
' and 0 for left-aligned text. Class-level state such as Serie, FacturaOriginal, lMaxCaracteres,
' PrimeraLineaTicket and In32 is read and partly modified here, so the values present when
' printing starts decide the layout.
Imports System.Drawing.Printing

Partial Public Class Imprimir_R
    ''' <summary>
    ''' The signature matches the PrintDocument PrintPage event. e.HasMorePages is never set, so it
    ''' keeps its default of False and the whole ticket is drawn on this single page, however long
    ''' it grows.
    ''' </summary>
    Private Sub imprimirTicket(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
        ' Date and time start as the current clock values and are replaced by the invoice's stored
        ' values when the invoice row is read below, so a missing invoice prints the moment of
        ' printing.
        Dim fechaActual As String = DateTime.Now.ToString(A.Z(24171))
        Dim HoraActual As String = DateTime.Now.ToString(A.Z(12645))
        ' These defaults for the number and the provider fields are replaced only inside the
        ' branches that read the original invoice row.
        Dim Num As String = A.Z(47688)
        Dim CadenaNF As String = A.Z(47715)
        Dim NomProv As String = A.Z(47758)
        Dim cifProv As String = A.Z(47779)
        Dim dirProv As String = A.Z(47798)
        Dim pobProv As String = A.Z(47873)
        Dim LaPropinaTicket As Boolean = False
        Dim mailProv As String = ""
        Dim cpProv As String = ""
        Dim telProv As String = ""
        Dim AlbaranPostTicket As String = ""
        Dim MotivoPostTicket As String = ""
        Dim ObservacionesPostTicket As String = ""
        Dim textoObservacionesPostTicket As String = ""
        ' -1 is kept unless the invoice row supplies a value, and it is passed to
        ' ObtenerNomRepartidor in the takeaway footer either way.
        Dim TieneImpAdicional As Integer = -1
        Dim NumPersAtendidas As Integer = 0
        Dim SerieTicket As Integer = 0
        Dim textoTituloFactura As String = A.Z(12931)
        Dim EsPostticket As Boolean = False
        Dim Pedido As Integer
        Dim textoPedido As String = ""
        Dim IDRepartidor As Integer
        Dim NomRepartidor As String = ""
        ' Larguraservicios is the x origin of each DrawString and Alto its y origin. Alto starts
        ' at 0, the top of the printable page, and grows as lines are drawn.
        Dim Larguraservicios As Single = 0
        Dim Alto As Single = 0
        Dim ffFechaFactura As String = A.Z(47595)
        Dim fsFechaFactura As Single = 9.2
        Dim fsFecha As Single = 7.2

        ' The font family and both sizes come from configuration. Each stored size is divided by
        ' 10, so a stored 92 gives a 9.2-point font. The ToSingle calls after the division leave
        ' the value unchanged.
        ffFechaFactura = ObtenerFuenteFactura()
        fsFechaFactura = Convert.ToSingle(ObtenerFSTitulosFactura())
        fsFechaFactura = fsFechaFactura / 10
        fsFechaFactura = Convert.ToSingle(fsFechaFactura)
        fsFecha = Convert.ToSingle(ObtenerFSCuerpoFactura())
        fsFecha = fsFecha / 10
        fsFecha = Convert.ToSingle(fsFecha)
        ' Four fonts are built from the same family: title size, body size, and bold variants of
        ' each. All four are disposed at the end of the method.
        Dim FuenteTitulo As New Font(ffFechaFactura, fsFechaFactura)
        Dim Fuente As New Font(ffFechaFactura, fsFecha)
        Dim FuenteGrande As New Font(ffFechaFactura, fsFechaFactura, FontStyle.Bold)
        Dim FuenteGrandeNegrita As New Font(ffFechaFactura, fsFecha, FontStyle.Bold)
        ' Centre alignment makes DrawString centre the text on its x origin. That is why centred
        ' lines pass the page midpoint as Larguraservicios, while left-aligned lines pass 0
        ' without this format.
        Dim stringFormat As New StringFormat()
        stringFormat.Alignment = StringAlignment.Center
        ' Line height grows with the body size in steps: up to 7 points gives 10, above 7 up to 8
        ' gives 12, above 8 up to 9 gives 14, and above 9 gives 15. For example, a stored body
        ' size of 85 gives 8.5 points and a 14-unit line. Every later advance of Alto by
        ' InfoAdicionalAltoLinea uses this step.
        Dim InfoAdicionalAltoLinea As Integer = 10

        'Establecemos el alto de la línea (SI APLICA) dependiendo de la fuente con la que vayamos a trabajar
        If fsFecha <= 7 Then
            InfoAdicionalAltoLinea = 10
        ElseIf fsFecha > 7 And fsFecha <= 8 Then
            InfoAdicionalAltoLinea = 12
        ElseIf fsFecha > 8 And fsFecha <= 9 Then
            InfoAdicionalAltoLinea = 14
        ElseIf fsFecha > 9 Then
            InfoAdicionalAltoLinea = 15
        End If

        ' The usable characters per line depend on the font family: one character is removed from
        ' lMaxCaracteres for the family equal to A.Z(47618), three for any other. The reduction is
        ' written to the shared field itself, and later truncations, paddings and separators use
        ' the reduced width.
        If ffFechaFactura = A.Z(47618) Then
            lMaxCaracteres = lMaxCaracteres - 1
        Else
            lMaxCaracteres = lMaxCaracteres - 3
        End If

        Dim importeTK As String = ""
        Dim lineaDatos As String = ""
        ' This is the first read of the configuration row. Everything in the If that follows, from
        ' the logo to the provider lines, is skipped when the query returns no row.
        Dim ds = ConexionBDLocal.ConsultaBD_DataTableReader(A.Z(37830))

        If ds.Read Then
            ' The logo size fields are divided by 15 and written back before drawing. The image is
            ' centred by subtracting half its scaled width from half the printable width: a stored
            ' width of 1500 becomes 100, and on a printable width of 280 the logo starts at x =
            ' 90. The next text starts 20 units below the scaled height.
            If Not IsNothing(Logo) Then
                anchoLogo = CInt(anchoLogo / 15)
                AltoLogo = CInt(AltoLogo / 15)

                Dim resultado As Single = e.PageSettings.PrintableArea.Width / 2 - anchoLogo / 2

                e.Graphics.DrawImage(Logo, resultado, 0, anchoLogo, AltoLogo)
                Alto = AltoLogo + 20
            End If

            ' From here the header lines are centred on the page midpoint.
            Larguraservicios = e.PageSettings.PrintableArea.Width / 2

            ' Seven optional header lines follow, each read from the configuration row, treated as
            ' empty when NULL and trimmed. A blank line is neither drawn nor given vertical space,
            ' so missing fields close up without gaps. The first is drawn in the large bold font
            ' at the current Alto.
            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(47635))), "", ds.Item(A.Z(47635))))
            If Not lineaDatos = "" Then
                e.Graphics.DrawString(lineaDatos, FuenteGrande, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(10127))), "", ds.Item(A.Z(10127))))
            If Not lineaDatos = "" Then
                ' The first body line leaves room for the taller title above it. The gap is the
                ' title size plus 10, for example 9.2 + 10 = 19.2 units, instead of the normal
                ' line height.
                Alto = Alto + (fsFechaFactura + 10.0)
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(18121))), "", ds.Item(A.Z(18121))))
            If Not lineaDatos = "" Then
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(18140))), "", ds.Item(A.Z(18140))))
            If Not lineaDatos = "" Then
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(13381))), "", ds.Item(A.Z(13381))))
            If Not lineaDatos = "" Then
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(18177))), "", ds.Item(A.Z(18177))))
            If Not lineaDatos = "" Then
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(13139))), "", ds.Item(A.Z(13139))))
            If Not lineaDatos = "" Then
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(13156))), "", ds.Item(A.Z(13156))))
            If Not lineaDatos = "" Then
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            End If

            ' Details of the original invoice are read only for a positive invoice number;
            ' otherwise the number, provider and title defaults declared above stay in place. The
            ' query text is built by concatenating Serie between fixed fragments and appending the
            ' invoice number.
            If FacturaOriginal > 0 Then
                Dim QueryGetDatosFacturaArticulos As String = A.Z(21121) & Serie & A.Z(24683) & Serie & A.Z(22053) & Serie & A.Z(100443) & Serie & A.Z(100472) & Serie & A.Z(47926) & Serie & A.Z(100511) & Serie & A.Z(100586) & Serie & A.Z(100627) & Serie & A.Z(100668) & Serie & A.Z(100697) & Serie & A.Z(48515) & Serie & A.Z(101667) & Serie & A.Z(48641) & Serie & A.Z(48684) & FacturaOriginal
                Dim dsDatosFacOriginal = ConexionBDLocal.ConsultaBD_DataTableReader(QueryGetDatosFacturaArticulos)
                If dsDatosFacOriginal.Read Then
                    ' NULL columns fall back to defaults: 0 for NumPersAtendidas, -1 for
                    ' TieneImpAdicional and a fixed title text. These values steer later branches;
                    ' for example, NumPersAtendidas of 0 suppresses the people-served lines near
                    ' the end.
                    NumPersAtendidas = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101760))), 0, dsDatosFacOriginal.Item(A.Z(101760)))
                    TieneImpAdicional = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101781))), -1, dsDatosFacOriginal.Item(A.Z(101781)))
                    textoTituloFactura = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101802))), A.Z(2254), dsDatosFacOriginal.Item(A.Z(101802)))

                    ' The printed time is the stored value formatted with A.Z(101821). The date is
                    ' replaced only when its column is not NULL, so a NULL date keeps today's
                    ' date.
                    HoraActual = Format(IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(10909))), "", dsDatosFacOriginal.Item(A.Z(10909))), A.Z(101821))
                    If Not IsDBNull(dsDatosFacOriginal.Item(A.Z(22494))) Then
                        fechaActual = Format(dsDatosFacOriginal.Item(A.Z(22494)), A.Z(24171))
                    End If
                    ' Order and delivery-person lookups run only for positive ids. A NULL column
                    ' gives -1, which skips them and leaves textoPedido and NomRepartidor empty.
                    ' Pedido is also compared with 100 in the takeaway footer.
                    Pedido = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101842))), -1, dsDatosFacOriginal.Item(A.Z(101842)))
                    If (Pedido > 0) Then textoPedido = ObtenerTextoPedido(Pedido)
                    IDRepartidor = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101863))), -1, dsDatosFacOriginal.Item(A.Z(101863)))
                    If (IDRepartidor > 0) Then NomRepartidor = ObtenerNomRepartidor(IDRepartidor)
                    ' Num takes one column's value when another column is positive, otherwise a
                    ' fixed text. IIf evaluates both results, so the value column is read in
                    ' either case.
                    Num = IIf(dsDatosFacOriginal.Item(A.Z(22477)) > 0, dsDatosFacOriginal.Item(A.Z(48718)), A.Z(48741))

                    ' The same status column picks one of two layouts. A value of -1 on a ticket
                    ' series (EsSerieTicket) sets EsPostticket and loads NomProv, cifProv, dirProv
                    ' and pobProv. Any positive value sets LaPropinaTicket and also loads cpProv,
                    ' telProv, mailProv and the three post-ticket texts. Because And does not
                    ' short-circuit, both operands are evaluated; when neither condition holds,
                    ' both flags stay False and the defaults remain.
                    If EsSerieTicket And dsDatosFacOriginal.Item(A.Z(10920)) = -1 Then
                        EsPostticket = True
                        CadenaNF = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(37289))), A.Z(48758), dsDatosFacOriginal.Item(A.Z(37289)))
                        NomProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(18114))), A.Z(48791), dsDatosFacOriginal.Item(A.Z(18114)))
                        cifProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(48818))), "", dsDatosFacOriginal.Item(A.Z(48818)))
                        dirProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(10127))), "", dsDatosFacOriginal.Item(A.Z(10127)))
                        pobProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101872))), "", dsDatosFacOriginal.Item(A.Z(101872)))

                    ElseIf dsDatosFacOriginal.Item(A.Z(10920)) > 0 Then
                        LaPropinaTicket = True
                        CadenaNF = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(37289))), A.Z(48893), dsDatosFacOriginal.Item(A.Z(37289)))
                        NomProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(18114))), "", dsDatosFacOriginal.Item(A.Z(18114)))
                        cifProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(48818))), "", dsDatosFacOriginal.Item(A.Z(48818)))
                        dirProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(10127))), "", dsDatosFacOriginal.Item(A.Z(10127)))
                        pobProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101872))), "", dsDatosFacOriginal.Item(A.Z(101872)))
                        cpProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(95392))), "", dsDatosFacOriginal.Item(A.Z(95392)))
                        telProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(95413))), "", dsDatosFacOriginal.Item(A.Z(95413)))
                        mailProv = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(95426))), "", dsDatosFacOriginal.Item(A.Z(95426)))

                        AlbaranPostTicket = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(101891))), "", dsDatosFacOriginal.Item(A.Z(101891)))
                        MotivoPostTicket = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(87777))), "", dsDatosFacOriginal.Item(A.Z(87777)))
                        ObservacionesPostTicket = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(18140))), "", dsDatosFacOriginal.Item(A.Z(18140)))
                        textoObservacionesPostTicket = IIf(IsDBNull(dsDatosFacOriginal.Item(A.Z(48818))), "", dsDatosFacOriginal.Item(A.Z(48818)))
                    End If

                End If
            End If

            ' This is the prefix for the reference line: the configured text, replaced by a fixed
            ' text for four series compared case-insensitively. For series A.Z(10682) the choice
            ' also depends on EsFacMN.
            Dim descr As String = IIf(IsDBNull(ds.Item(A.Z(48910))), "", ds.Item(A.Z(48910)))
            If LCase(Serie) = A.Z(37925) Then
                descr = A.Z(48929)
            ElseIf LCase(Serie) = A.Z(11540) Then
                descr = A.Z(101904)
            ElseIf LCase(Serie) = A.Z(10682) Then
                descr = IIf(EsFacMN, A.Z(49022), A.Z(49037))
            ElseIf LCase(Serie) = A.Z(65939) Then
                descr = A.Z(101929)
            End If
            ' When bConFirmav2 is true, a further row for the invoice decides the prefix by a
            ' numeric code from 1 to 4; any other code keeps the prefix chosen above. The row also
            ' supplies a reference number, falling back to FacturaOriginal when that column is
            ' NULL. Reference and time then go on two lines; without the row, or without
            ' bConFirmav2, they share one line.
            If bConFirmav2() Then
                Dim dsSerie = ConexionBDLocal.ConsultaBD_DataTableReader(A.Z(101950) & FacturaOriginal)
                If dsSerie.Read Then
                    If Not IsDBNull(dsSerie.Item(A.Z(102049))) Then
                        Select Case dsSerie.Item(A.Z(102049))
                            Case 1
                                descr = A.Z(102058)
                            Case 2
                                descr = A.Z(102089)
                            Case 3
                                descr = A.Z(102118)
                            Case 4
                                descr = A.Z(102149)
                        End Select
                    End If
                    Dim NumRef As String = IIf(IsDBNull(dsSerie.Item(A.Z(102168))), FacturaOriginal, dsSerie.Item(A.Z(102168)))
                    lineaDatos = MiTrimString(descr & NumRef)
                    Alto = Alto + 20
                    ' Every branch here sets the x origin to 0, so from this point lines are
                    ' left-aligned and drawn without the centred format.
                    Larguraservicios = 0
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                    lineaDatos = MiTrimString(A.Z(102175) & HoraActual)
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                Else
                    lineaDatos = MiTrimString(descr & FacturaOriginal) & A.Z(12931) & MiTrimString(HoraActual)
                    Alto = Alto + 20
                    Larguraservicios = 0
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
                dsSerie.Close()
            Else
                lineaDatos = MiTrimString(descr & FacturaOriginal) & A.Z(12931) & MiTrimString(HoraActual)
                Larguraservicios = 0
                Alto = Alto + 20
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            End If

            ' This second detail line joins the configured prefix, the document number Num and the
            ' date.
            lineaDatos = MiTrimString(IIf(IsDBNull(ds.Item(A.Z(29009))), "", ds.Item(A.Z(29009))) & Num) & A.Z(12931) & MiTrimString(fechaActual)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

            ' For the four title values handled below, the delivery name is looked up by invoice,
            ' and a missing row leaves the previous name. For series A.Z(10649) and A.Z(10682),
            ' and only when LaPropinaTicket is False, a second query may replace it. That query
            ' gives an empty name when either of its two columns is NULL.
            If textoTituloFactura = A.Z(26591) Or textoTituloFactura = A.Z(2504) Or textoTituloFactura = A.Z(64890) Or textoTituloFactura = A.Z(64893) Then
                Dim query1 = A.Z(102188) & Serie & A.Z(102265) & Serie & A.Z(102336) & Serie & A.Z(102375) & Serie & A.Z(102402) & FacturaOriginal & A.Z(12931)
                Dim ds2 = ConexionBDLocal.ConsultaBD_DataTableReader(query1)

                If ds2.Read Then NomRepartidor = ds2.Item(A.Z(102423))
                ds2.Close()
                If Not LaPropinaTicket Then
                    If Serie.ToLower = A.Z(10649) Or Serie.ToLower = A.Z(10682) Then
                        Dim query2 = A.Z(102450) & Serie & A.Z(10742) & FacturaOriginal
                        Dim ds3 = ConexionBDLocal.ConsultaBD_DataTableReader(query2)
                        If ds3.Read Then NomRepartidor = IIf(IsDBNull(ds3.Item(A.Z(102503))) OrElse IsDBNull(ds3.Item(A.Z(102530))), "", ds3.Item(A.Z(102530)))
                        ds3.Close()
                    End If
                End If
            End If

            ' The order line is built from the title. Each of the four known titles forces its own
            ' fixed order text; the last one draws it at once and, for LaPropinaTicket, prepares
            ' the CadenaNF and cifProv line for the shared draw below. Any other title keeps
            ' textoPedido from the order lookup and puts a fixed label before the delivery name.
            ' For series A.Z(65939), two titles also fetch delivery observations, printed on their
            ' own line when not empty.
            Dim textoAbono = ""
            If textoTituloFactura = A.Z(26591) Then
                textoPedido = A.Z(102557)
                lineaDatos = MiTrimString(textoPedido & A.Z(12931) & IIf(NomRepartidor.Length > 0, NomRepartidor & "", ""))
            ElseIf textoTituloFactura = A.Z(2504) Then
                textoPedido = A.Z(102584)
                lineaDatos = MiTrimString(textoPedido & A.Z(12931) & IIf(NomRepartidor.Length > 0, NomRepartidor & "", ""))
            ElseIf textoTituloFactura = A.Z(64890) Then
                If Serie.ToLower = A.Z(65939) Then
                    textoAbono = ObtenerObservacionesEntrega(ConexionBDLocal, FacturaOriginal)
                End If
                textoPedido = A.Z(102607)
                lineaDatos = MiTrimString(textoPedido & A.Z(12931) & IIf(NomRepartidor.Length > 0, NomRepartidor & "", ""))
            ElseIf textoTituloFactura = A.Z(64893) Then
                If Serie.ToLower = A.Z(65939) Then
                    textoAbono = ObtenerObservacionesEntrega(ConexionBDLocal, FacturaOriginal)
                End If
                textoPedido = A.Z(102636)
                lineaDatos = MiTrimString(textoPedido)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                If LaPropinaTicket Then
                    lineaDatos = MiTrimString(CadenaNF & A.Z(12931) & cifProv)
                End If
            Else
                lineaDatos = MiTrimString(textoPedido & A.Z(12931) & IIf(NomRepartidor.Length > 0, A.Z(102673) & NomRepartidor, ""))
            End If

            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            If textoAbono.Length > 0 Then
                lineaDatos = MiTrimString(textoAbono)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            End If

            ' The provider block is skipped for title A.Z(64893), which printed its own line
            ' above. Each combined text is a configured label followed by a value and is cut to
            ' lMaxCaracteres characters. For example, a 40-character text on a 32-character ticket
            ' keeps its first 32.
            If textoTituloFactura <> A.Z(64893) Then
                If LaPropinaTicket Then
                    ' In the LaPropinaTicket layout, the first line carries CadenaNF. The second
                    ' joins NomProv and cifProv, each after its configured label, with a fixed
                    ' text between them.
                    Dim textoMotivoPostTicket As String = IIf(IsDBNull(ds.Item(A.Z(49052))), "", ds.Item(A.Z(49052))) & CadenaNF
                    If textoMotivoPostTicket.Length > lMaxCaracteres Then textoMotivoPostTicket = textoMotivoPostTicket.Substring(0, lMaxCaracteres)
                    lineaDatos = MiTrimString(textoMotivoPostTicket)
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                    Dim textoAlbaranPostTicket As String = IIf(IsDBNull(ds.Item(A.Z(49067))), "", ds.Item(A.Z(49067))) & NomProv & A.Z(49088) & IIf(IsDBNull(ds.Item(A.Z(49095))), "", ds.Item(A.Z(49095))) & cifProv
                    If textoAlbaranPostTicket.Length > lMaxCaracteres Then textoAlbaranPostTicket = textoAlbaranPostTicket.Substring(0, lMaxCaracteres)
                    lineaDatos = MiTrimString(textoAlbaranPostTicket)
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                    Dim textoObservaciones As String = IIf(IsDBNull(ds.Item(A.Z(49126))), "", ds.Item(A.Z(49126))) & dirProv
                    lineaDatos = MiTrimString(textoObservaciones)
                    ' observacionesDespuesReferencia changes what is printed. When it is False,
                    ' the observations are drawn here and the final-text line is drawn by the
                    ' shared DrawString below. When it is True, nothing is drawn here, the shared
                    ' DrawString prints the observations, and the final-text line is omitted.
                    If Not observacionesDespuesReferencia Then
                        Alto = Alto + InfoAdicionalAltoLinea
                        e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                        Dim textoTextoFinalPostTicket As String = IIf(IsDBNull(ds.Item(A.Z(49147))), "", ds.Item(A.Z(49147))) & pobProv
                        If textoTextoFinalPostTicket.Length > lMaxCaracteres Then textoTextoFinalPostTicket = textoTextoFinalPostTicket.Substring(0, lMaxCaracteres)
                        lineaDatos = MiTrimString(textoTextoFinalPostTicket)
                    End If
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                ElseIf EsPostticket Then
                    ' The post-ticket layout prints only the CadenaNF line and the NomProv line,
                    ' without cifProv.
                    Dim textoMotivoPostTicket As String = IIf(IsDBNull(ds.Item(A.Z(49052))), "", ds.Item(A.Z(49052))) & CadenaNF
                    If textoMotivoPostTicket.Length > lMaxCaracteres Then textoMotivoPostTicket = textoMotivoPostTicket.Substring(0, lMaxCaracteres)
                    lineaDatos = MiTrimString(textoMotivoPostTicket)
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                    Dim textoAlbaranPostTicket As String = IIf(IsDBNull(ds.Item(A.Z(49067))), "", ds.Item(A.Z(49067))) & NomProv
                    If textoAlbaranPostTicket.Length > lMaxCaracteres Then textoAlbaranPostTicket = textoAlbaranPostTicket.Substring(0, lMaxCaracteres)
                    lineaDatos = MiTrimString(textoAlbaranPostTicket)
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
            End If
            ' One blank line follows the header block, then the configuration reader is closed;
            ' the variable ds is reused for the item query further down.
            Alto = Alto + InfoAdicionalAltoLinea
            ds.Close()
        End If
        ' The table, key column and comparison text for the item queries are chosen from Serie,
        ' and the defaults cover any other series. Series A.Z(11540) sets condicion, which lets
        ' zero and negative quantities through and changes how discounts and negative amounts are
        ' handled. Series A.Z(65939) sets esParaLlevar, which enables the takeaway surcharge and
        ' footer. These comparisons are case-sensitive, unlike the LCase ones above.
        Alto = Alto + InfoAdicionalAltoLinea
        Dim tabla, campo, comparativa As String
        Dim condicion, esParaLlevar As Boolean
        tabla = A.Z(10649)
        campo = A.Z(13545)
        comparativa = A.Z(14243)
        condicion = False
        esParaLlevar = False
        If Serie = A.Z(11540) Then
            tabla = A.Z(11540)
            campo = A.Z(15250)
            comparativa = A.Z(14819)
            condicion = True
        ElseIf Serie = A.Z(37925) Then
            tabla = A.Z(37925)
            campo = A.Z(49180)
            comparativa = A.Z(15227)
        ElseIf Serie = A.Z(10682) Then
            tabla = A.Z(10682)
            campo = A.Z(13576)
            comparativa = A.Z(15227)
        ElseIf Serie = A.Z(65939) Then
            tabla = A.Z(65939)
            campo = A.Z(66399)
            comparativa = A.Z(15227)
            esParaLlevar = True
        End If

        lineaDatos = A.Z(49211)
        Dim Tuvolinea As Boolean = False
        Dim EsTotalMinimo As Boolean = False

        Dim CadenaCabecera As String = ""
        Dim CadenaConceptos As String = ""
        Dim CadenaDcto As String = ""
        Dim Cadena_Importe As String = ""
        Dim ConfigPagos As Boolean = False
        Dim InfoDesglose As Boolean = False
        Dim Title_Cant As String = ""
        Dim Title_PVP As String = ""
        Dim Title_Importe As String = ""
        Dim Title_Desglose As String = ""
        Dim Title_Dcto As String = ""
        Dim Title_Disto As String = ""
        Dim LineasAvance As Integer = 0
        Dim ConDesgloseLineas As Boolean = False
        Dim InfoSoloTotales As Boolean = False
        ' In32 is a shared field reset on every page. It becomes True only when the configuration
        ' column equals -1 and the ticket is still at least 32 characters wide after the reduction
        ' above.
        In32 = False
        Dim NumCaracInfoDesglose As Integer = 2
        ' The configuration row is read again for the column layout. These columns are assigned
        ' without NULL checks, so each must hold a value; a NULL raises a conversion error.
        Dim ds1 = ConexionBDLocal.ConsultaBD_DataTableReader(A.Z(37830))
        If ds1.Read Then
            Tuvolinea = ds1.Item(A.Z(49218))
            EsTotalMinimo = ds1.Item(A.Z(49237))
            CadenaCabecera = ds1.Item(A.Z(49268))
            CadenaConceptos = ds1.Item(A.Z(49279))
            CadenaDcto = ds1.Item(A.Z(49300))
            Cadena_Importe = ds1.Item(A.Z(49315))
            ConfigPagos = ds1.Item(A.Z(49328))
            If ds1.Item(A.Z(49365)) = -1 And lMaxCaracteres >= 32 Then In32 = True
            InfoDesglose = ds1.Item(A.Z(49390))
            Title_Cant = ds1.Item(A.Z(49425))
            Title_PVP = ds1.Item(A.Z(49448))
            Title_Importe = ds1.Item(A.Z(49457))
            Title_Dcto = ds1.Item(A.Z(49476))
            Title_Desglose = ds1.Item(A.Z(49491))
            Title_Disto = ds1.Item(A.Z(37879))
            LineasAvance = ds1.Item(A.Z(49528))
            ' With observacionesDespuesReferencia set, line breakdown and totals-only mode stay
            ' False whatever the configuration holds.
            If Not observacionesDespuesReferencia Then
                ConDesgloseLineas = ds1.Item(A.Z(49559))
                InfoSoloTotales = ds1.Item(A.Z(49604))
            End If
            ' The heading row is drawn in bold by Cabecera from configuration columns, in the same
            ' argument order as the item rows below, and is followed by a dashed separator as wide
            ' as the ticket.
            lineaDatos = Cabecera(InfoSoloTotales, lMaxCaracteres, ds1.Item(A.Z(16209)), A.Z(12931) & ds1.Item(A.Z(14100)), ds1.Item(A.Z(49655)), ds1.Item(A.Z(10968)), In32)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, FuenteGrandeNegrita, Brushes.Black, Larguraservicios, Alto)
            Alto = Alto + InfoAdicionalAltoLinea
            lineaDatos = LineaPorCaracteresGuiones(lMaxCaracteres)
            e.Graphics.DrawString(lineaDatos, FuenteGrandeNegrita, Brushes.Black, Larguraservicios, Alto)
            ds1.Close()
        End If
        ' Several totals are kept as formatted strings and used in arithmetic through Visual
        ' Basic's implicit conversions. They must therefore hold numbers readable in the current
        ' culture whenever they take part in a sum or comparison.
        Dim TotalItemsTk As Double = 0
        Dim TotalFtTk As String = A.Z(49674)
        Dim ImporteFactura As String = A.Z(49693)
        Dim ImporteDescuento As String = ""
        Dim Tkd_Total As String = A.Z(49674)
        Dim Tkd_Impuestos As String = A.Z(49706)
        Dim ImporteRecargoSalon As String = ""
        Dim LineaDesglose As String = ""

        'RESUMEN DE IVA
        Dim sinmodificar As Boolean = True
        ' TotalConceptos stays -1 when the invoice header has no row or the column is NULL. It
        ' selects the surcharge percentage and name further down.
        Dim TotalConceptos As Long = -1
        Dim TotalFactura As Double = 0
        Dim TotalImporteLineas As Double = 0
        Dim totalDif As Double = 0

        ' Any invoice number from 0 up is printed with items; -1 or lower prints a placeholder
        ' heading instead. The tax summary and the gift-card difference are loaded first.
        If FacturaOriginal > -1 Then

            Tkd_Impuestos = CargaIvas(FacturaOriginal)

            ' totalDif is later shown as a negative line and subtracted from the grand total.
            totalDif = TotalDiferenciaLineasGiftCard(Serie, FacturaOriginal)
            Dim Query3 = A.Z(49721) & campo & A.Z(49750) & campo & A.Z(102688) & campo & A.Z(14537) & tabla & A.Z(15352) & campo & A.Z(2222) & comparativa & A.Z(14603) & tabla & A.Z(49983) & comparativa & A.Z(14603) & FacturaOriginal & A.Z(102910)
            ds = ConexionBDLocal.ConsultaBD_DataTableReader(Query3)

            While ds.Read
                ' A row is printed when its quantity is positive, or for any quantity when
                ' condicion is set. TotalItemsTk sums the quantities of printed rows for the item
                ' count at the end.
                If ds.Item(A.Z(3664)) > 0 Or condicion Then
                    TotalItemsTk = TotalItemsTk + ds.Item(A.Z(3664))
                    Dim TotalSinIVA As Double = ds.Item(A.Z(14230))
                    Dim TotalConIva As Double = ds.Item(A.Z(50014))
                    Dim Descripcion As String = ds.Item(A.Z(14100))
                    ' With line breakdown on, the row's breakdown text goes in front of the
                    ' description, followed by a fixed text. An empty breakdown leaves the
                    ' description unchanged.
                    If ConDesgloseLineas Then
                        Dim InfoDesgloseLineas = ObtenerInfoDesgloseLineas(ds.Item(A.Z(16196)))
                        Descripcion = IIf(InfoDesgloseLineas.Length > 0, InfoDesgloseLineas & A.Z(50060), "") & Descripcion
                    End If
                    ' A zero net amount prints the row with both amount columns replaced by fixed
                    ' text, so no 0.00 figures appear.
                    If TotalSinIVA = 0 Then
                        lineaDatos = Cabecera(InfoSoloTotales, lMaxCaracteres, ds.Item(A.Z(3664)), Descripcion, A.Z(12931), A.Z(12931), In32)

                    Else
                        lineaDatos = Cabecera(InfoSoloTotales, lMaxCaracteres, ds.Item(A.Z(3664)), Descripcion, FormatNumber(TotalConIva, NumDecimales), FormatNumber(TotalSinIVA, NumDecimales), In32)
                    End If
                    Larguraservicios = 0
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                    ' PrimeraLineaTicket is a shared flag. The first printed item gets an extra
                    ' blank line after it and the flag is cleared, so later items get no extra gap
                    ' unless the flag is set again.
                    If PrimeraLineaTicket Then
                        Alto = Alto + InfoAdicionalAltoLinea
                        PrimeraLineaTicket = False
                    End If
                    ' TotalFactura sums the net column over printed rows, and TotalImporteLineas
                    ' sums another column. Both are compared with the stored invoice header below.
                    TotalFactura = TotalFactura + TotalSinIVA
                    TotalImporteLineas = TotalImporteLineas + ds.Item(A.Z(10979))
                End If
            End While

            ' The invoice header row supplies the stored total, discount, salon surcharge and the
            ' flag column checked below. Without a row the totals keep their initial texts.
            Dim dsImporte = ConexionBDLocal.ConsultaBD_DataTableReader(A.Z(10713) & tabla & A.Z(36289) & FacturaOriginal)

            If dsImporte.Read Then
                TotalConceptos = IIf(IsDBNull(dsImporte.Item(A.Z(101842))), -1, dsImporte.Item(A.Z(101842)))
                Tkd_Total = FormatNumber(dsImporte.Item(A.Z(10968)), NumDecimales)
                ' For the default table only, a stored total that differs from the sum of the
                ' printed rows is overwritten. The database receives the row sum rounded to
                ' NumDecimales together with the summed line amount, and the ticket shows the row
                ' sum. For example, a stored 12.50 against rows adding to 12.40 writes 12.4 and
                ' prints 12.40.
                If tabla = A.Z(10649) Then
                    If Not Tkd_Total = TotalFactura Then

                        Dim sQuery = A.Z(102943) & Math.Round(TotalFactura, NumDecimales) & A.Z(2307)
                        sQuery = sQuery & A.Z(102956) & FormatNumber(TotalImporteLineas, NumDecimales) & A.Z(2307)
                        ConexionBDLocal.Update_BD_Local(A.Z(10649), sQuery, "", False, A.Z(102975) & FacturaOriginal, False, "", "", "", -1)
                        Tkd_Total = FormatNumber(TotalFactura, NumDecimales)
                    End If
                End If
                ' When this flag column is False, ImporteFactura is forced to the row sum. The
                ' grand total becomes the stored total plus that sum, for example 10.00 + 2.00 =
                ' 12.00. Clearing sinmodificar and setting EsTotalMinimo make the subtotal and the
                ' ImporteFactura line appear.
                If dsImporte.Item(A.Z(14863)) = False Then
                    ImporteFactura = dsImporte.Item(A.Z(10979))
                    If Not ImporteFactura = TotalImporteLineas Then ImporteFactura = TotalImporteLineas

                    Tkd_Total = FormatNumber(dsImporte.Item(A.Z(10968)) + ImporteFactura, NumDecimales)
                    sinmodificar = False
                    EsTotalMinimo = True
                End If

                ' Both branches compute the same value: the total before discounts. It is printed
                ' as the subtotal and is the base for the tip and surcharge percentages.
                If Not sinmodificar Then
                    TotalFtTk = FormatNumber(ObtenerTotalSinDescuentos(ConexionBDLocal, FacturaOriginal, campo), NumDecimales)
                Else
                    TotalFtTk = FormatNumber(ObtenerTotalSinDescuentos(ConexionBDLocal, FacturaOriginal, campo), NumDecimales)
                End If

                ' A nonzero discount or salon surcharge on the header forces the subtotal line and
                ' keeps the formatted amount for its own line.
                If dsImporte.Item(A.Z(14081)) <> 0 Then
                    EsTotalMinimo = True
                    ImporteDescuento = FormatNumber(dsImporte.Item(A.Z(14081)), NumDecimales)
                End If

                If dsImporte.Item(A.Z(61697)) <> 0 Then
                    EsTotalMinimo = True
                    ImporteRecargoSalon = FormatNumber(dsImporte.Item(A.Z(61697)), NumDecimales)
                End If

            End If

        Else
            ' Without an invoice, a placeholder heading is drawn instead of item rows, using a
            ' different text when line breakdown is on.
            Dim TextoImporteFactura = A.Z(50075)
            If ConDesgloseLineas Then
                TextoImporteFactura = A.Z(50200)
            End If

            lineaDatos = CabeceraSinDatos(InfoSoloTotales, lMaxCaracteres, A.Z(50354), TextoImporteFactura, A.Z(50359), A.Z(49674), In32) & A.Z(50067)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            Alto = Alto + InfoAdicionalAltoLinea
        End If

        lineaDatos = LineaPorCaracteresGuiones(lMaxCaracteres)
        Alto = Alto + InfoAdicionalAltoLinea
        e.Graphics.DrawString(lineaDatos, FuenteGrandeNegrita, Brushes.Black, Larguraservicios, Alto)

        Dim ImporteRecargoST As String = A.Z(93212)
        Dim ImporteTotalRecargo As Double = 0
        ' ImporteTipPropina starts at 0 and is passed to ObtenerConceptoPropina. The percentage
        ' block acts only if ImporteTipPropina is positive afterwards and a label came back. The
        ' percentage applies to the pre-discount total: 10 % of 40.00 adds 4.00 to the grand
        ' total. Either tip block also forces the subtotal line and switches off the tax
        ' breakdown.
        Dim ImportePropina As Double = ObtenerPropina(ConexionBDLocal, FacturaOriginal)
        Dim ImporteTipPropina As Double
        Dim textoConceptoPropina As String

        If ImportePropina > 0 Or esParaLlevar Then
            textoConceptoPropina = A.Z(93221)
            textoConceptoPropina = ObtenerConceptoPropina(ImporteTipPropina, ImporteRecargoST)
            If Len(textoConceptoPropina) > 0 And ImporteTipPropina > 0 Then
                ImporteTotalRecargo = TotalFtTk * (ImporteTipPropina / 100)
                Tkd_Total = FormatNumber(ImporteTotalRecargo + Tkd_Total, NumDecimales)
                EsTotalMinimo = True
                InfoDesglose = False
            End If
        End If
        ' With a stored tip and CargarSugerenciasPropina true, the stored amount becomes the
        ' printed tip and is added to the grand total.
        If ImportePropina > 0 Then
            textoConceptoPropina = A.Z(93221)
            If CargarSugerenciasPropina() Then
                ImporteTotalRecargo = ImportePropina
                Tkd_Total = FormatNumber(ImporteTotalRecargo + Tkd_Total, NumDecimales)
                EsTotalMinimo = True
                InfoDesglose = False
            End If
        End If

        ' For the takeaway surcharge, a percentage chosen by TotalConceptos applies to the
        ' pre-discount total less any discount, for example (50.00 - 5.00) × 10 % = 4.50, and is
        ' added to the grand total. For a modified invoice, the same percentage of ImporteFactura
        ' is added both to the grand total and to ImporteFactura.
        If esParaLlevar Then
            Dim PorcentajeRecargoSalonTICKET As Double
            PorcentajeRecargoSalonTICKET = 0
            Dim ImporteRSTICKET As Double = 0
            PorcentajeRecargoSalonTICKET = ObtenerRecargoSalon(TotalConceptos)

            If PorcentajeRecargoSalonTICKET > 0 Then
                Dim AyerImporteRecargoST As Double = ImporteFactura * (PorcentajeRecargoSalonTICKET / 100)
                If ImporteDescuento.Length > 0 Then
                    ImporteRSTICKET = (TotalFtTk - ImporteDescuento) * (PorcentajeRecargoSalonTICKET / 100)
                Else
                    ImporteRSTICKET = TotalFtTk * (PorcentajeRecargoSalonTICKET / 100)
                End If
                ImporteRecargoSalon = FormatNumber(ImporteRSTICKET, NumDecimales)

                If sinmodificar Then
                    Tkd_Total = FormatNumber(CDbl(ImporteRecargoSalon) + CDbl(Tkd_Total), NumDecimales)
                Else
                    Tkd_Total = FormatNumber(CDbl(ImporteRecargoSalon) + CDbl(Tkd_Total) + AyerImporteRecargoST, NumDecimales)
                    ImporteFactura = FormatNumber(ImporteFactura + AyerImporteRecargoST, NumDecimales)
                End If
                EsTotalMinimo = True
            End If
        End If

        ' The totals lines print in this order: subtotal, discount, salon surcharge, tip,
        ' ImporteFactura, gift-card difference, then the bold grand total. Each line pairs an
        ' amount with a text through cFormatTk and is spread across the ticket width by
        ' LineaPorCaracteresEspaciosIguales.
        If EsTotalMinimo Then

            importeTK = cFormatTk(TotalFtTk, A.Z(64800))

            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

        End If

        ' The discount is printed negated; the string converts to a number for the unary minus.
        If ImporteDescuento.Length > 0 Then
            importeTK = cFormatTk(-ImporteDescuento, A.Z(8800))
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        If ImporteRecargoSalon.Length > 0 Then
            Dim txtRecargoSalonTK As String
            txtRecargoSalonTK = ObtenerNombreRecargoSalon(TotalConceptos)
            importeTK = cFormatTk(ImporteRecargoSalon, txtRecargoSalonTK)
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        If ImporteTotalRecargo > 0 Then
            importeTK = cFormatTk(FormatNumber(ImporteTotalRecargo, NumDecimales), textoConceptoPropina)
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        If EsTotalMinimo And Not sinmodificar Then
            ' For a modified invoice, ImporteFactura gets its own line after the tip.
            importeTK = cFormatTk(FormatNumber(ImporteFactura, NumDecimales), A.Z(102990))
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        If totalDif > 0 Then
            importeTK = cFormatTk(-totalDif, A.Z(103007))
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        ' The discount is subtracted from the grand total, except on a condicion series with a
        ' negative total, where it is added. For example, -20.00 with a discount of 5.00 gives
        ' -15.00, while 20.00 gives 15.00.
        If ImporteDescuento.Length > 0 Then
            If condicion And Tkd_Total < 0 Then
                Tkd_Total = CDbl(Tkd_Total) + CDbl(ImporteDescuento)
            Else
                Tkd_Total = Tkd_Total - ImporteDescuento
            End If
        End If
        ' The salon surcharge is added here only for non-takeaway tickets, because the takeaway
        ' block above adds its own. The gift-card difference is then subtracted and the result
        ' formatted: 30.00 with a 4.00 difference prints 26.00.
        If Not esParaLlevar Then If ImporteRecargoSalon.Length > 0 Then Tkd_Total = CDbl(Tkd_Total) + CDbl(ImporteRecargoSalon)
        Dim ImportePropinaa As Double = Tkd_Total - totalDif
        Tkd_Total = FormatNumber(ImportePropinaa, NumDecimales)

        ' The grand total is drawn in the bold body font with the configured CadenaConceptos text.
        importeTK = cFormatTk(Tkd_Total, CadenaConceptos)
        lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
        Alto = Alto + InfoAdicionalAltoLinea
        e.Graphics.DrawString(lineaDatos, FuenteGrandeNegrita, Brushes.Black, Larguraservicios, Alto)

        If esParaLlevar Then

            ' Takeaway tickets can get an optional tip line with a fixed amount text and an extra
            ' line of space above it.
            If PonerLineaPropina() Then
                Alto = Alto + InfoAdicionalAltoLinea
                importeTK = cFormatTk(A.Z(103028), A.Z(93221))
                lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            End If
        End If

        ' The shared fields Titulo and TextoFormaPago are each printed with a configured text
        ' unless they equal a fixed value.
        If Not Titulo = A.Z(26591) Then
            Alto = Alto + InfoAdicionalAltoLinea
            importeTK = cFormatTk(Titulo, CadenaDcto)
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        If Not TextoFormaPago = A.Z(50445) Then
            Alto = Alto + InfoAdicionalAltoLinea
            importeTK = cFormatTk(TextoFormaPago, Cadena_Importe)
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        Dim DatosRecibos As String
        Dim altoLarge As Integer

        ' For the amount in words, the grand total is reformatted and two Replace calls rewrite
        ' its characters. The first removes every A.Z(2222), the second turns each A.Z(8735) into
        ' A.Z(2222). EnLetras with Recibo1 then builds the text, which is wrapped to the ticket
        ' width and drawn in one call.
        If ConfigPagos Then
            DatosRecibos = FormatNumber(Tkd_Total, NumDecimales)
            DatosRecibos = Replace(DatosRecibos, A.Z(2222), "")
            DatosRecibos = Replace(DatosRecibos, A.Z(8735), A.Z(2222))
            importeTK = EnLetras(DatosRecibos, Recibo1)
            importeTK = LineasPorLargo(lMaxCaracteres, importeTK)
            lineaDatos = LimpiaTexto(importeTK, lMaxCaracteres, False, HorizontalAlignment.Left)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            ' A single DrawString prints every wrapped part, so Alto must also skip the extra
            ' ones. altoLarge is the number of parts minus 2, and the loop from 0 runs one time
            ' more, giving one advance per separator. For example, 3 separators give 4 parts,
            ' altoLarge 2 and three advances.
            If lineaDatos.Contains(A.Z(50067)) Then
                altoLarge = lineaDatos.Split(New String() {A.Z(50067)}, StringSplitOptions.None).Length - 2
                For i As Integer = 0 To altoLarge
                    Alto = Alto + InfoAdicionalAltoLinea
                Next
            End If

        End If
        ' The tax breakdown has a heading row, a separator, one row per group from the query, a
        ' closing separator and a blank line. It is skipped when either tip block has cleared
        ' InfoDesglose.
        If InfoDesglose Then

            lineaDatos = Cabecera32(lMaxCaracteres, Title_Cant, Title_PVP, CadenaCabecera) & A.Z(50067)
            Alto = Alto + 20
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            lineaDatos = LineaPorCaracteresGuiones(lMaxCaracteres) & A.Z(50067)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

            ' With invoice -1, a placeholder row is printed instead of running the query.
            If FacturaOriginal = -1 Then
                LineaDesglose = Cabecera32(lMaxCaracteres, A.Z(50454), A.Z(50463), A.Z(50480)) & A.Z(50067)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(LineaDesglose, Fuente, Brushes.Black, Larguraservicios, Alto)
            Else

                Dim CadenaConsulta As String = A.Z(50491) & campo & A.Z(50542) & campo & A.Z(103041) & campo & A.Z(103112) & campo & A.Z(14537) & tabla & A.Z(15352) & campo & A.Z(2222) & comparativa & A.Z(14571) & tabla & A.Z(14574) & campo & A.Z(2222) & comparativa & A.Z(14603) & FacturaOriginal & A.Z(50762)

                Dim ds2 = ConexionBDLocal.ConsultaBD_DataTableReader(CadenaConsulta)
                Dim precioTotal As Double
                Dim rec As Double
                While ds2.Read
                    ' precioTotal is rounded to two decimals with Math.Round, which rounds exact
                    ' halves to even; 12.347 gives 12.35.
                    precioTotal = Math.Round(ds2.Item(A.Z(14838)) * 100) / 100
                    ' rec is the group amount: the first column plus a second minus a third, less
                    ' precioTotal when the flag column is nonzero. For a condicion series with a
                    ' negative first column, rec becomes that column alone, or that column minus
                    ' precioTotal.
                    If ds2.Item(A.Z(14863)) = 0 Then
                        rec = ds2.Item(A.Z(10968)) + ds2.Item(A.Z(103232)) - ds2.Item(A.Z(92444))
                    Else
                        rec = ds2.Item(A.Z(10968)) + ds2.Item(A.Z(103232)) - ds2.Item(A.Z(92444)) - precioTotal
                    End If

                    If condicion Then
                        If ds2.Item(A.Z(10968)) < 0 Then
                            If ds2.Item(A.Z(14863)) = 0 Then
                                rec = ds2.Item(A.Z(10968))
                            Else
                                rec = ds2.Item(A.Z(10968)) - precioTotal
                            End If
                        End If
                    End If

                    ' rec is rounded to NumDecimales by converting the formatted string back to
                    ' Double.
                    rec = 100 * rec / 100
                    rec = FormatNumber(rec, NumDecimales)
                    ' Takeaway groups get the surcharge percentage on rec, so 20.00 at 10 %
                    ' becomes 22.00, and precioTotal rises by the same percentage of itself; both
                    ' branches do the same. ImporteRecargoSalon is overwritten for each group
                    ' after its total line has already been printed.
                    If esParaLlevar Then
                        Dim PorcentajeRecargoSalonTICKETA As Double = 0
                        Dim ImporteRSTICKETA As Double = 0
                        PorcentajeRecargoSalonTICKETA = ObtenerRecargoSalon(TotalConceptos)
                        If PorcentajeRecargoSalonTICKETA > 0 Then
                            Dim AyerImporteRecargoST As Double = precioTotal * (PorcentajeRecargoSalonTICKETA / 100)

                            ImporteRSTICKETA = rec * (PorcentajeRecargoSalonTICKETA / 100)
                            ImporteRecargoSalon = FormatNumber(ImporteRSTICKETA, NumDecimales)
                            If sinmodificar Then
                                rec = FormatNumber(ImporteRecargoSalon + rec, NumDecimales)
                                precioTotal = FormatNumber(precioTotal + AyerImporteRecargoST, NumDecimales)
                            Else
                                rec = FormatNumber(ImporteRecargoSalon + rec, NumDecimales)
                                precioTotal = FormatNumber(precioTotal + AyerImporteRecargoST, NumDecimales)
                            End If
                            EsTotalMinimo = True
                        End If
                    End If
                    ' Groups whose rounded amount is 0 are not printed.
                    If Not rec = 0 Then
                        LineaDesglose = Cabecera32(lMaxCaracteres, ds2.Item(A.Z(14896)) & A.Z(50885), FormatNumber(rec, NumDecimales), FormatNumber(precioTotal, NumDecimales)) & A.Z(50067)
                        Alto = Alto + InfoAdicionalAltoLinea
                        e.Graphics.DrawString(LineaDesglose, Fuente, Brushes.Black, Larguraservicios, Alto)

                    End If
                End While
            End If

            lineaDatos = LineaPorCaracteresGuiones(lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            Alto = Alto + InfoAdicionalAltoLinea
        End If

        ' The grand total can be converted by dividing it by a shared rate: 100.00 at a rate of 20
        ' prints 5.00. The result is drawn with a fixed text, and a database write follows each
        ' printed conversion. The euro line advances twice, leaving a blank line above it.
        If ImporteDolares Then
            Dim importeTKD As Double = FormatNumber(Tkd_Total / valorDolar, NumDecimales)
            importeTK = cFormatTk(importeTKD, A.Z(103257))
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, FuenteGrandeNegrita, Brushes.Black, Larguraservicios, Alto)
            ConexionBDLocal.GrabacionBD(A.Z(103278))
        End If
        If ImporteEuros Then
            Dim importeTKe As Double = FormatNumber(Tkd_Total / valorEuro, NumDecimales)
            importeTK = cFormatTk(importeTKe, A.Z(103399))
            Alto = Alto + InfoAdicionalAltoLinea
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            ConexionBDLocal.GrabacionBD(A.Z(103416))
        End If

        If ImporteOtro Then
            Dim importeTKO As Double = FormatNumber(Tkd_Total / valorOtro, NumDecimales)
            importeTK = cFormatTk(importeTKO, A.Z(103533) & simboloOtro)
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            ConexionBDLocal.GrabacionBD(A.Z(103540))

        End If

        ' When ImportePersonas is above 1, the grand total is divided by it, so 90.00 for 3 prints
        ' 30.00, and the text includes the count.
        If ImportePersonas > 1 Then
            Dim importeTKp As Double = FormatNumber(Tkd_Total / ImportePersonas, NumDecimales)
            Alto = Alto + InfoAdicionalAltoLinea
            lineaDatos = A.Z(103655) & ImportePersonas & A.Z(14603)
            importeTK = cFormatTk(importeTKp, lineaDatos)
            lineaDatos = LineaPorCaracteresEspaciosIguales(importeTK, lMaxCaracteres)
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
        End If

        ' When the invoice recorded NumPersAtendidas above 0, that count and the summed quantity
        ' TotalItemsTk are printed. With ImportePorPersona the average is added: 120.00 for 4
        ' gives 30.00.
        If NumPersAtendidas > 0 Then
            Alto = Alto + InfoAdicionalAltoLinea
            lineaDatos = A.Z(103668)
            importeTK = LineaPorCaracteresEspaciosIguales(lMaxCaracteres, lineaDatos, NumPersAtendidas)
            lineaDatos = MiTrimString(importeTK)
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            Alto = Alto + InfoAdicionalAltoLinea
            lineaDatos = A.Z(103707)
            importeTK = LineaPorCaracteresEspaciosIguales(lMaxCaracteres, lineaDatos, TotalItemsTk)
            lineaDatos = MiTrimString(importeTK)
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

            If ImportePorPersona Then
                Dim ImporteXpersona As Double = FormatNumber(Tkd_Total / NumPersAtendidas, NumDecimales)
                Alto = Alto + InfoAdicionalAltoLinea
                lineaDatos = A.Z(103746)
                importeTK = LineaPorCaracteresEspaciosIguales(lMaxCaracteres, lineaDatos, ImporteXpersona)
                lineaDatos = MiTrimString(importeTK)
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            End If
        End If
        ' The footer depends on the series. A.Z(65939) draws nothing here, A.Z(37925) builds text
        ' with today's date and time in lineaDatos, and every other series draws the configured
        ' closing texts.
        Dim LineasAlInicioFactura = 0
        Dim ExisteMarcador As Boolean = ComprobarClienteConMarcador()

        If LCase(Serie) = A.Z(65939) Then
            ExisteMarcador = False
        ElseIf LCase(Serie) = A.Z(37925) Then
            ' The time string is left-padded with A.Z(12931), one copy at a time, until its length
            ' reaches lMaxCaracteres minus the date length, so date and time span the line. With
            ' 32 characters and a 10-character date, the time grows to at least 22.
            lineaDatos &= A.Z(50067)
            lineaDatos &= A.Z(50067)
            lineaDatos &= A.Z(50067)
            lineaDatos &= A.Z(50888)
            lineaDatos = lineaDatos & LineaPorCaracteresGuiones(lMaxCaracteres) & A.Z(50067)
            Dim FechaHoy As String = DateTime.Now.ToShortDateString
            Dim HoraAhora As String = Format(DateTime.Now, A.Z(24171))

            While HoraAhora.Length < lMaxCaracteres - FechaHoy.Length
                HoraAhora = A.Z(12931) & HoraAhora
            End While
            lineaDatos = lineaDatos & FechaHoy & HoraAhora & A.Z(50067)
        Else

            ' Three configuration flags decide whether the tax summary, Title_Desglose and
            ' Title_Dcto are centred on the page midpoint or left-aligned at x = 0.
            Dim ExisteFPagoCentrado As Boolean = ObtenerFPagoCentrado(ConexionBDLocal)
            Dim ExisteImpuestoCentrado As Boolean = ObtenerImpuestoCentrado(ConexionBDLocal)
            Dim ExisteGraciasCentrado As Boolean = ObtenerGraciasCentrado(ConexionBDLocal)
            Larguraservicios = e.PageSettings.PrintableArea.Width / 2
            ' For series A.Z(11540), the number returned by NumFacturaxNumAbono is printed in bold
            ' when positive.
            If Serie = A.Z(11540) Then

                Dim FacNumRectifica = FuncionesModificacionFacturas.NumFacturaxNumAbono(ConexionBDLocal, FacturaOriginal, False)

                If FacNumRectifica > 0 Then
                    lineaDatos = MiTrimString(A.Z(50903) & FacNumRectifica)
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, FuenteGrandeNegrita, Brushes.Black, Larguraservicios, Alto, stringFormat)
                End If
            End If
            LineasAlInicioFactura = LineasAlInicioFactura + 1
            ' Title_Importe is followed by the tax summary from CargaIvas. This line is drawn even
            ' when the text is empty, unlike the two configured lines after it.
            lineaDatos = MiTrimString(Title_Importe & Tkd_Impuestos)
            Alto = Alto + InfoAdicionalAltoLinea
            If ExisteFPagoCentrado Then
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
            Else
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, 0, Alto)
            End If
            LineasAlInicioFactura = LineasAlInicioFactura + 1

            lineaDatos = MiTrimString(Title_Desglose)
            If lineaDatos.Length > 0 Then
                Alto = Alto + InfoAdicionalAltoLinea
                If ExisteImpuestoCentrado Then
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
                Else
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, 0, Alto)
                End If
            End If

            LineasAlInicioFactura = LineasAlInicioFactura + 1

            lineaDatos = MiTrimString(Title_Dcto)
            If lineaDatos.Length > 0 Then
                Alto = Alto + InfoAdicionalAltoLinea
                If ExisteGraciasCentrado Then
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
                Else
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, 0, Alto)
                End If
            End If

            ' Title_Disto is wrapped to the ticket width and drawn centred in one call. Alto gets
            ' one advance before the draw and one per part of the split text, leaving room for the
            ' wrapped lines plus one.
            importeTK = LineasPorLargo(lMaxCaracteres, Title_Disto)
            lineaDatos = MiTrimString(importeTK)

            If lineaDatos.Length > 0 Then

                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
                Dim txtCabecera2 As String() = importeTK.Split(vbCrLf)

                For Each linea In txtCabecera2
                    LineasAlInicioFactura = LineasAlInicioFactura + 1
                    Alto = Alto + InfoAdicionalAltoLinea
                Next
            End If

            ' For series A.Z(10649) and A.Z(10682), a positive value from
            ' ObtenerIncrementoAlturaPedidoTicket is printed in bold and centred.
            If LCase(Serie) = A.Z(10649) Or LCase(Serie) = A.Z(10682) Then
                Dim TipoIncrementoAlturaPedido = ObtenerIncrementoAlturaPedidoTicket(FacturaOriginal, Serie)
                LineasAlInicioFactura = LineasAlInicioFactura + 1
                If TipoIncrementoAlturaPedido > 0 Then
                    lineaDatos = MiTrimString(A.Z(103785) & TipoIncrementoAlturaPedido)
                    Alto = Alto + InfoAdicionalAltoLinea
                    Larguraservicios = e.PageSettings.PrintableArea.Width / 2
                    e.Graphics.DrawString(lineaDatos, FuenteGrandeNegrita, Brushes.Black, Larguraservicios, Alto, stringFormat)
                End If
            End If

            lineaDatos = ""
        End If
        Dim ObservacionesTk As String
        If esParaLlevar Then
            ' The takeaway slip prints when the title is A.Z(64893) or Pedido equals 100. It
            ' starts with a centred heading, then left-aligned text-and-value lines for the fields
            ' loaded from the invoice row. The wrapped address follows, then the delivery
            ' observations, five fixed lines, the name from ObtenerNomRepartidor for
            ' TieneImpAdicional, and the closing lines.
            If textoTituloFactura = A.Z(64893) Or Pedido = 100 Then
                lineaDatos = MiTrimString(A.Z(103802))
                Larguraservicios = e.PageSettings.PrintableArea.Width / 2
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
                End If
                Larguraservicios = 0
                lineaDatos = MiTrimString(A.Z(57228) & CadenaNF)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
                lineaDatos = MiTrimString(A.Z(57247) & cifProv)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
                lineaDatos = MiTrimString(A.Z(103855) & textoObservacionesPostTicket)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If

                ' The address is wrapped and drawn in one call; the loop adds one advance per part
                ' so the next line starts below it.
                importeTK = LineasPorLargo(lMaxCaracteres, A.Z(103870) & dirProv)
                lineaDatos = MiTrimString(importeTK)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                    Dim txtFirmaTmp As String() = importeTK.Split(vbCrLf)

                    For Each linea In txtFirmaTmp
                        LineasAlInicioFactura = LineasAlInicioFactura + 1
                        Alto = Alto + InfoAdicionalAltoLinea
                    Next
                End If

                lineaDatos = MiTrimString(A.Z(103893) & cpProv & A.Z(103910) & mailProv & A.Z(103925) & telProv)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
                lineaDatos = MiTrimString(A.Z(103944) & pobProv)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If

                lineaDatos = MiTrimString(A.Z(103965) & ObservacionesPostTicket)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If

                lineaDatos = MiTrimString(A.Z(103988) & MotivoPostTicket)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
                lineaDatos = MiTrimString(A.Z(104011) & AlbaranPostTicket)
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
                lineaDatos = LineaPorCaracteresGuiones(lMaxCaracteres)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                lineaDatos = A.Z(104026)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                ObservacionesTk = ObtenerobservacionesServDomi(ConexionBDLocal, FacturaOriginal)
                If ObservacionesTk.Length > 0 Then
                    lineaDatos = ObservacionesTk
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

                End If

                lineaDatos = A.Z(104057)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

                lineaDatos = A.Z(104057)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

                lineaDatos = A.Z(104057)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

                lineaDatos = A.Z(104057)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)

                lineaDatos = A.Z(104057)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)


                lineaDatos = MiTrimString(A.Z(104062) & ObtenerNomRepartidor(ConexionBDLocal, TieneImpAdicional))
                If lineaDatos.Length > 0 Then
                    Alto = Alto + InfoAdicionalAltoLinea
                    e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                End If
                lineaDatos = A.Z(104087)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                lineaDatos = A.Z(12931)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
                lineaDatos = A.Z(12931)
                Alto = Alto + InfoAdicionalAltoLinea
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto)
            End If
        End If

        Dim CadenaTextoMotivoAnulacion As String = ""
        Dim motivoTxt = ""
        ' By default, CadenaTextoMotivoAnulacion and motivoTxt are looked up by FacturaOriginal.
        ' For series A.Z(11540), the query instead uses the number from NumFacturaxNumAbono plus a
        ' second number. That second number is FacturaOriginal itself when TipoAbono matches
        ' A.Z(36489) ignoring case, otherwise the value from NumFacturaRecxNumAbono.
        Dim queryExistenciaCampoMotivo As String = A.Z(35640) & FacturaOriginal
        If Serie = A.Z(11540) Then
            Dim TipoAbono = FuncionesModificacionFacturas.TipoAbonoxNumAbono(ConexionBDLocal, FacturaOriginal, False)
            Dim FactRectificada = FuncionesModificacionFacturas.NumFacturaxNumAbono(ConexionBDLocal, FacturaOriginal, False)
            Dim SerieAnulada As Long

            If TipoAbono.ToUpper = A.Z(36489) Then
                SerieAnulada = FacturaOriginal
            Else
                SerieAnulada = FuncionesModificacionFacturas.NumFacturaRecxNumAbono(ConexionBDLocal, FacturaOriginal, False)
            End If
            queryExistenciaCampoMotivo = A.Z(35640) & FactRectificada & A.Z(51096) & SerieAnulada
        End If

        Dim dsCampoMotivoAnulacion = ConexionBDLocal.ConsultaBD_DataTableReader(queryExistenciaCampoMotivo)

        ' Both texts stay empty when their columns are NULL or no row is found. A non-empty
        ' CadenaTextoMotivoAnulacion is drawn centred, and a non-empty motivoTxt becomes a QR
        ' code.
        If dsCampoMotivoAnulacion.Read Then
            CadenaTextoMotivoAnulacion = IIf(IsDBNull(dsCampoMotivoAnulacion.Item(A.Z(15034))), "", dsCampoMotivoAnulacion.Item(A.Z(15034)))
            motivoTxt = IIf(IsDBNull(dsCampoMotivoAnulacion.Item(A.Z(34684))), "", dsCampoMotivoAnulacion.Item(A.Z(34684)))
        End If

        dsCampoMotivoAnulacion.Close()
        If CadenaTextoMotivoAnulacion.Length > 0 Then
            lineaDatos = CadenaTextoMotivoAnulacion

            Larguraservicios = e.PageSettings.PrintableArea.Width / 2
            Alto = Alto + InfoAdicionalAltoLinea
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Black, Larguraservicios, Alto, stringFormat)
        End If

        '-------------------------------------------------------
        ' PARA INCLUIR CODIGO QR EN TICKET
        '-------------------------------------------------------
        Dim AltoQR As Single = 30
        ' motivoTxt is encoded as UTF-8 bytes at scale 3, with error-correction level M and
        ' version 0. The background is white and the modules black, with the colours converted
        ' through ToArgb and back.
        Dim motivoQR = motivoTxt


        If motivoQR.Length > 0 Then

            Dim foreColor As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb() 'white
            Dim backColor As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb() 'black

            Dim qrCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()

            qrCodeEncoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
            qrCodeEncoder.QRCodeScale = Integer.Parse(3)

            qrCodeEncoder.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.M
            qrCodeEncoder.QRCodeVersion = 0

            qrCodeEncoder.QRCodeBackgroundColor = Color.FromArgb(foreColor)
            qrCodeEncoder.QRCodeForegroundColor = Color.FromArgb(backColor)

            Dim CodigoQR As Drawing.Image

            ' Any encoding or drawing error is caught and ignored, so a failure during encoding
            ' leaves Alto unchanged and printing continues. The image is drawn at a fixed x of 60.
            ' The advance around it is fixed at 30 above and 50 plus one line below, whatever the
            ' image's height.
            Try
                CodigoQR = qrCodeEncoder.Encode(motivoQR, System.Text.Encoding.UTF8)
                AltoQR = CodigoQR.Height

                Larguraservicios = e.PageSettings.PrintableArea.Width / 2
                Alto = Alto + 30

                e.Graphics.DrawImage(CodigoQR, 60, Alto, CodigoQR.Width, CodigoQR.Height)
                Alto = Alto + 50
                Alto = Alto + InfoAdicionalAltoLinea

            Catch ex As Exception

            End Try
        End If


        ' The trailing feed draws LineasAvance lines from configuration, the last with a different
        ' text. Eight more follow when the shared textoTextoFinalTicket is not empty. All are
        ' drawn with a yellow brush at the current x origin.
        Dim LineasFinales As Integer
        LineasFinales = LineasAvance
        For i As Integer = 1 To LineasFinales
            Alto = Alto + InfoAdicionalAltoLinea
            If i = LineasFinales Then
                lineaDatos = A.Z(51127)
            Else
                lineaDatos = A.Z(49211)
            End If
            e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Yellow, Larguraservicios, Alto)
        Next
        If textoTextoFinalTicket.Length > 0 Then
            For i As Integer = 1 To 8
                Alto = Alto + InfoAdicionalAltoLinea
                If i = 8 Then
                    lineaDatos = A.Z(51127)
                Else
                    lineaDatos = A.Z(49211)
                End If
                e.Graphics.DrawString(lineaDatos, Fuente, Brushes.Yellow, Larguraservicios, Alto)
            Next
        End If
        ' The x origin is reset, and the fonts and string format created for this page are
        ' disposed.
        Larguraservicios = 0
        FuenteTitulo.Dispose()
        Fuente.Dispose()
        FuenteGrande.Dispose()
        FuenteGrandeNegrita.Dispose()
        stringFormat.Dispose()
    End Sub
End Class
