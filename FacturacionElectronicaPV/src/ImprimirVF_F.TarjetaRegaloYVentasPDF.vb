' Prints a gift card ticket. Printing mode 3 draws the ticket on a page; any other mode sends
' preformatted text to a named printer or shows it in an on-screen ticket form. The page-drawn
' path works through form-level fields: ImprimirTarjetaRegalo stores the printer, width, card
' number and cut sequence, and the PrintPage handler reads those fields while drawing.
' ImprimirTarjetaRegaloRaw and VentasEnPDF_F build the same PrintDocument setup and differ only in
' the handler they attach. VentasEnPDF_F_PrintPage draws header lines from CabFacCli, a boxed
' message, the card number, conditions or a configured layout, optional payment and customer
' lines, a security code and feed rows.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_F

#Region "ImprimirTarjetaRegalo"
    ''' <summary>
    ''' Card number as text; it is printed after "Numero: " and passed to vCodeSecurity to build the
    ''' security code.
    ''' </summary>
    Dim IdTarjetaRegalo As String
    ''' <summary>
    ''' Printer name shared by the raw and page-drawn routines; an empty name makes them show a
    ''' message instead of printing, and a name containing "pdf" makes them skip printing.
    ''' </summary>
    Dim strPrinterF_TR As String
    ''' <summary>
    ''' Ticket width in characters used to wrap the conditions text; the page handler lowers this
    ''' field in place by 1 or 3 each time it runs.
    ''' </summary>
    Dim intNumCaracteresF_TR As Integer
    ''' <summary>
    ''' Paper cut sequence; when it is non-empty the page handler draws seven extra feed rows at the
    ''' bottom.
    ''' </summary>
    Dim strSecuenciaCorteF_TR As String
    Dim strCodigoSeguridadF_TR As String
    ''' <summary>
    ''' Connection the page handler queries for CajeroEmpresa, CabFacCli and the gift card
    ''' conditions.
    ''' </summary>
    Dim ConexF_TR As ConexionNet
    Dim strCodClienteValF_TR As String
    ''' <summary>
    ''' Customer code; it is printed only when it parses as a number above zero, and CDbl raises an
    ''' exception on non-numeric text.
    ''' </summary>
    Dim strCodClienteF_TR As String
    ''' <summary>
    ''' Message placed inside the drawn box after being fitted to the box's 30 inner characters.
    ''' </summary>
    Dim strRecuadroF_TR As String
    ''' <summary>
    ''' When non-empty, adds a bank card payment line with today's date; the handler reads its
    ''' Length, so it has to hold a string rather than Nothing.
    ''' </summary>
    Dim strMensajeTarjetaF_TR As String

    ' Tarjetas de regalo
    Public Sub ImprimirTarjetaRegalo(impresora As String, numCaracteres As Integer, numTarjetaRegalo As Long, secuenciaCorte As String, puerto As String)

        ' Mode 3 selects page drawing through the shared fields; every other value takes the
        ' formatted-text path.
        Dim closeTransaction As Boolean = Conectar()
        Dim _TipoImpresora As Integer = ObtenerModoImpresion()

        If _TipoImpresora = 3 Then  'Impresion ESCPOS


            '####  Imprimir Cliente en Raw  ####
            strPrinterF_TR = impresora
            intNumCaracteresF_TR = numCaracteres
            ' The Long is converted implicitly to String, because the page handler concatenates it
            ' into text.
            IdTarjetaRegalo = numTarjetaRegalo
            strSecuenciaCorteF_TR = secuenciaCorte
            ' PrintDocument.Print raises PrintPage before returning, so the cut below is issued
            ' only after the page job has been submitted.
            ImprimirTarjetaRegaloRaw()

            '####  Cortar Papel en Raw  ####
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If

        Else
            '####  Imprimir Tarjeta de Regalo con el visual  ####
            '################################################
            Dim NumTarjetaRegalo_F As String = GenerarTarjetaRegaloFormateado(numCaracteres, numTarjetaRegalo)

            ' LCase makes the match case-insensitive, so any printer name containing "pdf" in any
            ' casing gets the end marker appended.
            If LCase(impresora).Contains("pdf") Then
                NumTarjetaRegalo_F = NumTarjetaRegalo_F & vbCrLf & "FIN     FACTURA     FIN" & vbCrLf
            End If


            ' A non-empty name prints the text directly; an empty name shows it in a modal
            ' frmTicketPantalla instead.
            If impresora.Length > 0 Then  'IMPRIME DIRECTAMENTE
                ImprimirTexto(NumTarjetaRegalo_F, impresora, secuenciaCorte, True, numTarjetaRegalo, Nothing, 0)
            Else  'EN PANTALLA
                Dim frm As New frmTicketPantalla(NumTarjetaRegalo_F)
                frm.ShowDialog()
            End If
            '################################################
        End If

    End Sub
    ''' <summary>
    ''' Builds a PrintDocument for strPrinterF_TR and attaches
    ''' ImprimirTarjetaRegaloRaw_event_PrintPage. Printer names containing "pdf" are skipped without
    ''' any message.
    ''' </summary>
    Private Sub ImprimirTarjetaRegaloRaw()
        If strPrinterF_TR.Length > 0 Then

            If LCase(strPrinterF_TR).Contains("pdf") = False Then

                Dim pdTicket As New System.Drawing.Printing.PrintDocument
                pdTicket.PrinterSettings.PrinterName = strPrinterF_TR

                ' StandardPrintController sends the page without the progress dialog that the
                ' default print controller shows.
                pdTicket.PrintController = New System.Drawing.Printing.StandardPrintController

                Dim paper As New PaperSource()
                paper.SourceName = "Bandeja"
                paper.RawKind = &H114
                ' The paper source uses the RawKind value as it stands; SourceName only labels it.
                pdTicket.DefaultPageSettings.PaperSource = paper

                ' The handler must be attached before Print, which raises PrintPage to draw the
                ' page.
                AddHandler pdTicket.PrintPage, AddressOf ImprimirTarjetaRegaloRaw_event_PrintPage


                pdTicket.Print()

            End If
        Else
            MsgBox("No hay ninguna impresora definida.", vbInformation)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Same setup as ImprimirTarjetaRegaloRaw but with VentasEnPDF_F_PrintPage as the handler. It
    ''' takes no arguments, so strPrinterF_TR and the other fields must already be set.
    ''' </summary>
    Private Sub VentasEnPDF_F()
        If strPrinterF_TR.Length > 0 Then
            If LCase(strPrinterF_TR).Contains("pdf") = False Then
                Dim pdTicket As New System.Drawing.Printing.PrintDocument
                pdTicket.PrinterSettings.PrinterName = strPrinterF_TR
                pdTicket.PrintController = New System.Drawing.Printing.StandardPrintController
                Dim paper As New PaperSource()
                paper.SourceName = "Bandeja"
                paper.RawKind = &H114
                pdTicket.DefaultPageSettings.PaperSource = paper
                AddHandler pdTicket.PrintPage, AddressOf VentasEnPDF_F_PrintPage
                pdTicket.Print()
            End If
        Else
            MsgBox("No hay ninguna impresora definida.", vbInformation)
        End If
    End Sub
    ''' <summary>
    ''' Draws the layout top to bottom by advancing a running y. The step per line is chosen from
    ''' the medium font size, and lines are centred on x through stringFormat except the trailing
    ''' feed rows.
    ''' </summary>
    Private Sub VentasEnPDF_F_PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim x As Single = 0
        Dim y As Single = 0
        Dim fuenteTexto As String = "Lucida Console"
        Dim custom_size_sm As Single = 9.2
        Dim custom_size_md As Single = 7.2

        fuenteTexto = rutinasImpresion_GetMidaFuente()

        ' Sizes come in tenths of a point, so a stored 92 becomes 9.2 after dividing by 10.
        custom_size_sm = Convert.ToSingle(rutinasImpresion_GetMidaFuenteSm())
        custom_size_sm = custom_size_sm / 10
        custom_size_sm = Convert.ToSingle(custom_size_sm)

        custom_size_md = Convert.ToSingle(rutinasImpresion_GetMidaFuenteMd())
        custom_size_md = custom_size_md / 10
        custom_size_md = Convert.ToSingle(custom_size_md)

        'DEFINO LA FUENTE Y EL ESTILO
        Dim f As New System.Drawing.Font(fuenteTexto, custom_size_sm)
        Dim f_md As New System.Drawing.Font(fuenteTexto, custom_size_md)
        Dim fBold As New System.Drawing.Font(fuenteTexto, custom_size_sm, System.Drawing.FontStyle.Bold)
        Dim fBold_md As New System.Drawing.Font(fuenteTexto, custom_size_md, System.Drawing.FontStyle.Bold)
        Dim stringFormat As New StringFormat()
        Dim IncYLinea As Integer
        stringFormat.Alignment = StringAlignment.Center

        'INCREMENTO SEGUN EL TAMANYO
        IncYLinea = 10
        ' For example, a medium size of 7.5 falls in the second band and gives 12 units per line,
        ' while 9.5 gives 15.
        If custom_size_md <= 7.0 Then
            IncYLinea = 10
        ElseIf custom_size_md > 7.0 And custom_size_md <= 8.0 Then
            IncYLinea = 12
        ElseIf custom_size_md > 8.0 And custom_size_md <= 9.0 Then
            IncYLinea = 14
        ElseIf custom_size_md > 9.0 Then
            IncYLinea = 15
        End If

        ' Lucida Console takes one character off the width and any other font takes three; because
        ' the field itself changes, repeated runs keep narrowing it.
        If fuenteTexto = "Lucida Console" Then
            intNumCaracteresF_TR = intNumCaracteresF_TR - 1
        Else
            intNumCaracteresF_TR = intNumCaracteresF_TR - 3
        End If

        Dim mNombre As String = ""
        Dim msgDraw As String = ""

        'Nombre de la empresa.
        Dim dt As DataTableReader = ConexF_TR.ConsultaBD_DataTableReader("SELECT * FROM CajeroEmpresa")
        If dt.Read Then
            mNombre = IIf(IsDBNull(dt!NombreEmpresa), "", dt!NombreEmpresa)
        End If
        dt.Close()

        dt = ConexF_TR.ConsultaBD_DataTableReader("SELECT * FROM CabFacCli")
        Dim impLogo As Boolean
        If dt.Read Then
            impLogo = dt!ImprimirLogoTic

            '### 02 ### ############################################ LINEAS DE CABECERA
            x = ev.PageSettings.PrintableArea.Width / 2

            'Que el texto se imprima centrado en X:
            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac1), "", dt!LinCabFac1))
            ' The first two header lines step by the small size plus 10 (9.2 gives 19.2) instead
            ' of IncYLinea; header lines that are NULL or empty are skipped without moving y.
            If msgDraw <> "" Then
                y += custom_size_sm + 10.0
                ev.Graphics.DrawString(msgDraw, fBold, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If

            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac2), "", dt!LinCabFac2))
            If msgDraw <> "" Then
                y += custom_size_sm + 10.0
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If
            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac3), "", dt!LinCabFac3))
            If msgDraw <> "" Then
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If
            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac4), "", dt!LinCabFac4))
            If msgDraw <> "" Then
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If
            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac5), "", dt!LinCabFac5))
            If msgDraw <> "" Then
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If

            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac6), "", dt!LinCabFac6))
            If msgDraw <> "" Then
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If
            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac7), "", dt!LinCabFac7))
            If msgDraw <> "" Then
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If
            msgDraw = PasarCaracteresExtranyosImpresora(IIf(IsDBNull(dt!LinCabFac8), "", dt!LinCabFac8))
            If msgDraw <> "" Then
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If

        End If
        dt.Close()

        ' A blank row used only to add vertical space before the document title.
        msgDraw = " "
        y += IncYLinea
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        'Tipo de Documento
        msgDraw = PasarCaracteresExtranyosImpresora("T a r j e t a   R e g a l o")
        y += IncYLinea
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        'Recuadro superior
        Dim lineaRecuadro As String = "+------------------------------+"
        ' The border is 32 characters wide, so AjustarTextoRecuadro receives 30, the room between
        ' the two pipes.
        msgDraw = PasarCaracteresExtranyosImpresora(lineaRecuadro)
        y += IncYLinea
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        msgDraw = PasarCaracteresExtranyosImpresora("|                              |")
        y += IncYLinea
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        'Texto dentro del recuadro
        Dim strMsgSecond As String = strRecuadroF_TR
        strMsgSecond = AjustarTextoRecuadro(strMsgSecond, lineaRecuadro.Length - 2)
        y += IncYLinea
        ' The empty bordered row and the fitted text are drawn at the same y and both centred, so
        ' the text lands between the pipes.
        msgDraw = PasarCaracteresExtranyosImpresora("|                              |")
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
        msgDraw = PasarCaracteresExtranyosImpresora(strMsgSecond)
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        msgDraw = PasarCaracteresExtranyosImpresora("|                              |")
        y += IncYLinea
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        'Recuadro inferior
        msgDraw = PasarCaracteresExtranyosImpresora(lineaRecuadro)
        y += IncYLinea
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        'Numero de la tarjeta
        msgDraw = PasarCaracteresExtranyosImpresora("Numero: " & IdTarjetaRegalo)
        y += IncYLinea
        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

        ' An empty layout falls back to the CondicionesTarjetaRegalo column, and then to a fixed
        ' default text when that column is also empty.
        Dim strLayoutTarjeta As String = ObtenerTextoTarjetaRegalo()
        If strLayoutTarjeta.Length = 0 Then
            Dim condiciones As String = ""

            Dim dtCond As DataTableReader = ConexF_TR.ConsultaBD_DataTableReader("SELECT CondicionesTarjetaRegalo FROM CabFacCli")

            If dtCond.Read Then
                condiciones = IIf(IsDBNull(dtCond!CondicionesTarjetaRegalo), "", dtCond!CondicionesTarjetaRegalo)
            End If
            dtCond.Close()

            Dim posicion As Integer = 1
            If condiciones = "" Then
                condiciones = "Tarjeta valida para cualquier compra en nuestro establecimiento. No se admite su canje por dinero."
            End If

            'Se parte el texto en lineas del ancho del ticket
            If condiciones.Length > intNumCaracteresF_TR Then
                msgDraw = Mid(condiciones, posicion, intNumCaracteresF_TR)
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
                posicion = intNumCaracteresF_TR + 1
                While posicion <= condiciones.Length
                    If condiciones.Substring(posicion - 1).Length > intNumCaracteresF_TR Then
                        msgDraw = Mid(condiciones, posicion, intNumCaracteresF_TR)
                        y += IncYLinea
                        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
                        posicion = posicion + intNumCaracteresF_TR
                    Else
                        msgDraw = condiciones.Substring(posicion - 1)
                        y += IncYLinea
                        ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
                        posicion = condiciones.Length + 1
                    End If
                End While
            Else
                msgDraw = condiciones
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If

        Else
            'CONTROL DE ERROR
            Dim raw_text As String = ComprobarSiTextoFacturaQuedaAncho(intNumCaracteresF_TR, strLayoutTarjeta)

            msgDraw = PasarCaracteresExtranyosImpresora(raw_text)

            ' The whole multi-line text is drawn in one call, then y moves one step for each piece
            ' split at a carriage return, so the following lines start below it; a text with two
            ' CRs yields three pieces.
            If msgDraw.Length > 0 Then
                x = ev.PageSettings.PrintableArea.Width / 2
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)

                Dim d_fac As String() = raw_text.Split(vbCr)

                For Each line In d_fac
                    y += IncYLinea
                Next

            End If
        End If

        msgDraw += vbCrLf

        If strMensajeTarjetaF_TR.Length > 0 Then
            ' Printed only when a payment message was supplied; the date is taken from the machine
            ' clock when the page is drawn.
            msgDraw = "RESG MEDIO PAGO TARJETA BANCARIA"
            y += IncYLinea
            ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            msgDraw = "Fecha: " & DateTime.Now.ToShortDateString() & " - " & strMensajeTarjetaF_TR & "."
            y += IncYLinea
            ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
        End If

        If strCodClienteF_TR.Length > 0 Then
            ' A code of "0" skips the customer block; a non-numeric code throws here.
            If CDbl(strCodClienteF_TR) > 0 Then
                msgDraw = "--------------------------------"
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
                msgDraw = "Cod.Cliente:" & strCodClienteF_TR & " " & strCodClienteValF_TR
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
                msgDraw = " "
                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y, stringFormat)
            End If    'Hay codigo de cliente
        End If

        '################################################################

        'IMAGEN DE LA MARCA DE AGUA
        Dim pfc As New System.Drawing.Text.PrivateFontCollection()
        ' The font file has to exist under the application startup folder; Families(0) takes the
        ' first family it contains.
        pfc.AddFontFile(Application.StartupPath & "\BarCodeFont\QrCodeImageFont.ttf")
        Dim ff As System.Drawing.FontFamily = pfc.Families(0)
        Dim f_marcaagua As New Font(ff, 35)
        Dim stringFormat_marcaagua As New StringFormat()
        stringFormat_marcaagua.Alignment = StringAlignment.Center
        x = ev.PageSettings.PrintableArea.Width / 2
        y += 30
        ' The code is kept in the shared field and drawn between dashes at 35 points, 30 units
        ' below the last line.
        strCodigoSeguridadF_TR = vCodeSecurity(IdTarjetaRegalo)
        ev.Graphics.DrawString("-" & strCodigoSeguridadF_TR & "-", f_marcaagua, System.Drawing.Brushes.Black, x, y, stringFormat_marcaagua)

        'Impresion del pie del ticket
        For i As Integer = 1 To 4
            ' Three blank rows and then a dot. The blank rows draw nothing visible, so the dot
            ' marks the lowest drawn point; these rows have no stringFormat and start at x instead
            ' of being centred on it.
            If i = 4 Then
                msgDraw = "."
            Else
                msgDraw = " "
            End If

            y += IncYLinea
            ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y)
        Next

        Dim num_lineas As Integer = ObtenerNumLineasAvance()

        For c_linea As Integer = 1 To num_lineas
            msgDraw += vbCrLf
        Next

        'Avance de papel antes del corte
        If strSecuenciaCorteF_TR.Length > 0 Then
            ' Seven extra rows, again ending in a visible dot, are drawn only when a cut sequence
            ' is set.
            For i As Integer = 1 To 7
                If i = 7 Then
                    msgDraw = "."
                Else
                    msgDraw = " "
                End If

                y += IncYLinea
                ev.Graphics.DrawString(msgDraw, f_md, System.Drawing.Brushes.Black, x, y)
            Next
        End If

        ' The fonts created in this handler are disposed here, and the private collection is
        ' disposed after the font built from it.
        f_marcaagua.Dispose()
        pfc.Dispose()
        f.Dispose()
        f_md.Dispose()
        fBold.Dispose()
        fBold_md.Dispose()
    End Sub
End Class
