' Builds and prints customer tickets in two ways. ImprimirVF_Ticket is a PrintPage handler that
' draws a receipt with GDI+: a store header from query rows, the sale number and pickup date, an
' invoice list or fixed lines, a code drawn in a font loaded from a file, then filler lines. The
' public Imprimir* methods instead join text from impresion* helpers, add suffix text that depends
' on the printer, and pass it to enviarImprimir, or show it in frmTicketPantalla when no printer
' is named. Shared fields connect the steps: cnn serves every query, and codigoQr must be set
' before a print handler draws it.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Appended to query text and to a printed line, and used to build the code string, so it must
    ''' be set before ImprimirVF_Ticket runs.
    ''' </summary>
    Dim serieImp As String
    ''' <summary>
    ''' Each call to ImprimirVF_Ticket lowers this by 1 or 3 and nothing here restores it, so its
    ''' value depends on how many pages have been drawn since it was last set.
    ''' </summary>
    Dim caracteresXRenglon As Integer
    ''' <summary>
    ''' Written just before each draw; ImprimirVF_Unica reads it without setting it, so callers must
    ''' assign it before starting the print job.
    ''' </summary>
    Dim codigoQr As String
    ''' <summary>
    ''' Every query in this file goes through this connection, so it must be open before any method
    ''' here is called.
    ''' </summary>
    Dim cnn As ConexionNet
    ''' <summary>
    ''' Set by ImprimirAlbaran: a column value of -1 gives False, any other value gives True.
    ''' </summary>
    Dim verConVueltas As Boolean
    ''' <summary>
    ''' Only its length is read: when non-empty, the ticket gets eight extra filler lines at the
    ''' end. It must not be Nothing when the ticket is drawn.
    ''' </summary>
    Dim textoAdicional As String

    ''' <summary>
    ''' Draws the whole ticket on one page. y is a running top-down cursor that only grows, and x is
    ''' the horizontal point that centered text is aligned on.
    ''' </summary>
    Private Sub ImprimirVF_Ticket(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim nombreFuente As String = rbConsultaBD(47595)
        Dim tamañoFuente As Single = 9.2
        Dim tamFuente As Single = 7.2

        Dim y As Single = 0.0F
        Dim x As Single = 0.0F
        Dim texto As String = ""

        ' Settings are kept in tenths of a point, so a stored 92 becomes a 9.2 pt font after the
        ' division below.
        nombreFuente = obtenerFuenteImprimir()
        tamañoFuente = obtenerTamFuenteImprimir()
        tamañoFuente = tamañoFuente / 10
        tamañoFuente = CSng(tamañoFuente)

        tamFuente = obtenerTamFuenteLineaImprimir()
        tamFuente = tamFuente / 10
        tamFuente = CSng(tamFuente)

        Dim fFequeño As New Font(nombreFuente, tamañoFuente)
        Dim fFequeñoL As New Font(nombreFuente, tamFuente)
        Dim fBFequeño As New Font(nombreFuente, tamañoFuente, FontStyle.Bold)
        Dim fBFequeñoL As New Font(nombreFuente, tamFuente, FontStyle.Bold)
        Dim formato As New StringFormat()
        formato.Alignment = StringAlignment.Center
        ' Line step grows with the line font: for example 7.2 pt gives 12, 8.5 gives 14, 9.2 gives
        ' 15, and anything up to 7 gives 10.
        Dim alturaLinea As Integer = 10
        If tamFuente <= 7 Then
            alturaLinea = 10
        ElseIf tamFuente > 7 And tamFuente <= 8 Then
            alturaLinea = 12
        ElseIf tamFuente > 8 And tamFuente <= 9 Then
            alturaLinea = 14
        ElseIf tamFuente > 9 Then
            alturaLinea = 15
        End If

        ' Characters per line depend on the font: one font loses one column and every other font
        ' loses three.
        If nombreFuente = rbConsultaBD(47618) Then
            caracteresXRenglon -= 1
        Else
            caracteresXRenglon -= 3
        End If

        Dim tienda As String = ""

        Dim drr As DataTableReader


        ''DATOS DE LA TIENDA
        '' PARA ESTA VERSI'ON SOLO EL NOMBRE 

        drr = cnn.ConsultaBD_DataTableReader(rbConsultaBD(54206))
        ' Only the first row is used; a DBNull value leaves the store name empty.
        If drr.Read() Then
            tienda = IIf(IsDBNull(drr(rbConsultaBD(12995))), "", drr(rbConsultaBD(12995)))
        End If
        drr.Close()

        ' The first row of this query supplies the header. Each field is drawn centered only when
        ' non-empty, and an empty field does not move y, so the following lines close the gap.
        drr = cnn.ConsultaBD_DataTableReader(rbConsultaBD(37830))


        If drr.Read() Then
            Dim extraerDatosTienda As Boolean = drr(rbConsultaBD(54261))

            ' With StringAlignment.Center, text drawn at half the printable width comes out
            ' centered on the paper.
            Dim anchoHoja As Single = e.PageSettings.PrintableArea.Width

            x = anchoHoja / 2

            texto = IIf(IsDBNull(drr(rbConsultaBD(47635))), "", drr(rbConsultaBD(47635)))
            texto = quitarAcentosString(texto)

            If texto <> "" Then
                ' The first two header lines step by the main font size plus 10 (9.2 gives 19.2),
                ' not by alturaLinea.
                y += tamañoFuente + 10.0
                e.Graphics.DrawString(texto, fBFequeño, Brushes.Black, x, y, formato)
            End If

            texto = IIf(IsDBNull(drr(rbConsultaBD(10127))), "", drr(rbConsultaBD(10127)))
            texto = quitarAcentosString(texto)
            If texto <> "" Then
                y += tamañoFuente + 10.0
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
            End If

            ' From here on, header lines step by the fixed alturaLinea.
            texto = IIf(IsDBNull(drr(rbConsultaBD(18121))), "", drr(rbConsultaBD(18121)))
            texto = quitarAcentosString(texto)
            If texto <> "" Then
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
            End If

            texto = IIf(IsDBNull(drr(rbConsultaBD(18140))), "", drr(rbConsultaBD(18140)))
            texto = quitarAcentosString(texto)
            If texto <> "" Then
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
            End If

            texto = IIf(IsDBNull(drr(rbConsultaBD(13381))), "", drr(rbConsultaBD(13381)))
            texto = quitarAcentosString(texto)
            If texto <> "" Then
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
            End If

            texto = IIf(IsDBNull(drr(rbConsultaBD(18177))), "", drr(rbConsultaBD(18177)))
            texto = quitarAcentosString(texto)
            If texto <> "" Then
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
            End If

            texto = IIf(IsDBNull(drr(rbConsultaBD(13139))), "", drr(rbConsultaBD(13139)))
            texto = quitarAcentosString(texto)
            If texto <> "" Then
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
            End If

            texto = IIf(IsDBNull(drr(rbConsultaBD(13156))), "", drr(rbConsultaBD(13156)))
            texto = quitarAcentosString(texto)
            If texto <> "" Then
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
            End If
        End If

        ' The reader is closed whether or not a row was read.
        drr.Close()


        texto &= rbConsultaBD(50067)


        ''FACTURA
        Dim numVenta As Double = 0.0
        Dim fechaRecogida As DateTime = New DateTime(1900, 1, 1)

        ' Query text plus serieImp. When no row comes back, numVenta stays 0 and fechaRecogida
        ' stays at 1900-01-01, which later skips the pickup block.
        drr = cnn.ConsultaBD_DataTableReader(rbConsultaBD(55138) & Me.serieImp)
        If drr.Read() Then
            numVenta = drr(rbConsultaBD(55239))
            fechaRecogida = drr(rbConsultaBD(55268))
        End If
        drr.Close()

        texto = quitarAcentosString(rbConsultaBD(55279))

        y += alturaLinea
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

        ''IMPRESION TICKET
        Dim textoAux As String

        textoAux = rbConsultaBD(54309)

        texto = quitarAcentosString(textoAux)

        y += alturaLinea
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

        texto = quitarAcentosString(rbConsultaBD(54360))
        y += alturaLinea
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

        ' Formatted using the class's decimales setting.
        Dim textoVal As String = FormatNumber(numVenta, decimales)
        textoVal = quitarAcentosString(textoVal)
        y += alturaLinea
        texto = quitarAcentosString(rbConsultaBD(54360))
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
        texto = quitarAcentosString(textoVal)
        x = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

        x = e.PageSettings.PrintableArea.Width / 2
        texto = quitarAcentosString(rbConsultaBD(54360))
        y += alturaLinea
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

        texto = quitarAcentosString(textoAux)
        y += alturaLinea
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)


        texto = quitarAcentosString(rbConsultaBD(54411) & Me.serieImp)
        y += alturaLinea
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

        ' An empty result prints the fixed lines; anything else prints the formatted invoice list.
        Dim facturasClasificadas As String = obtenerFacturasDeUnaFacturaVentaCredito()
        If facturasClasificadas.Length = 0 Then
            texto = rbConsultaBD(55308)
            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

            texto = rbConsultaBD(55377)
            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

            texto = rbConsultaBD(55454) & tienda & rbConsultaBD(50067)

            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

            y += alturaLinea
            texto = rbConsultaBD(12931)
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

            texto = rbConsultaBD(55521)
            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
        Else
            ' The list is wrapped to caracteresXRenglon. The whole multi-line string is drawn in
            ' one call, then y advances once for each piece of the split so later lines start
            ' below it.
            Dim imprimirFacturas As String = mostrarFacturasDeUnaFacturaVentaCredito(caracteresXRenglon, facturasClasificadas)
            texto = quitarAcentosString(imprimirFacturas)
            If texto.Length > 0 Then
                x = e.PageSettings.PrintableArea.Width / 2
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

                Dim string_array() As String = imprimirFacturas.Split(ControlChars.CrLf)

                For Each linea As String In string_array
                    y += alturaLinea
                Next
            End If

        End If
        texto = rbConsultaBD(12931)
        y += alturaLinea
        e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

        ' The pickup block only appears when the query supplied a date later than the 1900-01-01
        ' default.
        If fechaRecogida > New DateTime(1900, 1, 1) Then
            texto = rbConsultaBD(55622)
            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)

            ' Joins today's short date and the pickup date between looked-up text pieces.
            texto = rbConsultaBD(55671) _
                & Date.Now.ToShortDateString & rbConsultaBD(55013) _
                & fechaRecogida & rbConsultaBD(2222)

            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y, formato)
        End If


        ' The font file is loaded from the application's startup folder; Families(0) requires the
        ' file to yield at least one family.
        Dim pfc As New Drawing.Text.PrivateFontCollection
        pfc.AddFontFile(Application.StartupPath & rbConsultaBD(51657))


        Dim Ponline As FontFamily = pfc.Families(0)
        Dim codebarsFont = New Font(Ponline, 35)

        Dim formato2 As New StringFormat()
        formato2.Alignment = StringAlignment.Center
        x = e.PageSettings.PrintableArea.Width / 2
        ' Adds a 30-unit gap above the code.
        y += 30.0F

        ' The code string sits between the same delimiter text on both sides and is drawn at 35 pt
        ' in the loaded font.
        Me.codigoQr = obtenerCadenaCodigoQr(Me.serieImp)
        e.Graphics.DrawString(rbConsultaBD(51692) & Me.codigoQr & rbConsultaBD(51692), codebarsFont, Brushes.Black, x, y, formato2)

        ' Seven lines of one text and a different eighth line. No StringFormat is passed, so these
        ' lines start at x instead of being centered on it.
        For i As Integer = 1 To 8
            If i = 8 Then
                texto = rbConsultaBD(51127)
            Else
                texto = rbConsultaBD(49211)
            End If
            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y)
        Next

        ' Adds the configured number of extra lines, with the last one different; a count of zero
        ' or less skips the loop.
        Dim numCopiasAvance As Integer = numeroCopiasAvance()
        For i As Integer = 1 To numCopiasAvance
            If i = numCopiasAvance Then
                texto = rbConsultaBD(51127)
            Else
                texto = rbConsultaBD(49211)
            End If

            y += alturaLinea
            e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y)

        Next

        ' Eight more lines, using the same pattern as the block above.
        If Me.textoAdicional.Length > 0 Then
            For i As Integer = 1 To 8
                If i = 8 Then
                    texto = rbConsultaBD(51127)
                Else
                    texto = rbConsultaBD(49211)
                End If
                y += alturaLinea
                e.Graphics.DrawString(texto, fFequeñoL, Brushes.Black, x, y)
            Next
        End If

        ' Releases every GDI object created in this handler. The collection is disposed after the
        ' font built from it.
        codebarsFont.Dispose()
        formato2.Dispose()
        pfc.Dispose()
        fFequeño.Dispose()
        fFequeñoL.Dispose()
        fBFequeño.Dispose()
        fBFequeñoL.Dispose()
        formato.Dispose()
    End Sub

    ''' <summary>
    ''' Joins the receipt body, the code as text and the code itself. Nothing is printed when the
    ''' printer name is empty, and unlike the other methods it shows no on-screen ticket.
    ''' </summary>
    Public Sub imprimirResguardoArreglo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As DateTime, ByVal cliente As String, ByVal telefono As String, ByVal num_arreglo As Long, ByVal secuenciaCorte As String, puerto As String)
        Dim ticketImprimir As String = impresionResguardoArreglo(numCaracteres, numVenta, fechaRecogida, cliente, telefono) _
                & impresionCodigoQrCadena(numCaracteres, num_arreglo) _
                & impresionCodigoQr(numCaracteres, num_arreglo)

        If impresora.Length > 0 Then
            imprimirTrabajo(impresora, ticketImprimir, numVenta, secuenciaCorte, puerto)
        End If

    End Sub

    Private Sub imprimirTrabajo(ByVal impresoraImpresion As String, ByVal ticketImprimir As String, ByVal numVenta As Long, ByVal secuenciaCorte As String, puerto As String)
        ' Non-graphic printers get one suffix appended. Printer names that contain the looked-up
        ' fragment get another, and since the name is lowercased first, the fragment only matches
        ' if it is lowercase.
        Dim esTextoGrafico As Boolean = esTextoGraficoCaracteristicasImpresora(Me.cnn)

        If esTextoGrafico = False Then
            ticketImprimir &= rbConsultaBD(47437)
        End If

        If LCase(impresoraImpresion).Contains(rbConsultaBD(47454)) Then
            ticketImprimir &= rbConsultaBD(47428)
        End If

        enviarImprimir(ticketImprimir, impresoraImpresion, secuenciaCorte, esTextoGrafico, numVenta, Nothing)
    End Sub


    ''' <summary>
    ''' Uses the same suffix rules as imprimirTrabajo. Each copy is sent as a separate
    ''' enviarImprimir call, so numCopias of zero or less sends nothing. An empty printer name opens
    ''' the on-screen ticket instead.
    ''' </summary>
    Public Sub ImprimirTrabajoTaller(ByVal numCopias As Integer, ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As DateTime, ByVal cliente As String, ByVal telefono As String, ByVal taller As String, ByVal numArreglo As Long, ByVal secuenciaCorte As String, puerto As String)
        Dim esTextoGrafico As Boolean = esTextoGraficoCaracteristicasImpresora(cnn)

        Dim ticketImprimir As String = impresionTrabajoTaller(numCaracteres, numVenta, fechaRecogida, cliente, telefono, taller) _
            & impresionCodigoQrCadena(numCaracteres, numArreglo) _
            & impresionCodigoQr(numCaracteres, numArreglo)

        If esTextoGrafico = False Then
            ticketImprimir &= rbConsultaBD(47437)
        End If

        If LCase(impresora).Contains(rbConsultaBD(47454)) Then
            ticketImprimir &= rbConsultaBD(47428)
        End If

        If impresora.Length > 0 Then
            For i As Integer = 1 To numCopias
                enviarImprimir(ticketImprimir, impresora, secuenciaCorte, esTextoGrafico, numVenta, Nothing)
            Next
        Else
            Dim mostrarImprimir As New frmTicketPantalla(ticketImprimir)
            mostrarImprimir.ShowDialog()
        End If
        
    End Sub
    
    Public Sub ImprimirAlbaran(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        ' Only the first row is read; when there is no row, verConVueltas keeps its previous
        ' value.
        Dim drr As DataTableReader = cnn.ConsultaBD_DataTableReader(rbConsultaBD(125979))
        If drr.Read Then
            Me.verConVueltas = IIf(drr(rbConsultaBD(126064)) = -1, False, True)
        End If
        drr.Close()

        Dim esGrafico As Boolean = esTextoGraficoCaracteristicasImpresora(Me.cnn)

        ' The ticket is the footer, the change section and the sale amount joined in that order.
        Dim ticketImprimir As String = impresionTicketFooter(numCaracteres, numVenta, Me.decimales, False, True) _
            & impresionCambio(numCaracteres, numVenta, Me.decimales, False, True) _
            & impresionImporteVenta(numCaracteres, numVenta, Me.decimales)

        If Not esGrafico Then
            ticketImprimir &= rbConsultaBD(47437)
        End If

        If LCase(impresora).Contains(rbConsultaBD(47454)) Then
            ticketImprimir &= rbConsultaBD(47428)
        End If

        If impresora.Length > 0 Then
            enviarImprimir(ticketImprimir, impresora, secuenciaCorte, esGrafico, numVenta, Nothing)
        Else
            Dim mostrarImprimir As New frmTicketPantalla(ticketImprimir)
            mostrarImprimir.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Prints only the code through GDI. Empty printer names and names containing the same fragment
    ''' used elsewhere are skipped. StandardPrintController prints without the progress dialog.
    ''' </summary>
    Private Sub enviaImprimirETiqueta(ByVal impresoraImpresion As String, ByVal cPrinter As Long)
        If impresoraImpresion.Length > 0 Then
            If Not LCase(impresoraImpresion).Contains(rbConsultaBD(47454)) Then
                ' The numeric printer value is converted to text to build the code, and it is
                ' stored before Print because the handler reads the field.
                Me.codigoQr = obtenerCadenaCodigoQr(cPrinter.ToString)

                Dim vPrinter As New PrintDocument
                AddHandler vPrinter.PrintPage, AddressOf ImprimirVF_Unica
                vPrinter.PrinterSettings.PrinterName = impresoraImpresion

                vPrinter.PrintController = New StandardPrintController
                vPrinter.Print()

                vPrinter.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the same font file as the ticket and draws the delimited code centered at the top of
    ''' the page, at y = 0.
    ''' </summary>
    Private Sub ImprimirVF_Unica(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pfc As New Drawing.Text.PrivateFontCollection
        pfc.AddFontFile(Application.StartupPath & rbConsultaBD(51657))

        Dim Ponline As FontFamily = pfc.Families(0)
        Dim codebarsFont = New Font(Ponline, 35)

        Dim formato2 As New StringFormat()
        formato2.Alignment = StringAlignment.Center
        Dim x As Single = e.PageSettings.PrintableArea.Width / 2

        e.Graphics.DrawString(rbConsultaBD(51692) & Me.codigoQr & rbConsultaBD(51692), codebarsFont, Brushes.Black, x, 0, formato2)

        codebarsFont.Dispose()
        formato2.Dispose()
        pfc.Dispose()
    End Sub

End Class
