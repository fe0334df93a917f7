' Draws one sales ticket onto a print page from top to bottom, keeping a running vertical position
' in ESPLogo that each step advances (usually by Pixeles) before it draws. Its data comes from a
' chain of BD queries, each reader closed before the next matters: business header, an optional
' domicile lookup keyed by Folio, ticket configuration, detail rows, totals and payment rows.
' Class-level state supplies the document context (Folio, TipoDocumento, Efectivo, Cambio, logo
' image and size, width columnasMaximoLineas), and the handler also writes some of it back
' (columnasMaximoLineas, PBX, PBY, MostrarPrecioUnitario, CodigoBarras). Flags read from the
' configuration row decide which later sections print, and the page ends with optional privacy
' text, a QR image, a barcode in a private font and filler rows.
Imports System.Web
Imports System.Drawing.Text
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Handles a PrintPage event for a sales ticket. Every draw after the logo uses e.Graphics at x
    ''' = ColumnaLetras and y = ESPLogo, so the order of the blocks below is the order they appear
    ''' on paper. Moving a block means moving its ESPLogo increments with it.
    ''' </summary>
    Private Sub PrintDocument1_PrintPageVentas(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim referenciaNombre As String = ""
        Dim numTicket As String = ""
        Dim NombreFiscal As String = ""
        Dim DomicilioFiscal1 As String = ""
        Dim DomicilioFiscal2 As String = ""
        Dim tag2 As String = ""
        Dim MostrarEncabezado As Boolean = False
        Dim Num As String = ""
        Dim NS As String = ""
        Dim NA As String = ""
        Dim rfcS As String = ""
        Dim domicilio As String = ""
        Dim locL As String = ""
        Dim TCA As String = ""
        ' TipoNc keeps -1 unless the domicile lookup finds a row; it is later passed to
        ' Principal.ObtenerNomRepartidor.
        Dim TipoNc As Int32 = -1
        ' Txt2 starts as a single space and changes only when the domicile query returns a row.
        ' Both the observations block in the footer and the domicile block depend on its value.
        Dim Txt2 As String = " "
        Dim ColumnaLetras As Single = 0
        Dim ESPLogo As Single = 0
        Dim tipoFuente = "Courier New"
        Dim tamletraCab As Single = 9.2F
        Dim tamletraDatos As Single = 7.2F

        ' Font settings are stored as whole numbers scaled by ten. For example, a stored 92
        ' becomes 9.2 points for headings, and a stored 72 becomes 7.2 points for data.
        tipoFuente = ConfiguracionFuente()
        tamletraCab = Convert.ToSingle(ObtenerTamanioFuente())
        tamletraCab = tamletraCab / 10
        tamletraCab = Convert.ToSingle(tamletraCab)
        tamletraDatos = Convert.ToSingle(ObtenerTamanioFuente2())
        tamletraDatos = tamletraDatos / 10
        tamletraDatos = Convert.ToSingle(tamletraDatos)
        ' Four Font objects and sfCentrado are created here and disposed at the very end of the
        ' handler. Any early exit added later would skip that disposal.
        Dim fuenteCab As New Font(tipoFuente, tamletraCab)
        Dim fuenteDatos As New Font(tipoFuente, tamletraDatos)
        Dim fuenteCabBold As New System.Drawing.Font(tipoFuente, tamletraCab, System.Drawing.FontStyle.Bold)
        Dim fuenteDatosBold As New System.Drawing.Font(tipoFuente, tamletraDatos, System.Drawing.FontStyle.Bold)

        Dim sfCentrado As New StringFormat
        sfCentrado.Alignment = StringAlignment.Center
        ' Pixeles is the line step in page units, chosen from the data font size. For example, 7.2
        ' gives 12, 8.5 gives 14, 6.8 gives 10 and 9.6 gives 15.
        Dim Pixeles As Integer = 10

        If tamletraDatos <= 7 Then
            Pixeles = 10
        ElseIf (tamletraDatos > 7 And tamletraDatos <= 8) Then
            Pixeles = 12
        ElseIf (tamletraDatos > 8 And tamletraDatos <= 9) Then
            Pixeles = 14
        ElseIf (tamletraDatos > 9) Then
            Pixeles = 15
        End If

        ' columnasMaximoLineas is a class-level field, so this reduction persists after the
        ' handler returns. Arial loses one column and any other font loses three. Every later
        ' truncation, alignment and separator uses the reduced width.
        If tipoFuente = "Arial" Then
            columnasMaximoLineas -= 1
        Else
            columnasMaximoLineas = columnasMaximoLineas - 3
        End If

        Dim coma As String = ""
        Dim linea As String = ""
        ' The first reader holds the business header row. If it has no row, the whole header and
        ' customer block is skipped, but the reader is still closed once that block is done.
        Dim Datos As DataTableReader = BD.ConsultaBD_DataTableReader("")

        Dim tablaEnc, tablaDet, campoId As String
        Dim tipoAlterno, mostrarCampo, mostrarDesglose As Boolean
        Dim etiquetaIva, etiquetaTotal, etiquetaPago, etiquetaCambio As String
        Dim mostrarLetras, mostrarFormasPago As Boolean
        Dim etiquetaFormaPago, etiquetaSubtotal, etiquetaFolio, piePagina1, piePagina2, leyenda As String
        Dim lineasFinales As Integer
        Dim mostrarClave, formatoColumnas As Boolean
        Dim montoPromocion, montoDescuento As Double
        Dim DatosConfig As DataTableReader
        Dim subtotal, iva, descuento, total, folioFiscal, lineaPago As String
        Dim sumaImportes As Double
        Dim tipoPromocion As Integer
        Dim imprimeCambio As Boolean
        Dim altoQR As Single
        Dim totalLineas As Integer
        Dim dtm As String
        Dim resultadoConsulta As Boolean
        Dim titNumFac As String
        Dim Espacio As Single
        Dim dtDomicilio As DataTableReader
        Dim qDomicilio As String
        Dim dtFolio As DataTableReader
        Dim numeroFolio As String
        Dim lineaCliente1, lineaCliente2, lineaCliente3, lineaCliente4, lineaCliente5, lineaCliente6 As String

        If Datos.Read Then

            ' The logo size in PBX/PBY is divided by 15 and written back to the shared fields. For
            ' example, a PBX of 1500 becomes 100, and on a printable width of 280 the image's left
            ' edge lands at 140 - 50 = 90. ESPLogo then starts 20 units below the logo.
            If Not IsNothing(ByteImageLogotipo) Then
                PBX = CInt(PBX / 15)
                PBY = CInt(PBY / 15)
                Espacio = e.PageSettings.PrintableArea.Width / 2 - PBX / 2
                e.Graphics.DrawImage(ByteImageLogotipo, Espacio, 0, PBX, PBY)
                ESPLogo = PBY + 20
            End If

            ' With sfCentrado, the x passed to DrawString is the centre of the text. Using half
            ' the printable width centres each header line on the page.
            ColumnaLetras = e.PageSettings.PrintableArea.Width / 2
            'Nombre
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("Nombre")), "", Datos("Nombre"))))
            If linea <> "" Then e.Graphics.DrawString(linea, fuenteCabBold, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)

            'NombreFiscal
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("NombreFiscal")), "", Datos("NombreFiscal"))))
            If linea <> "" Then
                ' The fiscal name steps by the heading size plus 10 (9.2 + 10 = 19.2) rather than
                ' by Pixeles. This leaves room under the bold business name, which uses the larger
                ' heading font.
                ESPLogo += (tamletraCab + 10.0)
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If

            'Domicilio Fiscal1
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("DomicilioFiscal1")), "", Datos("DomicilioFiscal1"))))
            If linea <> "" Then
                ESPLogo = ESPLogo + Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If
            'Domicilio Fiscal2
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("DomicilioFiscal2")), "", Datos("DomicilioFiscal2"))))
            If linea <> "" Then
                ESPLogo = ESPLogo + Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If
            'Tag2
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("tag2")), "", Datos("tag2"))))
            If linea <> "" Then
                ESPLogo = ESPLogo + Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("Tag3")), "", Datos("Tag3"))))
            If linea <> "" Then
                ESPLogo = ESPLogo + Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("Tag4")), "", Datos("Tag4"))))
            If linea <> "" Then
                ESPLogo = ESPLogo + Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If

            'FechaHora
            dtm = Now().ToString("dd-MM-yyyy HH:mm")
            resultadoConsulta = False

            ' Folio is numeric text, and CDbl throws if it is not. Only a positive folio triggers
            ' the domicile lookup.
            If CDbl(Folio) > 0 Then

                qDomicilio = "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & TipoDocumento & "" & Folio
                dtDomicilio = BD.ConsultaBD_DataTableReader(qDomicilio)

                If dtDomicilio.Read() Then
                    ' IIf evaluates both of its arguments before choosing, so each column is read
                    ' even when it is DBNull. The DBNull case then resolves to the fallback value.
                    TipoNc = CInt(IIf(IsDBNull(dtDomicilio("")), -1, dtDomicilio("")))
                    Txt2 = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                    dtm = Format(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")), "")

                    If Not IsDBNull(dtDomicilio("")) And columnasMaximoLineas >= 32 Then dtm = dtm + " " + Format(dtDomicilio(""), "HH:mm:ss")

                    ' A DBNull Referencia converts to an empty string through ToString, so a
                    ' missing reference falls back to the fixed "SERVICIO A DOM." text.
                    referenciaNombre = CStr(IIf(dtDomicilio("Referencia").ToString.Length > 0, dtDomicilio(""), "SERVICIO A DOM."))

                    ' VB's And and Or here do not short-circuit, so both country checks and the
                    ' codigoRestaurante comparison always run. A -1 code in the Peru/Chile case
                    ' sets resultadoConsulta, a positive code sets MostrarEncabezado with the full
                    ' customer data, and any other code leaves both flags False.
                    If (EsPeruChile() Or EsPeru()) And dtDomicilio("codigoRestaurante") = -1 Then
                        resultadoConsulta = True
                        numTicket = CStr(IIf(IsDBNull(dtDomicilio("TicketLavado")), "0000", dtDomicilio("TicketLavado")))
                        NombreFiscal = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        DomicilioFiscal1 = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        DomicilioFiscal2 = CStr(IIf(IsDBNull(dtDomicilio("NombreFiscal")), "", dtDomicilio("NombreFiscal")))
                        tag2 = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                    ElseIf dtDomicilio("codigoRestaurante") > 0 Then
                        MostrarEncabezado = True
                        numTicket = CStr(IIf(IsDBNull(dtDomicilio("TicketLavado")), "", dtDomicilio("TicketLavado")))
                        NombreFiscal = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        DomicilioFiscal1 = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        DomicilioFiscal2 = CStr(IIf(IsDBNull(dtDomicilio("NombreFiscal")), "", dtDomicilio("NombreFiscal")))
                        tag2 = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        NS = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        NA = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        Num = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        rfcS = CStr(IIf(IsDBNull(dtDomicilio("Tag4")), "", dtDomicilio("Tag4")))
                        domicilio = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                        locL = CStr(IIf(IsDBNull(dtDomicilio("DomicilioFiscal2")), "", dtDomicilio("DomicilioFiscal2")))
                        TCA = CStr(IIf(IsDBNull(dtDomicilio("")), "", dtDomicilio("")))
                    End If
                End If

                ' The domicile reader is closed inside the positive-folio branch because it is
                ' only opened there.
                dtDomicilio.Close()
            End If

            ' The folio title starts from the header row and is then overridden by the
            ' document-type chain. In the third branch, the choice also depends on
            ' Principal.EsPeruChile.
            titNumFac = CStr(IIf(IsDBNull(Datos("")), "", Datos("")))

            If LCase(TipoDocumento) = "" Then
                titNumFac = ""
            ElseIf LCase(TipoDocumento) = "" Then
                titNumFac = ""
            ElseIf LCase(TipoDocumento) = "" Then
                If Principal.EsPeruChile(BD) Then
                    titNumFac = ""
                Else
                    titNumFac = ""
                End If
            End If

            ColumnaLetras = 0
            ' For Peru, a second lookup by Folio can supply a document code (1 to 4) that picks
            ' the title, and its own number, which falls back to Folio when null. In that case the
            ' number and the date print on separate rows. Otherwise both share one row.
            If EsPeru() Then
                dtFolio = BD.ConsultaBD_DataTableReader("" & Folio)
                If dtFolio.Read() Then
                    If Not IsDBNull(dtFolio("")) Then
                        Select Case dtFolio("")
                            Case 1
                                titNumFac = ""
                            Case 2
                                titNumFac = ""
                            Case 3
                                titNumFac = ""
                            Case 4
                                titNumFac = ""
                        End Select
                    End If
                    numeroFolio = CStr(IIf(IsDBNull(dtFolio("")), Folio, dtFolio("")))
                    linea = TextoLinea(titNumFac + numeroFolio)
                    ESPLogo += 20
                    e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                    linea = TextoLinea("" + dtm)
                    ESPLogo += Pixeles
                    e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                Else
                    linea = TextoLinea(titNumFac + Folio) + " " + TextoLinea(dtm)
                    ESPLogo += 20
                    e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                End If
                dtFolio.Close()
            Else
                linea = TextoLinea(titNumFac + Folio) + " " + TextoLinea(dtm)
                ESPLogo += 20
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            ColumnaLetras = 0
            ESPLogo += Pixeles
            ' Left-aligned row (ColumnaLetras = 0, no StringFormat) holding a header label
            ' followed by referenciaNombre.
            linea = TextoLinea(CStr(IIf(IsDBNull(Datos("")), "", Datos("")) & referenciaNombre))
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

            ' Customer rows print only for the branch chosen during the domicile lookup: four rows
            ' for a positive restaurant code, or two for the Peru/Chile -1 case. Most rows are cut
            ' to columnasMaximoLineas characters so they do not run past the paper width.
            If MostrarEncabezado Then
                lineaCliente1 = CStr(IIf(IsDBNull(Datos("")), "", Datos("")) & numTicket)
                If lineaCliente1.Length > columnasMaximoLineas Then lineaCliente1 = lineaCliente1.Substring(0, columnasMaximoLineas)
                linea = TextoLinea(lineaCliente1)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

                lineaCliente2 = CStr(IIf(IsDBNull(Datos("")), "", Datos("")) & NombreFiscal & "" & IIf(IsDBNull(Datos("")), "", Datos("")) & DomicilioFiscal1)
                If lineaCliente2.Length > columnasMaximoLineas Then lineaCliente2 = lineaCliente2.Substring(0, columnasMaximoLineas)
                linea = TextoLinea(lineaCliente2)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

                lineaCliente3 = CStr(IIf(IsDBNull(Datos("")), "", Datos("")) & DomicilioFiscal2)
                linea = TextoLinea(lineaCliente3)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

                lineaCliente4 = CStr(IIf(IsDBNull(Datos("")), "", Datos("")) & tag2)
                If lineaCliente4.Length > columnasMaximoLineas Then lineaCliente4 = lineaCliente4.Substring(0, columnasMaximoLineas)
                linea = TextoLinea(lineaCliente4)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            ElseIf resultadoConsulta Then
                lineaCliente5 = CStr(IIf(IsDBNull(Datos("")), "", Datos("")) & numTicket)
                If lineaCliente5.Length > columnasMaximoLineas Then lineaCliente5 = lineaCliente5.Substring(0, columnasMaximoLineas)
                linea = TextoLinea(lineaCliente5)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

                lineaCliente6 = CStr(IIf(IsDBNull(Datos("")), "", Datos("")) & NombreFiscal)
                If lineaCliente6.Length > columnasMaximoLineas Then lineaCliente6 = lineaCliente6.Substring(0, columnasMaximoLineas)
                linea = TextoLinea(lineaCliente6)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If
            ESPLogo += Pixeles
        End If

        Datos.Close()

        tablaEnc = ""
        tablaDet = ""
        campoId = ""
        tipoAlterno = False

        ' The first matching document type chooses the header table, detail table and key column
        ' used by the detail, totals and payment queries. Only that first branch sets tipoAlterno,
        ' which later selects another detail query and skips the extra-description step.
        If TipoDocumento = "" Then
            tablaEnc = ""
            tablaDet = ""
            campoId = ""
            tipoAlterno = True
        ElseIf TipoDocumento = "" Then
            tablaEnc = ""
            tablaDet = ""
            campoId = ""
        ElseIf TipoDocumento = "" Then
            tablaEnc = ""
            tablaDet = ""
            campoId = ""
        End If

        ' Defaults apply when the configuration query returns no row: no labels, no breakdown, no
        ' amount in words, no payment section, no footer lines and zero trailing rows.
        ' MostrarPrecioUnitario, a shared field, is reset on every call.
        linea = ""
        mostrarCampo = False
        mostrarDesglose = False
        etiquetaIva = ""
        etiquetaTotal = ""
        etiquetaPago = ""
        etiquetaCambio = ""
        mostrarLetras = False
        mostrarFormasPago = False
        etiquetaFormaPago = ""
        etiquetaSubtotal = ""
        etiquetaFolio = ""
        piePagina1 = ""
        piePagina2 = ""
        leyenda = ""
        lineasFinales = 0
        mostrarClave = False
        formatoColumnas = False
        montoPromocion = 0
        montoDescuento = 0
        MostrarPrecioUnitario = False

        DatosConfig = BD.ConsultaBD_DataTableReader("")
        If DatosConfig.Read() Then
            mostrarCampo = CBool(DatosConfig(""))
            mostrarDesglose = CBool(DatosConfig(""))
            etiquetaIva = CStr(DatosConfig(""))
            etiquetaTotal = CStr(DatosConfig(""))
            etiquetaPago = CStr(DatosConfig(""))
            etiquetaCambio = CStr(DatosConfig(""))
            mostrarLetras = CBool(DatosConfig(""))
            ' The unit price column is shown only when the configuration flag equals -1 and the
            ' ticket has at least 32 columns. Narrower tickets never show it.
            If DatosConfig("") = -1 And columnasMaximoLineas >= 32 Then MostrarPrecioUnitario = True
            mostrarFormasPago = CBool(DatosConfig(""))
            etiquetaFormaPago = CStr(DatosConfig(""))
            etiquetaSubtotal = CStr(DatosConfig(""))
            etiquetaFolio = CStr(DatosConfig(""))
            piePagina2 = CStr(DatosConfig(""))
            piePagina1 = CStr(DatosConfig(""))
            leyenda = CStr(DatosConfig(""))
            lineasFinales = CInt(DatosConfig(""))
            mostrarClave = CBool(DatosConfig(""))
            formatoColumnas = CBool(DatosConfig(""))
            ' The column heading row is built with the same FormatoLineaProducto call used for
            ' detail rows, fed with configured labels, so headings line up with the item columns.
            ' It is drawn in bold and followed by a bold separator.
            linea = FormatoLineaProducto(formatoColumnas, columnasMaximoLineas, CStr(DatosConfig("")), CStr(" " & DatosConfig("")), CStr(DatosConfig("")), CStr(DatosConfig("")), MostrarPrecioUnitario)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatosBold, Brushes.Black, ColumnaLetras, ESPLogo)
            ESPLogo += Pixeles
            linea = LineaSeparadora(columnasMaximoLineas)
            e.Graphics.DrawString(linea, fuenteDatosBold, Brushes.Black, ColumnaLetras, ESPLogo)
        End If
        DatosConfig.Close()

        subtotal = ""
        iva = ""
        descuento = ""
        total = ""
        folioFiscal = ""
        lineaPago = ""
        sumaImportes = 0
        tipoPromocion = 0

        Dim consultaDetalle As String
        Dim DatosTotales As DataTableReader
        Dim importe, precio As Double
        Dim descripcion As String
        Dim cantidad As Double
        Dim clave As String
        Dim partes() As String
        Dim encabezadoColumnas As String

        ' Any folio of 0 or above prints real items and totals. A folio below 0 takes the else
        ' branch and prints only a heading row.
        If CDbl(Folio) > -1 Then
            folioFiscal = ObtenerFolioFiscal(CLng(Folio), TipoDocumento)
            montoPromocion = ObtenerPromociones(TipoDocumento, CLng(Folio), tipoPromocion)
            montoDescuento = ObtenerDescuentos(TipoDocumento, CLng(Folio))
            ' The detail query is assembled from the tables chosen above plus Folio. Certain
            ' ConfiguracionTicket values swap in another query, and tipoAlterno swaps it once
            ' more. The last assignment wins.
            consultaDetalle = "" & tablaDet & "" & tablaDet & "" & tablaEnc & "" & tablaDet & "" & campoId & "" & tablaEnc & "" & campoId & "" & Folio

            If ConfiguracionTicket.Contains("") Or ConfiguracionTicket.Contains("") Or ConfiguracionTicket.Contains("") Or ConfiguracionTicket.Contains("") Then
                consultaDetalle = "" & tablaDet & "" & tablaDet & "" & tablaEnc & "" & tablaDet & "" & campoId & "" & tablaEnc & "" & campoId & "" & Folio
                If tipoAlterno Then consultaDetalle = "" & tablaDet & "" & tablaDet & "" & tablaEnc & "" & tablaDet & "" & campoId & "" & tablaEnc & "" & campoId & "" & Folio
            End If

            Datos = BD.ConsultaBD_DataTableReader(consultaDetalle)
            While Datos.Read()
                importe = CDbl(Datos(""))
                precio = CDbl(Datos(""))
                descripcion = CStr(Datos(""))
                cantidad = CDbl(Datos(""))
                ' sumaImportes adds price times quantity, not the stored importe. For example, 2 ×
                ' 10.00 plus 1 × 5.50 gives 25.50. It is printed only when the totals row carries
                ' a discount.
                sumaImportes += precio * cantidad

                If mostrarClave Then
                    ' When keys are enabled, a non-empty product key is put in front of the
                    ' description before the row is formatted.
                    clave = ObtenerClaveProducto(CLng(Datos("")), CStr(Datos("")))
                    descripcion = CStr(IIf(clave.Length > 0, clave + "", "") & descripcion)
                End If

                If Not tipoAlterno Then
                    If ConfiguracionTicket.Contains("") Or ConfiguracionTicket.Contains("") Or ConfiguracionTicket.Contains("") Or ConfiguracionTicket.Contains("") Then
                        ' The extra description is appended only in the non-alternate flow, for
                        ' the matching ticket configurations, in column layout, and only when both
                        ' lookup columns are non-null.
                        If formatoColumnas Then
                            If Datos("") = "" Then
                                If Not IsDBNull(Datos("")) And Not IsDBNull(Datos("")) Then
                                    descripcion = descripcion + " " + Principal.ObtenerDescripcionAdicional(BD, CStr(Datos("")), CStr(Datos("")))
                                End If
                            End If
                        End If
                    End If
                End If

                linea = FormatoLineaProducto(formatoColumnas, columnasMaximoLineas, CStr(Datos("")), descripcion, FormatNumber(precio, NumDecimales), FormatNumber(importe, NumDecimales), MostrarPrecioUnitario)

                ' In column layout, FormatoLineaProducto may return several
                ' carriage-return-separated pieces. Each piece is drawn at the current y, and
                ' pieces containing the marker first move down one more row. A single-piece line
                ' takes exactly one step.
                If formatoColumnas Then
                    If linea.Contains("") Then
                        partes = linea.Split(ControlChars.Cr)
                        ColumnaLetras = 0
                        ESPLogo += Pixeles
                        For Each parte As String In partes
                            If parte.Contains("") Then ESPLogo += Pixeles
                            e.Graphics.DrawString(Replace(parte, "", ""), fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                        Next
                    Else
                        ColumnaLetras = 0
                        ESPLogo += Pixeles
                        e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                    End If
                Else
                    ColumnaLetras = 0
                    ESPLogo += Pixeles
                    e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                End If
            End While
            Datos.Close()

            ' The totals row is read from the header table by Folio, and every amount is formatted
            ' with NumDecimales. If no row is found, subtotal, iva, total and descuento stay empty
            ' strings.
            DatosTotales = BD.ConsultaBD_DataTableReader("" & tablaEnc & "" & Folio)
            If DatosTotales.Read() Then
                total = FormatNumber(DatosTotales(""), NumDecimales)
                ' For this table the subtotal is recomputed as a sum and both values are negated.
                ' The negated values keep the NumDecimales formatting.
                subtotal = FormatNumber(DatosTotales("") - DatosTotales(""), NumDecimales)
                If LCase(tablaEnc) = "" Then
                    subtotal = FormatNumber(DatosTotales("") + DatosTotales(""), NumDecimales)
                    total = FormatNumber(-CDbl(total), NumDecimales)
                    subtotal = FormatNumber(-CDbl(subtotal), NumDecimales)
                End If
                iva = FormatNumber(DatosTotales(""), NumDecimales)
                ' descuento is filled only when the stored discount is non-zero. Its length is
                ' what later decides whether the gross and discount lines print.
                If DatosTotales("") <> 0 Then descuento = FormatNumber(DatosTotales(""), NumDecimales)
            End If
            DatosTotales.Close()
        Else
            ' With no real folio, a heading row is printed instead of item rows, and it includes
            ' the key column title when mostrarClave is on.
            encabezadoColumnas = ""
            If mostrarClave Then encabezadoColumnas = ""
            linea = FormatoLineaEncabezado(formatoColumnas, columnasMaximoLineas, "", encabezadoColumnas, "", "", MostrarPrecioUnitario) + ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            ESPLogo += Pixeles
        End If

        linea = LineaSeparadora(columnasMaximoLineas)
        ESPLogo += Pixeles
        e.Graphics.DrawString(linea, fuenteDatosBold, Brushes.Black, ColumnaLetras, ESPLogo)

        ' The subtotal and tax rows print only when the configuration enables the breakdown. Each
        ' is right-aligned to the column width by AlinearDerecha.
        If mostrarDesglose Then
            coma = CStr(FormatoTotal(subtotal, etiquetaSubtotal))
            linea = AlinearDerecha(coma, columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            coma = CStr(FormatoTotal(iva, etiquetaIva))
            linea = AlinearDerecha(coma, columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        End If

        If descuento.Length > 0 Then
            ColumnaLetras = 0
            coma = CStr(FormatoTotal(FormatNumber(sumaImportes, NumDecimales), ""))
            linea = AlinearDerecha(coma, columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            ColumnaLetras = 0
            coma = CStr(FormatoTotal(descuento, ""))
            linea = AlinearDerecha(coma, columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        End If

        ' The total row is always printed in bold, even when the totals query found no row and
        ' total is still empty.
        coma = CStr(FormatoTotal(total, etiquetaTotal))
        linea = AlinearDerecha(coma, columnasMaximoLineas)
        ESPLogo += Pixeles
        e.Graphics.DrawString(linea, fuenteDatosBold, Brushes.Black, ColumnaLetras, ESPLogo)

        If Efectivo <> "" Then
            coma = CStr(FormatoTotal(Efectivo, etiquetaPago))
            linea = AlinearDerecha(coma, columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        End If

        imprimeCambio = True
        Dim pagado, porPagar, faltante As Double
        ' The outstanding amount is the total minus the discount and promotion amounts. For
        ' example, a total of 100, a discount of 5 and a payment of 80 give 95 due, so 15.00
        ' prints as missing and the change row is suppressed. A payment of 95 or more leaves the
        ' change row enabled.
        If Efectivo.Length > 0 Then
            pagado = CDbl(Efectivo)
            porPagar = CDbl(total) - montoDescuento - montoPromocion
            If pagado < porPagar Then
                faltante = porPagar - pagado
                faltante = CDbl(FormatNumber(faltante, NumDecimales))
                coma = CStr(FormatoTotal(CStr(faltante), ""))
                linea = AlinearDerecha(coma, columnasMaximoLineas)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                imprimeCambio = False
            End If
        End If

        ' The promotion amount prints only when positive and when tipoPromocion is still 0 after
        ' the promotions lookup it was passed to.
        If montoPromocion > 0 And tipoPromocion = 0 Then
            coma = CStr(FormatoTotal(FormatNumber(montoPromocion, NumDecimales), ""))
            linea = AlinearDerecha(coma, columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        End If

        If montoDescuento > 0 Then
            coma = CStr(FormatoTotal(FormatNumber(montoDescuento, NumDecimales), ""))
            linea = AlinearDerecha(coma, columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        End If

        If imprimeCambio Then
            If Cambio <> "" Then
                coma = CStr(FormatoTotal(Cambio, etiquetaCambio))
                linea = AlinearDerecha(coma, columnasMaximoLineas)
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If
        End If

        Dim totalLetras As String
        If mostrarLetras Then
            ' The amount in words is produced from the re-formatted total after two text
            ' replacements, then expressed in Moneda by EnLetras and wrapped to the ticket width
            ' by AjustarTexto.
            totalLetras = FormatNumber(total, NumDecimales)
            totalLetras = Replace(totalLetras, "", "")
            totalLetras = Replace(totalLetras, "", "")
            coma = EnLetras(totalLetras, Moneda)
            coma = AjustarTexto(columnasMaximoLineas, coma)
            linea = AlinearTexto(coma, columnasMaximoLineas, False, HorizontalAlignment.Left)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        End If
        ESPLogo += Pixeles

        Dim consultaPagos As String
        Dim DatosPagos As DataTableReader
        Dim montoPago, importePago As Double
        If mostrarFormasPago Then
            linea = FormatoFormaPago(columnasMaximoLineas, etiquetaFormaPago, etiquetaSubtotal, etiquetaIva) + ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            linea = LineaSeparadora(columnasMaximoLineas) + ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

            ' A folio of exactly -1 prints one placeholder payment row. Any other folio lists the
            ' payment rows stored for the document.
            If CDbl(Folio) = -1 Then
                lineaPago = FormatoFormaPago(columnasMaximoLineas, "", "", "") + ""
                ESPLogo += Pixeles
                e.Graphics.DrawString(lineaPago, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            Else
                consultaPagos = "" & tablaDet & "" & tablaDet & "" & tablaDet & "" & tablaEnc & "" & tablaDet & "" & campoId & "" & tablaEnc & "" & tablaDet & "" & campoId & "" & Folio & ""
                DatosPagos = BD.ConsultaBD_DataTableReader(consultaPagos)
                While DatosPagos.Read()
                    ' The amount per payment method comes either straight from a column or as that
                    ' column minus montoPago, depending on a flag column. For the special header
                    ' table, both amounts are negated, and montoPago ends up as minus its absolute
                    ' value.
                    montoPago = CDbl(DatosPagos(""))
                    If DatosPagos("") = 0 Then
                        importePago = CDbl(DatosPagos(""))
                    Else
                        importePago = CDbl(DatosPagos("") - montoPago)
                    End If

                    If LCase(tablaEnc) = "" Then
                        montoPago = Math.Abs(montoPago)
                        If DatosPagos("") = 0 Then
                            importePago = CDbl(-DatosPagos(""))
                        Else
                            importePago = CDbl(-DatosPagos("") + montoPago)
                        End If
                        montoPago = Math.Abs(montoPago)
                        montoPago = -montoPago
                    End If

                    ' The amount is rounded to 2 decimals before the zero test, whatever
                    ' NumDecimales is. Zero-amount methods are skipped, and non-zero ones are
                    ' re-formatted with NumDecimales for display.
                    importePago = CDbl(FormatNumber(importePago, 2))
                    If Not (importePago = 0) Then
                        lineaPago = FormatoFormaPago(columnasMaximoLineas, CStr(DatosPagos("") & ""), FormatNumber(importePago, NumDecimales), FormatNumber(montoPago, NumDecimales)) + ""
                        ESPLogo += Pixeles
                        e.Graphics.DrawString(lineaPago, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                    End If
                End While
                DatosPagos.Close()
            End If

            linea = LineaSeparadora(columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            ESPLogo += Pixeles
        End If

        Dim fechaCorta, horaCorta, observaciones As String
        Dim renglones() As String
        Dim renglonesLeyenda() As String
        ' One document type gets a fixed closing block instead of the folio, footer, observations
        ' and legend section.
        If LCase(TipoDocumento) = "" Then
            linea = ""
            linea += ""
            linea += ""
            linea += ""
            linea = linea + LineaSeparadora(columnasMaximoLineas) + ""
            fechaCorta = Now.ToShortDateString()
            horaCorta = Format(Now, "HH:mm:ss")
            ' The time is left-padded with spaces so that date plus time fill the line. For
            ' example, with 40 columns and a 10-character date, the time is padded to 30
            ' characters.
            Do While horaCorta.Length < columnasMaximoLineas - fechaCorta.Length
                horaCorta = " " + horaCorta
            Loop
            linea = linea + fechaCorta + horaCorta + ""
            ColumnaLetras = 0
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            ' DrawString renders the whole multi-line text in one call, so y is then advanced once
            ' per carriage-return-separated row. This keeps the next block from overlapping the
            ' text.
            For Each parteFinal As String In linea.Split(ControlChars.Cr)
                ESPLogo += Pixeles
            Next
        Else
            ' Centred footer: fiscal folio with its label, then the two configured footer lines.
            ' The footer lines are skipped when empty.
            ColumnaLetras = e.PageSettings.PrintableArea.Width / 2
            linea = TextoLinea(etiquetaFolio + folioFiscal)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)

            linea = TextoLinea(piePagina1)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If

            linea = TextoLinea(piePagina2)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If

            ' Service observations are wrapped to the ticket width and drawn as one left-aligned
            ' block. y then advances once per wrapped row.
            If Txt2 <> "" Then
                observaciones = Principal.ObtenerobservacionesServDomi(BD, Folio)
                If observaciones.Length > 0 Then
                    observaciones = AjustarTexto(columnasMaximoLineas, "" + observaciones)
                    linea = TextoLinea(observaciones)
                    ColumnaLetras = 0
                    ESPLogo += Pixeles
                    e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                    renglones = observaciones.Split(ControlChars.Cr)
                    For Each renglon As String In renglones
                        ESPLogo += Pixeles
                    Next
                End If
            End If

            ColumnaLetras = e.PageSettings.PrintableArea.Width / 2
            ' The configured legend is wrapped and centred. As with the observations, y moves down
            ' once per wrapped row.
            coma = AjustarTexto(columnasMaximoLineas, leyenda)
            linea = TextoLinea(coma)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
                renglonesLeyenda = coma.Split(ControlChars.Cr)
                For Each renglon As String In renglonesLeyenda
                    ESPLogo += Pixeles
                Next
            End If
        End If

        Dim observacionesDomicilio As String
        ' The domicile block prints the values captured from the domicile lookup, one row each,
        ' skipping rows whose text ends up empty. It is followed by a separator, the service
        ' observations, filler rows, the delivery person's name resolved from TipoNc, and more
        ' filler rows.
        If Txt2 = "" Then
            linea = TextoLinea("")
            ColumnaLetras = e.PageSettings.PrintableArea.Width / 2
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
            End If

            ColumnaLetras = 0
            linea = TextoLinea("" + numTicket)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + DomicilioFiscal1)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + TCA)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + DomicilioFiscal2)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + NS + "" + Num + "" + NA)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + tag2)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + locL)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + domicilio)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = TextoLinea("" + rfcS)
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = LineaSeparadora(columnasMaximoLineas)
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

            linea = ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

            observacionesDomicilio = Principal.ObtenerobservacionesServDomi(BD, Folio)
            If observacionesDomicilio.Length > 0 Then
                observacionesDomicilio = AjustarTexto(columnasMaximoLineas, observacionesDomicilio)
                linea = observacionesDomicilio
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            linea = ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            linea = ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            linea = ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            linea = ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)

            ' TipoNc is -1 when the domicile lookup found no row or a null value. Whatever name
            ' Principal returns for that value is printed, if non-empty.
            linea = TextoLinea("" + Principal.ObtenerNomRepartidor(BD, TipoNc))
            If linea.Length > 0 Then
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            End If

            linea = ""
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            linea = " "
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            linea = " "
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        End If

        Dim textoProteccion As String
        Dim renglonesProteccion() As String
        ' The privacy text is centred on half the printable width. Y
        ' advances once per wrapped row, as with the observations.
        If MostarTextoProteccionDatos() Then
            textoProteccion = ObtenerTextoProteccionDatos()
            coma = AjustarTexto(columnasMaximoLineas, textoProteccion)
            linea = TextoLinea(coma)
            If linea.Length > 0 Then
                ColumnaLetras = e.PageSettings.PrintableArea.Width / 2
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo, sfCentrado)
                renglonesProteccion = coma.Split(ControlChars.Cr)
                For Each renglon As String In renglonesProteccion
                    ESPLogo += Pixeles
                Next
            End If
        End If

        altoQR = 0
        Dim urlQR As String
        Dim colorFondo, colorFrente As Integer
        Dim qrEncoder As QRCodeEncoder
        Dim imagenQR As Image
        ' The QR image holds the configured URL encoded in byte mode with UTF-8 at scale 4. Any
        ' exception from encoding or drawing is swallowed, so the ticket still prints without it,
        ' and altoQR stays 0 if encoding failed.
        If Principal.MostrarCodQR(BD) Then
            urlQR = Principal.ObtenerUrlQR(BD)
            If urlQR.Length > 0 Then
                colorFondo = Color.FromArgb(255, 255, 255, 255).ToArgb()
                colorFrente = Color.FromArgb(255, 0, 0, 0).ToArgb()
                qrEncoder = New QRCodeEncoder()
                qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                qrEncoder.QRCodeScale = Integer.Parse(4)
                qrEncoder.QRCodeVersion = 0
                qrEncoder.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
                qrEncoder.QRCodeForegroundColor = Color.FromArgb(colorFrente)
                Try
                    imagenQR = qrEncoder.Encode(urlQR, System.Text.Encoding.UTF8)
                    altoQR = imagenQR.Height
                    ColumnaLetras = e.PageSettings.PrintableArea.Width / 2
                    ESPLogo += 30
                    ' The QR image is placed at a fixed x of 75, not centred. The twelve text rows
                    ' after it move y down past the image, with row 8 getting its own text.
                    e.Graphics.DrawImage(imagenQR, 75, ESPLogo, imagenQR.Width, imagenQR.Height)
                    For i As Integer = 1 To 12
                        If i = 8 Then
                            linea = ""
                        Else
                            linea = ""
                        End If
                        ESPLogo += Pixeles
                        e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
                    Next
                Catch ex As Exception
                End Try
            End If
        End If

        Dim coleccionFuentes As PrivateFontCollection
        Dim familiaBarras As FontFamily
        Dim fuenteBarras As Font
        Dim sfBarras As StringFormat
        If Principal.MostrarCodigoBarras(BD) Then
            ' The barcode font is loaded from a file under the application's startup folder, and
            ' the first family in the collection is used at size 35. The font, StringFormat and
            ' collection are all disposed right after drawing.
            coleccionFuentes = New PrivateFontCollection()
            coleccionFuentes.AddFontFile(Application.StartupPath + "")
            familiaBarras = coleccionFuentes.Families(0)
            fuenteBarras = New Font(familiaBarras, 35)
            sfBarras = New StringFormat()
            sfBarras.Alignment = StringAlignment.Center
            ColumnaLetras = e.PageSettings.PrintableArea.Width / 2
            ESPLogo += 30
            ' When a QR code was drawn, its pixel height is added on top of the 30-unit gap. This
            ' comes after the twelve rows already stepped in the QR block.
            If altoQR > 0 Then ESPLogo += altoQR
            ' The barcode value is stored in the shared CodigoBarras field before being drawn
            ' between prefix and suffix text, centred on the page.
            CodigoBarras = ObtenerCodigoBarras(Folio)
            e.Graphics.DrawString("" + CodigoBarras + "", fuenteBarras, Brushes.Black, ColumnaLetras, ESPLogo, sfBarras)
            For i As Integer = 1 To 6
                If i = 4 Then
                    linea = ""
                Else
                    linea = ""
                End If
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            Next
            fuenteBarras.Dispose()
            sfBarras.Dispose()
            coleccionFuentes.Dispose()
        End If

        ' lineasFinales comes from the configuration, and each step draws one filler row with the
        ' last row different. A value of 0 or less draws none.
        totalLineas = lineasFinales
        For i As Integer = 1 To totalLineas
            If i = totalLineas Then
                linea = ""
            Else
                linea = ""
            End If
            ESPLogo += Pixeles
            e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
        Next

        ' When TextoCorte is set, seven more rows are drawn, the seventh different from the rest.
        If TextoCorte.Length > 0 Then
            For i As Integer = 1 To 7
                If i = 7 Then
                    linea = ""
                Else
                    linea = ""
                End If
                ESPLogo += Pixeles
                e.Graphics.DrawString(linea, fuenteDatos, Brushes.Black, ColumnaLetras, ESPLogo)
            Next
        End If

        ' Only the objects created at the top of the handler are disposed here. The readers were
        ' closed as each section finished.
        fuenteCab.Dispose()
        fuenteDatos.Dispose()
        fuenteCabBold.Dispose()
        fuenteDatosBold.Dispose()
        sfCentrado.Dispose()

    End Sub

End Class
