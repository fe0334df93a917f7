' Draws a whole ticket for the current document onto the print page in one PrintPage call. The
' sections run in order: QR block, store header, title and client data, article lines, totals and
' payment amounts, tax breakdown, footer, delivery details, data-protection text, filler rows and
' signature area. One vertical cursor, paFil, moves down before almost every row. paCol switches
' between 0 for left-aligned, character-padded rows and half the printable width for centred rows.
' Data comes through ConsultaBD_DataTableReader, with SQL built from Cadenas.Obtener keys plus
' numFactura. HasMorePages is never set, so everything is drawn on one page.
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' The sections below must keep their order, because each one draws at paFil and leaves the
    ''' cursor below what it drew. It reads class state such as numFactura, tipoDocumento, ancho,
    ''' logo, importeEntregado, importeCambio and firmaCliente.
    ''' </summary>
    Private Sub PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        ' Client texts start as string-table defaults. The order and delivery branches below
        ' overwrite them from the document row. The delivery block near the end prints whatever
        ' value they hold.
        Dim textoCliente As String = Cadenas.Obtener(47688)
        Dim nombreCliente As String = Cadenas.Obtener(47715)
        Dim nifCliente As String = Cadenas.Obtener(47758)
        Dim direccionCliente As String = Cadenas.Obtener(47779)
        Dim telefonoCliente As String = Cadenas.Obtener(47798)
        Dim poblacionCliente As String = Cadenas.Obtener(47873)

        ' These delivery fields stay empty unless the home-delivery branch fills them. The
        ' delivery block at the end still prints them after their labels.
        Dim esServicioDomicilio As Boolean = False
        Dim numeroCliente As String = ""
        Dim viaCliente As String = ""
        Dim pisoCliente As String = ""
        Dim codPostalCliente As String = ""
        Dim provinciaCliente As String = ""
        Dim referenciaCliente As String = ""
        Dim barrioCliente As String = ""
        ' -1 stands for no settlement sheet and is passed as is to ObtenerNomRepartidor when the
        ' column is null. tipoVentaRepa decides whether the delivery block is printed.
        Dim numHojaLiquidaRepa As Integer = -1
        Dim tipoVentaRepa As String = Cadenas.Obtener(12931)
        ' paCol and paFil are the x and y where the next string is drawn. paFil is only ever
        ' increased in this method.
        Dim paCol As Single = 0
        Dim paFil As Single = 0
        Dim fuente As String = Cadenas.Obtener(47595)

        Dim lTexto1 As Single = 9.2
        Dim lTexto2 As Single = 7.2

        ' Printer settings replace the defaults above. Each stored size is divided by 10, so a
        ' stored 92 gives a 9.2-point font.
        fuente = GetFuenteImpresora()
        lTexto1 = Convert.ToSingle(GetTamFuenteImpresora1)
        lTexto1 = lTexto1 / 10
        lTexto1 = Convert.ToSingle(lTexto1)

        lTexto2 = Convert.ToSingle(GetTamFuenteImpresora2)
        lTexto2 = lTexto2 / 10
        lTexto2 = Convert.ToSingle(lTexto2)

        'Declaramos las fuentes y los tamaños que utilizaremos
        Dim ft1 As New Font(fuente, lTexto1)
        ' The bold ft1b draws only the first header line. Every other row uses ft2 or ft2b.
        Dim ft2 As New Font(fuente, lTexto2)
        Dim ft1b As New Font(fuente, lTexto1, FontStyle.Bold)
        Dim ft2b As New Font(fuente, lTexto2, FontStyle.Bold)

        ' Centre alignment makes DrawString treat paCol as the middle of the text. That is why
        ' centred rows set paCol to half the printable width.
        Dim strFormato As New StringFormat
        strFormato.Alignment = StringAlignment.Center

        ' TamCodFacturaQR is the row step used for nearly every advance of paFil, chosen from the
        ' small font size. A size of 7.5 falls in the second band and gives 12; 9.2 gives 15.
        Dim TamCodFacturaQR As Integer = 10

        If lTexto2 <= 7 Then
            TamCodFacturaQR = 10
        ElseIf lTexto2 > 7 And lTexto2 <= 8 Then
            TamCodFacturaQR = 12
        ElseIf lTexto2 > 8 And lTexto2 <= 9 Then
            TamCodFacturaQR = 14
        ElseIf lTexto2 > 9 Then
            TamCodFacturaQR = 15
        End If

        ' ancho is the character width used by every padding, truncation and wrapping helper
        ' below. The key-47618 font loses one column and any other font three, so 42 becomes 41 or
        ' 39. Later ancho >= 32 checks see the reduced value.
        If fuente = Cadenas.Obtener(47618) Then
            ancho -= 1
        Else
            ancho -= 3
        End If

        Dim cadena As String = ""
        Dim linea As String = ""
        Dim codigoQR As String = ""
        ' By default the QR text is looked up by this document number. A rectificative document
        ' instead uses its origin invoice together with the rectified number.
        Dim sqlQR As String = Cadenas.Obtener(35640) & numFactura
        Dim drQR As DataTableReader
        Dim altoQR As Single
        Dim textoQR As String
        Dim dsd As DataTableReader
        Dim tipoTabla, tablaLineas, tablaCabecera As String
        Dim esAbono As Boolean
        Dim filtroAbono As String
        Dim mostrarLogo, mostrarBaseCuota As Boolean
        Dim etiquetaCuota, etiquetaTotal, etiquetaEntregado, etiquetaCambio As String
        Dim imprimirEnLetras, desglosarImpuestos As Boolean
        Dim etiquetaImpuesto, etiquetaBase, etiquetaFormaPago, pie1, pie2, textoPie As String
        Dim lineasFinales As Integer
        Dim mostrarReferencia, formatoExtendido As Boolean
        Dim importeVales, importeAnticipo As Double
        Dim numDecimales As Integer
        Dim drConfig As DataTableReader
        Dim baseTotal, cuotaTotal, recargoTotal, totalDocumento, textoPago, lineaImpuesto As String
        Dim sumaImportes As Double
        Dim numVales As Integer
        Dim mostrarCambio As Boolean
        Dim totalLineasFinales As Integer
        Dim tipoAbono As String
        Dim numFacturaOrigen, numFacturaRec As Long

        'Factura rectificativa: el QR se obtiene de la factura de origen
        If tipoDocumento = Cadenas.Obtener(11540) Then
            ' For a credit, the origin invoice always comes from the credit number. The rectified
            ' number is the credit number itself when the upper-cased credit type matches key
            ' 36489; otherwise it is looked up.
            tipoAbono = FuncionesModificacionFacturas.TipoAbonoxNumAbono(bd, CLng(numFactura), False)
            numFacturaOrigen = FuncionesModificacionFacturas.NumFacturaxNumAbono(bd, CLng(numFactura), False)
            If tipoAbono.ToUpper() = Cadenas.Obtener(36489) Then
                numFacturaRec = CLng(numFactura)
            Else
                numFacturaRec = FuncionesModificacionFacturas.NumFacturaRecxNumAbono(bd, CLng(numFactura), False)
            End If
            sqlQR = Cadenas.Obtener(35640) & numFacturaOrigen & Cadenas.Obtener(51096) & numFacturaRec
        End If
        drQR = bd.ConsultaBD_DataTableReader(sqlQR)
        ' A missing row or a null column leaves codigoQR empty. That skips both the centred text
        ' line and the QR image.
        If drQR.Read() Then codigoQR = CStr(IIf(IsDBNull(drQR(Cadenas.Obtener(34684))), "", drQR(Cadenas.Obtener(34684))))
        drQR.Close()
        If codigoQR.Length > 0 Then
            linea = Cadenas.Obtener(322221)
            paCol = e.PageSettings.PrintableArea.Width / 2
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
        End If
        altoQR = 30
        textoQR = codigoQR

        'Codigo QR
        Dim colorFondo, colorTexto As Integer
        Dim codificadorQR As QRCodeEncoder
        Dim imagenQR As Image = Nothing
        ' The QR uses byte encoding, scale 3 and error-correction level M, in white and black. The
        ' colours go through ToArgb and back to Color unchanged.
        If textoQR.Length > 0 Then
            colorFondo = Color.FromArgb(255, 255, 255, 255).ToArgb()
            colorTexto = Color.FromArgb(255, 0, 0, 0).ToArgb()
            codificadorQR = New QRCodeEncoder()
            codificadorQR.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
            codificadorQR.QRCodeScale = Integer.Parse(3)
            codificadorQR.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M
            codificadorQR.QRCodeVersion = 0
            codificadorQR.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
            codificadorQR.QRCodeForegroundColor = Color.FromArgb(colorTexto)
            ' Any encoding or drawing error is swallowed. Encode is the first call, so if it
            ' throws, paFil has not moved and printing goes straight on to the header with no QR.
            Try
                imagenQR = codificadorQR.Encode(textoQR, System.Text.Encoding.UTF8)
                altoQR = imagenQR.Height
                paCol = e.PageSettings.PrintableArea.Width / 2
                paFil += TamCodFacturaQR
                ' The image is placed at a fixed x of 60, not centred. The cursor then moves at
                ' least 120, or imagenQR.Height when the code is taller.
                e.Graphics.DrawImage(imagenQR, 60, paFil, imagenQR.Width, imagenQR.Height)
                paFil += Math.Max(120, imagenQR.Height)
                paFil += TamCodFacturaQR
                ' The extra centred line under the QR is printed only when VeriFactuModoOnline
                ' returns True.
                If FuncionesComunes.VeriFactuModoOnline(bd) Then
                    linea = Cadenas.Obtener(322250)
                    paCol = e.PageSettings.PrintableArea.Width / 2
                    paFil += TamCodFacturaQR
                    e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
                End If
                paFil += TamCodFacturaQR
            Catch ex As Exception
            End Try
        End If

        'Cabecera de tienda
        dsd = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(37830))
        Dim fechaHora As String
        Dim esPedido, esBoleta As Boolean
        Dim tituloDocumento As String
        Dim posLogo As Single
        Dim drDatos As DataTableReader
        Dim sqlDatos As String
        Dim drPedido As DataTableReader
        Dim numeroPedido As String
        Dim lineaNombre, lineaDireccion, lineaTelefono, lineaPoblacion, lineaNombrePed, lineaNifPed As String
        If dsd.Read() Then
            ' The logo is drawn whenever the class holds one, whatever the mostrarLogo option read
            ' later says. Its size is divided by 15 and it is centred: a width of 1500 becomes
            ' 100, drawn at half the page width minus 50. anchoLogo and altoLogo are class fields,
            ' so they keep the divided values afterwards.
            If Not IsNothing(logo) Then
                anchoLogo = CInt(anchoLogo / 15)
                altoLogo = CInt(altoLogo / 15)
                posLogo = e.PageSettings.PrintableArea.Width / 2 - anchoLogo / 2
                e.Graphics.DrawImage(logo, posLogo, paFil, anchoLogo, altoLogo)
                paFil += altoLogo + 20
            End If
            paCol = e.PageSettings.PrintableArea.Width / 2
            ' The first header line is drawn in bold at the current row without advancing first.
            ' Each following field advances only when it is non-empty, so missing fields leave no
            ' blank rows.
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(47635))), "", dsd(Cadenas.Obtener(47635)))))
            If linea <> "" Then e.Graphics.DrawString(linea, ft1b, Brushes.Black, paCol, paFil, strFormato)
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(10127))), "", dsd(Cadenas.Obtener(10127)))))
            If linea <> "" Then
                ' The second line steps by the large font size plus 10 instead of TamCodFacturaQR,
                ' which leaves room under the bold line. With size 9.2 it moves 19.2.
                paFil += (lTexto1 + 10.0)
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(18121))), "", dsd(Cadenas.Obtener(18121)))))
            If linea <> "" Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(18140))), "", dsd(Cadenas.Obtener(18140)))))
            If linea <> "" Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(13381))), "", dsd(Cadenas.Obtener(13381)))))
            If linea <> "" Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(18177))), "", dsd(Cadenas.Obtener(18177)))))
            If linea <> "" Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(13139))), "", dsd(Cadenas.Obtener(13139)))))
            If linea <> "" Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            linea = FormatearLinea(CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(13156))), "", dsd(Cadenas.Obtener(13156)))))
            If linea <> "" Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            ' The print time is only a fallback. It is replaced by the document's stored date when
            ' the data row is found.
            fechaHora = DateTime.Now.ToString(Cadenas.Obtener(101821))
            esPedido = False
            'Datos del cliente y del servicio a domicilio
            If CDbl(numFactura) > 0 Then
                ' Every clause key is followed by tipoDocumento, so the column and table names
                ' vary with the document type. numFactura is appended at the end without quotes.
                sqlDatos = Cadenas.Obtener(21121) & tipoDocumento & Cadenas.Obtener(24683) & tipoDocumento & Cadenas.Obtener(123525) & tipoDocumento & Cadenas.Obtener(47926) & tipoDocumento & Cadenas.Obtener(123566) & tipoDocumento & Cadenas.Obtener(100668) & tipoDocumento & Cadenas.Obtener(100586) & tipoDocumento & Cadenas.Obtener(123603) & tipoDocumento & Cadenas.Obtener(48515) & tipoDocumento & Cadenas.Obtener(124537) & tipoDocumento & Cadenas.Obtener(48641) & tipoDocumento & Cadenas.Obtener(48684) & numFactura
                drDatos = bd.ConsultaBD_DataTableReader(sqlDatos)
                If drDatos.Read() Then
                    numHojaLiquidaRepa = CInt(IIf(IsDBNull(drDatos(Cadenas.Obtener(101781))), -1, drDatos(Cadenas.Obtener(101781))))
                    tipoVentaRepa = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(101842))), Cadenas.Obtener(2254), drDatos(Cadenas.Obtener(101842))))
                    fechaHora = Format(IIf(IsDBNull(drDatos(Cadenas.Obtener(124630))), "", drDatos(Cadenas.Obtener(124630))), Cadenas.Obtener(48701))
                    ' The time is appended only when the line is at least 32 characters wide after
                    ' the reduction above.
                    If Not IsDBNull(drDatos(Cadenas.Obtener(22494))) And ancho >= 32 Then fechaHora = fechaHora & Cadenas.Obtener(12931) & Format(drDatos(Cadenas.Obtener(22494)), Cadenas.Obtener(24171))
                    textoCliente = CStr(IIf(drDatos(Cadenas.Obtener(22477)).ToString().Length > 0, drDatos(Cadenas.Obtener(48718)), Cadenas.Obtener(48741)))
                    ' Me is required here because VB names are case-insensitive, so without it
                    ' these names would mean the local Booleans. A column value of -1 with an
                    ' order or delivery sale takes the short order branch, and any positive value
                    ' takes the full delivery branch. Anything else keeps the defaults.
                    If (Me.EsServicioDomicilio() Or Me.EsPedido()) And drDatos(Cadenas.Obtener(10920)) = -1 Then
                        esPedido = True
                        ' A null name or NIF falls back to a string-table text. The fallback for a
                        ' null name differs between this branch and the delivery branch below.
                        nombreCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(37289))), Cadenas.Obtener(48758), drDatos(Cadenas.Obtener(37289))))
                        nifCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(6784))), Cadenas.Obtener(48791), drDatos(Cadenas.Obtener(6784))))
                        direccionCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(124651))), "", drDatos(Cadenas.Obtener(124651))))
                        telefonoCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(10127))), "", drDatos(Cadenas.Obtener(10127))))
                        poblacionCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(101872))), "", drDatos(Cadenas.Obtener(101872))))
                    ElseIf drDatos(Cadenas.Obtener(10920)) > 0 Then
                        esServicioDomicilio = True
                        nombreCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(37289))), Cadenas.Obtener(48893), drDatos(Cadenas.Obtener(37289))))
                        nifCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(6784))), "", drDatos(Cadenas.Obtener(6784))))
                        direccionCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(124651))), "", drDatos(Cadenas.Obtener(124651))))
                        telefonoCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(10127))), "", drDatos(Cadenas.Obtener(10127))))
                        poblacionCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(101872))), "", drDatos(Cadenas.Obtener(101872))))
                        ' Only this branch fills the street, floor, number, postal code, province,
                        ' reference and district fields used by the delivery block at the end.
                        viaCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(118953))), "", drDatos(Cadenas.Obtener(118953))))
                        pisoCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(95413))), "", drDatos(Cadenas.Obtener(95413))))
                        numeroCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(95426))), "", drDatos(Cadenas.Obtener(95426))))
                        codPostalCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(13156))), "", drDatos(Cadenas.Obtener(13156))))
                        provinciaCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(16172))), "", drDatos(Cadenas.Obtener(16172))))
                        referenciaCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(18140))), "", drDatos(Cadenas.Obtener(18140))))
                        barrioCliente = CStr(IIf(IsDBNull(drDatos(Cadenas.Obtener(96944))), "", drDatos(Cadenas.Obtener(96944))))
                    End If
                End If
                drDatos.Close()
            End If
            esBoleta = False
            ' The title starts as the configured text and is replaced by a fixed one for three
            ' document types. This check uses LCase; the table selection further down compares
            ' tipoDocumento as is.
            tituloDocumento = CStr(IIf(IsDBNull(dsd(Cadenas.Obtener(48910))), "", dsd(Cadenas.Obtener(48910))))
            If LCase(tipoDocumento) = Cadenas.Obtener(37925) Then
                tituloDocumento = Cadenas.Obtener(48929)
            ElseIf LCase(tipoDocumento) = Cadenas.Obtener(11540) Then
                tituloDocumento = Cadenas.Obtener(66216)
            ElseIf LCase(tipoDocumento) = Cadenas.Obtener(87981) Then
                ' The boleta title depends on Principal.EsPeruChile.
                If Principal.EsPeruChile(bd) Then
                    tituloDocumento = Cadenas.Obtener(49022)
                Else
                    tituloDocumento = Cadenas.Obtener(49037)
                End If
                esBoleta = True
            End If
            ' For a credit, this runs after the chain above, so this title, not the one from key
            ' 66216, is the one printed.
            If LCase(tipoDocumento) = Cadenas.Obtener(11540) Then tituloDocumento = Cadenas.Obtener(48946)
            paCol = 0
            ' Orders read their own header row. A state of 1 to 4 picks one of four titles, and a
            ' null or other state keeps the title chosen above. A null order number falls back to
            ' numFactura.
            If Me.EsPedido() Then
                drPedido = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(101950) & numFactura)
                If drPedido.Read() Then
                    If Not IsDBNull(drPedido(Cadenas.Obtener(102049))) Then
                        Select Case drPedido(Cadenas.Obtener(102049))
                            Case 1
                                tituloDocumento = Cadenas.Obtener(102058)
                            Case 2
                                tituloDocumento = Cadenas.Obtener(102089)
                            Case 3
                                tituloDocumento = Cadenas.Obtener(102118)
                            Case 4
                                tituloDocumento = Cadenas.Obtener(102149)
                        End Select
                    End If
                    numeroPedido = CStr(IIf(IsDBNull(drPedido(Cadenas.Obtener(102168))), numFactura, drPedido(Cadenas.Obtener(102168))))
                    ' With an order row, the title with number and the date go on two rows.
                    ' Without one, they share a single row.
                    linea = FormatearLinea(tituloDocumento & numeroPedido)
                    paFil += 20
                    e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                    linea = FormatearLinea(Cadenas.Obtener(102175) & fechaHora)
                    paFil += TamCodFacturaQR
                    e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                Else
                    linea = FormatearLinea(tituloDocumento & numFactura) & Cadenas.Obtener(12931) & FormatearLinea(fechaHora)
                    paFil += 20
                    e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                End If
                drPedido.Close()
            Else
                ' Title with number and the date are formatted separately and joined by the
                ' padding text on one left-aligned row, 20 units lower.
                linea = FormatearLinea(tituloDocumento & numFactura) & Cadenas.Obtener(12931) & FormatearLinea(fechaHora)
                paFil += 20
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            paCol = 0
            paFil += TamCodFacturaQR
            ' The client label prefix comes from the configuration row. textoCliente comes from
            ' the document row when one was found.
            linea = FormatearLinea(IIf(IsDBNull(dsd(Cadenas.Obtener(29009))), "", dsd(Cadenas.Obtener(29009))) & textoCliente)
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            ' Delivery prints name, NIF with address, phone and town; orders print only name and
            ' NIF. Every row except the phone is cut to ancho characters before FormatearLinea.
            If esServicioDomicilio Then
                lineaNombre = IIf(IsDBNull(dsd(Cadenas.Obtener(49052))), "", dsd(Cadenas.Obtener(49052))) & nombreCliente
                If lineaNombre.Length > ancho Then lineaNombre = lineaNombre.Substring(0, ancho)
                linea = FormatearLinea(lineaNombre)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                lineaDireccion = IIf(IsDBNull(dsd(Cadenas.Obtener(49067))), "", dsd(Cadenas.Obtener(49067))) & nifCliente & Cadenas.Obtener(49088) & IIf(IsDBNull(dsd(Cadenas.Obtener(49095))), "", dsd(Cadenas.Obtener(49095))) & direccionCliente
                If lineaDireccion.Length > ancho Then lineaDireccion = lineaDireccion.Substring(0, ancho)
                linea = FormatearLinea(lineaDireccion)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                lineaTelefono = IIf(IsDBNull(dsd(Cadenas.Obtener(49126))), "", dsd(Cadenas.Obtener(49126))) & telefonoCliente
                linea = FormatearLinea(lineaTelefono)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                lineaPoblacion = IIf(IsDBNull(dsd(Cadenas.Obtener(49147))), "", dsd(Cadenas.Obtener(49147))) & poblacionCliente
                If lineaPoblacion.Length > ancho Then lineaPoblacion = lineaPoblacion.Substring(0, ancho)
                linea = FormatearLinea(lineaPoblacion)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            ElseIf esPedido Then
                lineaNombrePed = IIf(IsDBNull(dsd(Cadenas.Obtener(49052))), "", dsd(Cadenas.Obtener(49052))) & nombreCliente
                If lineaNombrePed.Length > ancho Then lineaNombrePed = lineaNombrePed.Substring(0, ancho)
                linea = FormatearLinea(lineaNombrePed)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                lineaNifPed = IIf(IsDBNull(dsd(Cadenas.Obtener(49067))), "", dsd(Cadenas.Obtener(49067))) & nifCliente
                If lineaNifPed.Length > ancho Then lineaNifPed = lineaNifPed.Substring(0, ancho)
                linea = FormatearLinea(lineaNifPed)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            paFil += TamCodFacturaQR
        End If
        dsd.Close()

        'Tablas segun el tipo de documento
        tipoTabla = Cadenas.Obtener(10649)
        tablaLineas = Cadenas.Obtener(13545)
        tablaCabecera = Cadenas.Obtener(14243)
        esAbono = False
        filtroAbono = ""
        If tipoDocumento = Cadenas.Obtener(11540) Then
            tipoTabla = Cadenas.Obtener(11540)
            tablaLineas = Cadenas.Obtener(15250)
            tablaCabecera = Cadenas.Obtener(14819)
            esAbono = True
            filtroAbono = Cadenas.Obtener(124670)
        ElseIf tipoDocumento = Cadenas.Obtener(37925) Then
            tipoTabla = Cadenas.Obtener(37925)
            tablaLineas = Cadenas.Obtener(49180)
            tablaCabecera = Cadenas.Obtener(15227)
        ElseIf tipoDocumento = Cadenas.Obtener(87981) Then
            tipoTabla = Cadenas.Obtener(87981)
            tablaLineas = Cadenas.Obtener(87946)
            tablaCabecera = Cadenas.Obtener(15227)
        End If
        linea = Cadenas.Obtener(49211)
        ' These defaults apply when the configuration query returns no row: no base and tax rows,
        ' no breakdown, no amount in words, no references and no final filler rows.
        mostrarLogo = False
        mostrarBaseCuota = False
        etiquetaCuota = ""
        etiquetaTotal = ""
        etiquetaEntregado = ""
        etiquetaCambio = ""
        imprimirEnLetras = False
        desglosarImpuestos = False
        etiquetaImpuesto = ""
        etiquetaBase = ""
        etiquetaFormaPago = ""
        pie1 = ""
        pie2 = ""
        textoPie = ""
        lineasFinales = 0
        mostrarReferencia = False
        formatoExtendido = False
        importeVales = 0
        importeAnticipo = 0
        columnaExtendida = False
        numDecimales = 2
        drConfig = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(37830))
        ' None of these configuration columns may be null, because they are converted with CBool,
        ' CStr or CInt without IsDBNull checks.
        If drConfig.Read() Then
            mostrarLogo = CBool(drConfig(Cadenas.Obtener(49218)))
            mostrarBaseCuota = CBool(drConfig(Cadenas.Obtener(49237)))
            etiquetaCuota = CStr(drConfig(Cadenas.Obtener(49268)))
            etiquetaTotal = CStr(drConfig(Cadenas.Obtener(49279)))
            etiquetaEntregado = CStr(drConfig(Cadenas.Obtener(49300)))
            etiquetaCambio = CStr(drConfig(Cadenas.Obtener(49315)))
            imprimirEnLetras = CBool(drConfig(Cadenas.Obtener(49328)))
            ' The extended column is on only when the option is -1 and ancho is at least 32. The
            ' flag is passed to every article and header formatter below.
            If drConfig(Cadenas.Obtener(49365)) = -1 And ancho >= 32 Then columnaExtendida = True
            desglosarImpuestos = CBool(drConfig(Cadenas.Obtener(49390)))
            etiquetaImpuesto = CStr(drConfig(Cadenas.Obtener(49425)))
            etiquetaBase = CStr(drConfig(Cadenas.Obtener(49448)))
            etiquetaFormaPago = CStr(drConfig(Cadenas.Obtener(49457)))
            pie2 = CStr(drConfig(Cadenas.Obtener(49476)))
            pie1 = CStr(drConfig(Cadenas.Obtener(49491)))
            textoPie = CStr(drConfig(Cadenas.Obtener(37879)))
            lineasFinales = CInt(drConfig(Cadenas.Obtener(49528)))
            mostrarReferencia = CBool(drConfig(Cadenas.Obtener(49559)))
            formatoExtendido = CBool(drConfig(Cadenas.Obtener(49604)))
            ' The column header reuses FormatearLineaArticulo, with configured labels in the
            ' quantity, description, price and amount positions, so header and lines share one
            ' layout. A bold separator follows it.
            linea = FormatearLineaArticulo(formatoExtendido, ancho, CStr(drConfig(Cadenas.Obtener(16209))), CStr(Cadenas.Obtener(12931) & drConfig(Cadenas.Obtener(14100))), CStr(drConfig(Cadenas.Obtener(49655))), CStr(drConfig(Cadenas.Obtener(10968))), columnaExtendida)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2b, Brushes.Black, paCol, paFil)
            paFil += TamCodFacturaQR
            linea = LineaSeparadora(ancho)
            e.Graphics.DrawString(linea, ft2b, Brushes.Black, paCol, paFil)
        End If
        drConfig.Close()

        ' These defaults are what gets printed when no totals are read, as on a blank ticket.
        baseTotal = Cadenas.Obtener(49674)
        cuotaTotal = Cadenas.Obtener(49693)
        recargoTotal = ""
        totalDocumento = Cadenas.Obtener(49674)
        textoPago = Cadenas.Obtener(49706)
        lineaImpuesto = ""
        sumaImportes = 0
        numVales = 0

        'Lineas de articulos y totales
        Dim sqlLineas As String
        Dim drTotales As DataTableReader
        Dim importeLinea, precioLinea As Double
        Dim descripcion As String
        Dim cantidad As Double
        Dim referencia As String
        Dim partesLinea() As String
        Dim tipoAbonoTotales, cabeceraLineas As String
        ' Numbers from 0 upward print their lines and real totals. Numbers below 0 print only a
        ' header row with fixed labels and keep the default totals.
        If CDbl(numFactura) > -1 Then
            textoPago = ObtenerTextoPago(CLng(numFactura), tipoDocumento)
            ' numVales is passed in here, and the vouchers row further down checks its value after
            ' this call.
            importeVales = ObtenerImporteVales(tipoDocumento, CLng(numFactura), numVales)
            importeAnticipo = ObtenerImporteAnticipo(tipoDocumento, CLng(numFactura))
            sqlLineas = Cadenas.Obtener(49721) & tablaLineas & Cadenas.Obtener(124715) & filtroAbono & Cadenas.Obtener(124987) & tablaLineas & Cadenas.Obtener(14537) & tipoTabla & Cadenas.Obtener(15352) & tablaLineas & Cadenas.Obtener(2222) & tablaCabecera & Cadenas.Obtener(14603) & tipoTabla & Cadenas.Obtener(49983) & tablaCabecera & Cadenas.Obtener(14603) & numFactura
            ' Company identifiers containing any of four keys use a different line query. Credits
            ' still keep the default query with the credit filter.
            If identificadorEmpresa.Contains(Cadenas.Obtener(125002)) Or identificadorEmpresa.Contains(Cadenas.Obtener(125023)) Or identificadorEmpresa.Contains(Cadenas.Obtener(125042)) Or identificadorEmpresa.Contains(Cadenas.Obtener(125061)) Then
                sqlLineas = Cadenas.Obtener(49721) & tablaLineas & Cadenas.Obtener(125076) & tablaLineas & Cadenas.Obtener(14537) & tipoTabla & Cadenas.Obtener(15352) & tablaLineas & Cadenas.Obtener(2222) & tablaCabecera & Cadenas.Obtener(14603) & tipoTabla & Cadenas.Obtener(49983) & tablaCabecera & Cadenas.Obtener(14603) & numFactura
                If esAbono Then sqlLineas = Cadenas.Obtener(49721) & tablaLineas & Cadenas.Obtener(124715) & filtroAbono & Cadenas.Obtener(124987) & tablaLineas & Cadenas.Obtener(14537) & tipoTabla & Cadenas.Obtener(15352) & tablaLineas & Cadenas.Obtener(2222) & tablaCabecera & Cadenas.Obtener(14603) & tipoTabla & Cadenas.Obtener(49983) & tablaCabecera & Cadenas.Obtener(14603) & numFactura
            End If
            dsd = bd.ConsultaBD_DataTableReader(sqlLineas)
            While dsd.Read()
                ' Amount and unit price are later formatted with cuantos_decimales. The quantity
                ' is passed to the formatter as the column's raw text.
                importeLinea = CDbl(dsd(Cadenas.Obtener(14230)))
                precioLinea = CDbl(dsd(Cadenas.Obtener(50014)))
                descripcion = CStr(dsd(Cadenas.Obtener(14100)))
                cantidad = CDbl(dsd(Cadenas.Obtener(3664)))
                ' sumaImportes adds price times quantity over all lines: 2 at 3.50 plus 1 at 4.00
                ' gives 11.00. It is printed only as the subtotal before the surcharge.
                sumaImportes += precioLinea * cantidad
                ' With references on, a non-empty reference and a separator are put in front of
                ' the description.
                If mostrarReferencia Then
                    referencia = ObtenerReferenciaArticulo(CLng(dsd(Cadenas.Obtener(16196))), CStr(dsd(Cadenas.Obtener(50043))))
                    descripcion = CStr(IIf(referencia.Length > 0, referencia & Cadenas.Obtener(50060), "") & descripcion)
                End If
                ' Variant text is appended only when all of these hold: a non-credit document, one
                ' of the four company keys, extended format, a matching value in column 50043, and
                ' both variant columns non-null.
                If Not esAbono Then
                    If identificadorEmpresa.Contains(Cadenas.Obtener(125002)) Or identificadorEmpresa.Contains(Cadenas.Obtener(125023)) Or identificadorEmpresa.Contains(Cadenas.Obtener(125042)) Or identificadorEmpresa.Contains(Cadenas.Obtener(125061)) Then
                        If formatoExtendido Then
                            If dsd(Cadenas.Obtener(50043)) = Cadenas.Obtener(24168) Then
                                If Not IsDBNull(dsd(Cadenas.Obtener(125390))) And Not IsDBNull(dsd(Cadenas.Obtener(125401))) Then
                                    descripcion = descripcion & Cadenas.Obtener(12931) & Principal.ObtenerDescripcionVariante(bd, CStr(dsd(Cadenas.Obtener(125390))), CStr(dsd(Cadenas.Obtener(125401))))
                                End If
                            End If
                        End If
                    End If
                End If
                linea = FormatearLineaArticulo(formatoExtendido, ancho, CStr(dsd(Cadenas.Obtener(3664))), descripcion, FormatNumber(precioLinea, cuantos_decimales), FormatNumber(importeLinea, cuantos_decimales), columnaExtendida)
                ' In extended format, a row holding the key-50067 text is split on
                ' ControlChars.Cr. A part containing the key-50072 text moves down one more row
                ' and has that text removed. Other parts draw at the current row.
                If formatoExtendido Then
                    If linea.Contains(Cadenas.Obtener(50067)) Then
                        partesLinea = linea.Split(ControlChars.Cr)
                        paCol = 0
                        paFil += TamCodFacturaQR
                        For Each parte As String In partesLinea
                            If parte.Contains(Cadenas.Obtener(50072)) Then paFil += TamCodFacturaQR
                            e.Graphics.DrawString(Replace(parte, Cadenas.Obtener(50072), ""), ft2, Brushes.Black, paCol, paFil)
                        Next
                    Else
                        paCol = 0
                        paFil += TamCodFacturaQR
                        e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                    End If
                Else
                    paCol = 0
                    paFil += TamCodFacturaQR
                    e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                End If
            End While
            ' The totals row is found by tipoTabla and numFactura. If no row comes back, the
            ' defaults stay.
            drTotales = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(10713) & tipoTabla & Cadenas.Obtener(36289) & numFactura)
            If drTotales.Read() Then
                totalDocumento = FormatNumber(drTotales(Cadenas.Obtener(10968)), cuantos_decimales)
                ' Base is total minus tax: a total of 121.00 with 21.00 tax gives 100.00.
                baseTotal = FormatNumber(drTotales(Cadenas.Obtener(10968)) - drTotales(Cadenas.Obtener(10979)), cuantos_decimales)
                If LCase(tipoTabla) = Cadenas.Obtener(11540) Then
                    ' A null credit type counts as the key-36489 type. For that type, a negative
                    ' total recomputes the base with the same total-minus-tax rule.
                    tipoAbonoTotales = CStr(IIf(IsDBNull(drTotales(Cadenas.Obtener(36322))), Cadenas.Obtener(36489), drTotales(Cadenas.Obtener(36322))))
                    If tipoAbonoTotales = Cadenas.Obtener(36489) Then
                        If drTotales(Cadenas.Obtener(10968)) < 0 Then baseTotal = FormatNumber(drTotales(Cadenas.Obtener(10968)) - drTotales(Cadenas.Obtener(10979)), cuantos_decimales)
                    Else
                        ' Other credit types use total plus tax and then flip the sign of both
                        ' total and base, keeping their fixed decimals: 121.50 prints as -121.50.
                        baseTotal = FormatNumber(drTotales(Cadenas.Obtener(10968)) + drTotales(Cadenas.Obtener(10979)), cuantos_decimales)
                        totalDocumento = FormatNumber(-CDbl(totalDocumento), cuantos_decimales)
                        baseTotal = FormatNumber(-CDbl(baseTotal), cuantos_decimales)
                    End If
                End If
                cuotaTotal = FormatNumber(drTotales(Cadenas.Obtener(10979)), cuantos_decimales)
                ' The surcharge is kept only when non-zero. An empty recargoTotal later hides both
                ' the subtotal row and the surcharge row.
                If drTotales(Cadenas.Obtener(14081)) <> 0 Then recargoTotal = FormatNumber(drTotales(Cadenas.Obtener(14081)), cuantos_decimales)
            End If
            drTotales.Close()
        Else
            ' Blank tickets draw a header row with fixed labels. mostrarReferencia picks the label
            ' for the description column.
            cabeceraLineas = Cadenas.Obtener(50075)
            If mostrarReferencia Then cabeceraLineas = Cadenas.Obtener(50200)
            linea = FormatearCabeceraLineas(formatoExtendido, ancho, Cadenas.Obtener(50354), cabeceraLineas, Cadenas.Obtener(50359), Cadenas.Obtener(49674), columnaExtendida) & Cadenas.Obtener(50067)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            paFil += TamCodFacturaQR
        End If
        linea = LineaSeparadora(ancho)
        paFil += TamCodFacturaQR
        e.Graphics.DrawString(linea, ft2b, Brushes.Black, paCol, paFil)

        'Base y cuota
        If mostrarBaseCuota Then
            ' ComponerTotal joins amount and label, and AlinearDerecha right-aligns the result to
            ' ancho characters.
            cadena = ComponerTotal(baseTotal, etiquetaBase)
            linea = AlinearDerecha(cadena, ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            cadena = ComponerTotal(cuotaTotal, etiquetaCuota)
            linea = AlinearDerecha(cadena, ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        End If
        ' The surcharge section prints sumaImportes as a subtotal, then the surcharge itself.
        If recargoTotal.Length > 0 Then
            paCol = 0
            cadena = ComponerTotal(FormatNumber(sumaImportes, cuantos_decimales), Cadenas.Obtener(50376))
            linea = AlinearDerecha(cadena, ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            paCol = 0
            cadena = ComponerTotal(recargoTotal, Cadenas.Obtener(8800))
            linea = AlinearDerecha(cadena, ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        End If
        'Total
        cadena = ComponerTotal(totalDocumento, etiquetaTotal)
        linea = AlinearDerecha(cadena, ancho)
        paFil += TamCodFacturaQR
        e.Graphics.DrawString(linea, ft2b, Brushes.Black, paCol, paFil)
        'Entregado
        If importeEntregado <> Cadenas.Obtener(26591) Then
            cadena = ComponerTotal(importeEntregado, etiquetaEntregado)
            linea = AlinearDerecha(cadena, ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        End If
        mostrarCambio = True
        Dim entregado, pendienteTotal, pendiente As Double
        ' Pending is computed only for non-credits with a delivered amount, as total minus advance
        ' minus vouchers: 50.00 - 10.00 - 5.00 = 35.00. Delivering 20.00 prints 15.00 pending and
        ' hides the change row. Delivering 35.00 or more prints no pending row.
        If importeEntregado.Length > 0 Then
            If Not esAbono Then
                entregado = CDbl(importeEntregado)
                pendienteTotal = CDbl(totalDocumento) - importeAnticipo - importeVales
                If entregado < pendienteTotal Then
                    pendiente = pendienteTotal - entregado
                    ' Formatting and parsing back rounds the pending amount to cuantos_decimales
                    ' before it is printed.
                    pendiente = CDbl(FormatNumber(pendiente, cuantos_decimales))
                    cadena = ComponerTotal(CStr(pendiente), Cadenas.Obtener(125412))
                    linea = AlinearDerecha(cadena, ancho)
                    paFil += TamCodFacturaQR
                    e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                    mostrarCambio = False
                End If
            End If
        End If
        ' The voucher row appears only when there is a voucher amount and numVales is 0 after
        ' ObtenerImporteVales.
        If importeVales > 0 And numVales = 0 Then
            cadena = ComponerTotal(FormatNumber(importeVales, cuantos_decimales), Cadenas.Obtener(125429))
            linea = AlinearDerecha(cadena, ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        End If
        If importeAnticipo > 0 Then
            cadena = ComponerTotal(FormatNumber(importeAnticipo, cuantos_decimales), Cadenas.Obtener(50426))
            linea = AlinearDerecha(cadena, ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        End If
        'Cambio
        If mostrarCambio Then
            If importeCambio <> Cadenas.Obtener(50445) Then
                cadena = ComponerTotal(importeCambio, etiquetaCambio)
                linea = AlinearDerecha(cadena, ancho)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
        End If
        'Importe en letras
        Dim importeLetras As String
        If imprimirEnLetras Then
            ' totalDocumento is reformatted and gets two string substitutions before EnLetras
            ' builds the text with nombreMoneda. AjustarAncho then fits it to ancho.
            importeLetras = FormatNumber(totalDocumento, cuantos_decimales)
            importeLetras = Replace(importeLetras, Cadenas.Obtener(2222), "")
            importeLetras = Replace(importeLetras, Cadenas.Obtener(8735), Cadenas.Obtener(2222))
            cadena = EnLetras(importeLetras, nombreMoneda)
            cadena = AjustarAncho(ancho, cadena)
            linea = AlinearTexto(cadena, ancho, False, HorizontalAlignment.Left)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        End If
        paFil += TamCodFacturaQR

        'Desglose de impuestos
        Dim sqlImpuestos As String
        Dim drImpuestos As DataTableReader
        Dim cuotaImpuesto, baseImpuesto As Double
        Dim tipoAbonoImpuestos As String
        ' The tax table has its own header and separator. A number of exactly -1 prints one sample
        ' row with fixed texts instead of querying, while other numbers query.
        If desglosarImpuestos Then
            linea = FormatearLineaImpuesto(ancho, etiquetaImpuesto, etiquetaBase, etiquetaCuota) & Cadenas.Obtener(50067)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = LineaSeparadora(ancho) & Cadenas.Obtener(50067)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            If CDbl(numFactura) = -1 Then
                lineaImpuesto = FormatearLineaImpuesto(ancho, Cadenas.Obtener(50454), Cadenas.Obtener(50463), Cadenas.Obtener(50480)) & Cadenas.Obtener(50067)
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(lineaImpuesto, ft2, Brushes.Black, paCol, paFil)
            Else
                ' filtroAbono is spliced in at two points of the query; for non-credits it is
                ' empty.
                sqlImpuestos = Cadenas.Obtener(50491) & tablaLineas & Cadenas.Obtener(50542) & tablaLineas & Cadenas.Obtener(125450) & filtroAbono & Cadenas.Obtener(125547) & tablaLineas & Cadenas.Obtener(14537) & tipoTabla & Cadenas.Obtener(15352) & tablaLineas & Cadenas.Obtener(2222) & tablaCabecera & Cadenas.Obtener(14571) & tipoTabla & Cadenas.Obtener(14574) & tablaLineas & Cadenas.Obtener(2222) & tablaCabecera & Cadenas.Obtener(14603) & numFactura & Cadenas.Obtener(125562) & filtroAbono & Cadenas.Obtener(125641)
                drImpuestos = bd.ConsultaBD_DataTableReader(sqlImpuestos)
                While drImpuestos.Read()
                    cuotaImpuesto = CDbl(drImpuestos(Cadenas.Obtener(14838)))
                    ' Column 14863 decides how the base is found. When it is 0 the row total is
                    ' the base; otherwise base is total minus tax, so 121.00 and 21.00 give
                    ' 100.00.
                    If drImpuestos(Cadenas.Obtener(14863)) = 0 Then
                        baseImpuesto = CDbl(drImpuestos(Cadenas.Obtener(10968)))
                    Else
                        baseImpuesto = CDbl(drImpuestos(Cadenas.Obtener(10968)) - cuotaImpuesto)
                    End If
                    ' Credits of the default type with a negative total get a negative tax and a
                    ' recomputed base: total -121.00 and tax 21.00 give tax -21.00 and base
                    ' -100.00. For other credit types the base is minus the total plus the
                    ' positive tax, and the tax ends negative: total 121.00 and tax 21.00 give
                    ' base -100.00 and tax -21.00.
                    If LCase(tipoTabla) = Cadenas.Obtener(11540) Then
                        tipoAbonoImpuestos = CStr(IIf(IsDBNull(drImpuestos(Cadenas.Obtener(36322))), Cadenas.Obtener(36489), drImpuestos(Cadenas.Obtener(36322))))
                        If tipoAbonoImpuestos = Cadenas.Obtener(36489) Then
                            If drImpuestos(Cadenas.Obtener(10968)) < 0 Then
                                cuotaImpuesto = -Math.Abs(cuotaImpuesto)
                                If drImpuestos(Cadenas.Obtener(14863)) = 0 Then
                                    baseImpuesto = CDbl(drImpuestos(Cadenas.Obtener(10968)))
                                Else
                                    baseImpuesto = CDbl(drImpuestos(Cadenas.Obtener(10968)) - cuotaImpuesto)
                                End If
                            End If
                        Else
                            cuotaImpuesto = Math.Abs(cuotaImpuesto)
                            If drImpuestos(Cadenas.Obtener(14863)) = 0 Then
                                baseImpuesto = CDbl(-drImpuestos(Cadenas.Obtener(10968)))
                            Else
                                baseImpuesto = CDbl(-drImpuestos(Cadenas.Obtener(10968)) + cuotaImpuesto)
                            End If
                            cuotaImpuesto = Math.Abs(cuotaImpuesto)
                            cuotaImpuesto = -cuotaImpuesto
                        End If
                    End If
                    ' The base is rounded to two decimals whatever cuantos_decimales says. Rows
                    ' whose rounded base is 0, such as 0.004, are not printed.
                    baseImpuesto = CDbl(FormatNumber(baseImpuesto, 2))
                    If baseImpuesto <> 0 Then
                        ' The rate column is followed by the key-50885 text. Base and tax are
                        ' formatted with cuantos_decimales.
                        lineaImpuesto = FormatearLineaImpuesto(ancho, CStr(drImpuestos(Cadenas.Obtener(14896)) & Cadenas.Obtener(50885)), FormatNumber(baseImpuesto, cuantos_decimales), FormatNumber(cuotaImpuesto, cuantos_decimales)) & Cadenas.Obtener(50067)
                        paFil += TamCodFacturaQR
                        e.Graphics.DrawString(lineaImpuesto, ft2, Brushes.Black, paCol, paFil)
                    End If
                End While
                drImpuestos.Close()
            End If
            linea = LineaSeparadora(ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            paFil += TamCodFacturaQR
        End If

        'Pie del documento
        Dim fecha, hora As String
        Dim numFacturaAbonada As Long
        Dim observacionesServ As String
        ' Documents of the key-37925 type get a footer of fixed rows, a separator, and the current
        ' date with the time padded on the left so both reach ancho characters. All other types
        ' get the centred payment and footer texts.
        If LCase(tipoDocumento) = Cadenas.Obtener(37925) Then
            linea = Cadenas.Obtener(50067)
            linea &= Cadenas.Obtener(50067)
            linea &= Cadenas.Obtener(50067)
            linea &= Cadenas.Obtener(50888)
            linea = linea & LineaSeparadora(ancho) & Cadenas.Obtener(50067)
            fecha = DateTime.Now.ToShortDateString()
            hora = Format(DateTime.Now, Cadenas.Obtener(24171))
            ' With a 10-character date and ancho 40, the loop stops once hora is at least 30
            ' characters long.
            Do While hora.Length < ancho - fecha.Length
                hora = Cadenas.Obtener(12931) & hora
            Loop
            linea = linea & fecha & hora & Cadenas.Obtener(50067)
            paCol = 0
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            ' The whole block is drawn with one DrawString. The cursor then moves one row per part
            ' from Split on ControlChars.Cr, so later rows start below it.
            For Each parteFinal As String In linea.Split(ControlChars.Cr)
                paFil += TamCodFacturaQR
            Next
        Else
            paCol = e.PageSettings.PrintableArea.Width / 2
            ' Credits show, in bold, the invoice they credit when NumFacturaxNumAbono returns a
            ' positive number.
            If tipoDocumento = Cadenas.Obtener(11540) Then
                numFacturaAbonada = FuncionesModificacionFacturas.NumFacturaxNumAbono(bd, CLng(numFactura), False)
                If numFacturaAbonada > 0 Then
                    linea = FormatearLinea(Cadenas.Obtener(50903) & numFacturaAbonada)
                    paFil += TamCodFacturaQR
                    e.Graphics.DrawString(linea, ft2b, Brushes.Black, paCol, paFil, strFormato)
                End If
            End If
            linea = FormatearLinea(etiquetaFormaPago & textoPago)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            linea = FormatearLinea(pie1)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            linea = FormatearLinea(pie2)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            ' Observations are printed here, left-aligned, only when the sale is not of the
            ' delivery type. Delivery sales print them in their own block below.
            If tipoVentaRepa <> Cadenas.Obtener(125686) Then
                observacionesServ = Principal.ObtenerobservacionesServDomi(bd, numFactura)
                If observacionesServ.Length > 0 Then
                    observacionesServ = AjustarAncho(ancho, Cadenas.Obtener(104026) & observacionesServ)
                    linea = FormatearLinea(observacionesServ)
                    paCol = 0
                    paFil += TamCodFacturaQR
                    e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
                    For Each parteObs As String In observacionesServ.Split(ControlChars.Cr)
                        paFil += TamCodFacturaQR
                    Next
                End If
            End If
            paCol = e.PageSettings.PrintableArea.Width / 2
            ' textoPie is wrapped to ancho and drawn centred as one block, then the cursor moves
            ' one row per part.
            cadena = AjustarAncho(ancho, textoPie)
            linea = FormatearLinea(cadena)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
                For Each partePie As String In cadena.Split(ControlChars.Cr)
                    paFil += TamCodFacturaQR
                Next
            End If
        End If

        'Datos del servicio a domicilio
        Dim observacionesReparto As String
        ' Delivery sales get labelled fields, a separator, the observations, five key-104057 rows,
        ' the driver for numHojaLiquidaRepa, one key-104087 row and two padding rows.
        If tipoVentaRepa = Cadenas.Obtener(125686) Then
            linea = FormatearLinea(Cadenas.Obtener(103802))
            paCol = e.PageSettings.PrintableArea.Width / 2
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
            End If
            paCol = 0
            linea = FormatearLinea(Cadenas.Obtener(57228) & nombreCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(57247) & direccionCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(103855) & barrioCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(103870) & telefonoCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(103893) & viaCliente & Cadenas.Obtener(103910) & numeroCliente & Cadenas.Obtener(103925) & pisoCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(103944) & poblacionCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(103965) & referenciaCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(103988) & provinciaCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = FormatearLinea(Cadenas.Obtener(104011) & codPostalCliente)
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = LineaSeparadora(ancho)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = Cadenas.Obtener(104026)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            ' Observations are fetched again for this block. The wrapped text is drawn with one
            ' DrawString and a single row step.
            observacionesReparto = Principal.ObtenerobservacionesServDomi(bd, numFactura)
            If observacionesReparto.Length > 0 Then
                observacionesReparto = AjustarAncho(ancho, observacionesReparto)
                linea = observacionesReparto
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = Cadenas.Obtener(104057)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = Cadenas.Obtener(104057)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = Cadenas.Obtener(104057)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = Cadenas.Obtener(104057)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = Cadenas.Obtener(104057)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            ' numHojaLiquidaRepa is still -1 when the document row or its column was missing.
            linea = FormatearLinea(Cadenas.Obtener(104062) & Principal.ObtenerNomRepartidor(bd, numHojaLiquidaRepa))
            If linea.Length > 0 Then
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            End If
            linea = Cadenas.Obtener(104087)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = Cadenas.Obtener(12931)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            linea = Cadenas.Obtener(12931)
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        End If

        'Texto de proteccion de datos
        Dim textoProteccion As String
        ' The data-protection text is optional. It is wrapped to ancho and centred, with one row
        ' step per part.
        If MostarTextoProteccionDatos() Then
            textoProteccion = ObtenerTextoProteccionDatos()
            cadena = AjustarAncho(ancho, textoProteccion)
            linea = FormatearLinea(cadena)
            If linea.Length > 0 Then
                paCol = e.PageSettings.PrintableArea.Width / 2
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil, strFormato)
                For Each parteProteccion As String In cadena.Split(ControlChars.Cr)
                    paFil += TamCodFacturaQR
                Next
            End If
        End If

        'Lineas finales
        totalLineasFinales = lineasFinales
        ' Every pass except the last reassigns the filler text. linea is set to the filler before
        ' the loop, so the last pass, which leaves linea as it is, also prints the filler.
        linea = Cadenas.Obtener(49211)
        ' A zero or negative lineasFinales skips this loop entirely.
        For iw As Integer = 1 To totalLineasFinales
            If iw <> totalLineasFinales Then
                linea = Cadenas.Obtener(49211)
            End If
            paFil += TamCodFacturaQR
            e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
        Next

        'Espacio para la firma
        If firmaCliente.Length > 0 Then
            For iz As Integer = 1 To 8
                If iz = 8 Then
                    linea = Cadenas.Obtener(51127)
                Else
                    linea = Cadenas.Obtener(49211)
                End If
                paFil += TamCodFacturaQR
                e.Graphics.DrawString(linea, ft2, Brushes.Black, paCol, paFil)
            Next
        End If

        ' The fonts, the StringFormat and the QR image made in this call are released here. logo
        ' is a class field and is not disposed.
        ft1.Dispose()
        ft2.Dispose()
        ft1b.Dispose()
        ft2b.Dispose()
        strFormato.Dispose()
        If imagenQR IsNot Nothing Then imagenQR.Dispose()

    End Sub

End Class
