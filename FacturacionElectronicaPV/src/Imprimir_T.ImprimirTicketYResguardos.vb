' Prints sales documents to point-of-sale printers in two ways. ImprimirTicket is a PrintPage
' handler that draws a simplified-invoice ticket with GDI+, reading the sale's customer and
' invoice rows through conexionDatos. The public methods build plain text and either hand it to
' EnviarAImpresora or, when no printer name is given, show it in frmTicketPantalla. Class fields
' carry state into the page handlers: idVentaTicket, caracteresPorLinea, decimalesImpresion and
' conexionDatos must be set before ImprimirTicket runs. imprimirQR writes codigoBarrasCodificado
' before printing a PrintDocument whose handler, imprimirQR_PrintPage, reads it back.
Partial Public Class Imprimir_T

    ''' <summary>
    ''' Sale id as text; it is concatenated into the SQL filters, printed on the "NÚM" line and
    ''' encoded as the barcode, so it must be set before ImprimirTicket is raised.
    ''' </summary>
    Dim idVentaTicket As String
    ''' <summary>
    ''' Wrap width for the invoice footer. ImprimirTicket subtracts from this field itself, not from
    ''' a local copy, so each call lowers the stored value again.
    ''' </summary>
    Dim caracteresPorLinea As Integer
    ''' <summary>
    ''' Encoded barcode text shared between the code that encodes it and the PrintPage handlers that
    ''' draw it between "|" delimiters.
    ''' </summary>
    Dim codigoBarrasCodificado As String
    Dim conexionDatos As ConexionNet
    ''' <summary>
    ''' Number of decimals used by FormatNumber for the ticket total and passed to the delivery-note
    ''' builders.
    ''' </summary>
    Dim decimalesImpresion As Integer
    ''' <summary>
    ''' Set in ImprimirAlbaran from the p_mostrar_cantidades configuration column: False when the
    ''' column holds -1, True for any other value.
    ''' </summary>
    Dim cf15eccb9baf6fb144e72e1b1eabf63d8 As Boolean
    ''' <summary>
    ''' Only its length is tested here; when it is non-empty, ImprimirTicket adds a further eight
    ''' feed lines after the barcode.
    ''' </summary>
    Dim c700d683c14e21b0188c0c91a7038be84 As String

    'OPERATIVA PARA LAS IMPRESORAS TÉRMICAS *****************************************************************************************


    Private Sub ImprimirTicket(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' posY is a running cursor that every drawn line advances. posX is later set to half the
        ' printable width, and formatoCentro centres each string on that x.
        Dim posX As Single = 0

        Dim posY As Single = 0
        Dim nombreFuente As String = "Century Gothic" 'Fonte en la que queremos escribir en la impresora 
        Dim tamanoFuente As Single = 9.2 'Tamaño de la letra
        Dim tamanoFuentePequena As Single = 7.2 'Tamaño de la letra

        ' The configured font name and sizes replace the defaults above. Sizes are stored in
        ' tenths of a point, so a stored 92 becomes 9.2 pt after the division by 10.
        nombreFuente = c47adc03c5a741a925b441418b47b952c()

        tamanoFuente = Convert.ToSingle(ccd2e6da109c6c02a0866449d4293ea3b())
        tamanoFuente = tamanoFuente / 10 'Valor por defecto 10 pt 
        tamanoFuente = Convert.ToSingle(tamanoFuente)

        ' Same scaling for the small font: a stored 72 gives 7.2 pt, which is used for most of the
        ' ticket.
        tamanoFuentePequena = Convert.ToSingle(cacd3b666ef40f41ed2ddafb2f1e12c79())
        tamanoFuentePequena = tamanoFuentePequena / 10 'Valor por defecto 7 pt
        tamanoFuentePequena = Convert.ToSingle(tamanoFuentePequena)

        Dim fuenteNormal As Font = New Font(nombreFuente, tamanoFuente)
        Dim fuentePequena As Font = New Font(nombreFuente, tamanoFuentePequena)

        Dim fuenteTitulo As Font = New Font(nombreFuente, tamanoFuente, FontStyle.Bold) 'Para el título 
        Dim fuenteSubtitulo As Font = New Font(nombreFuente, tamanoFuentePequena, FontStyle.Bold) 'Para los subtítulos 

        Dim formatoCentro As New StringFormat
        formatoCentro.Alignment = StringAlignment.Center  'Alineamos el texto en el centro 


        ' Line spacing in page units grows with the small font size. For example, 7.2 pt falls in
        ' the (7, 8] band and gives 12; up to 7 gives 10, (8, 9] gives 14 and above 9 gives 15.
        Dim interlineado = 10

        If tamanoFuentePequena <= 7 Then

            interlineado = 10
        ElseIf tamanoFuentePequena > 7 And tamanoFuentePequena <= 8 Then

            interlineado = 12
        ElseIf tamanoFuentePequena > 8 And tamanoFuentePequena <= 9 Then

            interlineado = 14
        ElseIf tamanoFuentePequena > 9 Then

            interlineado = 15

        End If

        ' Narrows the footer wrap width by 1 for "MS Serif" and by 3 for any other font; for
        ' example, 42 becomes 39.
        If nombreFuente = "MS Serif" Then
            caracteresPorLinea = caracteresPorLinea - 1
        Else
            caracteresPorLinea = caracteresPorLinea - 3
        End If

        Dim clienteVenta As String = ""
        Dim texto As String = ""

        Dim lector As DataTableReader
        ' The sale row supplies the customer id. If there is no row, or the value is NULL,
        ' clienteVenta stays empty.
        lector = conexionDatos.ConsultaBD_DataTableReader("select cliente_venta from ventas where id_venta_r=" & idVentaTicket)

        If lector.Read Then
            clienteVenta = IIf(IsDBNull(lector.Item("cliente_venta")), "", lector.Item("cliente_venta"))
        End If
        lector.Close()

        ' Val of an empty or non-numeric string is 0, so a sale without a customer queries
        ' id_cliente=0. If that row doesn't exist, the whole header block is skipped.
        lector = conexionDatos.ConsultaBD_DataTableReader("select nombre, cif, direccion, localidad, provincia, codpostal, telefono, email from clientes where id_cliente=" & Val(clienteVenta))


        If lector.Read Then
            Dim factura_simplificada As Boolean = IsDBNull(lector.Item("cif")) OrElse lector.Item("cif").ToString().Length = 0
            ' posX is only set inside this block. When no customer row is found, the lines that
            ' follow are centred on x = 0 until the total sets posX.
            posX = e.PageSettings.PrintableArea.Width / 2

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("nombre")), "", lector.Item("nombre")))
            If Not texto = "" Then
                ' The name and CIF lines advance by the font size plus 10 (9.2 + 10 = 19.2); the
                ' address lines advance by interlineado. Empty fields are skipped without leaving
                ' a gap.
                posY = posY + (tamanoFuente + 10.0)
                e.Graphics.DrawString(texto, fuenteTitulo, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("cif")), "", lector.Item("cif")))
            If Not texto = "" Then
                posY = posY + (tamanoFuente + 10.0)
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("direccion")), "", lector.Item("direccion")))
            If Not texto = "" Then
                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("codpostal")), "", lector.Item("codpostal")))
            If Not texto = "" Then
                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("localidad")), "", lector.Item("localidad")))
            If Not texto = "" Then
                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("provincia")), "", lector.Item("provincia")))
            If Not texto = "" Then
                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("telefono")), "", lector.Item("telefono")))
            If Not texto = "" Then
                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

            texto = c257f0848397b5422b97f3c383fa7914d(IIf(IsDBNull(lector.Item("email")), "", lector.Item("email")))
            If Not texto = "" Then
                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            End If

        End If
        lector.Close()
        texto = texto & "--------------------"

        Dim totalFactura As Double = 0
        ' 1/1/1900 acts as a sentinel. The certificate lines print only if the invoice row
        ' supplies a later FirstIssueDateTime.
        Dim fechaCertificado As DateTime = #1/1/1900#
        Dim numeroFactura As String = ""


        Dim lectorFactura As DataTableReader
        ' Abs makes the amount positive, so a total of -12.50 prints as 12.50. If no tb_Invoice
        ' row matches, the total stays 0 and the invoice number stays empty.
        lectorFactura = conexionDatos.ConsultaBD_DataTableReader("Select len(Abs(TotalAmount)), FirstIssueDateTime, Abs(totalamount) as TotalAmount, FirstIssueDateTime, InvoiceNumber from tb_Invoice where IDTransaction=" & idVentaTicket)

        If lectorFactura.Read Then
            totalFactura = CDbl(lectorFactura("TotalAmount"))
            fechaCertificado = lectorFactura("FirstIssueDateTime")
            numeroFactura = lectorFactura("InvoiceNumber").ToString()
        End If
        lectorFactura.Close()

        texto = c257f0848397b5422b97f3c383fa7914d("Fra. Simplificada  - " & "Núm. " & numeroFactura)
        posY += interlineado
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        Dim textoTotal As String = " TOTAL:  "

        texto = c257f0848397b5422b97f3c383fa7914d(textoTotal)
        posY += interlineado
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        texto = c257f0848397b5422b97f3c383fa7914d(" ")
        posY += interlineado
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        ' Formats with decimalesImpresion places and the regional defaults; for example, 1234.5
        ' with 2 decimals gives "1,234.50" under an English locale.
        Dim totalFormateado As String = FormatNumber(totalFactura, decimalesImpresion, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        totalFormateado = c257f0848397b5422b97f3c383fa7914d(totalFormateado)

        ' posY is advanced once here, and both the blank string and the total are drawn at that
        ' same height.
        posY += interlineado

        texto = c257f0848397b5422b97f3c383fa7914d(" ")
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        texto = c257f0848397b5422b97f3c383fa7914d(totalFormateado)
        ' Re-centres x, so everything from the total onward is centred on the page even when the
        ' customer header was skipped.
        posX = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        posX = e.PageSettings.PrintableArea.Width / 2
        texto = c257f0848397b5422b97f3c383fa7914d(" ")
        posY += interlineado
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        texto = c257f0848397b5422b97f3c383fa7914d(textoTotal)
        posY += interlineado
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        texto = c257f0848397b5422b97f3c383fa7914d("NÚM " & idVentaTicket)
        posY += interlineado
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        '--------------- Tomaremos los datos para el texto del QR -------------------------
        Dim textoQR As String = ObtenerPieFactura1()
        ' An empty footer text means no invoice footer is available, so fixed instruction lines
        ' are drawn in its place.
        If textoQR.Length = 0 Then
            texto = "Es necesario generar la factura."
            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

            texto = "Si desea obtener la factura simplificada"
            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

            texto = "desmarque el allmacenamiento de facturas en facturas" & clienteVenta & "--------------------"
            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

            texto = " "
            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

            texto = "Si ha impreso esta factura desmarcando el certificado:"
            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
        Else
            ' The wrapped footer is drawn as one multi-line string. posY then advances once per
            ' CR-separated line, so text below clears it; three wrapped lines move the cursor
            ' three interlineado steps.
            Dim textoLineas As String = AjustarTexto(caracteresPorLinea, textoQR)
            texto = c257f0848397b5422b97f3c383fa7914d(textoLineas)
            If texto.Length > 0 Then
                posX = e.PageSettings.PrintableArea.Width / 2
                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
                Dim lineas() As String = textoLineas.Split(Chr(13))
                For Each linea As String In lineas
                    posY += interlineado
                Next
            End If
        End If

        texto = " "
        posY += interlineado
        e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)

        ' Only an issue date later than the sentinel prints these lines. The second line combines
        ' today's short date with the certificate date.
        If fechaCertificado > #1/1/1900# Then
            texto = "Frase de certificado "
            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
            texto = "Huella emitida desde matrícula: " & System.DateTime.Now.ToShortDateString() & "  Fecha certificado: " & fechaCertificado & " -"
            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY, formatoCentro)
        End If

        ' The barcode font is loaded from lib\FacturaSimplificada.ttf under the application's
        ' startup folder. AddFontFile throws if the file is absent, and Families(0) takes the
        ' first family the file defines.
        Dim coleccionFuentes = New System.Drawing.Text.PrivateFontCollection()

        coleccionFuentes.AddFontFile(Application.StartupPath & "\lib\FacturaSimplificada.ttf")
        Dim familiaFuente As FontFamily = coleccionFuentes.Families(0)
        Dim ZebraTLP2844_8_66 As Font = New Font(familiaFuente, 35)

        Dim formatoCentrado As New StringFormat()
        formatoCentrado.Alignment = StringAlignment.Center


        posX = e.PageSettings.PrintableArea.Width / 2
        ' Leaves a fixed gap of 30 units above the barcode.
        posY = posY + 30


        ' The barcode is built from idVentaTicket and stored in the shared field, then drawn at 35
        ' pt between "|" delimiters.
        codigoBarrasCodificado = CodificarCodigoBarras(idVentaTicket)

        e.Graphics.DrawString("|" & codigoBarrasCodificado & "|", ZebraTLP2844_8_66, System.Drawing.Brushes.Black, posX, posY, formatoCentrado)

        ' Eight feed lines below the barcode, the last one printed as "-". They are drawn without
        ' a StringFormat, so they start at posX rather than being centred on it.
        For i As Integer = 1 To 8
            If i = 8 Then
                texto = "-"
            Else
                texto = "' '"
            End If

            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY)
        Next

        ' A further run of feed lines whose count comes from c6242f4d18b3e9bf8e52395e3919b39c9; a
        ' count of 0 or less draws nothing.
        Dim numLineas As Integer = c6242f4d18b3e9bf8e52395e3919b39c9()
        For i As Integer = 1 To numLineas
            If i = numLineas Then
                texto = "-"
            Else
                texto = "' '"
            End If

            posY += interlineado
            e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY)

        Next


        If c700d683c14e21b0188c0c91a7038be84.Length > 0 Then
            For i As Integer = 1 To 8
                If i = 8 Then
                    texto = "-"
                Else
                    texto = "' '"
                End If

                posY += interlineado
                e.Graphics.DrawString(texto, fuentePequena, System.Drawing.Brushes.Black, posX, posY)
            Next
        End If

        ' GDI+ objects are released at the end of the page. The barcode font is disposed before
        ' the collection that holds its family.
        fuenteNormal.Dispose()
        fuentePequena.Dispose()
        fuenteTitulo.Dispose()
        fuenteSubtitulo.Dispose()
        formatoCentro.Dispose()
        ZebraTLP2844_8_66.Dispose()
        formatoCentrado.Dispose()
        coleccionFuentes.Dispose()
    End Sub

    ''' <summary>
    ''' Impresión del resguardo del arreglo en la impresora indicada
    ''' </summary>
    ''' <param name="impresora"></param>
    Public Sub imprimirResguardoArreglo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal num_arreglo As Long, ByVal secuenciaCorte As String, puerto As String)
        ' The receipt text is three blocks concatenated in order: a header built from the sale,
        ' pickup date, customer and phone, then two blocks built from the repair number.
        Dim texto As String = c92caa029a98c50a4171b0549b6c45755(numCaracteres, numVenta, fechaRecogida, cliente, telefono) & c6f9946dff35dc18f71f49f3861a3bcf6(numCaracteres, num_arreglo) & c3aa6df111ad8eef4326f4be212104ce6(numCaracteres, num_arreglo)
        ' With an empty printer name, nothing is printed and no on-screen view is shown.
        If impresora.Length > 0 Then
            imprimirResguardo(impresora, texto, numVenta, secuenciaCorte, puerto)
        End If
    End Sub


    ''' <summary>
    ''' Impresión del resguardo del arreglo en la impresora indicada
    ''' </summary>
    ''' <param name="impresora"></param>
    Private Sub imprimirResguardo(ByVal impresora As String, ByVal texto As String, ByVal numVenta As Long, ByVal secuenciaCorte As String, puerto As String)
        ' When the paper-cut setting returns False, two CR-LF pairs are appended. Printer names
        ' containing "urovi" in any case also get an extra LF. ImprimirTrabajoTaller and
        ' ImprimirAlbaran apply the same steps in the same order.
        Dim cortePapel As Boolean = Principal.ca7d55d54b0c6039bf4109fc8363dc30c(conexionDatos)
        If Not cortePapel Then texto += vbCrLf & vbCrLf
        If LCase(impresora).Contains("urovi") Then texto += vbLf
        EnviarAImpresora(texto, impresora, secuenciaCorte, cortePapel, numVenta, Nothing)
    End Sub


    ''' <summary>
    ''' Impresión del ticket del trabajo al taller indicado
    ''' </summary>
    ''' <param name="numCopias">Número de copias a imprimir</param>
    ''' <param name="impresora">Nombre de la impresora a la que se van a enviar</param>
    ''' <param name="numCaracteres">Tipo de impresora 76? 44?</param>
    ''' <param name="numVenta">Número del trabajo de venta</param>
    ''' <param name="fechaRecogida">Fecha del recogida del trabajo</param>
    ''' <param name="cliente">Nombre del cliente del trabajo</param>
    ''' <param name="telefono">Telefono del cliente del trabajo</param>
    ''' <param name="taller">Nombre del taller correspondiente</param>
    ''' <param name="numArreglo">Número del arreglo a imprimir (viene de la tabla de arreglos)</param>
    Public Sub ImprimirTrabajoTaller(ByVal numCopias As Integer, ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal taller As String, ByVal numArreglo As Long, ByVal secuenciaCorte As String, puerto As String)

        Dim cortePapel As Boolean = Principal.ca7d55d54b0c6039bf4109fc8363dc30c(conexionDatos)
        ' Uses CabeceraResguardo, which also takes the workshop name, followed by the same two
        ' repair-number blocks as the repair receipt.
        Dim texto As String = CabeceraResguardo(numCaracteres, numVenta, fechaRecogida, cliente, telefono, taller) & c6f9946dff35dc18f71f49f3861a3bcf6(numCaracteres, numArreglo) & c3aa6df111ad8eef4326f4be212104ce6(numCaracteres, numArreglo)

        If Not cortePapel Then texto += vbCrLf & vbCrLf
        If LCase(impresora).Contains("urovi") Then texto += vbLf

        'Llamtada al handler de impresion
        If impresora.Length > 0 Then
            ' Sends the identical text numCopias times; a value of 0 or less sends nothing.
            For I As Integer = 1 To numCopias
                EnviarAImpresora(texto, impresora, secuenciaCorte, cortePapel, numVenta, Nothing)
            Next
        Else
            ' Without a printer, the text is shown once in a modal window regardless of numCopias.
            Dim ticketPantalla As New frmTicketPantalla(texto)
            ticketPantalla.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Impresión del albarán del numVenta indicado
    ''' </summary>
    ''' <param name="impresora">Nombre de la impresora a la que se va a enviar la impresión</param>
    ''' <param name="numCaracteres">Tamaño del ticket -> Impresora 76? - 44?</param>
    ''' <param name="numVenta">Número del trabajo de venta</param>
    Public Sub ImprimirAlbaran(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim drVer As DataTableReader
        ' Only the first configuration row is read. It sets the shared flag before the document
        ' text is built.
        drVer = conexionDatos.ConsultaBD_DataTableReader("select * from configuracion")
        If drVer.Read Then
            cf15eccb9baf6fb144e72e1b1eabf63d8 = IIf(drVer("p_mostrar_cantidades") = -1, False, True)

        End If
        drVer.Close()

        Dim cortePapel As Boolean = Principal.ca7d55d54b0c6039bf4109fc8363dc30c(conexionDatos)

        ' The delivery-note text is the header, then the per-tax lines, then the body, all
        ' formatted with decimalesImpresion. The header and the tax lines receive the same
        ' False/True flags.
        Dim texto As String = CabeceraDocumento(numCaracteres, numVenta, decimalesImpresion, False, True) & LineasPorImpuesto(numCaracteres, numVenta, decimalesImpresion, False, True) _
                           & CuerpoDocumento(numCaracteres, numVenta, decimalesImpresion)

        If Not cortePapel Then texto += vbCrLf & vbCrLf
        If LCase(impresora).Contains("urovi") Then texto += vbLf

        If impresora.Length > 0 Then
            EnviarAImpresora(texto, impresora, secuenciaCorte, cortePapel, numVenta, Nothing)
        Else
            ' With no printer name, the delivery note is shown in a modal window instead of being
            ' printed.
            Dim ticketPantalla As New frmTicketPantalla(texto)
            ticketPantalla.ShowDialog()
        End If
    End Sub


    Private Sub imprimirQR(ByVal impresora As String, ByVal numVenta As Long)
        ' Prints only when a printer is named and its name does not contain "urovi" in any case;
        ' otherwise the method does nothing.
        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("urovi") Then

                ' The shared field must be written before Print, because imprimirQR_PrintPage
                ' reads it rather than receiving the sale number.
                codigoBarrasCodificado = CodificarCodigoBarras(numVenta.ToString)

                Dim pdToPrint As New System.Drawing.Printing.PrintDocument
                'Añadimos su manejador
                AddHandler pdToPrint.PrintPage, AddressOf Me.imprimirQR_PrintPage

                'Asignamos impresora
                pdToPrint.PrinterSettings.PrinterName = impresora

                ' StandardPrintController prints without the progress dialog that the Windows
                ' Forms default controller shows.
                Dim ppc As System.Drawing.Printing.PrintController =
                    New System.Drawing.Printing.StandardPrintController()

                pdToPrint.PrintController = ppc

                ' The PrintDocument is disposed in Finally, so it is released even when Print
                ' throws, for example on an unknown printer name.
                Try
                    'Mandamos imprimir
                    pdToPrint.Print()
                Finally
                    'Y liberamos el recurso
                    pdToPrint.Dispose()
                End Try

            End If
        End If
    End Sub


    Private Sub imprimirQR_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        ' Uses the same private font load as the ticket and draws the "|"-delimited barcode
        ' centred at the top of the page. HasMorePages is left False, so one page prints.
        Dim coleccionFuentes = New System.Drawing.Text.PrivateFontCollection()

        coleccionFuentes.AddFontFile(Application.StartupPath & "\lib\FacturaSimplificada.ttf")
        Dim familiaFuente As FontFamily = coleccionFuentes.Families(0)
        Dim ZebraTLP2844_8_66 As Font = New Font(familiaFuente, 35)

        Dim formatoCentrado As New StringFormat()
        formatoCentrado.Alignment = StringAlignment.Center


        Dim posX As Single = e.PageSettings.PrintableArea.Width / 2

        e.Graphics.DrawString("|" & codigoBarrasCodificado & "|", ZebraTLP2844_8_66, System.Drawing.Brushes.Black, posX, 0, formatoCentrado)

        ZebraTLP2844_8_66.Dispose()
        formatoCentrado.Dispose()
        coleccionFuentes.Dispose()


    End Sub

End Class
