' Draws one sale document (invoice, simplified invoice, delivery note, quote or proforma) onto the
' printer graphics in a single PrintPage pass, working from top to bottom with a running vertical
' position. Company header texts and layout switches come from the empresas row with Id 1. The
' document row and its lines come from the tables chosen by tipoDocumento, looked up by Numerador,
' while cash, change and other values come from fields of the class. Sections print in a fixed
' order: header, document title and rectification data, column header, item lines, totals and
' payment, VAT breakdown, footer or signature block, then optional privacy text, QR code, receipt
' banner and trailing rows. A Numerador of -1 prints an empty template with placeholder columns
' instead of stored lines.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Text
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Handles the PrintPage event. Every section is drawn with DrawString or DrawImage at
    ''' (PosicionX, PosicionY), and PosicionY only grows, so each section must advance it before
    ''' drawing. HasMorePages is never set, so everything lands on one page and the printed height
    ''' depends on how much content each section adds.
    ''' </summary>
    Private Sub imprimir_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim PosicionY As Single = 0
        Dim PosicionX As Single = 0
        ' Vertical step in page units between printed rows. It is recomputed from the detail font
        ' size below, and almost every row advances PosicionY by this amount.
        Dim saltoFila As Integer = 10
        Dim cadenaFuente As String = "Lucida Console"
        Dim tamañoFuenteTitulo As Single = 9.2
        Dim tamañoFuenteDetalle As Single = 7.2

        ' The configured font name replaces the default. The exact name is compared later to
        ' decide how much to shrink the per-line character budget.
        cadenaFuente = ObtenerCadenaFuente()

        ' The stored size is read as tenths of a point and divided by ten, so a stored 92 becomes
        ' a 9.2 point title font.
        tamañoFuenteTitulo = Convert.ToSingle(ObtenerTamañoFuenteTitulo())
        tamañoFuenteTitulo = tamañoFuenteTitulo / 10
        tamañoFuenteTitulo = Convert.ToSingle(tamañoFuenteTitulo)

        ' Same scaling for the detail font: a stored 72 gives 7.2 points. That value also selects
        ' the row step below.
        tamañoFuenteDetalle = Convert.ToSingle(ObtenerTamañoFuenteDetalles())
        tamañoFuenteDetalle = tamañoFuenteDetalle / 10
        tamañoFuenteDetalle = Convert.ToSingle(tamañoFuenteDetalle)

        ' Regular and bold variants of the title and detail fonts. All four, together with pf, are
        ' disposed at the end of the method.
        Dim fuente As New Drawing.Font(cadenaFuente, tamañoFuenteTitulo)
        Dim fuenteDetalle As New Drawing.Font(cadenaFuente, tamañoFuenteDetalle)

        Dim fuenteNegrita As New Drawing.Font(cadenaFuente, tamañoFuenteTitulo, FontStyle.Bold)
        Dim fuenteNegritaDetalle As New Drawing.Font(cadenaFuente, tamañoFuenteDetalle, FontStyle.Bold)

        ' Centres text on the X passed to DrawString. It is used together with PosicionX set to
        ' half the printable width.
        Dim pf As New Drawing.StringFormat
        pf.Alignment = StringAlignment.Center

        ' Maps the detail size to a row step so that larger fonts get more spacing. Up to 7 points
        ' gives 10, up to 8 gives 12, up to 9 gives 14, and anything above 9 gives 15. For
        ' example, 7.2 points falls in the second band and gives 12.
        If tamañoFuenteDetalle <= 7 Then
            saltoFila = 10
        ElseIf tamañoFuenteDetalle > 7 And tamañoFuenteDetalle <= 8 Then
            saltoFila = 12
        ElseIf tamañoFuenteDetalle > 8 And tamañoFuenteDetalle <= 9 Then
            saltoFila = 14
        ElseIf tamañoFuenteDetalle > 9 Then
            saltoFila = 15
        End If

        ' Narrows the character budget used for truncation, wrapping, alignment and separator
        ' width: by one character for Lucida Console and by three for any other font.
        If cadenaFuente = "Lucida Console" Then
            limiteCaracteresPorLineaProducto -= 1
        Else
            limiteCaracteresPorLineaProducto -= 3
        End If


        'Informacion Cabecera

        Dim strCadena As String = ""
        Dim strCadena2 As String = ""

        Dim DataRetorno As System.Data.DataTableReader
        ' Company row with Id 1. Every header field and the configurable labels are read from it.
        DataRetorno = conexionBD.ConsultaBD_DataTableReader("SELECT * FROM empresas WHERE Id=1")
        ' Without a company row, the logo, the header lines, the document title and the
        ' rectification block are all skipped, and PosicionY stays at 0 for the column header.
        If DataRetorno.Read Then
            'Imprimir Logo
            If Not IsNothing(logoEmpresa) Then

                logoAltoDestino = logoAltoDestino / 15
                logoAnchoDestino = logoAnchoDestino / 15
                Dim posicion As Single
                ' Centres the logo on the printable width, using logoAltoDestino as the drawn
                ' width and logoAnchoDestino as the drawn height. The header text then starts 20
                ' units below the logo's drawn height.
                posicion = e.PageSettings.PrintableArea.Width / 2 - logoAltoDestino / 2
                e.Graphics.DrawImage(logoEmpresa, posicion, 0, logoAltoDestino, logoAnchoDestino)
                PosicionY = logoAnchoDestino + 20
            End If

            'Nombre Fiscal
            PosicionX = e.PageSettings.PrintableArea.Width / 2
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("NomFiscal")), "", DataRetorno("NomFiscal")))
            If strCadena2 <> "" Then
                ' The first line is drawn at the current Y without advancing. With no logo it sits
                ' at the very top.
                e.Graphics.DrawString(strCadena2, fuenteNegrita, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'RazonSocial
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("RazonSocial")), "", DataRetorno("RazonSocial")))
            If strCadena2 <> "" Then
                ' The step after the name depends on the title size rather than the row step: a
                ' 9.2 point title moves down 19.2 units.
                PosicionY += tamañoFuenteTitulo + 10.0

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'Direccion
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("Direccion")), "", DataRetorno("Direccion")))
            If strCadena2 <> "" Then
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'CP y Localidad
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("CPL")), "", DataRetorno("CPL")))
            If strCadena2 <> "" Then
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'Telefono empresa
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("Telefono")), "", DataRetorno("Telefono")))
            If strCadena2 <> "" Then
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'Cif empresa
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("Cif")), "", DataRetorno("Cif")))
            If strCadena2 <> "" Then
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'Email empresa
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("Email")), "", DataRetorno("Email")))
            If strCadena2 <> "" Then
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'Web empresa
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("Web")), "", DataRetorno("Web")))
            If strCadena2 <> "" Then
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            ' These defaults remain when Numerador is 0 or less, or when the document row is not
            ' found. TAS is always appended to the rectification text line further down, so its
            ' default can also print.
            Dim fechaHora As String = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
            Dim TAS As String = "BORRADO"
            Dim TAE As String = "BORRADO"
            Dim Anuladas As String = "BORRADO"
            Dim NAnuladas As String = "BORRADO"
            Dim valorRectificado As String = "BORRADO"
            Dim motivoRectificacion As String = "BORRADO"
            Dim esRectificativaTicket As Boolean = False
            Dim esRectificativaFactura As Boolean = False
            ' Only positive document numbers are looked up here, while the item lines below are
            ' read for any number above -1.
            If Numerador > 0 Then
                ' Reads the date and the rectification fields from the row with this Id, in the
                ' table named by tipoDocumento itself.
                Dim sqlRectificativa As String = "SELECT " & tipoDocumento & ".FechaHora, " & tipoDocumento & ".IdRectificada, " & tipoDocumento & ".NumeroRectificada, " & tipoDocumento & ".RectificaTicket, " & tipoDocumento & ".TAE, " & tipoDocumento & ".FacturaS, " & tipoDocumento & ".serie, " & tipoDocumento & ".valor, Asunto FROM " & tipoDocumento & " WHERE Id=" & CLng(Numerador)
                Dim DataRectificativa As System.Data.DataTableReader = conexionBD.ConsultaBD_DataTableReader(sqlRectificativa)

                If DataRectificativa.Read = True Then
                    ' When numerador_habilitado is set, only the stored date is printed. Otherwise
                    ' the stored date is followed by the current clock time.
                    If numerador_habilitado Then
                        fechaHora = Format(IIf(IsDBNull(DataRectificativa.Item("FechaHora")), "", DataRectificativa.Item("FechaHora")), "dd/MM/yyyy")
                    Else
                        fechaHora = Format(IIf(IsDBNull(DataRectificativa.Item("FechaHora")), "", DataRectificativa.Item("FechaHora")), "dd/MM/yyyy") & " " & DateTime.Now.ToString("HH:mm:ss")
                    End If

                    ' TAS holds the number of the rectified document when IdRectificada is
                    ' positive, and is empty otherwise.
                    TAS = IIf(DataRectificativa("IdRectificada") > 0, DataRectificativa("NumeroRectificada"), "")
                    ' The invoice variant needs the document to be a rectifying or simplified
                    ' invoice and RectificaTicket to be exactly -1. Any positive RectificaTicket
                    ' chooses the ticket variant instead. Both variants load the same five fields
                    ' and differ only in how many lines they print.
                    If (EsFacturaRectificativa() Or EsFacturaSimplificada()) And DataRectificativa("RectificaTicket") = -1 Then
                        esRectificativaFactura = True
                        TAE = IIf(IsDBNull(DataRectificativa("TAE")), "", DataRectificativa("TAE"))
                        Anuladas = IIf(IsDBNull(DataRectificativa("FacturaS")), "", DataRectificativa("FacturaS"))
                        NAnuladas = IIf(IsDBNull(DataRectificativa("serie")), "", DataRectificativa("serie"))
                        valorRectificado = IIf(IsDBNull(DataRectificativa("valor")), "", DataRectificativa("valor"))
                        motivoRectificacion = IIf(IsDBNull(DataRectificativa("Asunto")), "", DataRectificativa("Asunto"))
                    ElseIf DataRectificativa("RectificaTicket") > 0 Then
                        esRectificativaTicket = True
                        TAE = IIf(IsDBNull(DataRectificativa("TAE")), "", DataRectificativa("TAE"))
                        Anuladas = IIf(IsDBNull(DataRectificativa("FacturaS")), "", DataRectificativa("FacturaS"))
                        NAnuladas = IIf(IsDBNull(DataRectificativa("serie")), "", DataRectificativa("serie"))
                        valorRectificado = IIf(IsDBNull(DataRectificativa("valor")), "", DataRectificativa("valor"))
                        motivoRectificacion = IIf(IsDBNull(DataRectificativa("Asunto")), "", DataRectificativa("Asunto"))
                    End If
                End If
            End If

            ' The heading defaults to the company's TextoFactura. It is replaced by fixed headings
            ' for delivery notes, tickets and quotes, with the comparison done in lower case. A
            ' quote is shown as a proforma when tipoPresupuesto is "proforma" or "factura
            ' proforma".
            Dim textoTipoDocumento As String = IIf(IsDBNull(DataRetorno("TextoFactura")), "", DataRetorno("TextoFactura"))
            If LCase(tipoDocumento) = "albaranes" Then
                textoTipoDocumento = "ALBARAN Nº: "
            ElseIf LCase(tipoDocumento) = "tickets" Then
                textoTipoDocumento = "FACTURA SIMPLIFICADA Nº: "
            ElseIf LCase(tipoDocumento) = "presupuestos" Then
                If LCase(tipoPresupuesto) = "proforma" Or LCase(tipoPresupuesto) = "factura proforma" Then
                    textoTipoDocumento = "FACTURA PROFORMA Nº: "
                Else
                    textoTipoDocumento = "PRESUPUESTO Nº: "
                End If
            End If

            ' From here on, rows are left-aligned at X 0, except for the centred footer sections.
            PosicionX = 0
            ' Heading, document number and date share one row, drawn 20 units below the last
            ' header line.
            strCadena2 = ObtenerCadena(textoTipoDocumento & Numerador) & " " & ObtenerCadena(fechaHora)
            PosicionY += 20
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            PosicionX = 0

            PosicionY += saltoFila

            ' This row is printed for every document, not only for rectifications. It is the
            ' company's rectification text followed by TAS.
            strCadena2 = ObtenerCadena(IIf(IsDBNull(DataRetorno("TextoRectificativa")), "", DataRetorno("TextoRectificativa")) & TAS)

            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

            ' A rectified ticket prints four rows: the rectified invoices, the series plus date
            ' text, the value and the reason. A rectified invoice prints only the first two rows,
            ' and its series row omits the date text. Every row except the value row is cut to the
            ' character budget.
            If esRectificativaTicket Then
                'Informamos las facturas
                strCadena = IIf(IsDBNull(DataRetorno("TextoFacturaRectificada")), "", DataRetorno("TextoFacturaRectificada")) & TAE
                ' Truncates to the budget. With a budget of 31, a 40-character line keeps its
                ' first 31 characters.
                If strCadena.Length > limiteCaracteresPorLineaProducto Then
                    strCadena = strCadena.Substring(0, limiteCaracteresPorLineaProducto)
                End If
                strCadena2 = ObtenerCadena(strCadena)
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

                'Informamos las series
                strCadena = IIf(IsDBNull(DataRetorno("TextoSerieRectificada")), "", DataRetorno("TextoSerieRectificada")) & Anuladas & " " & IIf(IsDBNull(DataRetorno("TextoFechaRectificada")), "", DataRetorno("TextoFechaRectificada")) & NAnuladas
                If strCadena.Length > limiteCaracteresPorLineaProducto Then
                    strCadena = strCadena.Substring(0, limiteCaracteresPorLineaProducto)
                End If
                strCadena2 = ObtenerCadena(strCadena)
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

                'Informamos el valor
                strCadena = IIf(IsDBNull(DataRetorno("TextoValorRectificado")), "", DataRetorno("TextoValorRectificado")) & valorRectificado
                strCadena2 = ObtenerCadena(strCadena)
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

                'Informamos el asunto
                strCadena = IIf(IsDBNull(DataRetorno("TextoMotivoRectificacion")), "", DataRetorno("TextoMotivoRectificacion")) & motivoRectificacion
                If strCadena.Length > limiteCaracteresPorLineaProducto Then
                    strCadena = strCadena.Substring(0, limiteCaracteresPorLineaProducto)
                End If
                strCadena2 = ObtenerCadena(strCadena)
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            ElseIf esRectificativaFactura Then
                'Informamos las facturas
                strCadena = IIf(IsDBNull(DataRetorno("TextoFacturaRectificada")), "", DataRetorno("TextoFacturaRectificada")) & TAE
                If strCadena.Length > limiteCaracteresPorLineaProducto Then
                    strCadena = strCadena.Substring(0, limiteCaracteresPorLineaProducto)
                End If
                strCadena2 = ObtenerCadena(strCadena)
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

                'Informamos las series
                strCadena = IIf(IsDBNull(DataRetorno("TextoSerieRectificada")), "", DataRetorno("TextoSerieRectificada")) & Anuladas
                If strCadena.Length > limiteCaracteresPorLineaProducto Then
                    strCadena = strCadena.Substring(0, limiteCaracteresPorLineaProducto)
                End If
                strCadena2 = ObtenerCadena(strCadena)
                PosicionY += saltoFila

                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

            End If
            ' Leaves one blank row between the header block and the column header.
            PosicionY += saltoFila
            DataRetorno.Close()
        End If

        ' Picks the document table, its detail table and the foreign key column of the lines. The
        ' comparison is case-sensitive: any tipoDocumento other than the three exact values uses
        ' the facturas tables.
        Dim tablaDocumento As String = "facturas"
        Dim tablaDetalle As String = "facturasdetalle"
        Dim campoIdDocumento As String = "IdFactura"
        If tipoDocumento = "tickets" Then
            tablaDocumento = "tickets"
            tablaDetalle = "ticketsdetalle"
            campoIdDocumento = "IdTicket"
        ElseIf tipoDocumento = "albaranes" Then
            tablaDocumento = "albaranes"
            tablaDetalle = "albaranesdetalle"
            campoIdDocumento = "IdDocumento"
        ElseIf tipoDocumento = "presupuestos" Then
            tablaDocumento = "presupuestos"
            tablaDetalle = "presupuestosdetalle"
            campoIdDocumento = "IdDocumento"
        End If

        strCadena2 = " "

        Dim mostrarSoloNombreComercial As Boolean = False
        Dim mostrarDatosIvaDetallado As Boolean = False
        Dim textoCuotaIva As String = ""
        Dim textoTotal As String = ""
        Dim textoEntregado As String = ""
        Dim textoCambio As String = ""
        Dim mostrarImporteEnLetras As Boolean = False
        Dim detalleIvaTicketAlbaran As Boolean = False
        Dim textoTipoIva As String = ""
        Dim textoBaseImponible As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim DatosRepartidor As String = ""
        Dim NumLineas As Integer = 0
        Dim mostrarCodigoSubArticulo As Boolean = False
        Dim mostrarUNDDESTodasLineas As Boolean = False
        formatoAncho = False

        ' Reads the same company row again, this time for the layout switches and labels used in
        ' the rest of the page.
        Dim DataRetorno2 As System.Data.DataTableReader = conexionBD.ConsultaBD_DataTableReader("SELECT * FROM empresas WHERE Id=1")
        If DataRetorno2.Read Then
            mostrarSoloNombreComercial = CBool(DataRetorno2("mostrarSoloNombreComercial"))
            mostrarDatosIvaDetallado = CBool(DataRetorno2("mostrarDatosIvaDetallado"))
            textoCuotaIva = CStr(DataRetorno2("textoCuotaIva"))
            textoTotal = CStr(DataRetorno2("textoTotal"))
            textoEntregado = CStr(DataRetorno2("textoEntregado"))
            textoCambio = CStr(DataRetorno2("textoCambio"))
            mostrarImporteEnLetras = CBool(DataRetorno2("mostrarImporteEnLetras"))
            ' Wide format needs both the company flag equal to -1 and a character budget of at
            ' least 32 after the narrowing above.
            If DataRetorno2("formatoAncho") = -1 And limiteCaracteresPorLineaProducto >= 32 Then
                formatoAncho = True
            End If
            detalleIvaTicketAlbaran = CBool(DataRetorno2("detalleIvaTicketAlbaran"))
            textoTipoIva = CStr(DataRetorno2("textoTipoIva"))
            textoBaseImponible = CStr(DataRetorno2("textoBaseImponible"))
            textoPie1 = CStr(DataRetorno2("textoPie1"))
            textoPie3 = CStr(DataRetorno2("textoPie3"))
            textoPie2 = CStr(DataRetorno2("textoPie2"))
            DatosRepartidor = CStr(DataRetorno2("DatosRepartidor"))
            NumLineas = CInt(DataRetorno2("NumLineas"))
            mostrarCodigoSubArticulo = CBool(DataRetorno2("mostrarCodigoSubArticulo"))
            mostrarUNDDESTodasLineas = CBool(DataRetorno2("mostrarUNDDESTodasLineas"))

            ' The column header is built from the company's column labels with the same formatter
            ' as the item lines, so headers and values line up. It is drawn in bold.
            strCadena2 = FormatearLineaDetalle(mostrarUNDDESTodasLineas, limiteCaracteresPorLineaProducto, CStr(DataRetorno2("TextoUnidades")), " " & DataRetorno2("Descripcion"), CStr(DataRetorno2("TextoPrecio")), CStr(DataRetorno2("Total")), formatoAncho)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteNegritaDetalle, Brushes.Black, PosicionX, PosicionY)

            PosicionY += saltoFila
            strCadena2 = obtenerCadenaLineaHorizontal(limiteCaracteresPorLineaProducto)
            e.Graphics.DrawString(strCadena2, fuenteNegritaDetalle, Brushes.Black, PosicionX, PosicionY)
            DataRetorno2.Close()
        End If

        'Lineas

        Dim diferencia As Double = 0.0
        Dim totalBase As String = "0,00"
        Dim totalIva As String = "0,00"
        Dim totalDescuento As String = ""
        Dim totalDocumento As String = "0,00"
        Dim codigoVerificacion As String = ""
        Dim lineaIva As String = ""
        Dim sumaTotalBruto As Double = 0.0
        Dim TotCuota As Double = 0.0
        Dim aplicaIvaProducto As Boolean = True

        ' Any number above -1, including 0, reads stored lines. A value of -1 drops to the
        ' template branch.
        If Numerador > -1 Then
            ' The pending amount is read before the lines. It later reduces the cash shown as
            ' handed over and, when positive, prints its own amount to pay.
            diferencia = ObtenerDiferencia(tipoDocumento, CLng(Numerador))
            codigoVerificacion = ObtenerCodigoVerificacion(CLng(Numerador))
            ' The join limits the detail rows to those whose foreign key equals Numerador.
            Dim sqlLineas As String = "SELECT " & tablaDetalle & ".*, " & tablaDetalle & ".Id AS IdLinea FROM " & tablaDetalle & " INNER JOIN " & tablaDocumento & " ON " & tablaDetalle & "." & campoIdDocumento & " = " & tablaDocumento & ".Id WHERE " & campoIdDocumento & " = " & CLng(Numerador)

            DataRetorno = conexionBD.ConsultaBD_DataTableReader(sqlLineas)

            While DataRetorno.Read
                Dim importeLinea As Double = CDbl(DataRetorno("Importe"))
                Dim precio As Double = CDbl(DataRetorno("PrecioUnitario"))
                Dim descripcion As String = CStr(DataRetorno("Descripcion"))
                Dim cantidad As Double = CDbl(DataRetorno("Cantidad"))
                ' aplicaIvaProducto is overwritten on each line, so after the loop it holds the
                ' flag of the last line read. The ticket totals branch below checks that flag.
                aplicaIvaProducto = CBool(DataRetorno("AplicarIva"))

                ' Gross amount summed as price times quantity for each line. For example, 3 units
                ' at 2.50 add 7.50. It prints only when the document has a discount.
                sumaTotalBruto += precio * cantidad
                TotCuota += ObtenerValorImpuesto(aplicaIvaProducto, precio * cantidad, CDbl(DataRetorno("TipoIva")))

                ' When enabled, the sub-article code and a space are put in front of the
                ' description. An empty code leaves the description unchanged.
                If mostrarCodigoSubArticulo Then
                    Dim codigoSubArticuloCorrecto As String = CodigoSubArticulo(CLng(DataRetorno("IdArticulo")), CStr(DataRetorno("IdArticuloSub")))
                    descripcion = IIf(codigoSubArticuloCorrecto.Length > 0, codigoSubArticuloCorrecto & " ", "") & descripcion
                End If

                ' Price and amount are formatted with numdecimales places before they are laid out
                ' in columns.
                strCadena2 = FormatearLineaDetalle(mostrarUNDDESTodasLineas, limiteCaracteresPorLineaProducto, CStr(DataRetorno("Cantidad")), descripcion, FormatNumber(precio, numdecimales, , , ), FormatNumber(importeLinea, numdecimales, , , ), formatoAncho)
                ' In this mode the formatter can return several rows joined by CRLF. Each piece is
                ' drawn on its own row.
                If mostrarUNDDESTodasLineas Then
                    If strCadena2.Contains(vbCrLf) Then
                        ' Split receives vbCrLf narrowed to its first character, so every piece
                        ' after the first still begins with a line feed. The Replace below removes
                        ' it.
                        Dim arrayPartesCadena As String() = strCadena2.Split(vbCrLf)
                        For f As Integer = 0 To arrayPartesCadena.Length - 1
                            Dim linea2 As String = arrayPartesCadena(f).Replace(vbLf, "")
                            PosicionX = 0
                            PosicionY += saltoFila
                            e.Graphics.DrawString(linea2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                        Next
                    Else
                        PosicionX = 0
                        PosicionY += saltoFila
                        e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                    End If
                Else
                    PosicionX = 0
                    PosicionY += saltoFila
                    e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                End If
            End While

            ' Totals come from the document row rather than from the lines. The base is Total
            ' minus TotalIva.
            Dim DataTotales As System.Data.DataTableReader = conexionBD.ConsultaBD_DataTableReader("SELECT * FROM " & tablaDocumento & " WHERE Id=" & CLng(Numerador))
            If DataTotales.Read Then
                totalDocumento = FormatNumber(DataTotales("Total"), numdecimales, , , )
                totalBase = FormatNumber(DataTotales("Total") - DataTotales("TotalIva"), numdecimales, , , )
                ' For tickets the printed total is the stored Total with its sign flipped,
                ' whichever value the last line's VAT flag holds.
                If LCase(tablaDocumento) = "tickets" Then
                    If aplicaIvaProducto Then
                        totalBase = FormatNumber(DataTotales("Total") - DataTotales("TotalIva"), numdecimales, , , )
                        totalDocumento = CStr(-CDbl(totalDocumento))
                    Else
                        totalDocumento = CStr(-CDbl(totalDocumento))
                    End If
                End If
                totalIva = FormatNumber(DataTotales("TotalIva"), numdecimales, , , )
                ' A non-zero discount fills totalDescuento, which turns on both the gross and
                ' discount rows below.
                If DataTotales("Descuento") <> 0 Then
                    totalDescuento = FormatNumber(DataTotales("Descuento"), numdecimales, , , )
                End If
            End If
        Else
            ' Template mode prints one placeholder row with fixed column labels and a zero amount,
            ' followed by an extra blank step.
            Dim textoDescripcion As String = "DESCRIPCION"
            If mostrarCodigoSubArticulo Then
                textoDescripcion = "CODIGO DESCRIPCION"
            End If
            strCadena2 = FormatearLineaVacia(mostrarUNDDESTodasLineas, limiteCaracteresPorLineaProducto, "U.", textoDescripcion, "PREC.", "0,00", formatoAncho) & vbCrLf
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            PosicionY += saltoFila
        End If

        strCadena2 = obtenerCadenaLineaHorizontal(limiteCaracteresPorLineaProducto)
        PosicionY += saltoFila
        e.Graphics.DrawString(strCadena2, fuenteNegritaDetalle, Brushes.Black, PosicionX, PosicionY)

        'Totales

        If totalDescuento.Length > 0 Then
            PosicionX = 0
            If aplicaIvaProducto Then
                strCadena = ComponerLineaTotal(FormatNumber(sumaTotalBruto, numdecimales, , , ), " TOTAL BRUTO")
            Else
                strCadena = ComponerLineaTotal(FormatNumber(sumaTotalBruto, numdecimales, , , ), " TOTAL BRUTO")
            End If
            strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
        End If

        If totalDescuento.Length > 0 Then
            PosicionX = 0
            strCadena = ComponerLineaTotal(totalDescuento, " DESCUENTO")
            strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
        End If

        ' Base and VAT rows print only when the company asks for detailed VAT data, using its own
        ' labels.
        If mostrarDatosIvaDetallado Then
            strCadena = ComponerLineaTotal(totalBase, textoBaseImponible)
            strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

            strCadena = ComponerLineaTotal(totalIva, textoCuotaIva)
            strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
        End If

        ' The document total always prints, in bold.
        strCadena = ComponerLineaTotal(totalDocumento, textoTotal)
        strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
        PosicionY += saltoFila
        e.Graphics.DrawString(strCadena2, fuenteNegritaDetalle, Brushes.Black, PosicionX, PosicionY)

        ' The cash handed over is reduced by a positive pending amount before printing. For
        ' example, 50 handed over with 10 pending shows 40. A value of "0.00" suppresses the row.
        If importeEfectivo.Length > 0 Then
            If importeEfectivo <> "0.00" Then
                Dim cantidadEfectivo As Double = CDbl(importeEfectivo)
                If diferencia > 0 Then
                    cantidadEfectivo -= diferencia
                End If
                cantidadEfectivo = FormatNumber(cantidadEfectivo, numdecimales, , , )
                strCadena = ComponerLineaTotal(CStr(cantidadEfectivo), textoEntregado)
                strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            End If
        End If

        ' When the cash is less than the total, the shortfall prints under " Entregas a Cuenta".
        ' For example, a total of 30 with 20 in cash prints 10.
        If importeEfectivo.Length > 0 Then
            Dim qParaAVoltasAux As Double = CDbl(importeEfectivo)
            Dim totalAPagar As Double = CDbl(totalDocumento)
            If qParaAVoltasAux < totalAPagar Then
                Dim qVuelta As Double = totalAPagar - qParaAVoltasAux
                strCadena = ComponerLineaTotal(CStr(qVuelta), " Entregas a Cuenta")
                strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            End If
        End If

        ' A positive pending amount prints as its own " A PAGAR" row.
        If diferencia > 0 Then
            strCadena = ComponerLineaTotal(FormatNumber(diferencia, numdecimales, , , ), " A PAGAR")
            strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
        End If

        ' The change row is skipped when it is empty or exactly "0,00".
        If importeCambio.Length > 0 Then
            If importeCambio <> "0,00" Then
                strCadena = ComponerLineaTotal(importeCambio, textoCambio)
                strCadena2 = AlinearTexto(strCadena, limiteCaracteresPorLineaProducto)
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            End If
        End If

        If mostrarImporteEnLetras Then
            PosicionY += saltoFila
            ' Converts the formatted total into a dot-decimal number string for EnLetras.
            ' Thousands dots are removed and the decimal comma becomes a dot, so "1.234,50" turns
            ' into "1234.50".
            Dim strCadena1 As String = FormatNumber(totalDocumento, numdecimales, , , )
            strCadena1 = Replace(strCadena1, ".", "", 1, -1, CompareMethod.Binary)
            strCadena1 = Replace(strCadena1, ",", ".", 1, -1, CompareMethod.Binary)
            strCadena = EnLetras(strCadena1, nombreMoneda)
            ' The amount in words is wrapped to the character budget and then left-aligned before
            ' it is drawn as one block.
            strCadena = PartirTextoEnLineas(limiteCaracteresPorLineaProducto, strCadena)
            strCadena2 = AjustarTexto(strCadena, limiteCaracteresPorLineaProducto, False, HorizontalAlignment.Left)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
        End If
        PosicionY += saltoFila

        ' VAT breakdown table: a header row with the company labels, a separator, one row per
        ' rate, and a closing separator.
        If detalleIvaTicketAlbaran Then
            'Informacion cuando la tarifa tenga varios tipos de iva
            strCadena2 = ObtenerCadenaTresColumnas(limiteCaracteresPorLineaProducto, textoTipoIva, textoBaseImponible, textoCuotaIva)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

            strCadena2 = obtenerCadenaLineaHorizontal(limiteCaracteresPorLineaProducto)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)

            ' Template mode shows a single row of fixed placeholder labels instead of real rates.
            If Numerador = -1 Then
                lineaIva = ObtenerCadenaTresColumnas(limiteCaracteresPorLineaProducto, "IVA", "BASE", "CUOTA")
                PosicionY += saltoFila
                e.Graphics.DrawString(lineaIva, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            Else
                ' Groups the document's lines by VAT rate, summing amounts and tax amounts.
                ' MIN(AplicarIva) gives a single flag for each rate.
                Dim sqlIva As String = "SELECT TipoIva, MIN(AplicarIva) AS AplicarIva, SUM(" & tablaDetalle & ".Importe) AS Total, SUM(" & tablaDetalle & ".CuotaIva) AS TotalIva FROM " & tablaDetalle & " INNER JOIN " & tablaDocumento & " ON " & tablaDetalle & "." & campoIdDocumento & "=" & tablaDocumento & ".Id AND " & tablaDetalle & "." & campoIdDocumento & " = " & CLng(Numerador) & " GROUP BY TipoIva"
                Dim DataIva As System.Data.DataTableReader = conexionBD.ConsultaBD_DataTableReader(sqlIva)
                While DataIva.Read
                    Dim cuotaIva As Double = CDbl(DataIva("TotalIva"))
                    Dim baseIva As Double
                    ' When AplicarIva is 0 the summed amount is already the base. Otherwise the
                    ' amount includes tax, so the tax amount is subtracted from it.
                    If DataIva("AplicarIva") = 0 Then
                        baseIva = CDbl(DataIva("Total"))
                    Else
                        baseIva = CDbl(DataIva("Total") - cuotaIva)
                    End If
                    ' Rounds to six decimals to remove floating noise and then truncates to two
                    ' decimals. For example, 12.345 becomes 12.34, while 12.3499999999 becomes
                    ' 1235 hundredths and so 12.35.
                    baseIva = Math.Truncate(Math.Round(100 * baseIva, 6)) / 100
                    ' Rates whose base comes to zero print no row.
                    If Not baseIva = 0 Then
                        lineaIva = ObtenerCadenaTresColumnas(limiteCaracteresPorLineaProducto, DataIva("TipoIva") & "%", FormatNumber(baseIva, numdecimales, , , ), FormatNumber(cuotaIva, numdecimales, , , ))
                        PosicionY += saltoFila
                        e.Graphics.DrawString(lineaIva, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                    End If
                End While
            End If

            strCadena2 = obtenerCadenaLineaHorizontal(limiteCaracteresPorLineaProducto)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            PosicionY += saltoFila
        End If

        strCadena2 &= " "

        ' Delivery notes take this branch instead of the centred footer, verification code,
        ' delivery-person and notes sections.
        If LCase(tipoDocumento) = "albaranes" Then
            strCadena2 &= vbCrLf
            strCadena2 &= vbCrLf
            strCadena2 &= vbCrLf
            strCadena2 &= "RECIBI CONFORME:"
            strCadena2 = strCadena2 & obtenerCadenaLineaHorizontal(limiteCaracteresPorLineaProducto) & vbCrLf

            Dim fechaE As String = DateTime.Now.ToShortDateString
            Dim FechaFormat As String = Format(DateTime.Now, "HH:mm:ss")
            ' Left-pads the time so that the date and time together fill the character budget.
            ' With a budget of 32 and a 10-character date, the 8-character time is padded to 22
            ' characters.
            Do While FechaFormat.Length < limiteCaracteresPorLineaProducto - fechaE.Length
                FechaFormat = " " & FechaFormat
            Loop
            strCadena2 = strCadena2 & fechaE & FechaFormat & vbCrLf
        Else
            ' Every document other than a delivery note gets a centred footer.
            PosicionX = e.PageSettings.PrintableArea.Width / 2

            ' The first footer text always prints, followed by the verification code obtained
            ' earlier. The second and third footer texts print only when they are not empty.
            strCadena2 = ObtenerCadena(textoPie1 & codigoVerificacion)
            PosicionY += saltoFila
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)

            strCadena2 = ObtenerCadena(textoPie2)
            If strCadena2.Length > 0 Then
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            strCadena2 = ObtenerCadena(textoPie3)
            If strCadena2.Length > 0 Then
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
            End If

            'Mostrar datos del repartidor
            strCadena = PartirTextoEnLineas(limiteCaracteresPorLineaProducto, DatosRepartidor)
            strCadena2 = ObtenerCadena(strCadena)
            If strCadena2.Length > 0 Then
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY, pf)
                ' The block was drawn with a single DrawString, so PosicionY is advanced once for
                ' each wrapped line to move below it. The Split here again breaks on the carriage
                ' return only.
                Dim Lineas() As String = strCadena.Split(vbCrLf)
                For Each Linea As String In Lineas
                    PosicionY += saltoFila
                Next
            End If

            strCadena2 = ""
            PosicionX = 0
            ' Notes are read from the table of the document being printed.
            Dim sqlObservaciones As String = "SELECT Observaciones FROM " & tablaDocumento & " WHERE Id=" & CLng(Numerador)
            Dim DataObservaciones As System.Data.DataTableReader = conexionBD.ConsultaBD_DataTableReader(sqlObservaciones)
            If DataObservaciones.Read Then
                strCadena = IIf(IsDBNull(DataObservaciones("Observaciones")), "", DataObservaciones("Observaciones"))
                ' Non-empty notes are framed by one blank row before them and two after.
                If strCadena.Length > 0 Then
                    strCadena2 = " "
                    PosicionX = 0
                    PosicionY += saltoFila
                    e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                    ' Long notes are cut into fixed-width pieces with the one-based Mid function.
                    ' With a budget of 30, a 70-character note prints pieces of 30, 30 and 10
                    ' characters.
                    If strCadena.Length > limiteCaracteresPorLineaProducto Then
                        Dim inicio As Integer = 1
                        Do While inicio <= strCadena.Length
                            strCadena2 = Mid(strCadena, inicio, limiteCaracteresPorLineaProducto)
                            PosicionX = 0
                            PosicionY += saltoFila
                            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                            inicio += limiteCaracteresPorLineaProducto
                        Loop
                    Else
                        strCadena2 = strCadena
                        PosicionX = 0
                        PosicionY += saltoFila
                        e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                    End If
                    strCadena2 = " "
                    PosicionY += saltoFila
                    PosicionX = 0
                    e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                    PosicionY += saltoFila
                    PosicionX = 0
                    e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                End If
            End If
        End If

        ' The privacy text uses a fixed 6 point font. It is wrapped ten characters wider than the
        ' item lines, and PosicionY advances once per wrapped line after the centred block.
        If MostarTextoProteccionDatos() Then
            Dim fuenteProteccion As New Drawing.Font(cadenaFuente, 6)
            Dim textoProteccion As String = ObtenerTextoProteccionDatos()
            strCadena = PartirTextoEnLineas(limiteCaracteresPorLineaProducto + 10, textoProteccion)
            strCadena2 = ObtenerCadena(strCadena)
            If strCadena2.Length > 0 Then
                PosicionX = e.PageSettings.PrintableArea.Width / 2
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteProteccion, Brushes.Black, PosicionX, PosicionY, pf)
                Dim lineasProteccion() As String = strCadena.Split(vbCrLf)
                For Each lineaProteccion As String In lineasProteccion
                    PosicionY += saltoFila
                Next
            End If
        End If

        'Codigo QR
        If MostrarCodQR(conexionBD) Then
            Dim dataCodQR As String = ObtenerUrlQR(conexionBD)
            If dataCodQR.Length > 0 Then

                ' Opaque white background and opaque black modules, passed to the encoder as ARGB
                ' colours.
                Dim color_bg As Integer = Color.FromArgb(&HFF, &HFF, &HFF, &HFF).ToArgb()
                Dim color_fg As Integer = Color.FromArgb(&HFF, 0, 0, 0).ToArgb()
                Dim qrCodeEncoder As New QRCodeEncoder()
                qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                qrCodeEncoder.QRCodeScale = Integer.Parse(4)
                qrCodeEncoder.QRCodeVersion = 0
                qrCodeEncoder.QRCodeBackgroundColor = Color.FromArgb(color_bg)
                qrCodeEncoder.QRCodeForegroundColor = Color.FromArgb(color_fg)

                Try
                    ' The payload is encoded as UTF-8 bytes in byte mode.
                    Dim qrImage As Image = qrCodeEncoder.Encode(dataCodQR, System.Text.Encoding.UTF8)

                    PosicionX = e.PageSettings.PrintableArea.Width / 2
                    PosicionY += 30

                    ' The image is placed at a fixed X of 75 page units rather than at the centred
                    ' PosicionX. Its height is not measured, and the rows below reserve the space
                    ' instead.
                    e.Graphics.DrawImage(qrImage, 75, PosicionY)
                    qrImage.Dispose()

                    ' Twelve row steps are reserved below the image, and the fixed string is drawn
                    ' on the fourth. Any exception while encoding or drawing is caught, and the
                    ' rest of the page still prints.
                    For i As Integer = 1 To 12 Step 1
                        If i = 4 Then
                            strCadena2 = "áâáâáâáâáâáâáâáâáâáâáâáâáâ"
                        Else
                            strCadena2 = " "
                        End If
                        PosicionY += saltoFila
                        e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
                    Next
                Catch ex As Exception

                End Try

            End If
        End If

        If MostrarTextoRecibi() Then
            Dim coleccionFuentes As New PrivateFontCollection()
            ' Loads the receipt font from the Fuentes folder under the application's startup path
            ' and uses the first family in the collection.
            coleccionFuentes.AddFontFile(Application.StartupPath & "\Fuentes\Recibi.ttf")
            Dim familiaFuente As FontFamily = coleccionFuentes.Families(0)
            Dim fuente3 As New Drawing.Font(familiaFuente, 35)
            Dim xformat As New StringFormat
            xformat.Alignment = StringAlignment.Center

            PosicionX = e.PageSettings.PrintableArea.Width / 2
            PosicionY += 30

            ' numeroRecibi is produced by Numerotext from the document number and placed between
            ' the two markers in the banner.
            numeroRecibi = Numerotext(Numerador)

            e.Graphics.DrawString("<<   RECIBI   >>" & numeroRecibi & "<<   RECIBI   >>", fuente3, Brushes.Black, PosicionX, PosicionY, xformat)
            fuente3.Dispose()
            coleccionFuentes.Dispose()
            ' Six row steps follow the banner, with the fixed string on the last one.
            For i As Integer = 1 To 6 Step 1
                If i = 6 Then
                    strCadena2 = "áâáâáâáâáâáâáâáâáâáâáâáâáâ"
                Else
                    strCadena2 = " "
                End If
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            Next
        End If

        ' NumLineas from the company row sets how many trailing rows are added. Zero or a negative
        ' value adds none, and otherwise the fixed string appears on the last row.
        Dim CONT As Integer = NumLineas

        For Lazo As Integer = 1 To CONT Step 1
            PosicionY += saltoFila
            If Lazo = CONT Then 'Cuando llega a la ultima linea
                strCadena2 = "áâáâáâáâáâáâáâáâáâáâáâáâáâ"
            Else
                strCadena2 = " "
            End If
            PosicionX = 0
            e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
        Next

        'Espacio final antes de la linea de corte
        If textoFinalTicket.Length > 0 Then
            For i As Integer = 1 To 8 Step 1
                If i = 6 Then
                    strCadena2 = "áâáâáâáâáâáâáâáâáâáâáâáâáâ"
                Else
                    strCadena2 = " "
                End If
                PosicionY += saltoFila
                e.Graphics.DrawString(strCadena2, fuenteDetalle, Brushes.Black, PosicionX, PosicionY)
            Next
        End If

        ' Releases the fonts and the string format created at the start of the method.
        fuente.Dispose()
        fuenteDetalle.Dispose()
        fuenteNegrita.Dispose()
        fuenteNegritaDetalle.Dispose()
        pf.Dispose()

    End Sub

End Class
