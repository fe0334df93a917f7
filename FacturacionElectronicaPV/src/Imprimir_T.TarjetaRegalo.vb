' Prints a gift card ticket in one of two ways, chosen by ObtenerModoImpresion. In mode 3,
' ImprimirTarjetaRegalo stores the printer, line width, card number and cut sequence in class
' fields. The parameterless PrintTicketTarjetaRegalo then sends a PrintDocument whose PrintPage
' handler draws the ticket with GDI+. In any other mode, the ticket is built as text by
' MapearTicketParaImpresoraTermicaTarjetaRegalo and either passed to ImprimirTexto or shown in a
' screen form. The page handler reads header and message settings through objConfimpresoras and
' stacks each string below the previous one by moving a Y cursor. It also calls Length on the
' amount and info fields, so these must hold strings before printing starts.
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class Imprimir_T


    ''' <summary>
    ''' Card number as text, set with CStr from the Long argument of ImprimirTarjetaRegalo; it is
    ''' drawn under the description and also passed to GenerarCodigoBarras.
    ''' </summary>
    Dim numTarjetaRegalo As String
    ''' <summary>
    ''' Characters per printed line. The page handler lowers it by 1 for Courier New or by 3 for
    ''' other fonts on every call, so a value of 42 becomes 39 under Arial after one page.
    ''' </summary>
    Dim numCaracteresLinea As Integer
    ''' <summary>
    ''' Amount as text; the handler only parses it with CDbl when it is non-empty, and prints it
    ''' with the currency only when the parsed value is above zero.
    ''' </summary>
    Dim importeTarjetaRegalo As String
    Dim descripcionTarjetaRegalo As String
    ''' <summary>
    ''' When non-empty, this causes a thank-you line and a line with today's short date to be
    ''' printed.
    ''' </summary>
    Dim infoTarjetaRegalo As String
    ''' <summary>
    ''' Receives the GenerarCodigoBarras result for the last page drawn.
    ''' </summary>
    Dim codigoBarras As String
    ''' <summary>
    ''' Connection used for the PDF-printer check and for every configuration query in this class
    ''' part.
    ''' </summary>
    Dim objConfimpresoras As ConexionNet
    ''' <summary>
    ''' Appended directly after the amount on the amount line.
    ''' </summary>
    Dim monedaTarjetaRegalo As String

    '***** METODO PARA IMPRIMIR TARJETA REGALO
    Private Sub PrintTicketTarjetaRegalo(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Drawing position: X is the centre used with centred StringFormat, and Y is increased
        ' before each DrawString so the lines stack downwards.
        Dim XConener As Single = 0
        Dim YConener As Single = 0

        ' These defaults are replaced straight away by the configured font name and sizes.
        Dim nombreFuente As String = "Arial"
        Dim sizeFuenteGrande As Single = 9.2
        Dim sizeFuentePequeño As Single = 7.2


        nombreFuente = ObtenerNombreFuente()

        ' The configured size is stored in tenths of a point, so a stored 92 gives 9.2 points.
        sizeFuenteGrande = Convert.ToSingle(ObtenerTamañoFuenteGrande())
        sizeFuenteGrande /= 10
        sizeFuenteGrande = Convert.ToSingle(sizeFuenteGrande)

        ' Same tenths-of-a-point scaling as the large font, so a stored 72 gives 7.2.
        sizeFuentePequeño = Convert.ToSingle(ObtenerTamañoFuentePequeño())
        sizeFuentePequeño /= 10

        sizeFuentePequeño = Convert.ToSingle(sizeFuentePequeño)

        'Construimos diferentes tipos de letras
        Dim drawFontGrande As New Font(nombreFuente, sizeFuenteGrande)
        ' All four fonts are disposed at the end of the handler, which runs once per page.
        Dim drawFontPequeña As New Font(nombreFuente, sizeFuentePequeño)
        Dim drawFontGrandeBold As New Font(nombreFuente, sizeFuenteGrande, FontStyle.Bold)
        Dim drawFontPequeñaBold As New Font(nombreFuente, sizeFuentePequeño, FontStyle.Bold)

        'Construimos los formatos de alineacion que van a tener los textos
        Dim formatoCentrado As New StringFormat()
        formatoCentrado.Alignment = StringAlignment.Center

        ' Chooses the vertical step for small-font lines from the small size: 6.5 gives 10, 7.2
        ' gives 12, 8.5 gives 14 and 9.5 gives 15.
        Dim altoLineaTextoPequeño As Integer = 10
        If sizeFuentePequeño <= 7 Then
            altoLineaTextoPequeño = 10
        ElseIf sizeFuentePequeño > 7 And sizeFuentePequeño <= 8 Then
            altoLineaTextoPequeño = 12
        ElseIf sizeFuentePequeño > 8 And sizeFuentePequeño <= 9 Then
            altoLineaTextoPequeño = 14
        ElseIf sizeFuentePequeño > 9 Then
            altoLineaTextoPequeño = 15
        End If

        ' Narrows the wrap width used by the footer code below; Courier New loses one character
        ' and any other font loses three.
        If nombreFuente = "Courier New" Then
            numCaracteresLinea = numCaracteresLinea - 1
        Else
            numCaracteresLinea = numCaracteresLinea - 3
        End If

        Dim numAux As String = ""
        Dim textoACentrar As String = ""

        ' Document-type row 3 supplies the gift card general message; a null value becomes an
        ' empty string.
        Dim rd As DataTableReader = objConfimpresoras.ConsultaBD_DataTableReader("SELECT * FROM CONFTIPODOCUMENTO WHERE ID = 3")

        If rd.Read Then
            numAux = IIf(IsDBNull(rd.Item("MensajeGeneralTarjetaRegalo")), "", rd.Item("MensajeGeneralTarjetaRegalo"))
        End If
        rd.Close()

        'Datos de emisión del ticket
        rd = objConfimpresoras.ConsultaBD_DataTableReader("SELECT * FROM CONFCABECERASTICKET WHERE ID = 2")
        ' Header row 2 supplies the commercial name and contact lines. If the row is absent, no
        ' header is drawn and X keeps its initial value.
        Dim logotipoActivo As Boolean

        If rd.Read Then

            logotipoActivo = rd.Item("Activo")
            ' Half the printable width, combined with StringAlignment.Center, centres each string
            ' horizontally.
            XConener = e.PageSettings.PrintableArea.Width / 2

            'centramos nombre comercial
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("NombreComercial")), "", rd.Item("NombreComercial")))

            If textoACentrar <> "" Then
                ' The name row advances by the large font size plus 10, for example 9.2 + 10 =
                ' 19.2 units, instead of the small line step.
                YConener += sizeFuenteGrande + 10.0
                e.Graphics.DrawString(textoACentrar, drawFontGrandeBold, Brushes.Black, XConener, YConener, formatoCentrado)
            End If

            'centramos la linea 1
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("Linea1")), "", rd.Item("Linea1")))

            If textoACentrar <> "" Then
                ' Line1 is drawn in the small font but still advances by the large-font step.
                YConener += sizeFuenteGrande + 10.0
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If

            'centramos la linea 2
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("Linea2")), "", rd.Item("Linea2")))

            If textoACentrar <> "" Then
                ' From here each header row advances by the small line step. Empty rows are
                ' skipped entirely, so they leave no gaps.
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If

            'centramos la linea 3
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("Email")), "", rd.Item("Email")))

            If textoACentrar <> "" Then
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If

            'centramos la linea 4
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("Web")), "", rd.Item("Web")))

            If textoACentrar <> "" Then
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If

            'centramos la linea 5
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("Linea4")), "", rd.Item("Linea4")))

            If textoACentrar <> "" Then
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If

            'centramos la linea 6
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("Linea5")), "", rd.Item("Linea5")))

            If textoACentrar <> "" Then
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If

            'centramos la linea 7
            textoACentrar = EliminarAcentos(IIf(IsDBNull(rd.Item("")), "", rd.Item("")))

            If textoACentrar <> "" Then
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If
        End If

        ' The reader is closed whether or not the header row existed.
        rd.Close()

        ' Drawing an empty string leaves nothing on the page, so this only advances Y as a blank
        ' line.
        textoACentrar = ""
        YConener += altoLineaTextoPequeño
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        ' Title of the card section, drawn centred in the small font.
        textoACentrar = EliminarAcentos("NUM. TARJETA REGALO")
        YConener += altoLineaTextoPequeño
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        'generamos la linea de =====
        Dim linea As String = "========================================"
        ' The separator has 40 characters; its length minus 2, which is 38, is the width
        ' CentrarTexto pads the description to.
        textoACentrar = EliminarAcentos(linea)

        YConener += altoLineaTextoPequeño
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        textoACentrar = EliminarAcentos("")
        YConener += altoLineaTextoPequeño
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        'generamos fila con la descripcion de la tarjeta regalo
        Dim textoTarjeta As String = descripcionTarjetaRegalo
        ' CentrarTexto fits the description to 38 characters before it is drawn centred.
        textoTarjeta = CentrarTexto(textoTarjeta, linea.Length - 2)

        YConener += altoLineaTextoPequeño
        ' The empty string and the description are drawn at the same Y, so only the description
        ' shows on that line.
        textoACentrar = EliminarAcentos("")
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
        textoACentrar = EliminarAcentos(textoTarjeta)
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        textoACentrar = EliminarAcentos("")
        YConener += altoLineaTextoPequeño
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        'generamos la linea de =====
        textoACentrar = EliminarAcentos(linea)

        YConener += altoLineaTextoPequeño
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        'generamos fila con la tarjeta regalo
        textoACentrar = EliminarAcentos("" + numTarjetaRegalo)

        ' The card number appears below the second separator, in the same font as the surrounding
        ' text.
        YConener += altoLineaTextoPequeño
        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

        'Mensaje de pie del ticket
        Dim mensajePie As String = ObtenerMensajePie()

        ' An empty ObtenerMensajePie result falls back to a message queried from the database and
        ' wrapped here by hand; otherwise FormatearTextoPie formats the footer.
        If mensajePie.Length = 0 Then
            Dim mensajeGeneral As String = ""
            Dim rdPie As DataTableReader = objConfimpresoras.ConsultaBD_DataTableReader("")
            If rdPie.Read Then
                mensajeGeneral = rdPie.Item("")
            End If
            rdPie.Close()

            ' posicion is 1-based to match Mid, and Substring is therefore given posicion - 1.
            Dim posicion As Integer = 1
            If mensajeGeneral = "" Then
                mensajeGeneral = ""
            End If

            ' Wrapping trace with a width of 39 and a 100-character message: characters 1-39 are
            ' drawn and posicion becomes 40. The remaining 61 characters exceed 39, so 40-78 are
            ' drawn and posicion becomes 79. The last 22 characters are then drawn and posicion
            ' becomes 101, which ends the loop.
            If mensajeGeneral.Length > numCaracteresLinea Then
                textoACentrar = Mid(mensajeGeneral, posicion, numCaracteresLinea)
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
                posicion = numCaracteresLinea + 1

                While posicion <= mensajeGeneral.Length
                    If mensajeGeneral.Substring(posicion - 1).Length > numCaracteresLinea Then
                        textoACentrar = Mid(mensajeGeneral, posicion, numCaracteresLinea)
                        YConener += altoLineaTextoPequeño
                        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
                        posicion = posicion + numCaracteresLinea
                    Else
                        textoACentrar = mensajeGeneral.Substring(posicion - 1)
                        YConener += altoLineaTextoPequeño
                        e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
                        ' Moving past the end of the message stops the While loop after the final
                        ' chunk.
                        posicion = mensajeGeneral.Length + 1
                    End If
                End While
            Else
                textoACentrar = mensajeGeneral
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If
        Else
            ' The formatted footer is drawn in a single DrawString call. The loop below then
            ' advances Y by one step per Cr-separated piece, so later content starts below the
            ' whole block.
            Dim textoPie As String = FormatearTextoPie(numCaracteresLinea, mensajePie)
            textoACentrar = EliminarAcentos(textoPie)

            If textoACentrar.Length > 0 Then
                ' X is set to the page centre again before the footer is drawn.
                XConener = e.PageSettings.PrintableArea.Width / 2
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

                Dim lineasPie As String() = textoPie.Split(ControlChars.Cr)
                For Each lineaPie As String In lineasPie
                    YConener += altoLineaTextoPequeño
                Next
            End If
        End If

        textoACentrar += ""

        ' Calls Length on the field directly, so the field must not be Nothing here.
        If infoTarjetaRegalo.Length > 0 Then
            textoACentrar = "Gracias por su compra"
            YConener += altoLineaTextoPequeño
            e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

            ' The date comes from DateTime.Now in the current culture's short date format.
            textoACentrar = "" + DateTime.Now.ToShortDateString() + "" + infoTarjetaRegalo + ""
            YConener += altoLineaTextoPequeño
            e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
        End If

        If importeTarjetaRegalo.Length > 0 Then
            ' CDbl parses using the current culture, so "25,00" under a Spanish culture gives 25.
            ' Non-numeric text throws InvalidCastException.
            If CDbl(importeTarjetaRegalo) > 0 Then
                textoACentrar = ""
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

                textoACentrar = "" + importeTarjetaRegalo + "" + monedaTarjetaRegalo
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)

                textoACentrar = ""
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener, formatoCentrado)
            End If
        End If

        'Imprimimos el codigo de barras bajo el texto
        Dim fuentesPrivadas As New PrivateFontCollection()
        ' The barcode font is loaded from a file under the application's startup folder.
        ' Families(0) takes the first family in the collection, so the file must provide at least
        ' one.
        fuentesPrivadas.AddFontFile(Application.StartupPath + "")
        Dim familiaCodigoBarras As FontFamily = fuentesPrivadas.Families(0)
        ' The barcode is drawn in this font at 35 points, far larger than the ticket text.
        Dim fuenteCodigoBarras As New Font(familiaCodigoBarras, 35)
        Dim formatoCodigoBarras As New StringFormat()
        formatoCodigoBarras.Alignment = StringAlignment.Center

        XConener = e.PageSettings.PrintableArea.Width / 2
        ' Leaves a fixed gap of 30 units above the barcode.
        YConener += 30
        codigoBarras = GenerarCodigoBarras(numTarjetaRegalo)
        ' The code from GenerarCodigoBarras is wrapped in asterisks and drawn centred like the
        ' rest of the text.
        e.Graphics.DrawString("*" + codigoBarras + "*", fuenteCodigoBarras, Brushes.Black, XConener, YConener, formatoCodigoBarras)

        'En lugar de usar un solo espacio para dar salto de linea, utilizamos una unidad por cada linea
        For i As Integer = 1 To 4
            ' Four more line steps are drawn after the barcode. This DrawString call has no
            ' StringFormat, so the text starts at X instead of being centred on it.
            If i = 4 Then

                textoACentrar = "" 'titulo

            Else

                textoACentrar = "" 'salto

            End If
            YConener += altoLineaTextoPequeño
            e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener)

        Next

        Dim lineasAvance As Integer = ObtenerLineasAvance()
        For i As Integer = 1 To lineasAvance
            textoACentrar += "" 'salto
        Next

        ' secuenciaCorte is the class field set by ImprimirTarjetaRegalo; when it is non-empty,
        ' seven extra line steps extend the drawn area.
        If secuenciaCorte.Length > 0 Then
            For i As Integer = 1 To 7
                If i = 7 Then
                    textoACentrar = "" 'titulo
                Else
                    textoACentrar = "" ' salto
                End If
                YConener += altoLineaTextoPequeño
                e.Graphics.DrawString(textoACentrar, drawFontPequeña, Brushes.Black, XConener, YConener)
            Next
        End If

        ' Every GDI+ object created for this page is released here, including the private font
        ' collection.
        drawFontGrande.Dispose()
        drawFontPequeña.Dispose()
        drawFontGrandeBold.Dispose()
        drawFontPequeñaBold.Dispose()
        formatoCentrado.Dispose()
        fuenteCodigoBarras.Dispose()
        formatoCodigoBarras.Dispose()
        fuentesPrivadas.Dispose()

    End Sub


    '***** FUNCION PARA CREAR EL TICKET
    Public Sub ImprimirTarjetaRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numTarjetaRegalo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim ExisteImpresoraPdf As Boolean = Principal.ExisteImpresoraPDF(objConfimpresoras)

        ' Mode 3 uses page drawing through PrintDocument; every other mode takes the text path.
        Dim ModoImpresion As Integer = ObtenerModoImpresion()
        If ModoImpresion = 3 Then
            ' The PrintPage handler has a fixed event signature and cannot take these values as
            ' arguments, so they are passed through class fields.
            Me.impresora = impresora
            Me.numCaracteresLinea = numCaracteres
            Me.numTarjetaRegalo = CStr(numTarjetaRegalo)
            Me.secuenciaCorte = secuenciaCorte
            PrintTicketTarjetaRegalo()
            If secuenciaCorte.Length > 0 Then
                ' Runs after the page is sent, and only when a cut sequence is given.
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else
            ' The text ticket is built from the line width and the card number, without the page
            ' handler's font-based narrowing.
            Dim textoTicket As String = MapearTicketParaImpresoraTermicaTarjetaRegalo(numCaracteres, numTarjetaRegalo)

            ' Or evaluates both sides, and only the printer name is lower-cased before the
            ' Contains test.
            If LCase(impresora).Contains(cg.impresoraPdf) Or secuenciaCorte.Length > 0 Then
                textoTicket += Chr(219)
            End If

            ' An empty printer name sends the ticket to a modal screen preview instead of a
            ' printer.
            If impresora.Length > 0 Then
                ImprimirTexto(textoTicket, impresora, secuenciaCorte, False, numTarjetaRegalo, Nothing)
            Else
                Dim pantalla As New frmTicketPantalla(textoTicket)
                pantalla.ShowDialog()
            End If
        End If

    End Sub

    '***** METODO PARA IMPRIMIR TICKET
    Private Sub PrintTicketTarjetaRegalo()

        ' Printers whose lower-cased name contains cg.impresoraPdf get no graphic page; an empty
        ' name shows an information message instead.
        If impresora.Length > 0 Then

            If Not LCase(impresora).Contains(cg.impresoraPdf) Then

                Dim pd As New PrintDocument()

                pd.PrinterSettings.PrinterName = impresora
                ' StandardPrintController prints without the progress dialog that PrintDocument
                ' shows by default.
                pd.PrintController = New StandardPrintController()

                Dim ps As New PaperSource
                ps.SourceName = "AutoSelect"
                ps.RawKind = 276
                pd.DefaultPageSettings.PaperSource = ps

                ' A new PrintDocument is created on each call, so the handler is attached once.
                ' Because HasMorePages is never set, Print raises PrintPage for a single page.
                AddHandler pd.PrintPage, AddressOf PrintTicketTarjetaRegalo
                pd.Print()
            End If

        Else

            MsgBox("Impresora no configurada", MsgBoxStyle.Information)

        End If

    End Sub

End Class
