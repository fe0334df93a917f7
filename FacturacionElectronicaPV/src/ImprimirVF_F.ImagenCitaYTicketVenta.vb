' Prints sale and appointment tickets for this form, either on a named Windows printer through a
' PrintDocument or on screen when no printer name is given. ImprimirTexto_Imagen stores the text
' and an optional logo in shared fields and then prints one page, on which PrintImage draws the
' centred logo and PrintDocument1_PrintPage draws the text below it. The fields must be set before
' Print is called because both handlers read them during printing. generarTicketVenta builds a
' sale ticket from configurable text blocks read one at a time from the database, and ImprimirCita
' sends an appointment ticket to ImprimirTickets or to a preview form.
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Text that FirstPrintPage draws between two asterisk literals.
    ''' </summary>
    Dim Exp As String
    ''' <summary>
    ''' Logo drawn by PrintImage; its height also pushes the ticket text down. Nothing means the
    ''' page has no logo.
    ''' </summary>
    Dim _imagen As System.Drawing.Image
    Dim PosImagen As Point
    ''' <summary>
    ''' Chooses StringConsumoCliente instead of StringVenta as the right-aligned label in
    ''' generarTicketVenta.
    ''' </summary>
    Dim ImprimirSoloConsumoDeCliente As Boolean
    ''' <summary>
    ''' Starts as "" so the Length test in generarTicketVenta never meets Nothing; only a non-empty
    ''' value enables the Exp placeholder replacement.
    ''' </summary>
    Dim nombreComercio As String = ""
    ''' <summary>
    ''' Zero keeps the printer's default paper; any other value sets the paper height in
    ''' ImprimirTexto_Imagen.
    ''' </summary>
    Dim vouchersPorVuelta As Integer

    Sub ImprimirTexto_Imagen(impresora As String, _imagen As System.Drawing.Image, _PosImagen As Integer, texto As String)
        If impresora.Length > 0 Then
            ' impresora is lowercased before the test, so its case is ignored. The printer is
            ' skipped silently, with no message and no page.
            If LCase(impresora).Contains(Constantes.literalIDNoDefinida) Then Exit Sub
            Me.ticket = texto
            Me._imagen = _imagen
            ' Only the X coordinate comes from _PosImagen; Y is always 0.
            Me.PosImagen = New Point(_PosImagen, 0)
            Dim doc As New System.Drawing.Printing.PrintDocument

            If Me.vouchersPorVuelta <> 0 Then
                ' PaperSize uses hundredths of an inch, and 39.3701 hundredths make one
                ' centimetre, so each unit is 1 cm of height; for example 20 gives 787.402, which
                ' becomes 787 when passed as an integer (about 7.87 in).
                Dim altoImagenComercioEnTicket As Single = Me.vouchersPorVuelta * 39.3701 ' pulgadas 
                ' The width is kept from the printer's default paper, so only the height changes.
                Dim anchoTicket As Single = doc.DefaultPageSettings.PaperSize.Width
                doc.DefaultPageSettings.PaperSize = New PaperSize("", anchoTicket, altoImagenComercioEnTicket)
            End If

            ' Both handlers are attached to the same event and run in the order they were added,
            ' so the logo is drawn before the text on the same page. HasMorePages is never set, so
            ' exactly one page prints.
            AddHandler doc.PrintPage, AddressOf Me.PrintImage
            AddHandler doc.PrintPage, AddressOf Me.PrintDocument1_PrintPage
            doc.PrinterSettings.PrinterName = impresora
            ' StandardPrintController prints without the progress dialog that the default
            ' controller shows.
            doc.PrintController = New StandardPrintController()
            ' Print returns only after the page handlers have run, so the document can be disposed
            ' immediately afterwards.
            doc.Print()
            doc.Dispose()
        Else
            ' An empty printer name only shows this notice; nothing is printed.
            MsgBox(Constantes.impresoraNoDefinidaEnParametros, MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub FirstPrintPage(sender As Object, e As PrintPageEventArgs)
        Dim PFC As New PrivateFontCollection()
        ' The font file is loaded again on every call from a path relative to the startup folder;
        ' Families(0) throws if the file yields no family.
        PFC.AddFontFile(Application.StartupPath & Constantes.PathFuenteCodigoBarra)
        Dim ff As FontFamily = PFC.Families(0)
        Dim fuente_tit As New Font(ff, 35)
        Dim sf As New System.Drawing.StringFormat()
        sf.Alignment = StringAlignment.Center
        ' With StringAlignment.Center this x is the midpoint of the text, so the text is centred
        ' across the printable width.
        Dim cx As Single = e.PageSettings.PrintableArea.Width / 2

        e.Graphics.DrawString(Constantes.literalAstericos & Me.Exp & Constantes.literalAstericos, fuente_tit, Brushes.Black, cx, 0, sf)
        fuente_tit.Dispose()
        sf.Dispose()
        PFC.Dispose()
    End Sub

    Private Sub PrintImage(sender As Object, e As PrintPageEventArgs)
        ' A ticket without a logo draws no image; the text then starts at the top.
        If IsNothing(Me._imagen) Then Exit Sub
        ' Horizontal centring: a printable width of 280 and an image width of 200 give x = 140 -
        ' 100 = 40.
        Dim x As Single = e.PageSettings.PrintableArea.Width / 2 - Me._imagen.Width / 2
        e.Graphics.DrawImage(Me._imagen, x, 0)
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs)
        ' A fixed-width font keeps the space-padded columns of the ticket aligned.
        Dim PrintFont As New Font("Courier New", 9, FontStyle.Regular)
        Dim y As Single = 0
        Try
            If Not IsNothing(Me._imagen) Then
                ' The text starts 10 units below the logo. Any exception here is swallowed, and y
                ' stays 0.
                y = Me._imagen.Height + 10
            End If
        Catch ex As Exception
        End Try
        e.Graphics.DrawString(Me.ticket, PrintFont, Brushes.Black, 0, y)
        PrintFont.Dispose()
    End Sub

    ''' <summary>
    ''' Left-pads with zeros to at least three characters: the loop runs 3 - Len times when Len is 2
    ''' or less. For example, "5" becomes "005", "12" becomes "012", "" becomes "000", and "123" is
    ''' returned unchanged.
    ''' </summary>
    Private Function crearCadenaCantidadDadaDelCaracterEspecificado(textoACrear As String) As String
        Dim resultado As String
        resultado = textoACrear

        For i As Integer = Len(textoACrear) To 2 '2 por el numero de decimales
            resultado = "0" & resultado
        Next

        Return resultado
    End Function

    Sub ImprimirCita(impresora As String, numCaracteres As Integer, numCita As Int64, secuenciaCorte As String, puerto As String)
        Dim ticketToPrint As String = Me.GenerarTicketCita(numCaracteres, numCita)
        ' This newline separates the ticket body from the demo marker that may follow it.
        ticketToPrint += Constantes.vbNewLine

        ' Unlike ImprimirTexto_Imagen, an undefined printer id does not stop the call here; the
        ' ticket still goes to ImprimirTickets, marked as demo.
        If LCase(impresora).Contains(Constantes.literalIDNoDefinida) Then ticketToPrint += Constantes.literalDemo

        ' A non-empty name sends the ticket to ImprimirTickets. An empty one shows it in a modal
        ' preview form, which is disposed once it is closed.
        If impresora.Length > 0 Then
            ImprimirTickets(ticketToPrint, impresora, secuenciaCorte, False, -1, Nothing, 0)
        Else
            Dim f As New frmTicketPantalla(ticketToPrint)
            f.ShowDialog()
            f.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds the ticket by appending blocks in a fixed order: header, four footers, the Exp block,
    ''' total, change and two final footers, followed by a label line and cabeceraTicket. Changing
    ''' the order of the queries changes the printed layout.
    ''' </summary>
    Private Function generarTicketVenta(numCaracteres As Integer, venta As Int64, idCaja As Integer,
                                 ventaInicial As Boolean,
                                 Optional hayClienteVF As Boolean = False) As String
        Dim texto As String = ""

        ' VALES VF
        Dim dt_tr As DataTableReader
        ' Each block follows the same pattern: take the first row, skip it if the column is
        ' DBNull, substitute placeholders with PonerPalabrasEnTicket, and append the result only
        ' if it is not blank after trimming.
        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoCabeceraTicket)
        Dim sTextoCabeceraTicket As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoCabeceraTicket = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoCabeceraTicket.Trim.Length > 0 Then
                    texto &= sTextoCabeceraTicket & System.Environment.NewLine
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoPieVale1)
        Dim sTextoPieTicket1 As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoPieTicket1 = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoPieTicket1.Trim.Length > 0 Then
                    texto &= sTextoPieTicket1 & System.Environment.NewLine
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoPieVale2)
        Dim sTextoPieTicket2 As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoPieTicket2 = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoPieTicket2.Trim.Length > 0 Then
                    texto &= sTextoPieTicket2 & System.Environment.NewLine
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoPieVale3)
        Dim sTextoPieTicket3 As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoPieTicket3 = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoPieTicket3.Trim.Length > 0 Then
                    texto &= sTextoPieTicket3 & System.Environment.NewLine
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoPieVale4)
        Dim sTextoPieTicket4 As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoPieTicket4 = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoPieTicket4.Trim.Length > 0 Then
                    texto &= sTextoPieTicket4 & System.Environment.NewLine
                End If
            End If
        End If


        ' Blank separator line before the Exp block.
        texto &= System.Environment.NewLine
        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaExpVale)
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                Dim sTextoPieTicket6 As String
                sTextoPieTicket6 = dt_tr.Item(Constantes.campo_tabla_config_ticket_text)
                ' The placeholder check is case-sensitive. InStr's nonzero position counts as
                ' True, and And evaluates every operand. The rewrite happens only for a
                ' non-initial sale without a VF client and with a non-empty nombreComercio.
                If nombreComercio.Length > 0 And Not ventaInicial And Not hayClienteVF And InStr(sTextoPieTicket6, Constantes.literalReprints_numEXP, CompareMethod.Binary) Then 'se imprime el exp del vale
                    sTextoPieTicket6 = sTextoPieTicket6.Replace(Constantes.literalReprints_numEXP, nombreComercio & Constantes.literalReprintEXP)
                    ' When the reprint marker is present it is removed, and after the substituted
                    ' block a line with the current short date and time is added.
                    If sTextoPieTicket6.Contains(Constantes.literalReprint) Then
                        sTextoPieTicket6 = sTextoPieTicket6.Replace(Constantes.literalReprint, "")
                        Dim sTextoPieTicket7 = PonerPalabrasEnTicket(sTextoPieTicket6, venta, idCaja, ventaInicial, hayClienteVF, False, False)
                        If sTextoPieTicket7.Trim.Length > 0 Then
                            texto &= sTextoPieTicket7 & System.Environment.NewLine
                        End If

                        texto &= Constantes.reprintPrintString & Date.Now.ToShortDateString() & espacio & Date.Now.ToShortTimeString() & System.Environment.NewLine
                    Else
                        Dim sTextoPieTicket7 = PonerPalabrasEnTicket(sTextoPieTicket6, venta, idCaja, ventaInicial, hayClienteVF, False, False)
                        If sTextoPieTicket7.Trim.Length > 0 Then
                            texto &= sTextoPieTicket7 & System.Environment.NewLine
                        End If
                    End If
                Else
                    ' In every other case the stored text is substituted unchanged.
                    Dim sTextoPieTicket7 = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                    If sTextoPieTicket7.Trim.Length > 0 Then
                        texto &= sTextoPieTicket7 & System.Environment.NewLine
                    End If
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoTotal)
        Dim sTextoTotal As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoTotal = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoTotal.Trim.Length > 0 Then
                    texto &= sTextoTotal & System.Environment.NewLine
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoCambio)
        Dim sTextoCambio As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoCambio = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoCambio.Trim.Length > 0 Then
                    texto &= sTextoCambio & System.Environment.NewLine
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoPieFinal)
        Dim sTextoPieTicketFinal As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoPieTicketFinal = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoPieTicketFinal.Trim.Length > 0 Then
                    texto &= sTextoPieTicketFinal & System.Environment.NewLine
                End If
            End If
        End If


        dt_tr = con.ConsultaBD_DataTableReader(Constantes.consultaTextoPieFinal2)
        Dim sTextoPieTicketFinal2 As String
        If dt_tr.Read Then
            If Not IsDBNull(dt_tr.Item(Constantes.campo_tabla_config_ticket_text)) Then
                sTextoPieTicketFinal2 = PonerPalabrasEnTicket(dt_tr.Item(Constantes.campo_tabla_config_ticket_text), venta, idCaja, ventaInicial, hayClienteVF, False, False)
                If sTextoPieTicketFinal2.Trim.Length > 0 Then
                    texto &= sTextoPieTicketFinal2 & System.Environment.NewLine
                End If
            End If
        End If


        texto &= System.Environment.NewLine

        ' Right-aligns the label: padding grows until the length reaches numCaracteres minus the
        ' label length. With a one-character espacio, 40 columns and a 5-character label give 35
        ' leading characters. A label as wide as the line gets only the initial space.
        Dim strTransaccion As String = " "
        If ImprimirSoloConsumoDeCliente Then
            While strTransaccion.Length < numCaracteres - Constantes.StringConsumoCliente.Length
                strTransaccion &= espacio
            End While
            strTransaccion &= Constantes.StringConsumoCliente
        Else
            While strTransaccion.Length < numCaracteres - Constantes.StringVenta.Length
                strTransaccion &= espacio
            End While
            strTransaccion &= Constantes.StringVenta
        End If
        texto &= strTransaccion & System.Environment.NewLine
        texto &= cabeceraTicket(numCaracteres) & System.Environment.NewLine
        If hayClienteVF Then
            ' The replacement runs over the whole assembled ticket, so a remaining merchant-name
            ' placeholder in any block is replaced.
            texto = texto.Replace(Constantes.literalreprints_nombrecomercio, Constantes.literalNombreComercioClienteVF)
        End If
        Return texto
    End Function

End Class
