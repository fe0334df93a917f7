' Prints point-of-sale documents in two ways: as text strings passed to EnviarAImpresora, or as
' GDI+ drawing through PrintDocument page handlers. The string methods join a header, the per-tax
' lines and a closing section from helper builders. Depending on what
' ca7d55d54b0c6039bf4109fc8363dc30c returns and on whether the printer name contains "nitrogeno",
' they append "\x0c" markers, and they send only when a printer name is given. The PrintDocument
' methods pass data to their PrintPage handlers through class fields (imagenImprimir,
' textoImprimir, posicionImagen, codigoBarrasCodificado), so those fields must be set before Print
' is called. ImprimirVenta draws a sale header line by line, with a vertical step chosen from the
' configured font size.
Imports System.Drawing.Printing
Partial Public Class ImprimirVF_R
    Dim nombreDependiente As String
    Dim nombreTerminal As String
    ''' <summary>
    ''' Width budget, in characters, for the LineaSubrayada rules drawn by ImprimirVenta; that
    ''' method lowers this field itself, so the reduced value stays for later reads.
    ''' </summary>
    Dim caracteresPorLinea As Integer
    ''' <summary>
    ''' When this is non-empty, ImprimirVenta adds the five continuation lines at the foot of its
    ''' header.
    ''' </summary>
    Dim cf2e2dcd7a456657d97c854e01868580a As String
    Dim codigoBarrasCodificado As String
    Dim imagenImprimir As Image
    Dim posicionImagen As Point
    ''' <summary>
    ''' Source of the store name, read from the first row of Tiendas by ImprimirVenta and
    ''' ObtenerTextoImagen.
    ''' </summary>
    Private conexionDatos As ConexionNet
    ''' <summary>
    ''' Passed unchanged to every content builder that takes a decimals argument.
    ''' </summary>
    Dim decimalesImpresion As Integer
    Dim textoImprimir As String
    ''' <summary>
    ''' Zero keeps the printer's default paper height; any other value makes ImprimirTexto_Imagen
    ''' replace the height with altoPapel × 39.3701 hundredths of an inch.
    ''' </summary>
    Dim altoPapel As Integer
    ''' <summary>
    ''' When True, ImprimirBoleta and ImprimirAlbaran skip the string pipeline and hand the job to
    ''' c52d866fd4b0dd5eaf80ec54a04fb9a18, passing the image of cuadroImagen when there is one.
    ''' </summary>
    Dim c58a7cbacdbedd0a85a67fdf0c4b1d658 As Boolean
    Dim cuadroImagen As PictureBox
    Dim nombreFuente As String
    Dim tamanoFuenteGrande As Single
    Dim tamanoFuenteMedia As Single


#Region "Imprimir"

    ''' <summary>
    ''' Has the PrintPage handler signature and draws one page of sale header straight onto
    ''' e.Graphics. The pen position y only grows, by miny or by tamanoFuenteGrande + miny per line,
    ''' so the order of the DrawString calls is the vertical order on paper.
    ''' </summary>
    Private Sub ImprimirVenta(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        nombreFuente = c47adc03c5a741a925b441418b47b952c()

        ' The large size is fixed at 160/10 = 16 points; the medium size comes from configuration,
        ' also in tenths of a point.
        tamanoFuenteGrande = 160
        tamanoFuenteGrande = tamanoFuenteGrande / 10
        tamanoFuenteMedia = Convert.ToSingle(cacd3b666ef40f41ed2ddafb2f1e12c79())
        tamanoFuenteMedia = tamanoFuenteMedia / 10

        Dim x, y As Single

        x = 0.0
        y = 0.0
        Dim fn As New Font(nombreFuente, tamanoFuenteGrande)
        Dim fn1 As New Font(nombreFuente, tamanoFuenteMedia)
        Dim fn2 As New Font(nombreFuente, tamanoFuenteGrande, FontStyle.Bold)
        Dim fn3 As New Font(nombreFuente, tamanoFuenteMedia, FontStyle.Bold)

        Dim d11 As New StringFormat()
        d11.Alignment = StringAlignment.Center
        ' Vertical step per line, chosen from the medium font size: for example, a configured 85
        ' gives 8.5 points, which falls in the (8, 9] band, so miny = 14. Sizes up to 7 keep 10,
        ' and sizes above 9 give 15.
        Dim miny As Integer = 10
        If tamanoFuenteMedia <= 7 Then
            miny = 10
        ElseIf tamanoFuenteMedia > 7 And tamanoFuenteMedia <= 8 Then
            miny = 12
        ElseIf tamanoFuenteMedia > 8 And tamanoFuenteMedia <= 9 Then
            miny = 14
        ElseIf tamanoFuenteMedia > 9 Then
            miny = 15
        End If

        ' Lucida Console gets one character of margin and other fonts get three. The shared field
        ' is changed in place, so each call of this handler lowers it again.
        If nombreFuente = "Lucida Console" Then
            caracteresPorLinea = caracteresPorLinea - 1
        Else
            caracteresPorLinea = caracteresPorLinea - 3
        End If


        Dim textoAImprimir As String = ""

        Dim cadena2 As String = ""
        Dim dataReaderDim As DataTableReader
        Dim igic_ As String = ""
        ' Only the first row's Nombre is used. A DBNull becomes "", and an empty table leaves
        ' igic_ as "".
        dataReaderDim = conexionDatos.ConsultaBD_DataTableReader("select Nombre from Tiendas")
        If dataReaderDim.Read Then
            igic_ = IIf(IsDBNull(dataReaderDim.Item("Nombre")) = True, "", dataReaderDim.Item("Nombre"))
        End If

        textoAImprimir = "VENTA: "
        y = y + tamanoFuenteGrande + miny : e.Graphics.DrawString(textoAImprimir, fn2, Brushes.Black, x, y)

        textoAImprimir = LineaSubrayada(caracteresPorLinea)
        y = y + tamanoFuenteGrande + miny : e.Graphics.DrawString(textoAImprimir, fn2, Brushes.Black, x, y)

        ' Two bare steps leave a blank gap below the rule before the date line.
        y = y + miny

        y = y + miny

        textoAImprimir = "Fecha " & DateTime.Now.ToShortDateString & " - " & DateTime.Now.ToShortTimeString

        y = y + miny
        e.Graphics.DrawString(textoAImprimir, fn1, Brushes.Black, x, y)

        y = y + miny
        textoAImprimir = "Terminal: " & nombreTerminal
        y = y + miny
        e.Graphics.DrawString(textoAImprimir, fn1, Brushes.Black, x, y)

        textoAImprimir = " Dependienta: " & nombreDependiente
        y = y + miny + miny 'ponemos esta doble porque como siempre necesita mas de una fila la primera fila del encabezado se dejaba un buen hueco en blanco
        e.Graphics.DrawString(textoAImprimir, fn1, Brushes.Black, x, y)

        ' The store name goes through c257f0848397b5422b97f3c383fa7914d before being drawn in bold
        ' large type.
        textoAImprimir = c257f0848397b5422b97f3c383fa7914d(igic_)
        y = y + tamanoFuenteGrande + miny
        e.Graphics.DrawString(textoAImprimir, fn2, Brushes.Black, x, y)

        textoAImprimir = "Cliente"
        y = y + tamanoFuenteGrande + miny
        y = y + miny
        e.Graphics.DrawString(textoAImprimir, fn1, Brushes.Black, x, y)

        ' Drawing an empty string only advances the position, which leaves a blank row under
        ' "Cliente".
        textoAImprimir = ""
        y = y + miny
        e.Graphics.DrawString(textoAImprimir, fn1, Brushes.Black, x, y)

        textoAImprimir = LineaSubrayada(caracteresPorLinea)
        y = y + tamanoFuenteGrande + miny
        e.Graphics.DrawString(textoAImprimir, fn2, Brushes.Black, x, y)


        ' Draws four "(..... CONTINUA EN SIGUIENTE PÁGINA)" lines and then "PÁGINA 1" on the fifth
        ' pass, each one miny lower, in yellow.
        If cf2e2dcd7a456657d97c854e01868580a.Length > 0 Then

            For i As Integer = 1 To 5
                y = y + miny
                If i = 5 Then
                    textoAImprimir = "PÁGINA 1"
                Else
                    textoAImprimir = "(..... CONTINUA EN SIGUIENTE PÁGINA)"
                End If
                e.Graphics.DrawString(textoAImprimir, fn1, Brushes.Yellow, x, y)
            Next


        End If


        x = 0
        ' The four fonts are created on every page event, so they are disposed here at the end of
        ' each call.
        fn.Dispose() : fn1.Dispose() : fn2.Dispose() : fn3.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a plain-text version of the sale header with vbCrLf line breaks, padding the store
    ''' name to numCaracteres through AlinearTexto. The date and time come from the clock at the
    ''' moment of the call, not from the sale.
    ''' </summary>
    Private Function ObtenerTextoImagen(ByVal numCaracteres As Integer, ByVal numVenta As String, ByVal Terminal As String, ByVal Usuario As String) As String
        Dim textoImagen As String = ""

        Dim cadena As String = ""

        Dim dataReaderDim As DataTableReader
        Dim igic_ As String = ""
        dataReaderDim = conexionDatos.ConsultaBD_DataTableReader("select Nombre from Tiendas")
        If dataReaderDim.Read Then
            igic_ = IIf(IsDBNull(dataReaderDim.Item("Nombre")) = True, "", dataReaderDim.Item("Nombre"))
        End If

        textoImagen = textoImagen & "                          VENTA: "
        textoImagen = textoImagen & LineaSubrayada(numCaracteres) & vbCrLf
        textoImagen = textoImagen & AlinearTexto(igic_, numCaracteres, False, HorizontalAlignment.Left) & vbCrLf

        textoImagen = textoImagen & vbCrLf
        textoImagen = textoImagen & vbCrLf

        textoImagen = textoImagen & "Fecha " & DateTime.Now.ToShortDateString & " - " & DateTime.Now.ToShortTimeString & vbCrLf
        textoImagen = textoImagen & vbCrLf
        textoImagen = textoImagen & "Terminal: " & Terminal & vbCrLf
        textoImagen = textoImagen & vbCrLf
        textoImagen = textoImagen & " Dependiente: " & Usuario & vbCrLf
        textoImagen = textoImagen & vbCrLf
        textoImagen = textoImagen & AlinearTexto(igic_, numCaracteres, False, HorizontalAlignment.Left) & vbCrLf

        textoImagen = textoImagen & "Cliente."
        textoImagen = textoImagen & vbCrLf
        textoImagen = textoImagen & LineaSubrayada(numCaracteres) & vbCrLf
        textoImagen = textoImagen & vbCrLf
        textoImagen = textoImagen & vbCrLf

        ObtenerTextoImagen = textoImagen

    End Function
    ''' <summary>
    ''' Builds the header, the per-tax lines and the closing section (entrega and cambio) for sale
    ''' number numVenta. With Abono True, the header and tax builders are told to produce the credit
    ''' variant.
    ''' </summary>
    Sub ImprimirAbono(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal entrega As String, ByVal cambio As String, ByVal secuenciaCorte As String, ByVal puerto As String, Optional ByVal Abono As Boolean = False, Optional ByVal albaran As Boolean = False)
        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()

        Dim str_print As String = CabeceraDocumento(numCaracteres, numVenta, decimalesImpresion, Abono, False) & LineasPorImpuesto(numCaracteres, numVenta, decimalesImpresion, Abono, False) & c45d6d053877f079959045e28163f71c7(numCaracteres, numVenta, decimalesImpresion, Abono, albaran, entrega, cambio)

        ' For a non-generic printer a "\x0c" marker is appended, and a credit note gets a second
        ' one, so a non-generic credit ends with two markers and a generic printer gets none.
        If es_generico = False Then
            str_print = str_print & "\x0c"


            If Abono Then
                str_print = str_print & "\x0c"
            End If

        End If


        ' An empty printer name builds the text but sends nothing, with no message; a Nothing name
        ' would throw on .Length.
        If impresora.Length > 0 Then
            EnviarAImpresora(str_print, impresora, secuenciaCorte, es_generico, numVenta, Nothing, 0)
        End If
    End Sub

    Sub ImprimirBoleta(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal entrega As String, ByVal cambio As String, ByVal secuenciaCorte As String, ByVal puerto As String)
        ' With the flag set, the sale number is narrowed to Integer by CInt, which raises an
        ' OverflowException for values beyond Int32 range.
        If c58a7cbacdbedd0a85a67fdf0c4b1d658 Then
            Dim imag As Image = Nothing
            If IsNothing(cuadroImagen) = False Then imag = cuadroImagen.Image
            Dim numalbaran As Integer
            numalbaran = CInt(numVenta)
            c52d866fd4b0dd5eaf80ec54a04fb9a18(impresora, numCaracteres, secuenciaCorte, numalbaran, "Venta", entrega, cambio, imag)
            Exit Sub
        End If
        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()


        ' Uses a different trio of builders from ImprimirAbono, including LineasPorImpuestoFijas
        ' in place of LineasPorImpuesto.
        Dim str_print As String = c7d2b042e8eb1c6cffce6cc9b59fdadbd(numCaracteres, numVenta, decimalesImpresion) & LineasPorImpuestoFijas(numCaracteres, numVenta, decimalesImpresion) & cffb5f0587a83c4d71c6ac2db64d4b740(numCaracteres, numVenta, decimalesImpresion, entrega, cambio)

        If es_generico = False Then
            str_print = str_print & "\x0c"
        End If

        If impresora.Length > 0 Then
            EnviarAImpresora(str_print, impresora, secuenciaCorte, es_generico, numVenta, Nothing, 0)
        End If
    End Sub

    ''' <summary>
    ''' Prints a standard sale header and tax lines followed by a debt summary. The four debt
    ''' figures arrive as already formatted strings and are passed through untouched.
    ''' </summary>
    Public Sub ImprimirTicketCobroDeuda(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal deudainicial As String, ByVal deudapagada As String, ByVal pagadohoy As String, ByVal pendienteporpagar As String, ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()

        Dim str_print As String = CabeceraDocumento(numCaracteres, numVenta, decimalesImpresion, False, False) & LineasPorImpuesto(numCaracteres, numVenta, decimalesImpresion, False, False) & cf1c7205da326c9546b70b9de12e59a6a(numCaracteres, numVenta, decimalesImpresion, deudainicial, deudapagada, pagadohoy, pendienteporpagar)

        If es_generico = False Then
            str_print = str_print & "\x0c"
        End If

        If impresora.Length > 0 Then
            EnviarAImpresora(str_print, impresora, secuenciaCorte, es_generico, numVenta, Nothing, 0)
        End If
    End Sub


    Public Sub ImprimirTicketRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal ListaProductosTicket As List(Of String), ByVal secuenciaCorte As String, ByVal puerto As String, ByVal Temporal As Boolean)
        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()

        ' ListaProductosTicket supplies the product lines that LineasConCierre lays out; Temporal
        ' only changes what the header builder receives.
        Dim str_print As String = c7b722cf86107dc5d5c9d4900a4c66115(numCaracteres, numVenta, decimalesImpresion, Temporal) & LineasConCierre(numCaracteres, ListaProductosTicket) & ce4cd1e8d52b771e8c1c559f23eee1b1a(numCaracteres)

        If es_generico = False Then
            str_print = str_print & "\x0c"
        End If

        If impresora.Length > 0 Then
            EnviarAImpresora(str_print, impresora, secuenciaCorte, es_generico, numVenta, Nothing, 0)
        End If
    End Sub


    ''' <summary>
    ''' Unlike the sale tickets, the marker is appended only for printers whose name contains
    ''' "nitrogeno", whatever es_generico returns.
    ''' </summary>
    Sub ImprimirValeDescuento(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numvale As Long, ByVal descuento As String, ByVal fechahasta As String, ByVal minproximaCompra As String, ByVal secuenciaCorte As String, ByVal puerto As String)


        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()

        Dim str_print As String = cd1b190b6cfe447f334eb20ccf2e81f9c(numCaracteres, descuento, fechahasta, numvale, minproximaCompra)


        If LCase(impresora).Contains("nitrogeno") Then
            str_print = str_print & "\x0c"
        End If

        ' A voucher number of -1 is sent as 9999. This happens after the text is built, so only
        ' the number passed to EnviarAImpresora changes, not the printed body.
        If numvale = -1 Then
            numvale = 9999
        End If


        If impresora.Length > 0 Then
            ' The generic argument is fixed at True here rather than taken from es_generico.
            EnviarAImpresora(str_print, impresora, secuenciaCorte, True, numvale, Nothing, 0)
        End If
    End Sub


    ''' <summary>
    ''' Content comes from TextoTicketFactura with the card number, and is sent the same way as the
    ''' discount voucher: a marker for "nitrogeno" printers and the generic flag fixed at True.
    ''' </summary>
    Public Sub ImprimirTarjetaRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numTarjetaRegalo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()

        Dim str_print As String = TextoTicketFactura(numCaracteres, numTarjetaRegalo)

        If LCase(impresora).Contains("nitrogeno") Then
            str_print = str_print & "\x0c"
        End If


        If impresora.Length > 0 Then
            EnviarAImpresora(str_print, impresora, secuenciaCorte, True, numTarjetaRegalo, Nothing, 0)
        End If


    End Sub


    Public Sub imprimirResguardoArreglo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal num_arreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        ' The repair number feeds the last two builders, while numVenta only reaches the header
        ' builder and the send call.
        Dim str_print As String = c92caa029a98c50a4171b0549b6c45755(numCaracteres, numVenta, fechaRecogida, cliente, telefono) & c6f9946dff35dc18f71f49f3861a3bcf6(numCaracteres, num_arreglo) & c3aa6df111ad8eef4326f4be212104ce6(numCaracteres, num_arreglo)

        If impresora.Length > 0 Then
            BajoNivelRawString(impresora, str_print, numVenta, secuenciaCorte, puerto)
        End If


    End Sub

    ''' <summary>
    ''' Shared tail for raw text jobs. A non-generic printer whose name also contains "nitrogeno"
    ''' gets two "\x0c" markers, one from each check, and these checks run before the text is sent.
    ''' </summary>
    Private Sub BajoNivelRawString(ByVal GlobalImpresora As String, ByVal Str As String, ByVal globalnumVenta As Long, ByVal GlobalSecuenciaCorte As String, ByVal GlobalPuerto As String)
        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()

        If es_generico = False Then
            Str = Str & "\x0c"
        End If

        If LCase(GlobalImpresora).Contains("nitrogeno") Then
            Str = Str & "\x0c"
        End If

        EnviarAImpresora(Str, GlobalImpresora, GlobalSecuenciaCorte, es_generico, globalnumVenta, Nothing, 0)

    End Sub

    ''' <summary>
    ''' Builds the workshop slip once and sends the same text numCopias times. Zero or a negative
    ''' count sends nothing, because the For loop does not run.
    ''' </summary>
    Public Sub ImprimirTrabajoTaller(ByVal numCopias As Integer, ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal taller As String, ByVal numArreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim strRawConEspacio As String
        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()

        ' Differs from imprimirResguardoArreglo only in its header, which comes from
        ' CabeceraResguardo and includes the workshop name.
        strRawConEspacio = CabeceraResguardo(numCaracteres, numVenta, fechaRecogida, cliente, telefono, taller) & c6f9946dff35dc18f71f49f3861a3bcf6(numCaracteres, numArreglo) & c3aa6df111ad8eef4326f4be212104ce6(numCaracteres, numArreglo)

        If es_generico = False Then
            strRawConEspacio = strRawConEspacio & "\x0c"
        End If
        If LCase(impresora).Contains("nitrogeno") Then
            strRawConEspacio = strRawConEspacio & "\x0c"
        End If


        If impresora.Length > 0 Then
            For i As Integer = 1 To numCopias
                EnviarAImpresora(strRawConEspacio, impresora, secuenciaCorte, es_generico, numVenta, Nothing, 0)
            Next
        End If
    End Sub
    Public Sub ImprimirAlbaran(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        If c58a7cbacdbedd0a85a67fdf0c4b1d658 Then
            ' Passes 0 for entrega and cambio, since a delivery note has no payment; numVenta is
            ' passed as a Long without the CInt step that ImprimirBoleta uses.
            c52d866fd4b0dd5eaf80ec54a04fb9a18(impresora, numCaracteres, secuenciaCorte, numVenta, "Albaran", 0, 0, If(cuadroImagen Is Nothing, Nothing, cuadroImagen.Image))
            Exit Sub
        End If

        Dim es_generico As Boolean
        es_generico = ca7d55d54b0c6039bf4109fc8363dc30c()


        ' The True in the last argument of the first two builders asks for the delivery-note
        ' variant, and CuerpoDocumento supplies the closing section.
        Dim str_print As String = CabeceraDocumento(numCaracteres, numVenta, decimalesImpresion, False, True) & LineasPorImpuesto(numCaracteres, numVenta, decimalesImpresion, False, True) & CuerpoDocumento(numCaracteres, numVenta, decimalesImpresion)

        If es_generico = False Then
            str_print = str_print & "\x0c"
        End If

        If LCase(impresora).Contains("nitrogeno") Then
            str_print = str_print & "\x0c"
        End If


        If impresora.Length > 0 Then
            EnviarAImpresora(str_print, impresora, secuenciaCorte, es_generico, numVenta, Nothing, 0)
        End If
    End Sub

    ''' <summary>
    ''' Prints through a PrintDocument instead of a raw string, and does nothing at all for printers
    ''' whose name contains "nitrogeno".
    ''' </summary>
    Private Sub ImprimirTexto(ByVal GlobalImpresora As String, ByVal globalnumVenta As Long)

        If GlobalImpresora.Length > 0 Then 'Si no es vacío'

            If Not LCase(GlobalImpresora).Contains("nitrogeno") Then
                ' Stored in a field before Print, because the page handler receives only sender
                ' and event args and Print raises PrintPage synchronously.
                codigoBarrasCodificado = CodificarCodigoBarras(globalnumVenta.ToString())
                Dim prnDoc As New PrintDocument()
                AddHandler prnDoc.PrintPage, AddressOf ImprimirTexto_PrintPage
                prnDoc.PrinterSettings.PrinterName = GlobalImpresora
                ' StandardPrintController prints without showing a progress dialog. The
                ' Try/Finally disposes the document even when Print throws.
                prnDoc.PrintController = New StandardPrintController()
                Try
                    prnDoc.Print()
                Finally
                    prnDoc.Dispose()
                End Try
            End If

        Else
            MsgBox("No hay impresora seleccionada.", MsgBoxStyle.Information)


        End If

    End Sub

    Sub ImprimirImagen(ByVal impresora As String, ByVal _imagen As Image)
        If impresora.Length > 0 Then 'Si no es vacío
            If Not LCase(impresora).Contains("nitrogeno") Then

                Dim prnDoc As New PrintDocument()
                prnDoc.PrinterSettings.PrinterName = impresora
                prnDoc.PrintController = New StandardPrintController()
                ' The image is passed to ImprimirImagen_PrintPage through this field, so it must
                ' be assigned before Print.
                imagenImprimir = _imagen


                Dim SourceLogo As New PaperSource
                SourceLogo.SourceName = ""
                ' Selects the paper source by raw kind alone, leaving its name empty.
                SourceLogo.RawKind = 276
                prnDoc.DefaultPageSettings.PaperSource = SourceLogo
                AddHandler prnDoc.PrintPage, AddressOf ImprimirImagen_PrintPage
                prnDoc.Print()
                prnDoc.Dispose()

            End If
        Else
            MsgBox("No hay impresora seleccionada.", MsgBoxStyle.Information)
        End If
    End Sub


    ''' <summary>
    ''' Prints an image and a block of text on the same page. _PosImagen becomes the X coordinate of
    ''' posicionImagen, with Y fixed at 0.
    ''' </summary>
    Sub ImprimirTexto_Imagen(ByVal impresora As String, ByVal _imagen As Image, ByVal _PosImagen As Integer, ByVal texto As String)
        If impresora.Length > 0 Then 'Si no es vacío
            If Not LCase(impresora).Contains("nitrogeno") Then
                textoImprimir = texto

                imagenImprimir = _imagen

                posicionImagen = New Point(_PosImagen, 0)


                Dim prnDoc As New PrintDocument()

                'inici Modificació alçada del paper
                If altoPapel <> 0 Then
                    Dim cm As Single
                    ' Converts altoPapel to hundredths of an inch, the unit PaperSize uses: 10
                    ' gives 393.701, which becomes 394 when it is passed to the integer height
                    ' parameter. The width is kept from the current default paper size.
                    cm = altoPapel * 39.3701
                    Dim costatCurt As Single
                    costatCurt = prnDoc.DefaultPageSettings.PaperSize.Width
                    prnDoc.DefaultPageSettings.PaperSize = New PaperSize("", costatCurt, cm)
                End If
                'fi modificicació

                AddHandler prnDoc.PrintPage, AddressOf ImprimirImagen_PrintPage
                ' Both handlers are attached to the same PrintPage event, so each page runs the
                ' image handler first and the text handler second.
                AddHandler prnDoc.PrintPage, AddressOf TextoImprimir_PrintPage
                prnDoc.PrinterSettings.PrinterName = impresora
                prnDoc.PrintController = New StandardPrintController()
                prnDoc.Print()
                prnDoc.Dispose()

            End If
        Else
            MsgBox("No hay impresora seleccionada.", MsgBoxStyle.Information)
        End If
    End Sub


#End Region
End Class
