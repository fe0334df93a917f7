' Prints a discount voucher, either by drawing it on a page through a PrintDocument or by building
' a text ticket that goes to a ticket printer or an on-screen dialog. ImprimirValeDescuento picks
' the route from ObtenerModoImpresion. In mode 3 it copies its arguments into the class fields and
' calls pprint, which attaches printDocument_PrintPageVales to a new PrintDocument. The page
' handler gets only sender and event args, so it reads everything from those fields: conexionUserD
' for store header and footer rows, and lineas for the body. A running Y coordinate moves down the
' page as each line is drawn.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Fields ending in D hold the last mode-3 call's arguments so the page handler, which runs
    ''' later inside Print, can read them.
    ''' </summary>
    Dim strNumValeD As String
    Dim strImpresoraSeleccionadaD As String
    ''' <summary>
    ''' The page handler lowers this width on every run, by 1 or by 3. ImprimirValeDescuento resets
    ''' it, but a repeated handler run without a reset would narrow the ticket further.
    ''' </summary>
    Dim intNumeroCaracterD As Integer
    Dim strMinProximoCompraD As String
    Dim strDescuentoD As String
    Dim strFechaD As String
    Dim ImagenLogoVale As Image
    Dim ImageWatermarkTest As Image
    Dim conexionUserD As ConexionNet
    Dim strTicketFormatoCierroD As String
    ''' <summary>
    ''' Each string becomes one left-aligned line at X 0, drawn between the two asterisk rows of the
    ''' voucher body.
    ''' </summary>
    Dim lineas As List(Of String)

    ''' <summary>
    ''' Draws the voucher from the top of the page: title, store header, voucher number and date, an
    ''' asterisk-framed body, a footer, and then padding lines. No HasMorePages is set, so exactly
    ''' one page is printed.
    ''' </summary>
    Private Sub printDocument_PrintPageVales(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim puntoscentradoX As Single = 0 + 0
        Dim puntoscentradoY As Single = 0 + 0

        Dim tipofuente As String = My.Resources.Resources.strImpresoraF_TipoFuente

        Dim tamañofuenteNegrita1 As Single = 9.2
        Dim tamañofuenteNormal As Single = 7.2
        tipofuente = obtienefuente()
        ' The stored size is divided by ten, so a value of 92 gives a 9.2-point font; the same
        ' scaling applies to the normal font below.
        tamañofuenteNegrita1 = Convert.ToSingle(ObtieneFuentePredeterminada())
        tamañofuenteNegrita1 = tamañofuenteNegrita1 / 10
        tamañofuenteNegrita1 = Convert.ToSingle(tamañofuenteNegrita1)

        tamañofuenteNormal = Convert.ToSingle(CptoGeneralAnexoFuente())
        tamañofuenteNormal = tamañofuenteNormal / 10
        tamañofuenteNormal = Convert.ToSingle(tamañofuenteNormal)

        Dim stringFontNegrita1 As Font = New Font(tipofuente, tamañofuenteNegrita1)
        Dim stringFont As Font = New Font(tipofuente, tamañofuenteNormal)

        Dim stringFontNegrita1B As Font = New Font(tipofuente, tamañofuenteNegrita1, FontStyle.Bold)
        Dim stringFontB As Font = New Font(tipofuente, tamañofuenteNormal, FontStyle.Bold)

        Dim stringAlignCenter As StringFormat = New StringFormat
        stringAlignCenter.Alignment = StringAlignment.Center

        'cuantas lineas debe de llevar cada tipo de ticket

        Dim numerolineas As Integer = 10

        ' The vertical step per line grows with the normal font size. For example, 7.5 gives 12
        ' units, exactly 8.0 still gives 12, and 9.5 gives 15.
        If (tamañofuenteNormal <= 7.0F) Then
            numerolineas = 10
        ElseIf (tamañofuenteNormal > 7.0F And tamañofuenteNormal <= 8.0F) Then
            numerolineas = 12
        ElseIf (tamañofuenteNormal > 8.0F And tamañofuenteNormal <= 9.0F) Then
            numerolineas = 14
        ElseIf (tamañofuenteNormal > 9.0F) Then
            numerolineas = 15
        End If

        ' The default font keeps one character less than the given width and any other font three
        ' less. The result feeds formatostring, LineaAsteriscos and cadenaimprimible.
        If (tipofuente = My.Resources.Resources.strImpresoraF_TipoFuente) Then
            intNumeroCaracterD = intNumeroCaracterD - 1
        Else
            intNumeroCaracterD = intNumeroCaracterD - 3
        End If

        ' With stringAlignCenter, the X passed to DrawString is the centre of the text, so half
        ' the printable width centres each line.
        Dim strAuxiliar As String = formatostring(My.Resources.Resources.strBrivetro12, intNumeroCaracterD)
        'CENTRA EL TITULO
        puntoscentradoX = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString(strAuxiliar, stringFontNegrita1B, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
        Dim conexionUser As ConexionNet
        ':imprime el encabezado de arriba el la cadena que desamos
        conexionUser = Me.conexionUserD


        'aqui pondremos las propiedades
        'consultar la base para saber si quiere propiedades
        Dim dtsTRD As DataTableReader
        ' Only the first row of this query is used. Each store field that is DBNull or formats to
        ' empty is skipped without moving Y, so absent fields leave no gap.
        dtsTRD = conexionUser.ConsultaBD_DataTableReader(My.Resources.Resources.dtsTR)

        If dtsTRD.Read Then
            Dim apareceausentescal As Boolean = dtsTRD.Item(My.Resources.Resources.dtsTRausenPR)
            puntoscentradoX = e.PageSettings.PrintableArea.Width / 2
            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDNombreTienda)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDNombreTienda)))

            If strAuxiliar <> "" Then
                ' The first two header lines step by the bold size plus 10, for example 9.2 + 10 =
                ' 19.2 units. Later header lines step by numerolineas.
                puntoscentradoY = puntoscentradoY + (tamañofuenteNegrita1 + 10.0)
                e.Graphics.DrawString(strAuxiliar, stringFontNegrita1B, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDDelegacion)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDDelegacion)))

            If strAuxiliar <> "" Then
                puntoscentradoY = puntoscentradoY + (tamañofuenteNegrita1 + 10.0)
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDEntidadFederativa)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDEntidadFederativa)))

            If strAuxiliar <> "" Then
                puntoscentradoY = puntoscentradoY + numerolineas
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDDomicilio)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDDomicilio)))

            If strAuxiliar <> "" Then
                puntoscentradoY = puntoscentradoY + numerolineas
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDCiudad)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDCiudad)))

            If strAuxiliar <> "" Then
                puntoscentradoY = puntoscentradoY + numerolineas
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDcp)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDcp)))

            If strAuxiliar <> "" Then
                puntoscentradoY = puntoscentradoY + numerolineas
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDTel)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDTel)))

            If strAuxiliar <> "" Then
                puntoscentradoY = puntoscentradoY + numerolineas
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

            strAuxiliar = formatostring(IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsTRDrfccadena)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsTRDrfccadena)))

            If strAuxiliar <> "" Then
                puntoscentradoY = puntoscentradoY + numerolineas
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)
            End If

        End If
        ' The reader must be closed before the variable is reused for the footer query.
        dtsTRD.Close()

        ' Voucher number, ticket text resource and today's short date form one left-aligned line
        ' placed 20 units below the header.
        strAuxiliar = formatostring(My.Resources.Resources.strSaltoLinea & Me.strNumValeD) & My.Resources.Resources.strNumeroTicket & formatostring(DateTime.Now.ToShortDateString())

        puntoscentradoX = 0
        puntoscentradoY = puntoscentradoY + 20
        e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)

        strAuxiliar = My.Resources.Resources.strSaltoLinea

        puntoscentradoY = puntoscentradoY + numerolineas
        e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)

        strAuxiliar = "**** **** **** ****"

        puntoscentradoY = puntoscentradoY + numerolineas
        e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)


        ' The reduced character width makes the asterisk rows match the wrapped text width.
        strAuxiliar = LineaAsteriscos(Me.intNumeroCaracterD)
        puntoscentradoY = puntoscentradoY + numerolineas
        e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)

        For Each strNewLine As String In Me.lineas
            strAuxiliar = strNewLine
            puntoscentradoY = puntoscentradoY + numerolineas
            e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)

        Next

        strAuxiliar = LineaAsteriscos(intNumeroCaracterD)
        puntoscentradoY = puntoscentradoY + numerolineas
        e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)

        Dim Gaurdar As String = ""

        ' When the query returns no row or the column is DBNull, the footer text stays empty and
        ' the block below is skipped.
        dtsTRD = conexionUser.ConsultaBD_DataTableReader(My.Resources.Resources.dtsspiedpagina)

        If dtsTRD.Read Then Gaurdar = IIf(IsDBNull(dtsTRD.Item(My.Resources.Resources.dtsspiedpaginac)) = True, "", dtsTRD.Item(My.Resources.Resources.dtsspiedpaginac))
        dtsTRD.Close()

        Dim Manda As String
        ' cadenaimprimible receives the footer text together with the reduced width.
        Manda = cadenaimprimible(intNumeroCaracterD, Gaurdar)

        strAuxiliar = formatostring(Manda)

        If strAuxiliar.Length > 0 Then

            puntoscentradoX = e.PageSettings.PrintableArea.Width / 2
            puntoscentradoY = puntoscentradoY + numerolineas
            e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)


            ' DrawString renders every line of the footer at one Y. This loop then reserves
            ' vertical space by adding one step per carriage-return segment. A three-segment
            ' footer therefore moves Y four steps in total: one before drawing and three here.
            Dim manda1() As String = Manda.Split(Chr(13))
            For Each opcMenu As String In manda1
                puntoscentradoY = puntoscentradoY + numerolineas
            Next

        End If

        Dim GaurdarEn As String = ""

        Dim dtsTRDF As DataTableReader
        ' This reads the same query as the header, this time for the PieEncabezado column. The
        ' result is drawn centred even when empty, which still costs one step.
        dtsTRDF = conexionUser.ConsultaBD_DataTableReader(My.Resources.Resources.dtsTR)

        If dtsTRDF.Read Then GaurdarEn = IIf(IsDBNull(dtsTRDF.Item(My.Resources.Resources.dtsTRDPieEncabezado)) = True, "", dtsTRDF.Item(My.Resources.Resources.dtsTRDPieEncabezado))
        dtsTRDF.Close()

        strAuxiliar = formatostring(GaurdarEn)
        puntoscentradoX = e.PageSettings.PrintableArea.Width / 2
        puntoscentradoY = puntoscentradoY + numerolineas
        e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY, stringAlignCenter)

        strAuxiliar = My.Resources.Resources.strSaltoLinea
        puntoscentradoX = 0
        puntoscentradoY = puntoscentradoY + numerolineas
        e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)

        ' Draws GetNumNLinesTicketPie padding lines, and the last one carries strImprimirCron. A
        ' count of zero or less draws nothing.
        Dim numerodelineaespies As Integer = GetNumNLinesTicketPie
        For i As Integer = 1 To numerodelineaespies
            If (i = numerodelineaespies) Then
                strAuxiliar = My.Resources.Resources.strImprimirCron
            Else
                strAuxiliar = My.Resources.Resources.strSaltoLinea
            End If

            puntoscentradoY = puntoscentradoY + numerolineas
            e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)
        Next

        ' A non-empty cut sequence adds eight more padding lines, the eighth again being
        ' strImprimirCron.
        If Me.strTicketFormatoCierroD.Length > 0 Then

            For index As Integer = 1 To 8
                If (index = 8) Then
                    strAuxiliar = My.Resources.Resources.strImprimirCron
                Else
                    strAuxiliar = My.Resources.Resources.strSaltoLinea
                End If
                puntoscentradoY = puntoscentradoY + numerolineas
                e.Graphics.DrawString(strAuxiliar, stringFont, Brushes.Black, puntoscentradoX, puntoscentradoY)
            Next
        End If

        ' Fonts and the format are created on each handler run and released here.
        stringFontNegrita1.Dispose()
        stringFont.Dispose()
        stringFontNegrita1B.Dispose()
        stringFontB.Dispose()
        stringAlignCenter.Dispose()

    End Sub

    ''' <summary>
    ''' Prints one discount voucher. Mode 3 draws it graphically through pprint; any other mode
    ''' builds plain text and sends it to ImprimirTicket or shows it on screen.
    ''' </summary>
    Public Sub ImprimirValeDescuento(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numvale As Long, ByVal descuento As String, ByVal fechahasta As String, ByVal minproximaCompra As String, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim esrpv As Boolean = Principal.esrecepcion(Me.conexionUserD)
        Dim modoimpresion As Integer = ObtenerModoImpresion()
        ' Only mode 3 uses the page handler. The fields must be assigned before pprint because the
        ' handler reads them during Print.
        If (modoimpresion = 3) Then
            ' The Long voucher number is converted to text here, so -1 stays "-1" on the graphic
            ' ticket.
            Me.strNumValeD = numvale
            Me.strImpresoraSeleccionadaD = impresora
            Me.intNumeroCaracterD = numCaracteres
            Me.strMinProximoCompraD = minproximaCompra
            Me.strDescuentoD = descuento
            Me.strFechaD = fechahasta
            Me.ImagenLogoVale = ImageWatermarkTest
            Me.strTicketFormatoCierroD = secuenciaCorte

            pprint()

            ' The cut sequence goes out as a separate command after the page has printed, and only
            ' when one was given.
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else

            Dim cadena As String = cadenadeimprimirvale(numCaracteres, descuento, fechahasta, numvale, minproximaCompra)

            ' strImprimirCron is appended when the lower-cased printer name contains the
            ' strFabimprimirPorC resource or when a cut sequence exists.
            If LCase(impresora).Contains(My.Resources.Resources.strFabimprimirPorC) = True Or secuenciaCorte.Length > 0 Then
                cadena = cadena & My.Resources.Resources.strImprimirCron
            End If

            ' The text has already been built with the original number, so replacing -1 with 9999
            ' only changes the value passed to ImprimirTicket.
            If numvale = -1 Then
                numvale = 9999
            End If

            ' With no printer name the text is shown in a modal frmTicketPantalla, and the call
            ' waits until it closes.
            If impresora.Length > 0 Then
                ImprimirTicket(cadena, impresora, secuenciaCorte, False, numvale, Nothing)
            Else
                Dim ticket As New frmTicketPantalla(cadena)
                ticket.ShowDialog()
            End If

        End If

    End Sub

    Private Sub pprint()
        ' An empty printer name shows a message and prints nothing.
        If Me.strImpresoraSeleccionadaD.Length > 0 Then
            ' Printers whose lower-cased name contains strFabimprimirPorC are skipped here, so
            ' nothing is drawn for them on this route.
            If LCase(Me.strImpresoraSeleccionadaD).Contains(My.Resources.Resources.strFabimprimirPorC) = False Then

                ' Each call builds a new document and attaches the handler once to it, so earlier
                ' documents cannot raise the handler again.
                Dim pdImprimirp As PrintDocument = New PrintDocument


                'the name of your printer as configured in windows
                pdImprimirp.PrinterSettings.PrinterName = Me.strImpresoraSeleccionadaD

                ' StandardPrintController spools the job without the progress dialog that the
                ' default controller would show.
                pdImprimirp.PrintController = New StandardPrintController()

                ' The tray is set on DefaultPageSettings, so the page passed to the handler uses
                ' this source.
                Dim tray As PaperSource = New PaperSource()
                tray.SourceName = My.Resources.Resources.strImpresoraF_ImpresionTPV
                tray.RawKind = 276

                'Setting the paper tray
                pdImprimirp.DefaultPageSettings.PaperSource = tray

                'adding the print event handler
                AddHandler pdImprimirp.PrintPage, AddressOf Me.printDocument_PrintPageVales

                'printing the doc 
                pdImprimirp.Print()
            End If
        Else
            MsgBox(My.Resources.Resources.strSeleccinarImpresora, MsgBoxStyle.Information) 'Select A Printer First
            Return
        End If
    End Sub
End Class
