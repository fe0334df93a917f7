' Prints a gift-card ticket through System.Drawing.Printing. ImprimirTarjetaRegalo is the public
' entry point, and the print mode picks the route. In mode 3 it copies its arguments into the
' class fields, starts a PrintDocument through ImprimirTicket_PdfFactory, and then sends the cut
' sequence. Other modes build the ticket as text and either print it or show it in a window.
' ImprimirTicket starts a job whose page is drawn by imprime_Document, which draws top to bottom
' while moving one running Y position down by a step set by the configured font size. The starters
' and page handlers share data only through the fields, so the fields must be set before Print
' runs.
Imports ComunicacionAlvatec
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Text

Imports Microsoft.VisualBasic
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Http

Partial Public Class Imprimir_F

    ''' <summary>
    ''' numFolio is printed as the folio and also becomes the barcode text. impresoraTicket is the
    ''' Windows printer name: an empty name means no printer, and a name containing "pdf" makes the
    ''' starters below skip the job.
    ''' </summary>
    Dim numFolio, impresoraTicket As String
    ''' <summary>
    ''' Characters per line used to wrap the legend; imprime_Document lowers this field in place
    ''' before using it.
    ''' </summary>
    Dim numCaracteresPorLinea As Int32
    ''' <summary>
    ''' When secuenciaCorte is non-empty, extra steps are added at the page end and CortarTicket
    ''' runs; marcaDeAgua keeps the barcode text last drawn.
    ''' </summary>
    Dim secuenciaCorte, marcaDeAgua As String
    Dim c As ConexionNet
    ''' <summary>
    ''' imprime_Document reads these with .Length, so each must hold a string, possibly empty,
    ''' before a page is drawn; fechaVencimiento is also compared numerically.
    ''' </summary>
    Dim horaVencimiento, fechaVencimiento, importeTarjeta, numFactura As String

    ''' <summary>
    ''' Starts a job on the ticket printer with imprime_Document drawing the page. A name containing
    ''' "pdf", in any letter case, gives no job and no message; only an empty name shows the notice.
    ''' </summary>
    Private Sub ImprimirTicket()

        If impresoraTicket.Length > 0 Then
            If Not LCase(impresoraTicket).Contains("pdf") Then
                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = impresoraTicket
                ' StandardPrintController prints without the progress dialog that the default
                ' controller shows.
                pd.PrintController = New StandardPrintController()
                Dim bandeja As New PaperSource
                bandeja.SourceName = "Tray3"
                bandeja.RawKind = 276
                ' The paper source is set on the job's default page settings, so the page goes to
                ' the tray named here rather than the printer's default tray.
                pd.DefaultPageSettings.PaperSource = bandeja
                ' The handler reads the fields when the page is drawn, so they must be set before
                ' pd.Print runs.
                AddHandler pd.PrintPage, AddressOf Me.imprime_Document

                pd.Print()
            End If
        Else
            MsgBox("No se ha indicado impresora de tickets.", MsgBoxStyle.Information)
        End If


    End Sub

    ''' <summary>
    ''' Draws the whole ticket on one page; HasMorePages is never set, so anything past the bottom
    ''' is lost. pageY is passed as DrawString's X argument and, with centered alignment, centers
    ''' each line on half the printable width, while lines is the running Y.
    ''' </summary>
    Private Sub imprime_Document(
        ByVal sender As System.Object,
        ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        Dim alinearDerecha As System.Drawing.StringFormat
        Dim linea As String
        Dim pageY As Single = 0
        Dim lines As Single = 0

        Dim nombreFuente As String = "Arial"
        Dim tamanioFuente As Single = 9.2
        Dim tamanioFuenteLineas As Single = 7.2

        'REM establece la fuente que se va a utilizar
        nombreFuente = NombreFuenteTicket()
        '*****************

        'REM establece el tamanio de la letra en los tickets
        tamanioFuente = Convert.ToSingle(ObtenerTamanioLetraTicket())

        ' The setting is stored in tenths of a point, so a stored 92 becomes 9.2.
        tamanioFuente /= 10
        tamanioFuente = Convert.ToSingle(tamanioFuente)

        tamanioFuenteLineas = Convert.ToSingle(ObtenerTamanioLetraLineasTicket())
        tamanioFuenteLineas /= 10
        tamanioFuenteLineas = Convert.ToSingle(tamanioFuenteLineas)
        '*****************


        Dim fuente As System.Drawing.Font = New System.Drawing.Font(nombreFuente, tamanioFuente)
        Dim fuenteLineas As System.Drawing.Font = New System.Drawing.Font(nombreFuente, tamanioFuenteLineas)
        Dim fuenteNegrita As System.Drawing.Font = New System.Drawing.Font(nombreFuente, tamanioFuente, FontStyle.Bold)
        Dim fuenteLineasNegrita As System.Drawing.Font = New System.Drawing.Font(nombreFuente, tamanioFuenteLineas, FontStyle.Bold)

        alinearDerecha = New System.Drawing.StringFormat
        'REM alinear al centro
        alinearDerecha.Alignment = System.Drawing.StringAlignment.Center

        ' Vertical step between small-font lines, chosen from that font's size. For example, 7.2
        ' falls in the band above 7 and up to 8 and gives 12, 8.5 gives 14, and anything above 9
        ' gives 15.
        Dim lineas As Int32 = 10

        'REM las letras de las lineas van de 8 a 8.5 o menos
        'REM las letras de LIBRE útil para un renglón completo van de 8.5 a 9
        'REM las letras del cuerpo del ticket van de 9 a 10
        'REM y la última línea es de 11

        If tamanioFuenteLineas <= 7 Then
            lineas = 10
        ElseIf tamanioFuenteLineas > 7 And tamanioFuenteLineas <= 8 Then
            lineas = 12
        ElseIf tamanioFuenteLineas > 8 And tamanioFuenteLineas <= 9 Then
            lineas = 14
        ElseIf tamanioFuenteLineas > 9 Then
            lineas = 15
        End If


        ' Courier New is monospaced, so one character of margin is enough; other fonts lose three.
        ' The field itself is decremented, so it stays lowered after the page is drawn.
        If nombreFuente = "Courier New" Then
            numCaracteresPorLinea -= 1
        Else
            numCaracteresPorLinea -= 3
        End If


        '********************************
        Dim cadena As String = ""
        Dim cadena2 As String = ""

        Dim dr As DataTableReader

        'REM obtiene el numero de mesa
        dr = c.ConsultaBD_DataTableReader("SELECT numMesa FROM tbEnTramite;")
        ' Only the first row of each query is read; an empty table leaves the defaults.
        If dr.Read Then
            cadena2 = IIf(IsDBNull(dr.Item("numMesa")), "", dr.Item("numMesa"))
        End If
        dr.Close()

        'REM obtiene datos de la empresa
        pageY = e.PageSettings.PrintableArea.Width / 2
        dr = c.ConsultaBD_DataTableReader("SELECT * FROM tbEmpresas;")
        If dr.Read Then

            ' Cast without a DBNull check, so the column must hold a value.
            Dim imprimirLogotipo As Boolean = dr.Item("ImprimirLogotipoTicket")

            pageY = e.PageSettings.PrintableArea.Width / 2

            ' Each company field is skipped when null or empty, and a skipped field does not
            ' advance Y, so blank fields leave no gap.
            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("NombreEmpresa")), "", dr.Item("NombreEmpresa")))
            If Not cadena = "" Then
                'REM incrementa la linea dependiendo el tamanio de ultimo renglon
                lines += tamanioFuente + 10.0
                e.Graphics.DrawString(cadena, fuenteNegrita, Brushes.Black, pageY, lines, alinearDerecha)
            End If

            'REM actividad descrita en la etiqueta del negocio
            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("DescripcionNegocio")), "", dr.Item("DescripcionNegocio")))
            If Not cadena = "" Then
                lines += tamanioFuente + 10.0
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If

            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("Domicilio")), "", dr.Item("Domicilio")))
            If Not cadena = "" Then
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If

            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("Localidad")), "", dr.Item("Localidad")))
            If cadena <> "" Then
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If


            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("RazonSocial")), "", dr.Item("RazonSocial")))
            If cadena <> "" Then
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If

            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("NumeroIdentificadorFiscal")), "", dr.Item("NumeroIdentificadorFiscal")))
            If cadena <> "" Then
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If

            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("Telefono")), "", dr.Item("Telefono")))
            If cadena <> "" Then
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If

            cadena = cadenaParaImprimir(IIf(IsDBNull(dr.Item("NumeroTerminal")), "", dr.Item("NumeroTerminal")))
            If cadena <> "" Then
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If
        End If

        dr.Close()

        ' Drawing an empty string just advances one step, leaving a blank line under the header.
        cadena = ""
        lines += lineas
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        cadena = cadenaParaImprimir("TARJETA DE REGALO")
        lines += lineas
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        ' The same dashed rule frames the amount above and below, and its length also sets the
        ' width used to center the amount.
        Dim renglon As String = "-------------------------------------------------------------------------------"
        cadena = cadenaParaImprimir(renglon)
        lines += lineas
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        cadena = cadenaParaImprimir(" ")
        lines += lineas
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        Dim importe As String = importeTarjeta
        ' CentrarTexto pads importeTarjeta to two characters less than the rule. The blank and the
        ' amount are drawn at the same Y, so together they use one line.
        importe = CentrarTexto(importe, renglon.Length - 2)
        lines += lineas
        cadena = cadenaParaImprimir(" ")
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
        cadena = cadenaParaImprimir(importe)
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        cadena = cadenaParaImprimir(" ")
        lines += lineas
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        cadena = cadenaParaImprimir(renglon)
        lines += lineas
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        cadena = cadenaParaImprimir("Folio: " & numFolio)
        lines += lineas
        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

        '********************************************************************************************
        '    texto libre si es que tiene
        '********************************

        'REM Cadena libre
        Dim cadenaLibreTicket As String

        ' A configured free text takes precedence. Only when it is empty is the gift-card legend
        ' read from tbConfiguracion, with a fixed thank-you line as the fallback.
        cadenaLibreTicket = ObtenerCadenaLibreTicket()

        If cadenaLibreTicket.Length = 0 Then
            Dim leyenda As String = ""
            Dim drLeyenda As DataTableReader
            drLeyenda = c.ConsultaBD_DataTableReader("SELECT LeyendaTarjetaRegalo FROM tbConfiguracion;")
            If drLeyenda.Read Then
                leyenda = IIf(IsDBNull(drLeyenda.Item("LeyendaTarjetaRegalo")), "", drLeyenda.Item("LeyendaTarjetaRegalo"))
            End If
            drLeyenda.Close()

            Dim posicion As Int32 = 1
            If leyenda = "" Then
                leyenda = "Gracias por su preferencia."
            End If

            ' A legend longer than the line width is cut into fixed chunks, ignoring word
            ' boundaries. Example with width 30 and a 70-character legend: characters 1-30 are
            ' drawn and posicion becomes 31; 40 remain, so 31-60 are drawn and posicion becomes
            ' 61; the last 10 are then drawn and posicion becomes 71, which ends the loop.
            If leyenda.Length > numCaracteresPorLinea Then
                cadena = Mid(leyenda, posicion, numCaracteresPorLinea)
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
                posicion = numCaracteresPorLinea + 1

                While posicion <= leyenda.Length
                    ' Substring is 0-based, so Substring(posicion - 1) starts at the 1-based
                    ' character at posicion.
                    If leyenda.Substring(posicion - 1).Length > numCaracteresPorLinea Then
                        cadena = Mid(leyenda, posicion, numCaracteresPorLinea)
                        lines += lineas
                        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
                        posicion = posicion + numCaracteresPorLinea
                    Else
                        cadena = leyenda.Substring(posicion - 1)
                        lines += lineas
                        e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
                        ' Setting posicion past the length ends the loop after the last chunk.
                        posicion = leyenda.Length + 1
                    End If
                End While
            Else
                cadena = leyenda
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
            End If
        Else
            Dim cadenaLibreFormateada As String

            ' The formatted text is drawn as one multi-line string at a single Y, so the Y
            ' position must be advanced by hand afterwards.
            cadenaLibreFormateada = CadenaLibreDocumento(numCaracteresPorLinea, cadenaLibreTicket)

            cadena = cadenaParaImprimir(cadenaLibreFormateada)

            If cadena.Length > 0 Then

                pageY = e.PageSettings.PrintableArea.Width / 2

                lines += lineas

                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

                'REM saca el numero de renglones que necesita
                Dim lineasAImprimir() As String = cadenaLibreFormateada.Split(Chr(13))

                ' One step per carriage-return-separated part. A text with three parts moves Y
                ' down three more steps after the one taken before drawing, so later lines land
                ' below the block.
                For Each lin In lineasAImprimir
                    lines += lineas
                Next
            End If
        End If

        cadena &= (vbCrLf & vbCrLf)


        '********************************************************************************************
        '   Leyenda al final del ticket
        '********************************

        If numFactura.Length > 0 Then
            ' The payment-method legend is printed only when numFactura is set, and it stamps the
            ' current short date and the invoice number.
            cadena = "Métodos permitidos para Comprobantes."

            lines += lineas

            e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

            cadena = "PUE = Pago en Una Exhibición, PPD = Pago en Parcialidades o Diferido, " & Now.ToShortDateString & " " & numFactura & ""

            lines += lineas

            e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)
        End If

        '********************************************************************************************
        '   leyenda de vencimientos al final del ticket
        '********************************
        If fechaVencimiento.Length > 0 Then
            ' The string is compared with 0 through Visual Basic's implicit numeric conversion, so
            ' the notice appears only for a value that converts to a number above zero.
            If fechaVencimiento > 0 Then

                cadena = "Fecha de vencimiento."

                lines += lineas

                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

                ' The date and time are joined with no separator.
                cadena = "Cada referencia bancaria es exclusiva para el día " & fechaVencimiento & "" & horaVencimiento

                lines += lineas

                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

                cadena = ""
                lines += lineas

                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines, alinearDerecha)

            End If
        End If

        '**********************************************************************
        '   marca de agua al final del ticket
        '********************************

        Dim pfc As New PrivateFontCollection()
        ' The barcode font is loaded from the Fuentes folder under the startup path into a private
        ' collection, so it need not be installed, but the file must be present.
        pfc.AddFontFile(Application.StartupPath & "\Fuentes\IDAutomationHC39M.ttf")

        ' Get the font family.
        Dim barCodeFontFamily As FontFamily = pfc.Families(0)

        ' Create the font.
        Dim fontMarcaDeAgua As New Font(barCodeFontFamily, 35)


        Dim formatoAlineado As New System.Drawing.StringFormat
        formatoAlineado.Alignment = System.Drawing.StringAlignment.Center

        pageY = e.PageSettings.PrintableArea.Width / 2
        ' A fixed gap of 30 separates the barcode from the text above.
        lines += 30

        ' Code 39 barcodes use asterisks as start and stop characters, which is why the text is
        ' wrapped in them below.
        marcaDeAgua = TextoCodigoBarras(numFolio)

        e.Graphics.DrawString("*" & marcaDeAgua & "*", fontMarcaDeAgua, Brushes.Black, pageY, lines, formatoAlineado)

        ' These draws only step Y down four times; the strings drawn are line breaks.
        For cf = 1 To 4
            If cf = 4 Then
                cadena = vbLf
            Else
                cadena = vbCrLf
            End If
            lines += lineas
            e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines)
        Next

        'REM numero de folios
        Dim numFoliosImpresos As Int32
        numFoliosImpresos = NumFoliosImpresosEmpresas()
        For cf = 1 To numFoliosImpresos
            cadena &= vbCrLf & vbCrLf
        Next

        ' With a cut sequence set, seven more steps are added below the barcode.
        If secuenciaCorte.Length > 0 Then
            For cf = 1 To 7
                If cf = 7 Then
                    cadena = vbLf
                Else
                    cadena = vbCrLf
                End If
                lines += lineas
                e.Graphics.DrawString(cadena, fuenteLineas, Brushes.Black, pageY, lines)
            Next
        End If

        ' A new set of fonts, formats and font collection is created on every page, so each set is
        ' disposed here.
        fuente.Dispose()
        fuenteLineas.Dispose()
        fuenteNegrita.Dispose()
        fuenteLineasNegrita.Dispose()
        fontMarcaDeAgua.Dispose()
        alinearDerecha.Dispose()
        formatoAlineado.Dispose()
        pfc.Dispose()

    End Sub

    'REM imprime una tarjeta de regalo
    Public Sub ImprimirTarjetaRegalo(impresora As String, numCaracteres As Int32, numTarjetaRegalo As Int64, secuenciaCorte As String, puerto As String)
        Dim portarando As Boolean
        portarando = PortaCaptura()
        Dim modoImpresion As Int32 = ObtenerModoImpresion()

        If modoImpresion = 3 Then
            Me.impresoraTicket = impresora
            Me.numCaracteresPorLinea = numCaracteres
            ' The Int64 card number is converted to its decimal text for the folio.
            Me.numFolio = numTarjetaRegalo
            Me.secuenciaCorte = secuenciaCorte

            ImprimirTicket_PdfFactory()

            'REM se corta el ticket con la clave de control de la impresora
            If secuenciaCorte.Length > 0 Then
                ' The cut runs after Print returns whenever a sequence is given, even when a "pdf"
                ' printer name made the starter skip the job.
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else
            Dim contenidoTicket As String
            contenidoTicket = ContenidoTicketTarjetaRegalo_PdfFactory(numCaracteres, numTarjetaRegalo)

            ' Two trailing line breaks are added only when the printer name contains "pdf",
            ' ignoring letter case.
            If LCase(impresora).Contains("pdf") Then
                contenidoTicket &= vbCrLf & vbCrLf
            End If

            If impresora.Length > 0 Then
                ImprimirTicket(contenidoTicket, impresora, secuenciaCorte, True, numTarjetaRegalo, Nothing, 0)
            Else
                Dim ventanaPantalla As New frmTicketPantalla(contenidoTicket)
                ventanaPantalla.ShowDialog()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same job setup as ImprimirTicket, but the page is drawn by imprime_Document_PdfFactory.
    ''' </summary>
    Private Sub ImprimirTicket_PdfFactory()

        If impresoraTicket.Length > 0 Then
            If Not LCase(impresoraTicket).Contains("pdf") Then
                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = impresoraTicket
                pd.PrintController = New StandardPrintController()

                Dim bandeja As New PaperSource
                bandeja.SourceName = "Tray3"
                bandeja.RawKind = 276
                pd.DefaultPageSettings.PaperSource = bandeja

                AddHandler pd.PrintPage, AddressOf Me.imprime_Document_PdfFactory
                pd.Print()
            End If
        Else
            MsgBox("No se ha indicado impresora de tickets.", MsgBoxStyle.Information)
        End If

    End Sub

End Class
