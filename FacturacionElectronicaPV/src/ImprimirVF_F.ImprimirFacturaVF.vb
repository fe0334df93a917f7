' Draws one sales document (a ticket, simplified invoice or corrective invoice) onto a single
' printed page as the handler of a PrintDocument page event, painting top to bottom with GDI+
' DrawString and DrawImage calls. A running vertical cursor, ycentro, starts at zero and is
' advanced by a per-line step before almost every draw, so the order of the blocks in the method
' is the order on paper. Data comes from a chain of reader queries on objConexion: the ticket-line
' text that feeds a QR code, company data, customer data, product lines, totals, tax breakdown and
' observations. Shared class state (NumFac, _origen, numeroLineasFactura, importeEntregado,
' importeCambio, textoFirma, the logo bitmap) decides which blocks appear and how wide each text
' line may be. The method never sets HasMorePages, so all of its output goes on one page.
Imports System.Drawing.Printing
Imports System.Text
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Event handler for PrintPage: ImpresionTicket supplies the Graphics surface and the printable
    ''' area, and the sender is not read.
    ''' </summary>
    Private Sub ImprimirFacturaVF(sender As [Object], ImpresionTicket As PrintPageEventArgs)

        ' xcentro is the x passed to each draw: half the printable width when text is centred with
        ' formatoCentro, and 0 for left-aligned rows.
        Dim xcentro As Single = 0
        Dim ycentro As Single = 0

        ' yKitLinea is the vertical step added to ycentro before each line; it is recalculated
        ' below from the header font size.
        Dim yKitLinea As Integer = 10
        Dim nombrefuente As String = "Lucida Console"
        Dim tamletraReporte As Single = 9.2
        Dim tamletraCabecera As Single = 7.2
        ' Font name and sizes come from settings getters, and each size is stored in tenths of a
        ' point; for example a detail value of 92 becomes 9.2 points and a header value of 75
        ' becomes 7.5.
        nombrefuente = getFuente
        tamletraReporte = Convert.ToSingle(getTamLetraDetalle)
        tamletraReporte = tamletraReporte / 10
        tamletraReporte = Convert.ToSingle(tamletraReporte)
        tamletraCabecera = Convert.ToSingle(getTamLetraCabecera)
        tamletraCabecera = tamletraCabecera / 10
        tamletraCabecera = Convert.ToSingle(tamletraCabecera)

        ' Four fonts are built from one family: regular and bold at the detail size, and regular
        ' and bold at the header size; all four are disposed at the end of the method.
        Dim fuentedetalle As New Font(nombrefuente, tamletraReporte)
        Dim fuenteCabecera As New Font(nombrefuente, tamletraCabecera)
        Dim fuentedetalleNegrita As New Font(nombrefuente, tamletraReporte, FontStyle.Bold)
        Dim fuenteCabeceraNegrita As New Font(nombrefuente, tamletraCabecera, FontStyle.Bold)
        ' Used only for centred draws, where the x coordinate is the centre of the text rather
        ' than its left edge.
        Dim formatoCentro As New StringFormat()
        formatoCentro.Alignment = StringAlignment.Center

        ' Line spacing follows the header size: up to 7 gives 10, above 7 up to 8 gives 12, above
        ' 8 up to 9 gives 14, and above 9 gives 15. For example 7.5 points gives a 12-unit step.
        If tamletraCabecera <= 7 Then
            yKitLinea = 10
        ElseIf tamletraCabecera > 7 And tamletraCabecera <= 8 Then
            yKitLinea = 12
        ElseIf tamletraCabecera > 8 And tamletraCabecera <= 9 Then
            yKitLinea = 14
        ElseIf tamletraCabecera > 9 Then
            yKitLinea = 15
        End If

        ' Reduces the shared character-width count by one for Lucida Console and by three for any
        ' other font, and every later truncation, wrap and alignment uses the reduced value. For
        ' example 42 becomes 41 with Lucida Console and 39 with any other font.
        If nombrefuente = "Lucida Console" Then
            numeroLineasFactura = numeroLineasFactura - 1
        Else
            numeroLineasFactura = numeroLineasFactura - 3
        End If

        Dim strCriterioLinea As String = ""
        Dim strCriterio As String = ""
        Dim textoLineas As String = ""
        ' Default query for the ticket-line text, built from the numeric document number; the
        ' branch below rebuilds it for the two invoice origins.
        Dim strCadena As String = "SELECT Factura.lineasTicket FROM Factura " & CLng(NumFac)
        Dim dr As DataTableReader

        ' For simplified and corrective invoices, the original invoice number and the credit
        ' number are looked up through FuncionesModificacionFacturas, with the boolean choosing
        ' the corrective case, and both are appended to the query.
        If Me._origen = "FacturaSimplificada" Or Me._origen = "FacturaRectificativa" Then
            Dim esFacturaRectificativa = (Me._origen = "FacturaRectificativa")
            Dim tipoFacturaInicial = FuncionesModificacionFacturas.TipoAbonoxNumAbono(Me.objConexion, NumFac, esFacturaRectificativa)
            Dim numFacturaInicial = FuncionesModificacionFacturas.NumFacturaxNumAbono(Me.objConexion, NumFac, esFacturaRectificativa)
            Dim numAbonoInicial = CLng(NumFac)
            strCadena = "SELECT Factura.lineasTicket FROM Factura " + numFacturaInicial.ToString + " AND idAbono = " + numAbonoInicial.ToString
        End If

        ' Only the first row is used; a DBNull column becomes an empty string, and the reader is
        ' closed before any drawing starts.
        dr = objConexion.ConsultaBD_DataTableReader(strCadena)

        If dr.Read Then
            textoLineas = IIf(IsDBNull(dr("lineasTicket")) = True, "", dr("lineasTicket"))
        End If
        dr.Close()
        ' The centred heading is drawn only when ticket-line text exists, and ycentro moves only
        ' in that case, so an empty value leaves the top of the page unused.
        If textoLineas.Length > 0 Then
            strCriterio = "LINEAS DE PIE DE FACTURA"
            xcentro = ImpresionTicket.PageSettings.PrintableArea.Width / 2
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
        End If

        'Imprimir QR
        '----------------------------------------------------
        Dim alturaQR As Single = 30
        ' The QR payload is the same ticket-line text read above, so the QR block is skipped
        ' exactly when the heading was skipped.
        Dim textoQR As String = textoLineas

        If textoQR.Length > 0 Then

            ' Colours are converted to ARGB integers and back: opaque white for the background and
            ' opaque black for the modules.
            Dim ColorImagen As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb
            Dim ColorQR As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb
            Dim qrEncoder = New QRCodeEncoder

            ' Byte mode with UTF-8 encoding keeps non-ASCII characters in the payload, scale 3
            ' sets the pixel size of each module, and error correction level M is used.
            qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
            qrEncoder.QRCodeScale = Integer.Parse(3)
            qrEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M
            qrEncoder.QRCodeVersion = 0
            qrEncoder.QRCodeBackgroundColor = Color.FromArgb(ColorImagen)
            qrEncoder.QRCodeForegroundColor = Color.FromArgb(ColorQR)
            ' Any exception from encoding or drawing is swallowed. The QR image, the optional
            ' label and their vertical advances are then skipped, but the rest of the page still
            ' prints.
            Try

                Dim img = qrEncoder.Encode(textoQR, UTF8Encoding.UTF8)
                ' alturaQR receives the image height, and the advance after the image below is
                ' 120 units or that height, whichever is larger.
                alturaQR = img.Height

                ' The image is drawn at a fixed x of 60 at its own pixel size, not centred; the
                ' xcentro computed here is not used by DrawImage.
                xcentro = ImpresionTicket.PageSettings.PrintableArea.Width / 2
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawImage(img, 60, ycentro, img.Width, img.Height)
                img.Dispose()

                ' The advance after the image is never less than 120 units. An 87-unit-tall image
                ' still moves the cursor 120, and a 150-unit-tall image moves it 150.
                ycentro = ycentro + Math.Max(alturaQR, 120)
                ycentro = ycentro + yKitLinea
                ' The label is added only when FuncionesComunes.VeriFactuModoOnline returns true
                ' for this connection.
                If FuncionesComunes.VeriFactuModoOnline(objConexion) Then
                    strCriterio = "FACTURA VERIFACTU"
                    xcentro = ImpresionTicket.PageSettings.PrintableArea.Width / 2
                    ycentro = ycentro + yKitLinea
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
                End If

                ycentro = ycentro + yKitLinea
            Catch ex As Exception

            End Try

        End If

        'Imprimir NOMBRE, LOGOTIPO Y DATOS de EMPRESA
        '----------------------------------------------------
        Dim drDatos As DataTableReader = objConexion.ConsultaBD_DataTableReader("")
        ' The whole company block, including the customer lookup and the document number line, is
        ' printed only when this reader returns a row.
        If drDatos.Read Then

            'LOGOTIPO
            '----------
            If Not IsNothing(bmpLogoCanvas) Then
                img_w = img_w / 15
                img_h = img_h / 15
                Dim xImagen As Single = ImpresionTicket.PageSettings.PrintableArea.Width / 2 - img_w / 2
                ImpresionTicket.Graphics.DrawImage(bmpLogoCanvas, xImagen, ycentro, img_w, img_h)
                ycentro = ycentro + (img_h + 20)
            End If

            'NOMBRE COMERCIAL
            '------------------
            xcentro = ImpresionTicket.PageSettings.PrintableArea.Width / 2
            ' Each company field is passed through textosalida after converting DBNull to an empty
            ' string, and an empty result is neither drawn nor given a line advance.
            strCriterio = textosalida(IIf(IsDBNull(drDatos("NombreComercial")) = True, "", drDatos("NombreComercial")))
            If strCriterio <> "" Then
                ' The trade name is drawn at the current cursor without a prior advance, so it
                ' sits directly under the logo gap or the QR block.
                ImpresionTicket.Graphics.DrawString(strCriterio, fuentedetalleNegrita, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'RAZON SOCIAL
            '--------------
            strCriterio = textosalida(IIf(IsDBNull(drDatos("RazonSocial")) = True, "", drDatos("RazonSocial")))
            If strCriterio <> "" Then
                ' The advance before the registered name uses the detail font size plus 10 rather
                ' than yKitLinea; with 9.2 points it moves 19.2 units.
                ycentro = ycentro + (tamletraReporte + 10)
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'LINEA DIRECCION
            '----------------
            strCriterio = textosalida(IIf(IsDBNull(drDatos("Direccion")) = True, "", drDatos("Direccion")))
            If strCriterio <> "" Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'LINEA CP
            '-----------------------
            strCriterio = textosalida(IIf(IsDBNull(drDatos("CP")) = True, "", drDatos("CP")))
            If strCriterio <> "" Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'LINEA CIUDAD
            '-----------------------
            strCriterio = textosalida(IIf(IsDBNull(drDatos("Ciudad")) = True, "", drDatos("Ciudad")))
            If strCriterio <> "" Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'LINEA CIF
            '-----------
            strCriterio = textosalida(IIf(IsDBNull(drDatos("Nif")) = True, "", drDatos("Nif")))
            If strCriterio <> "" Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'LINEA TELEFONO1
            '------------------
            strCriterio = textosalida(IIf(IsDBNull(drDatos("Telefono1")) = True, "", drDatos("Telefono1")))
            If strCriterio <> "" Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'LINEA TELEFONO2
            '------------------
            strCriterio = textosalida(IIf(IsDBNull(drDatos("Telefono2")) = True, "", drDatos("Telefono2")))
            If strCriterio <> "" Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If

            'LINEA TELEFONO3
            '------------------
            If UCase(objConexion._conexion.ConnectionString).Contains("LORRILOR") Then
                strCriterio = textosalida(IIf(IsDBNull(drDatos("Telefono3")) = True, "", drDatos("Telefono3")))
                If strCriterio <> "" Then
                    ycentro = ycentro + yKitLinea
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
                End If
            End If

            ' Default document date text built from the current time; it is replaced only when the
            ' customer query below returns a row.
            Dim fechaFacturaImp As String = Date.Now.ToString("")
            Dim textoEmpleado As String = ""
            Dim clienteNombre As String = ""
            Dim clienteDireccion As String = ""
            Dim clienteCiudad As String = ""
            Dim clienteNif As String = ""
            Dim clienteTelefono As String = ""
            Dim imprimirDatosCliente As Boolean = False
            Dim imprimirDatosClienteTicket As Boolean = False

            ' The customer and employee lookup runs only for a positive document number; zero or
            ' negative numbers keep the defaults set above.
            If CDbl(NumFac) > 0 Then
                Dim CadenaClientesVendedor As String = "" & _origen & "" & _origen & "" & _origen & "" & _origen & "" & _origen & "" & _origen & "" & _origen & "" & _origen & "" & CLng(NumFac)
                Dim drCliente As DataTableReader = objConexion.ConsultaBD_DataTableReader(CadenaClientesVendedor)
                If drCliente.Read Then
                    ' soloFechaFactura chooses between the stored date alone and the stored date
                    ' followed by the current time text.
                    If soloFechaFactura Then
                        fechaFacturaImp = Format(IIf(IsDBNull(drCliente("")), "", drCliente("")), "")
                    Else
                        fechaFacturaImp = Format(IIf(IsDBNull(drCliente("")), "", drCliente("")), "") & "" & Date.Now.ToString("")
                    End If
                    ' IIf evaluates both branches before choosing, so the column is read even when
                    ' the comparison is false.
                    textoEmpleado = IIf(drCliente("") > 0, drCliente(""), "")
                    ' The two branches read the same customer fields but set different flags. The
                    ' first leads to a two-line customer block below and the second to a four-line
                    ' block; when neither test passes, no customer data is printed.
                    If (ImprimirClienteEnFactura() Or ImprimirClienteEnTicket()) And drCliente("") = -1 Then
                        imprimirDatosClienteTicket = True
                        clienteNombre = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteDireccion = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteCiudad = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteNif = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteTelefono = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                    ElseIf drCliente("") > 0 Then
                        imprimirDatosCliente = True
                        clienteNombre = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteDireccion = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteCiudad = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteNif = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                        clienteTelefono = IIf(IsDBNull(drCliente("")), "", drCliente(""))
                    End If
                End If
            End If

            ' The document label starts from company data and is then overridden by the
            ' lower-cased origin. In one origin it also depends on the lower-cased payment method.
            Dim textoDocumento As String = IIf(IsDBNull(drDatos("")), "", drDatos(""))
            If LCase(_origen) = "" Then
                textoDocumento = ""
            ElseIf LCase(_origen) = "facturasimplificada" Then
                textoDocumento = ""
            ElseIf LCase(_origen) = "facturarectificativa" Then
                textoDocumento = ""
            ElseIf LCase(_origen) = "" Then
                If LCase(formaPago) = "" Or LCase(formaPago) = "" Then
                    textoDocumento = ""
                Else
                    textoDocumento = ""
                End If
            End If

            ' From here on most rows are left-aligned at x = 0 with no StringFormat, so their
            ' layout relies on character counts against numeroLineasFactura rather than measured
            ' widths.
            xcentro = 0
            strCriterio = textosalida(textoDocumento & NumFac) & "" & textosalida(fechaFacturaImp)
            ' A fixed 20-unit gap separates the company block from the document number and date
            ' line.
            ycentro = ycentro + 20
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            xcentro = 0
            ycentro = ycentro + yKitLinea
            strCriterio = textosalida(IIf(IsDBNull(drDatos("")), "", drDatos("")) & textoEmpleado)
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)

            If imprimirDatosCliente Then
                Dim lineaNombre As String = IIf(IsDBNull(drDatos("")), "", drDatos("")) & clienteNombre
                ' The combined prefix and value are cut to the character width. With a width of
                ' 39, a 50-character name line prints only its first 39 characters.
                If lineaNombre.Length > numeroLineasFactura Then
                    lineaNombre = lineaNombre.Substring(0, numeroLineasFactura)
                End If
                strCriterio = textosalida(lineaNombre)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)

                ' In this layout the address line joins the address and the city with their
                ' prefixes before it is cut to the character width.
                Dim lineaDireccion As String = IIf(IsDBNull(drDatos("")), "", drDatos("")) & clienteDireccion & "" & IIf(IsDBNull(drDatos("")), "", drDatos("")) & clienteCiudad
                If lineaDireccion.Length > numeroLineasFactura Then
                    lineaDireccion = lineaDireccion.Substring(0, numeroLineasFactura)
                End If
                strCriterio = textosalida(lineaDireccion)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)

                ' The NIF line is the only line in this block that is not truncated before
                ' drawing.
                Dim lineaNif As String = IIf(IsDBNull(drDatos("")), "", drDatos("")) & clienteNif
                strCriterio = textosalida(lineaNif)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)

                Dim lineaTelefono As String = IIf(IsDBNull(drDatos("")), "", drDatos("")) & clienteTelefono
                If lineaTelefono.Length > numeroLineasFactura Then
                    lineaTelefono = lineaTelefono.Substring(0, numeroLineasFactura)
                End If
                strCriterio = textosalida(lineaTelefono)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            ElseIf imprimirDatosClienteTicket Then
                Dim lineaNombre As String = IIf(IsDBNull(drDatos("")), "", drDatos("")) & clienteNombre
                If lineaNombre.Length > numeroLineasFactura Then
                    lineaNombre = lineaNombre.Substring(0, numeroLineasFactura)
                End If
                strCriterio = textosalida(lineaNombre)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)

                Dim lineaDireccion As String = IIf(IsDBNull(drDatos("")), "", drDatos("")) & clienteDireccion
                If lineaDireccion.Length > numeroLineasFactura Then
                    lineaDireccion = lineaDireccion.Substring(0, numeroLineasFactura)
                End If
                strCriterio = textosalida(lineaDireccion)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            End If
            ycentro = ycentro + yKitLinea
            ' The company reader is closed here, inside the row check.
            drDatos.Close()
        End If

        '---------------------------------------------------------------
        ' Detalle de Productos del Abono
        '---------------------------------------------------------------
        Dim tablaAbo As String = "Abonos"
        Dim tablaAboLin As String = "AbonosLineas"
        Dim tablaAboLinPer As String = "AbonosLineas_personalizacion"
        Dim impAgrupados As Boolean = False
        If _origen = "FacturaSimplificada" Then
            tablaAbo = "FacturaSimplificada"
            tablaAboLin = ""
            tablaAboLinPer = ""
            impAgrupados = True
        ElseIf _origen = "FacturaRectificativa" Then
            tablaAbo = "FacturaRectificativa"
            tablaAboLin = ""
            tablaAboLinPer = ""
            impAgrupados = True
        ElseIf _origen = "" Then
            tablaAbo = ""
            tablaAboLin = ""
            tablaAboLinPer = ""
        ElseIf _origen = "" Then
            tablaAbo = ""
            tablaAboLin = ""
            tablaAboLinPer = ""
        End If

        strCriterio = ""
        Dim depende As Boolean = False
        Dim recargoEquivalencia As Boolean = False
        Dim factRelacionada As String = ""
        Dim empresaDepende As String = ""
        Dim empresaDependeFormateada As String = ""
        Dim empresaNif As String = ""
        Dim imprimirEnLetras As Boolean = False
        Dim imprimirDesglose As Boolean = False
        Dim etiquetaTipoImpuesto As String = ""
        Dim etiquetaBase As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim textoPie4 As String = ""
        Dim numLineasAbono As Integer = 0
        Dim mostrarReferencia As Boolean = False
        Dim lineasMultiples As Boolean = False
        ' Reset on every call so the flag only reflects the configuration row read below.
        omitirCifNifEmpresa = False
        Dim modoImpresion As Integer = 2

        ' Configuration values are cast straight from the row with no DBNull check. When no row is
        ' returned, every option keeps the default set above and the column header row and its
        ' separator are not drawn.
        Dim drConfig As DataTableReader = objConexion.ConsultaBD_DataTableReader("")
        If drConfig.Read Then
            depende = drConfig("depende")
            recargoEquivalencia = drConfig("recargoEquivalencia")
            factRelacionada = drConfig("factRelacionada")
            empresaDepende = drConfig("empresaDepende")
            empresaDependeFormateada = drConfig("empresaDependeFormateada")
            empresaNif = drConfig("empresaNif")
            imprimirEnLetras = drConfig("")
            ' The company tax-ID column is dropped only when the config column equals -1 and the
            ' line width is at least 32 characters, which keeps narrow tickets in their standard
            ' layout.
            If drConfig("modoAbonoSeleccionaFactura") = -1 And numeroLineasFactura >= 32 Then
                omitirCifNifEmpresa = True
            End If
            imprimirDesglose = drConfig("")
            etiquetaTipoImpuesto = drConfig("")
            etiquetaBase = drConfig("")
            textoPie1 = drConfig("")
            textoPie3 = drConfig("")
            textoPie2 = drConfig("")
            textoPie4 = drConfig("")
            numLineasAbono = drConfig("numeroLineasAbono")
            mostrarReferencia = drConfig("")
            lineasMultiples = drConfig("")

            ' The column header row is built by the same definirLineaCiudad helper used for each
            ' product line, so the header and the lines share the same column widths and flags.
            strCriterio = definirLineaCiudad(lineasMultiples, numeroLineasFactura, drConfig(""), "" & drConfig(""), drConfig(""), drConfig(""), omitirCifNifEmpresa)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabeceraNegrita, Brushes.Black, xcentro, ycentro)
            ycentro = ycentro + yKitLinea
            strCriterio = LineaSeparadora(numeroLineasFactura)
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabeceraNegrita, Brushes.Black, xcentro, ycentro)
            drConfig.Close()
        End If

        Dim descuentoTotal As Double = 0
        Dim importeAnticipos As Double = 0
        Dim textoBase As String = ""
        Dim textoImpuestos As String = ""
        Dim textoDescuento As String = ""
        Dim textoTotal As String = ""
        Dim textoRegistro As String = ""
        Dim lineaImpuesto As String = ""
        Dim sumaBase As Double = 0
        Dim sumaImpuestos As Double = 0
        Dim impuestosIncluidos As Boolean = True
        Dim estadoFactura As String = ""

        ' Any number above -1 prints real lines and totals; -1 or below takes the else branch,
        ' which prints only a placeholder header and leaves every total text empty.
        If CDbl(NumFac) > -1 Then
            ' The advance payments and the registration text are fetched before the line query,
            ' because the totals and the footer need them later.
            importeAnticipos = ObtenerImporteAnticipos(_origen, CLng(NumFac))
            textoRegistro = ObtenerTextoRegistro(CLng(NumFac))
            Dim strLineas As String = "" & tablaAboLin & "" & tablaAboLin & "" & tablaAboLin & "" & tablaAbo & "" & tablaAboLin & "" & tablaAboLinPer & "" & tablaAbo & "" & tablaAboLinPer & "" & CLng(NumFac)
            drDatos = objConexion.ConsultaBD_DataTableReader(strLineas)
            While drDatos.Read
                Dim importeLinea As Double = CDbl(drDatos(""))
                Dim precioLinea As Double = CDbl(drDatos(""))
                Dim descripcionLinea As String = CStr(drDatos(""))
                Dim cantidadLinea As Double = CDbl(drDatos(""))
                ' impuestosIncluidos is overwritten for each row, so after the loop it holds the
                ' last line's flag, which later chooses the subtotal label.
                impuestosIncluidos = CBool(drDatos(""))
                ' The subtotal adds price times quantity for each row; for example 2.50 × 3 adds
                ' 7.5. Tax is worked out per row by ObtenerValorImpuesto from the same product and
                ' that row's rate.
                sumaBase = sumaBase + precioLinea * cantidadLinea
                sumaImpuestos = sumaImpuestos + ObtenerValorImpuesto(impuestosIncluidos, precioLinea * cantidadLinea, CDbl(drDatos("")))
                ' When references are enabled, the article reference is put before the description
                ' only if the lookup returns non-empty text.
                If mostrarReferencia Then
                    Dim referencia As String = ObtenerReferenciaArticulo(CLng(drDatos("")), CStr(drDatos("")))
                    descripcionLinea = IIf(referencia.Length > 0, referencia & "", "") & descripcionLinea
                End If
                ' Each product row is formatted to the character width, and in multi-line mode the
                ' helper may return several segments joined by carriage returns.
                strCriterio = definirLineaCiudad(lineasMultiples, numeroLineasFactura, CStr(drDatos("")), descripcionLinea, FormatNumber(precioLinea, numDecimales), FormatNumber(importeLinea, numDecimales), omitirCifNifEmpresa)
                If lineasMultiples Then
                    If strCriterio.Contains("") Then
                        ' Each carriage-return segment is cleaned with Replace and drawn on its
                        ' own line with its own advance, so one product can take several rows.
                        Dim partesLinea As String() = strCriterio.Split(ControlChars.Cr)
                        For parte As Integer = 0 To partesLinea.Length - 1
                            Dim parteLinea As String = partesLinea(parte).Replace("", "")
                            xcentro = 0
                            ycentro = ycentro + yKitLinea
                            ImpresionTicket.Graphics.DrawString(parteLinea, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                        Next
                    Else
                        xcentro = 0
                        ycentro = ycentro + yKitLinea
                        ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                    End If
                Else
                    xcentro = 0
                    ycentro = ycentro + yKitLinea
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                End If
            End While

            ' Totals come from the header table chosen by origin; total, base, tax and discount
            ' are formatted with numDecimales.
            Dim drTotales As DataTableReader = objConexion.ConsultaBD_DataTableReader("" & tablaAbo & "" & CLng(NumFac))
            If drTotales.Read Then
                textoTotal = FormatNumber(drTotales(""), numDecimales)
                textoBase = FormatNumber(drTotales("") - drTotales(""), numDecimales)
                ' For the two invoice origins, a matching status changes how the base is worked
                ' out and negates the total. A total of 25 then becomes the text "-25", which is
                ' not passed through FormatNumber again.
                If LCase(tablaAbo) = "facturasimplificada" Or LCase(tablaAbo) = "facturarectificativa" Then
                    estadoFactura = IIf(IsDBNull(drTotales("")), "", drTotales(""))
                    If estadoFactura = "" Then
                        textoBase = FormatNumber(drTotales("") - drTotales(""), numDecimales)
                        textoTotal = CStr(-CDbl(textoTotal))
                    End If
                End If
                textoImpuestos = FormatNumber(drTotales(""), numDecimales)
                ' The discount text stays empty unless the column is non-zero, and both discount
                ' blocks below depend on that.
                If drTotales("") <> 0 Then
                    textoDescuento = FormatNumber(drTotales(""), numDecimales)
                End If
            End If
        Else
            Dim textoSinLineas As String = ""
            If mostrarReferencia Then
                textoSinLineas = ""
            End If
            strCriterio = FormatearCabeceraDetalle(lineasMultiples, numeroLineasFactura, "", textoSinLineas, "", "", omitirCifNifEmpresa) & ""
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            ycentro = ycentro + yKitLinea
        End If

        strCriterio = LineaSeparadora(numeroLineasFactura)
        ycentro = ycentro + yKitLinea
        ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabeceraNegrita, Brushes.Black, xcentro, ycentro)

        ' The subtotal is printed only when a discount exists, with the label chosen by the last
        ' line's tax-included flag.
        If textoDescuento.Length > 0 Then
            xcentro = 0
            If impuestosIncluidos Then
                strCriterioLinea = FormatearTotal(FormatNumber(sumaBase, numDecimales), "")
            Else
                strCriterioLinea = FormatearTotal(FormatNumber(sumaBase, numDecimales), "")
            End If
            ' Each label and amount pair goes through FormatearTotal and is then right-aligned to
            ' the character width by alinDerecha.
            strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
        End If

        If textoDescuento.Length > 0 Then
            xcentro = 0
            strCriterioLinea = FormatearTotal(textoDescuento, "")
            strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
        End If

        ' The base and tax rows print only when recargoEquivalencia is on, labelled with
        ' etiquetaBase and factRelacionada.
        If recargoEquivalencia Then
            strCriterioLinea = FormatearTotal(textoBase, etiquetaBase)
            strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            strCriterioLinea = FormatearTotal(textoImpuestos, factRelacionada)
            strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
        End If

        ' The grand total is always printed, in the bold header font, with empresaDepende as its
        ' label.
        strCriterioLinea = FormatearTotal(textoTotal, empresaDepende)
        strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
        ycentro = ycentro + yKitLinea
        ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabeceraNegrita, Brushes.Black, xcentro, ycentro)

        If importeEntregado.Length > 0 Then
            If importeEntregado <> "" Then
                ' The amount handed over is reduced by any positive advance payment and rounded
                ' through FormatNumber before printing. For example, 50 handed over with 10 in
                ' advances prints 40.
                Dim importeEntregadoNeto As Double = CDbl(importeEntregado)
                If importeAnticipos > 0 Then
                    importeEntregadoNeto = importeEntregadoNeto - importeAnticipos
                End If
                importeEntregadoNeto = CDbl(FormatNumber(importeEntregadoNeto, numDecimales))
                strCriterioLinea = FormatearTotal(CStr(importeEntregadoNeto), empresaDependeFormateada)
                strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            End If
        End If

        If importeEntregado.Length > 0 Then
            Dim entregado As Double = CDbl(importeEntregado)
            Dim total As Double = CDbl(textoTotal)
            ' The outstanding amount is printed only when less than the total was handed over. For
            ' example, a 25.50 total with 20 handed over prints 5.5, formatted by CStr with no
            ' fixed decimals.
            If entregado < total Then
                Dim pendiente As Double = total - entregado
                strCriterioLinea = FormatearTotal(CStr(pendiente), "")
                strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            End If
        End If

        If importeAnticipos > 0 Then
            strCriterioLinea = FormatearTotal(FormatNumber(importeAnticipos, numDecimales), "")
            strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
        End If

        ' The change line is printed only when importeCambio is present, with empresaNif as its
        ' label.
        If importeCambio.Length > 0 Then
            If importeCambio <> "" Then
                strCriterioLinea = FormatearTotal(importeCambio, empresaNif)
                strCriterio = alinDerecha(strCriterioLinea, numeroLineasFactura)
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            End If
        End If

        ' The total is written out in words by EnLetras in monedaFactura after two Replace calls
        ' on the formatted amount. The result is then wrapped with AjustarTexto and left-aligned.
        If imprimirEnLetras Then
            ycentro = ycentro + yKitLinea
            Dim textoImporte As String = FormatNumber(textoTotal, numDecimales)
            textoImporte = Replace(textoImporte, "", "")
            textoImporte = Replace(textoImporte, "", "")
            strCriterioLinea = EnLetras(textoImporte, monedaFactura)
            strCriterioLinea = AjustarTexto(numeroLineasFactura, strCriterioLinea)
            strCriterio = AlinearTexto(strCriterioLinea, numeroLineasFactura, False, HorizontalAlignment.Left)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
        End If
        ycentro = ycentro + yKitLinea

        'IMPRIMIR DESGLOSE DE IMPUESTOS
        '**************************************************
        If imprimirDesglose Then
            strCriterio = FormatearLineaImpuesto(numeroLineasFactura, etiquetaTipoImpuesto, etiquetaBase, factRelacionada)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            strCriterio = LineaSeparadora(numeroLineasFactura)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            ' When the document number is exactly -1, one placeholder tax row is drawn instead of
            ' querying.
            If CDbl(NumFac) = -1 Then
                lineaImpuesto = FormatearLineaImpuesto(numeroLineasFactura, "", "", "")
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(lineaImpuesto, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            Else
                Dim strImpuestos As String = "" & tablaAboLin & "" & tablaAboLin & "" & tablaAboLin & "" & tablaAbo & "" & tablaAboLin & "" & tablaAboLinPer & "" & tablaAbo & "" & tablaAboLin & "" & tablaAboLinPer & "" & CLng(NumFac) & ""
                Dim drImpuestos As DataTableReader = objConexion.ConsultaBD_DataTableReader(strImpuestos)
                Dim cuotaImpuesto As Double
                Dim baseImpuesto As Double
                While drImpuestos.Read
                    cuotaImpuesto = CDbl(drImpuestos(""))
                    ' The base comes from one column directly when the test column is zero, and
                    ' otherwise it is a gross amount minus the tax amount.
                    If drImpuestos("") = 0 Then
                        baseImpuesto = CDbl(drImpuestos(""))
                    Else
                        baseImpuesto = CDbl(drImpuestos("") - cuotaImpuesto)
                    End If
                    ' The base is rounded away from zero, so with two decimals 0.125 becomes 0.13.
                    ' Groups whose rounded base is zero are skipped.
                    baseImpuesto = Math.Round(baseImpuesto, numDecimales, MidpointRounding.AwayFromZero)
                    If Not (baseImpuesto = 0) Then
                        lineaImpuesto = FormatearLineaImpuesto(numeroLineasFactura, drImpuestos("") & "", FormatNumber(baseImpuesto, numDecimales), FormatNumber(cuotaImpuesto, numDecimales))
                        ycentro = ycentro + yKitLinea
                        ImpresionTicket.Graphics.DrawString(lineaImpuesto, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                    End If
                End While
            End If
            strCriterio = LineaSeparadora(numeroLineasFactura)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            ycentro = ycentro + yKitLinea
        End If

        strCriterio &= ""
        ' For this origin the footer is built as one string, with a separator and then the date
        ' and time. The time is left-padded until the two together fill the width; with a width of
        ' 40 and a 10-character date, the time is padded to 30 characters.
        If LCase(_origen) = "" Then
            strCriterio &= ""
            strCriterio &= ""
            strCriterio &= ""
            strCriterio &= ""
            strCriterio = strCriterio & LineaSeparadora(numeroLineasFactura) & ""
            Dim fechaHoy As String = Date.Now.ToShortDateString()
            Dim horaHoy As String = Format(Date.Now, "")
            While horaHoy.Length < numeroLineasFactura - fechaHoy.Length
                horaHoy = "" & horaHoy
            End While
            strCriterio = strCriterio & fechaHoy & horaHoy & ""
        Else
            xcentro = ImpresionTicket.PageSettings.PrintableArea.Width / 2
            ' For simplified invoices, the original invoice number is looked up with the
            ' non-corrective flag and printed in bold only when it is positive.
            If _origen = "FacturaSimplificada" Then
                Dim numFacturaOriginal As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(objConexion, CLng(NumFac), False)
                If numFacturaOriginal > 0 Then
                    strCriterio = textosalida("" & CStr(numFacturaOriginal))
                    ycentro = ycentro + yKitLinea
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabeceraNegrita, Brushes.Black, xcentro, ycentro, formatoCentro)
                End If
            End If
            ' Corrective invoices use the same lookup with the corrective flag set, again printed
            ' only for a positive number.
            If _origen = "FacturaRectificativa" Then
                Dim numFacturaRectificada As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(objConexion, CLng(NumFac), True)
                If numFacturaRectificada > 0 Then
                    strCriterio = textosalida("" & CStr(numFacturaRectificada))
                    ycentro = ycentro + yKitLinea
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabeceraNegrita, Brushes.Black, xcentro, ycentro, formatoCentro)
                End If
            End If
            ' The first footer text and the registration text are always drawn, even when both are
            ' empty; the second and third footer texts are drawn only when non-empty.
            strCriterio = textosalida(textoPie1 & textoRegistro)
            ycentro = ycentro + yKitLinea
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            strCriterio = textosalida(textoPie2)
            If strCriterio.Length > 0 Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If
            strCriterio = textosalida(textoPie3)
            If strCriterio.Length > 0 Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
            End If
            ' The fourth footer text is wrapped and drawn as one multi-line string. The cursor is
            ' then moved once per carriage-return segment, so three wrapped lines move it four
            ' steps including the first.
            strCriterioLinea = AjustarTexto(numeroLineasFactura, textoPie4)
            strCriterio = textosalida(strCriterioLinea)
            If strCriterio.Length > 0 Then
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro, formatoCentro)
                Dim lineasPie As String() = strCriterioLinea.Split(ControlChars.Cr)
                For Each lineaPie As String In lineasPie
                    ycentro = ycentro + yKitLinea
                Next
            End If
            strCriterio = ""
            xcentro = 0
            Dim strObservaciones As String = "" & CLng(NumFac)
            Dim drObservaciones As DataTableReader = objConexion.ConsultaBD_DataTableReader(strObservaciones)
            If drObservaciones.Read Then
                strCriterioLinea = IIf(IsDBNull(drObservaciones("")), "", drObservaciones(""))
                If strCriterioLinea.Length > 0 Then
                    strCriterio = ""
                    xcentro = 0
                    ycentro = ycentro + yKitLinea
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                    ' Long observations are cut into fixed-width slices with Mid. A 95-character
                    ' text at a width of 40 prints slices starting at positions 1, 41 and 81,
                    ' which are 40, 40 and 15 characters long.
                    If strCriterioLinea.Length > numeroLineasFactura Then
                        For posicion As Integer = 1 To strCriterioLinea.Length Step numeroLineasFactura
                            strCriterio = Mid(strCriterioLinea, posicion, numeroLineasFactura)
                            xcentro = 0
                            ycentro = ycentro + yKitLinea
                            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                        Next
                    Else
                        strCriterio = strCriterioLinea
                        xcentro = 0
                        ycentro = ycentro + yKitLinea
                        ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                    End If
                    ' Two more rows are drawn after the observations, each with its own advance.
                    strCriterio = ""
                    ycentro = ycentro + yKitLinea
                    xcentro = 0
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                    ycentro = ycentro + yKitLinea
                    xcentro = 0
                    ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
                End If
            End If
        End If

        ' The data-protection text uses a 6-point font and wraps at ten characters more than the
        ' normal width. It is drawn centred as one string, with the cursor advanced once per
        ' wrapped segment in the same way as the fourth footer text.
        If MostarTextoProteccionDatos() Then
            Dim fuenteProteccion As New Font(nombrefuente, 6)
            Dim textoProteccion As String = ObtenerTextoProteccionDatos()
            strCriterioLinea = AjustarTexto(numeroLineasFactura + 10, textoProteccion)
            strCriterio = textosalida(strCriterioLinea)
            If strCriterio.Length > 0 Then
                xcentro = ImpresionTicket.PageSettings.PrintableArea.Width / 2
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteProteccion, Brushes.Black, xcentro, ycentro, formatoCentro)
                Dim lineasProteccion As String() = strCriterioLinea.Split(ControlChars.Cr)
                For Each lineaProteccion As String In lineasProteccion
                    ycentro = ycentro + yKitLinea
                Next
            End If
            fuenteProteccion.Dispose()
        End If

        ' The configured number of trailing rows is printed, and the last one can differ from the
        ' rest; a count of zero prints none.
        Dim numLineasFinal As Integer = numLineasAbono
        For linea As Integer = 1 To numLineasFinal
            ycentro = ycentro + yKitLinea
            If linea = numLineasFinal Then
                strCriterio = ""
            Else
                strCriterio = ""
            End If
            xcentro = 0
            ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
        Next

        ' When a signature text exists, eight rows are printed and the sixth can differ from the
        ' others.
        If textoFirma.Length > 0 Then
            For lineaFirma As Integer = 1 To 8
                If lineaFirma = 6 Then
                    strCriterio = ""
                Else
                    strCriterio = ""
                End If
                ycentro = ycentro + yKitLinea
                ImpresionTicket.Graphics.DrawString(strCriterio, fuenteCabecera, Brushes.Black, xcentro, ycentro)
            Next
        End If

        ' Only the four fonts are disposed here; the protection font was already disposed in its
        ' own block.
        fuentedetalle.Dispose()
        fuenteCabecera.Dispose()
        fuentedetalleNegrita.Dispose()
        fuenteCabeceraNegrita.Dispose()

    End Sub

End Class
