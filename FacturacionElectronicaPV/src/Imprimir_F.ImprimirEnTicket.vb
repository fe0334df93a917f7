' Prints point-of-sale documents in several ways: a receipt page drawn with GDI+ inside a
' PrintPage handler, plain-text tickets for repair jobs, workshop orders and delivery notes, and
' barcode or image pages sent to a named printer. Each text ticket is built by joining header,
' detail and footer strings from helper functions. When a printer name is given, the string goes
' to pr_imprimirTexto; otherwise it is shown in a modal frmTicketPantalla. The page handler reads
' the parametros, emisor and opcVentas tables through the shared cBase connection and lays lines
' out from top to bottom by adding to a running vertical offset. The fields below must be set
' before any print routine runs, and img_logoQR and nestablecimiento are assigned just before a
' print job starts.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing

Partial Public Class Imprimir_F
    ''' <summary>
    ''' Sale code. The page handler shows it as text, passes it to generarCodigoBarras, and uses it
    ''' in the opcVentas query after converting it with Val and CLng.
    ''' </summary>
    Private codigoVenta As String
    ''' <summary>
    ''' The page handler lowers this by 1 when the font is Verdana and by 3 for any other font, then
    ''' passes it to partirNumeroAutorizacion to split the authorization number into lines.
    ''' </summary>
    Private num_decimales As Integer
    ''' <summary>
    ''' When this holds text, the page handler feeds eight more lines at the end of the ticket.
    ''' </summary>
    Private nfactura As String
    Private nestablecimiento As String
    ''' <summary>
    ''' Assigned by ImprimirImagen right before its print job starts.
    ''' </summary>
    Private img_logoQR As Image
    ''' <summary>
    ''' Shared database connection; every query in this class goes through
    ''' ConsultaBD_DataTableReader on it.
    ''' </summary>
    Dim cBase As ConexionNet
    ''' <summary>
    ''' Number of decimals used to format the sale total, also passed to the delivery-note builders.
    ''' </summary>
    Dim intDigitos As Integer
    ''' <summary>
    ''' Makes ImprimirAlbaran choose between the image-based print path and the plain-text ticket.
    ''' </summary>
    Dim conIVAincluido As Boolean

    ''' <summary>
    ''' Source of the logo for image-based delivery notes. It may be Nothing, in which case no image
    ''' is passed.
    ''' </summary>
    Dim pctLogo As PictureBox

#Region "Impresión en ticket"

    ''' <summary>
    ''' PrintPage handler that draws the whole receipt. cabX is the horizontal centre of the
    ''' printable area, used with a centred StringFormat. cabY grows before each line is drawn, so
    ''' every line sits below the previous one and steps depend on the font sizes read from
    ''' settings.
    ''' </summary>
    Private Sub pr_ImprimirEnTicket(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        'SALTOS AL IMPRIMIR CADA ITEM
        Dim cabX As Single = 0
        Dim cabY As Single = 0

#Region "Inicialización tamaño fuentes y otros"
        Dim fuenteTicket As String = ""
        ' These defaults are overwritten by the configured values a few lines below.
        Dim tamFuente As Single = 9.2
        Dim tamFuenteProductos As Single = 7.2

        fuenteTicket = obtenFuenteTicket()

        tamFuente = Convert.ToSingle(obtenTamFuenteTicket())

        ' The setting is stored at ten times the point size, so a stored 92 becomes 9.2 points.
        tamFuente = tamFuente / 10
        tamFuente = Convert.ToSingle(tamFuente)

        tamFuenteProductos = Convert.ToSingle(obtenTamFuenteProductosTicket())

        tamFuenteProductos = tamFuenteProductos / 10
        tamFuenteProductos = Convert.ToSingle(tamFuenteProductos)

        ' Regular and bold versions for the header size and the product size; all four are
        ' disposed at the end of the handler.
        Dim drawFont As New Drawing.Font(fuenteTicket, tamFuente)
        Dim drawFont2 As New Drawing.Font(fuenteTicket, tamFuenteProductos)
        Dim drawFontN As New Drawing.Font(fuenteTicket, tamFuente, FontStyle.Bold)
        Dim drawFont2N As New Drawing.Font(fuenteTicket, tamFuenteProductos, FontStyle.Bold)

        Dim alineacion As New StringFormat
        alineacion.Alignment = StringAlignment.Center

        ' Line step chosen from the product font size. For example, 7.2 falls in the range above 7
        ' and up to 8, giving 12; sizes of 7 or less keep 10, and sizes above 9 give 15.
        Dim cmr As Integer = 10

        If tamFuenteProductos <= 7 Then
            cmr = 10
        ElseIf tamFuenteProductos > 7 And tamFuenteProductos <= 8 Then
            cmr = 12
        ElseIf tamFuenteProductos > 8 And tamFuenteProductos <= 9 Then
            cmr = 14
        ElseIf tamFuenteProductos > 9 Then
            cmr = 15
        End If
        ' The decimal count is adjusted by font before it is used to split the authorization
        ' number further down.
        If fuenteTicket = "Verdana" Then
            num_decimales = num_decimales - 1
        Else
            num_decimales = num_decimales - 3
        End If
#End Region

        'DATOS CABECERA
        Dim infEmisor As String = ""
        Dim textoLinea As String = ""
        ' Only infoEmisor is used from this row; it later appears after "Factura No.:" when there
        ' is no authorization number.
        Dim dtrFactura As System.Data.DataTableReader = cBase.ConsultaBD_DataTableReader("Select impresionInfoEmisor, infoEmisor, facturaImpresa, subsidio, Nombre_Balanza From parametros")
        If dtrFactura.Read Then
            infEmisor = IIf(IsDBNull(dtrFactura("infoEmisor")), "", dtrFactura("infoEmisor"))
        End If
        dtrFactura.Close()

        ' Header lines are drawn only when the emisor table returns a row, and only the first row
        ' is used.
        dtrFactura = cBase.ConsultaBD_DataTableReader("Select identificacion, nombreComercial, razonSocial, obligadoContabilidad, contribuyenteEspecial, direccionMatriz, direccionFactura, establecimiento, fechaInicioActividad, regimenMicroempresas, agenteRetencion, contribuyenteRimpe From emisor")
        If dtrFactura.Read Then
            Dim indicadorEmisor As Boolean = CBool(dtrFactura(""))
            cabX = e.PageSettings.PrintableArea.Width / 2

            ' The first header line uses the bold large font and a larger step, tamFuente + 10
            ' (for example 9.2 + 10 = 19.2). A field that is empty after cleaning is skipped, so
            ' it leaves no blank gap.
            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += tamFuente + 10.0
                e.Graphics.DrawString(textoLinea, drawFontN, Brushes.Black, cabX, cabY, alineacion)
            End If

            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += tamFuente + 10.0
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
            End If

            ' From this point each non-empty header line advances by the product line step cmr.
            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
            End If

            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
            End If

            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
            End If

            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
            End If

            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
            End If

            textoLinea = limpiarTexto(IIf(IsDBNull(dtrFactura("")), "", dtrFactura("")))
            If textoLinea <> "" Then
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
            End If
        End If
        dtrFactura.Close()

        textoLinea &= ""

        Dim totalPedido As Double = 0
        Dim fechaVentaCancelada As Date = New Date(1900, 1, 1)
        ' Val reads leading digits only, so "125" gives 125, "12a" gives 12 and non-numeric text
        ' gives 0. The 1900-01-01 default marks a sale that was not found.
        Dim dtrVenta As System.Data.DataTableReader = cBase.ConsultaBD_DataTableReader("Select total, fechaIngreso From opcVentas Where codigo=" & CLng(Val(codigoVenta)))
        If dtrVenta.Read Then
            totalPedido = dtrVenta("total")
            fechaVentaCancelada = dtrVenta("fechaIngreso")
        End If
        dtrVenta.Close()

        textoLinea = limpiarTexto("")
        cabY += cmr
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        Dim separador As String = ""
        textoLinea = limpiarTexto(separador)
        cabY += cmr
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        textoLinea = limpiarTexto("")
        cabY += cmr
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        ' Formats with intDigitos decimals, so 12.5 with 2 digits becomes "12.50", using the
        ' current culture's separators.
        Dim totalTexto As String = FormatNumber(totalPedido, intDigitos)
        totalTexto = limpiarTexto(totalTexto)
        ' cabY is advanced before the label and again before the total, so each is drawn on its
        ' own line.
        cabY += cmr
        textoLinea = limpiarTexto("")
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        textoLinea = limpiarTexto(totalTexto)
        cabY += cmr
        cabX = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        cabX = e.PageSettings.PrintableArea.Width / 2
        textoLinea = limpiarTexto("")
        cabY += cmr
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        textoLinea = limpiarTexto(separador)
        cabY += cmr
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        textoLinea = limpiarTexto("Venta No.:" & codigoVenta)
        cabY += cmr
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        'NRO AUTORIZACION DEL SRI
        Dim numAutorizacion As String = obtenNumeroAutorizacion()

        ' Without an authorization number a fixed block of five lines is printed, including the
        ' pending notice and the infoEmisor value.
        If numAutorizacion.Length = 0 Then
            textoLinea = "No Autorización:"
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

            textoLinea = "Número de autorizacion pendiente, no enviado " & "a la SRI"
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

            textoLinea = "Factura No.: " & infEmisor & ""
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

            textoLinea = " "
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

            textoLinea = ""
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
        Else
            ' The split number is drawn as one multi-line string. After that, cabY advances once
            ' per piece so the next line starts below the whole block; for example, three pieces
            ' give one step before drawing and three after.
            Dim num_aut As String = partirNumeroAutorizacion(num_decimales, numAutorizacion)
            textoLinea = limpiarTexto(num_aut)

            If textoLinea.Length > 0 Then
                cabX = e.PageSettings.PrintableArea.Width / 2
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
                Dim punterosNumAutoriz() As String = num_aut.Split(vbCrLf)

                Dim pu As String
                For Each pu In punterosNumAutoriz
                    cabY += cmr
                Next
            End If
        End If

        textoLinea = " "
        cabY += cmr
        e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

        'Fecha de validez de la impresion
        If fechaVentaCancelada > New Date(1900, 1, 1) Then
            textoLinea = "Venta Emitida el: "
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)

            textoLinea = "Fecha y hora de impresión: " & DateTime.Now.ToShortDateString & " válido hasta el " & fechaVentaCancelada & " campanaparla"
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY, alineacion)
        End If

        ' Loads a font file from under Application.StartupPath and uses its first family at size
        ' 35 to draw the code returned by generarCodigoBarras.
        Dim pfc As PrivateFontCollection = New PrivateFontCollection()
        pfc.AddFontFile(Application.StartupPath + "")

        Dim ff As FontFamily = pfc.Families(0)
        Dim fuente As Font = New Font(ff, 35)

        Dim formatoString As StringFormat = New StringFormat()
        formatoString.Alignment = StringAlignment.Center

        cabX = e.PageSettings.PrintableArea.Width / 2
        cabY += 30
        ' The generated code is also kept in nestablecimiento.
        nestablecimiento = generarCodigoBarras(codigoVenta)
        e.Graphics.DrawString("_" & nestablecimiento & "_", fuente, Brushes.Black, cabX, cabY, formatoString)

        ' Feeds seven blank lines and then a row of asterisks. These lines are drawn without the
        ' centring format, so each string starts at cabX.
        For n As Integer = 1 To 8
            If n = 8 Then
                textoLinea = "***************************************"
            Else
                textoLinea = " "
            End If
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY)
        Next

        ' Configured number of footer feed lines, with the last one printed as asterisks. A value
        ' of zero or less skips the loop.
        Dim lineasPie As Integer = obtenLineasPieTicket()
        For n As Integer = 1 To lineasPie
            If n = lineasPie Then
                textoLinea = "***************************************"
            Else
                textoLinea = " "
            End If
            cabY += cmr
            e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY)
        Next

        If nfactura.Length > 0 Then
            For n As Integer = 1 To 8
                If n = 8 Then
                    textoLinea = "***************************************"
                Else
                    textoLinea = " "
                End If
                cabY += cmr
                e.Graphics.DrawString(textoLinea, drawFont2, Brushes.Black, cabX, cabY)
            Next
        End If

        ' Releases every font and format created in this handler. The font built from the
        ' collection is disposed before the collection itself.
        fuente.Dispose()
        formatoString.Dispose()
        pfc.Dispose()
        drawFont.Dispose()
        drawFont2.Dispose()
        drawFontN.Dispose()
        drawFont2N.Dispose()
        alineacion.Dispose()
    End Sub
#End Region

#Region "Imprimir Resguardo Arreglo"
    ''' <summary>
    ''' Builds a repair-job receipt from header, detail and footer parts. With no printer name it
    ''' shows the text in a modal preview instead of printing.
    ''' </summary>
    Public Sub imprimirResguardoArreglo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal num_arreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim contenidoTicket As String = cabeceraResguardoArreglo(numCaracteres, numVenta, fechaRecogida, cliente, telefono)

        contenidoTicket &= detalleArreglo(numCaracteres, num_arreglo)

        contenidoTicket &= pieArreglo(numCaracteres, num_arreglo)

        If impresora.Length > 0 Then
            imprimirTicketArreglo(impresora, contenidoTicket, numVenta, secuenciaCorte, puerto)
        Else
            Dim tp As New frmTicketPantalla(contenidoTicket)
            tp.ShowDialog()
        End If
    End Sub
#End Region

#Region "Imprimir Trabajo al taller mecánico"
    ''' <summary>
    ''' Adds trailing sequences chosen by compruebaBalanzaVGApOBT and by the printer name, then
    ''' sends one copy. The same flag is passed on to pr_imprimirTexto.
    ''' </summary>
    Private Sub imprimirTicketArreglo(ByVal impresora As String, ByVal contenidoTicket As String, ByVal numVenta As Int64, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim esBalanzaVGApOBT As Boolean = compruebaBalanzaVGApOBT()

        If esBalanzaVGApOBT = False Then
            contenidoTicket &= ""
        End If

        'Se agrego comando de Cortar papel
        If LCase(impresora).Contains("") Then
            contenidoTicket &= ""
        End If

        pr_imprimirTexto(contenidoTicket, impresora, secuenciaCorte, esBalanzaVGApOBT, numVenta, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Builds the workshop order once and sends it numCopias times. A count of zero or less prints
    ''' nothing, and the screen preview is shown only once whatever the count.
    ''' </summary>
    Public Sub ImprimirTrabajoTaller(ByVal numCopias As Integer, ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal taller As String, ByVal numArreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim esBalanzaVGApOBT As Boolean = compruebaBalanzaVGApOBT()

        Dim contenidoTicket As String = cabeceraTrabajoTaller(numCaracteres, numVenta, fechaRecogida, cliente, telefono, taller)

        contenidoTicket &= detalleArreglo(numCaracteres, numArreglo)

        contenidoTicket &= pieArreglo(numCaracteres, numArreglo)

        If esBalanzaVGApOBT = False Then
            contenidoTicket &= ""
        End If

        ' Both trailing additions are applied before the printer name is checked, so the preview
        ' shows the same text that would be printed.
        If LCase(impresora).Contains("") Then
            contenidoTicket &= ""
        End If

        If impresora.Length > 0 Then
            For I As Integer = 1 To numCopias
                pr_imprimirTexto(contenidoTicket, impresora, secuenciaCorte, esBalanzaVGApOBT, numVenta, Nothing, 0)
            Next
        Else
            Dim tkt As New frmTicketPantalla(contenidoTicket)
            tkt.ShowDialog()
        End If

    End Sub


#End Region

#Region "Imprimir Albaran para local emblematico"
    ''' <summary>
    ''' With conIVAincluido set, the note goes through pr_imprimirTextoConImagen with the logo;
    ''' otherwise it is assembled as text in the same way as the other tickets.
    ''' </summary>
    Public Sub ImprimirAlbaran(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        If conIVAincluido Then
            Dim imagenLogo As Image = Nothing

            If IsNothing(pctLogo) = False Then
                imagenLogo = pctLogo.Image
            End If

            pr_imprimirTextoConImagen(impresora, numCaracteres, secuenciaCorte, numVenta, "", 0, 0, imagenLogo)
        Else
            Dim esBalanzaVGApOBT As Boolean = compruebaBalanzaVGApOBT()

            ' Header and detail are built with the same sale number and decimal count; the footer
            ' is appended next.
            Dim contenidoTicket As String = cabeceraAlbaran(numCaracteres, numVenta, intDigitos, False, True) & detalleAlbaran(numCaracteres, numVenta, intDigitos, False, True)
            contenidoTicket &= pieAlbaran(numCaracteres, numVenta, intDigitos)

            If esBalanzaVGApOBT = False Then
                contenidoTicket &= ""
            End If

            If LCase(impresora).Contains("") Then
                contenidoTicket &= ""
            End If

            If impresora.Length > 0 Then
                pr_imprimirTexto(contenidoTicket, impresora, secuenciaCorte, esBalanzaVGApOBT, numVenta, Nothing, 0)
            Else
                Dim tkt As New frmTicketPantalla(contenidoTicket)
                tkt.ShowDialog()
            End If
        End If

    End Sub

#End Region

#Region "Funcion para imprimir Imagen"
    ''' <summary>
    ''' Stores the generated code in nestablecimiento before printing. The page itself is drawn by
    ''' pr_ImprimirTicketCodigoBarras, which is wired to the PrintPage event.
    ''' </summary>
    Private Sub imprimirCodigoBarras(ByVal impresora As String, ByVal numVenta As Int64)
        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("") Then
                nestablecimiento = generarCodigoBarras(numVenta.ToString())
                Dim printDoc As New PrintDocument
                AddHandler printDoc.PrintPage, AddressOf pr_ImprimirTicketCodigoBarras
                printDoc.PrinterSettings.PrinterName = impresora

                '/////////////////////////////////////////////////////
                printDoc.PrintController = New StandardPrintController()

                ' Print runs the PrintPage handler before it returns, so disposing straight
                ' afterwards does not cut the job short.
                printDoc.Print()
                printDoc.Dispose()
            End If
        Else
            ' With no printer name configured, only a message box is shown.
            MsgBox("", vbInformation)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Sends a single image page to the named printer. The image is kept in img_logoQR, and the
    ''' page is drawn by pr_ImprimirImagenTicket.
    ''' </summary>
    Public Sub ImprimirImagen(ByVal impresora As String, ByVal _imagen As Image)
        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("") Then
                Dim printDoc As New PrintDocument
                printDoc.PrinterSettings.PrinterName = impresora

                '/////////////////////////////////////////////////////
                printDoc.PrintController = New StandardPrintController()
                '///////////////////////////////////////////
                img_logoQR = _imagen


                '/////////////Tema Bandeja ///////////////////////////////

                Dim bandeja As PaperSource = New PaperSource()
                bandeja.SourceName = ""
                ' The paper source is chosen by its raw kind value and assigned to the document's
                ' default page settings before printing.
                bandeja.RawKind = 276
                printDoc.DefaultPageSettings.PaperSource = bandeja
                '/////////////////////////////////////////////

                AddHandler printDoc.PrintPage, AddressOf pr_ImprimirImagenTicket

                ' The handler is attached before Print so the page event finds img_logoQR already
                ' set.
                printDoc.Print()
                printDoc.Dispose()
            End If
        Else
            ' With no printer name configured, only a message box is shown.
            MsgBox("", vbInformation)
        End If
    End Sub

End Class
