' Builds the printable text of a sale ticket as one string, appending each section in print order
' to a single accumulator. It chooses the document, detail and article table names from the
' document type, then reads one configuration row, the item rows, one totals row and the grouped
' tax rows through `cx.ConsultaBD_DataTableReader`. Layout fragments come from `Textos.Obtener`
' and from helpers such as `crearFilaDetalle`, `crearCelda`, `crearLineaTotal` and
' `crearFilaTresColumnas`. A negative document number skips the item and totals queries and prints
' column headings with default totals instead. It also resets and sets the shared field
' `vigFormatoAncho`, which every row helper receives.
#Region "Imports"

Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Drawing.Image
Imports System.Drawing.Graphics
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
#End Region

Partial Public Class ImprimirVF_R

#Region "Método genera texto impresión VF"

    Private Function GenerarTextoImpresionVenta_VF_DosLineasDesc(ByVal anchoTicket As Integer, ByVal numeroDocumento As Integer, ByVal decimales As Integer, tipoDocumento As String, mensajeTexto2 As String, mensajeTexto3 As String) As String
        ' These defaults are used when `tipoDocumento` matches none of the four texts below; an
        ' exact match swaps in that type's own document, detail and article table names for every
        ' later query.
        Dim tablaFactura As String = Textos.Obtener(10649)
        Dim tablaDetalle As String = Textos.Obtener(13545)
        Dim tablaArticulos As String = Textos.Obtener(14243)
        Dim esFactura As Boolean = False
        If tipoDocumento = Textos.Obtener(11540) Then
            tablaFactura = Textos.Obtener(11540)
            tablaDetalle = Textos.Obtener(15250)
            tablaArticulos = Textos.Obtener(14819)
            esFactura = True
        ElseIf tipoDocumento = Textos.Obtener(37925) Then
            tablaFactura = Textos.Obtener(37925)
            tablaDetalle = Textos.Obtener(49180)
            tablaArticulos = Textos.Obtener(15227)
        ElseIf tipoDocumento = Textos.Obtener(10682) Then
            tablaFactura = Textos.Obtener(10682)
            tablaDetalle = Textos.Obtener(13576)
            tablaArticulos = Textos.Obtener(15227)
        ElseIf tipoDocumento = Textos.Obtener(65939) Then
            tablaFactura = Textos.Obtener(65939)
            tablaDetalle = Textos.Obtener(66399)
            tablaArticulos = Textos.Obtener(15227)
        End If

        ' `texto` accumulates the whole ticket; each later block only appends to it, so the order
        ' of the blocks below is the print order.
        Dim texto As String = Textos.Obtener(49211)
        Dim resaltarTotales As Boolean = False
        Dim hayDescuento As Boolean = False
        Dim textoDescuento As String = ""
        Dim textoMoneda As String = ""
        Dim textoCondicion As String = ""
        Dim textoLeyenda As String = ""
        Dim vigEnLetras As Boolean = False
        Dim vigDetalleIVA As Boolean = False
        Dim tituloIVA1 As String = ""
        Dim tituloIVA2 As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim textoLegal As String = ""
        Dim lineasPie As Integer = 0
        Dim vigCodigoArticulo As Boolean = False
        Dim vigDosLineas As Boolean = False
        ' `vigFormatoAncho` is a field rather than a local, so it is reset on every call and
        ' cannot keep a value left by an earlier ticket.
        vigFormatoAncho = False
        Dim formato As Integer = 2

        ' If the configuration query returns no row, every flag and text keeps the default set
        ' above, and no shop header row is written.
        Dim dtrConfig As DataTableReader = cx.ConsultaBD_DataTableReader(Textos.Obtener(37830))
        If dtrConfig.Read Then
            resaltarTotales = CBool(dtrConfig(Textos.Obtener(49218)))
            hayDescuento = CBool(dtrConfig(Textos.Obtener(49237)))
            textoDescuento = CStr(dtrConfig(Textos.Obtener(49268)))
            textoMoneda = CStr(dtrConfig(Textos.Obtener(49279)))
            textoCondicion = CStr(dtrConfig(Textos.Obtener(49300)))
            textoLeyenda = CStr(dtrConfig(Textos.Obtener(49315)))
            vigEnLetras = CBool(dtrConfig(Textos.Obtener(49328)))
            ' The wide format is turned on only when this column equals -1 and the ticket is at
            ' least 32 characters wide; for example, a width of 24 keeps the narrow layout
            ' whatever the setting.
            If dtrConfig(Textos.Obtener(49365)) = -1 And anchoTicket >= 32 Then vigFormatoAncho = True
            vigDetalleIVA = CBool(dtrConfig(Textos.Obtener(49390)))
            tituloIVA1 = CStr(dtrConfig(Textos.Obtener(49425)))
            tituloIVA2 = CStr(dtrConfig(Textos.Obtener(49448)))
            textoPie1 = CStr(dtrConfig(Textos.Obtener(49457)))
            textoPie3 = CStr(dtrConfig(Textos.Obtener(49476)))
            textoPie2 = CStr(dtrConfig(Textos.Obtener(49491)))
            textoLegal = CStr(dtrConfig(Textos.Obtener(37879)))
            lineasPie = CInt(dtrConfig(Textos.Obtener(49528)))
            vigCodigoArticulo = CBool(dtrConfig(Textos.Obtener(49559)))
            vigDosLineas = CBool(dtrConfig(Textos.Obtener(49604)))
            ' The header is built by the same `crearFilaDetalle` used for the items, but with
            ' `True` as its last argument where items pass `False`. Its second column is the
            ' configured text prefixed with a fixed text.
            texto &= Textos.Obtener(66440) & crearFilaDetalle(vigDosLineas, anchoTicket, CStr(dtrConfig(Textos.Obtener(16209))), CStr(Textos.Obtener(12931) & dtrConfig(Textos.Obtener(14100))), CStr(dtrConfig(Textos.Obtener(49655))), CStr(dtrConfig(Textos.Obtener(10968))), vigFormatoAncho, True) & Textos.Obtener(66449)
            dtrConfig.Close()
        End If
        texto &= Textos.Obtener(66464)

        ' These default totals are what a heading-only ticket, or a document with no totals row,
        ' prints.
        Dim totalSinDescuento As String = Textos.Obtener(49674)
        Dim importeAdicional As String = Textos.Obtener(49693)
        Dim importeDescuento As String = ""
        Dim importeRecargo As String = ""
        Dim total As String = Textos.Obtener(49674)
        Dim referencia As String = Textos.Obtener(49706)
        Dim sinAdicional As Boolean = True
        Dim detalleIVA As String = ""
        Dim linea As String
        Dim lineasBlanco As Integer

        ' Any negative number takes the heading branch. The tax section below, however, checks for
        ' exactly -1.
        If numeroDocumento > -1 Then
            referencia = obtenerReferenciaDocumento(numeroDocumento)
            ' The query joins the chosen detail, document and article tables, filtered by the
            ' integer document number.
            Dim sql As String = Textos.Obtener(49721) & tablaDetalle & Textos.Obtener(49750) & tablaDetalle & Textos.Obtener(102688) & tablaDetalle & Textos.Obtener(14537) & tablaFactura & Textos.Obtener(15352) & tablaDetalle & Textos.Obtener(2222) & tablaArticulos & Textos.Obtener(14603) & tablaFactura & Textos.Obtener(49983) & tablaArticulos & Textos.Obtener(14603) & numeroDocumento
            Dim dtrItems As DataTableReader = cx.ConsultaBD_DataTableReader(sql)
            While dtrItems.Read
                Dim montoItem As Double = CDbl(dtrItems(Textos.Obtener(14230)))
                Dim cantidadItem As Double = CDbl(dtrItems(Textos.Obtener(50014)))
                Dim descripcion As String = CStr(dtrItems(Textos.Obtener(14100)))
                If vigCodigoArticulo Then
                    Dim codigo As String = obtenerCodigoArticulo(CLng(dtrItems(Textos.Obtener(16196))))
                    ' The article code and a separator are prefixed only when a non-empty code is
                    ' found; an empty code leaves the description unchanged.
                    descripcion = CStr(IIf(codigo.Length > 0, codigo & Textos.Obtener(50060), "") & descripcion)
                End If
                ' Quantity and amount are both rounded to `decimales` places through
                ' `FormatNumber` before being laid out.
                texto &= Textos.Obtener(66440) & crearFilaDetalle(vigDosLineas, anchoTicket, CStr(dtrItems(Textos.Obtener(3664))), descripcion, FormatNumber(cantidadItem, decimales), FormatNumber(montoItem, decimales), vigFormatoAncho, False) & Textos.Obtener(66449)
            End While

            ' Only the first totals row is read; without one, `total` and the subtotal keep their
            ' defaults.
            Dim dtrTotales As DataTableReader = cx.ConsultaBD_DataTableReader(Textos.Obtener(10713) & tablaFactura & Textos.Obtener(36289) & numeroDocumento)
            If dtrTotales.Read Then
                total = FormatNumber(dtrTotales(Textos.Obtener(10968)), decimales)
                ' When this column is `False`, the extra amount is added to the total and the
                ' subtotal section is turned on. For example, a stored total of 100 with 15 extra
                ' prints 115. `importeAdicional` stays as unformatted text.
                If dtrTotales(Textos.Obtener(14863)) = False Then
                    importeAdicional = CStr(dtrTotales(Textos.Obtener(10979)))
                    total = FormatNumber(dtrTotales(Textos.Obtener(10968)) + importeAdicional, decimales)
                    sinAdicional = False
                    hayDescuento = True
                End If
                If Not sinAdicional Then
                    ' The subtotal is the undiscounted sum from `ObtenerTotalSinDescuentos`, plus
                    ' the extra amount when there is one.
                    totalSinDescuento = FormatNumber(ObtenerTotalSinDescuentos(cx, numeroDocumento, tablaDetalle) + CDbl(importeAdicional), decimales)
                Else
                    totalSinDescuento = FormatNumber(ObtenerTotalSinDescuentos(cx, numeroDocumento, tablaDetalle), decimales)
                End If
                If dtrTotales(Textos.Obtener(14081)) <> 0 Then
                    hayDescuento = True
                    importeDescuento = FormatNumber(dtrTotales(Textos.Obtener(14081)), decimales)
                    ' A nonzero discount replaces that subtotal with the total plus the discount.
                    ' For example, a total of 90 with a discount of 10 gives 100.
                    totalSinDescuento = FormatNumber(CDbl(total) + dtrTotales(Textos.Obtener(14081)), decimales)
                End If
                If dtrTotales(Textos.Obtener(61697)) <> 0 Then
                    hayDescuento = True
                    ' The surcharge is only recorded here; it is added to the total just before
                    ' the total line is printed.
                    importeRecargo = FormatNumber(dtrTotales(Textos.Obtener(61697)), decimales)
                End If
            End If
        Else
            Dim tituloDescripcion As String = Textos.Obtener(50075)
            If vigCodigoArticulo Then tituloDescripcion = Textos.Obtener(50200)
            ' In heading mode the description heading changes when article codes are shown, so it
            ' matches the item rows a real ticket would print.
            texto &= crearFilaEncabezado(vigDosLineas, anchoTicket, Textos.Obtener(50354), tituloDescripcion, Textos.Obtener(50359), Textos.Obtener(49674), vigFormatoAncho) & Textos.Obtener(50067)
        End If
        texto &= Textos.Obtener(66464)

        ''TOTALES Y DESCUENTOS
        linea = ""
        ' Each total line is written only when its value exists. The discount and surcharge lines
        ' are each preceded by a ruled line from `crearLinea`.
        If hayDescuento Then
            linea = crearLineaTotal(anchoTicket, Textos.Obtener(64800), totalSinDescuento)
            texto &= Textos.Obtener(66560) & crearCelda(linea, anchoTicket, resaltarTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        If importeDescuento.Length > 0 Then
            texto &= Textos.Obtener(66560) & crearLinea(anchoTicket) & Textos.Obtener(114634)
            linea = crearLineaTotal(anchoTicket, Textos.Obtener(64842), Textos.Obtener(12366) & importeDescuento)
            texto &= Textos.Obtener(66560) & crearCelda(linea, anchoTicket, resaltarTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        If importeRecargo.Length > 0 Then
            texto &= Textos.Obtener(66560) & crearLinea(anchoTicket) & Textos.Obtener(114634)
            linea = crearLineaTotal(anchoTicket, Textos.Obtener(64842), Textos.Obtener(12366) & importeRecargo)
            texto &= Textos.Obtener(66560) & crearCelda(linea, anchoTicket, resaltarTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        ' The extra-amount line, labelled with the configured discount text, appears only when the
        ' totals row supplied an extra amount.
        If hayDescuento And Not sinAdicional Then
            linea = crearLineaTotal(anchoTicket, textoDescuento, importeAdicional)
            texto &= Textos.Obtener(66560) & crearCelda(linea, anchoTicket, resaltarTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        ' The stored total already has the discount taken off (the subtotal above adds it back),
        ' so it is only kept at decimales places. The surcharge parses the text back to a number,
        ' so its CStr result is unformatted. For example, 90 stored with a 10 discount and a 5
        ' surcharge gives 95.
        If importeDescuento.Length > 0 Then total = FormatNumber(CDbl(total), decimales)
        If importeRecargo.Length > 0 Then total = CStr(CDbl(total) + CDbl(importeRecargo))
        linea = CStr(formatearTotal(total, textoMoneda))
        ' `crearCelda` receives -1 here rather than a named `HorizontalAlignment` member, and
        ' `resaltarTotales` decides the emphasis, as for the other total lines.
        texto &= Textos.Obtener(66629) & crearCelda(linea, anchoTicket, resaltarTotales, CType(-1, HorizontalAlignment)) & Textos.Obtener(66704)

        ''TOTAL EN LETRAS
        If vigEnLetras Then
            texto &= Textos.Obtener(66733)
            ' The total is formatted again, then one separator text is removed and another is
            ' replaced by it, before `EnLetras` converts the total using the `codMoneda` field.
            ' The result is wrapped to the ticket width.
            Dim totalLetras As String = FormatNumber(total, decimales)
            totalLetras = Replace(totalLetras, Textos.Obtener(2222), "")
            totalLetras = Replace(totalLetras, Textos.Obtener(8735), Textos.Obtener(2222))
            linea = EnLetras(totalLetras, codMoneda)
            linea = ajustarTexto(anchoTicket, linea)
            texto &= Textos.Obtener(66147) & crearCelda(linea, anchoTicket, False, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        ''DETALLE DE IVA
        If vigDetalleIVA Then
            texto &= Textos.Obtener(66464)
            ' The tax table heading reuses `textoDescuento` as its third column title.
            texto &= Textos.Obtener(66440) & crearFilaTresColumnas(anchoTicket, tituloIVA1, tituloIVA2, textoDescuento) & Textos.Obtener(66449)
            If numeroDocumento = -1 Then
                ' In heading mode a single sample row stands in for the tax breakdown.
                detalleIVA = crearFilaTresColumnas(anchoTicket, Textos.Obtener(50454), Textos.Obtener(50463), Textos.Obtener(50480)) & Textos.Obtener(50067)
            Else
                ' Tax rows come from a grouped query over the same tables, giving one row per
                ' rate.
                Dim sqlIVA As String = Textos.Obtener(50491) & tablaDetalle & Textos.Obtener(50542) & tablaDetalle & Textos.Obtener(103041) & tablaDetalle & Textos.Obtener(114659) & tablaDetalle & Textos.Obtener(14537) & tablaFactura & Textos.Obtener(15352) & tablaDetalle & Textos.Obtener(2222) & tablaArticulos & Textos.Obtener(14571) & tablaFactura & Textos.Obtener(14574) & tablaDetalle & Textos.Obtener(2222) & tablaArticulos & Textos.Obtener(14603) & numeroDocumento & Textos.Obtener(50762)
                Dim dtrIVA As DataTableReader = cx.ConsultaBD_DataTableReader(sqlIVA)
                While dtrIVA.Read
                    Dim importeIVA As Double = CDbl(dtrIVA(Textos.Obtener(14838)))
                    Dim baseImponible As Double
                    ' The taxable base is the row total plus one column minus another. When the
                    ' tested column is nonzero, the tax amount is also subtracted; for example,
                    ' 121 + 0 - 0 - 21 = 100.
                    If dtrIVA(Textos.Obtener(14863)) = 0 Then
                        baseImponible = CDbl(dtrIVA(Textos.Obtener(10968)) + dtrIVA(Textos.Obtener(103232)) - dtrIVA(Textos.Obtener(92444)))
                    Else
                        baseImponible = CDbl(dtrIVA(Textos.Obtener(10968)) + dtrIVA(Textos.Obtener(103232)) - dtrIVA(Textos.Obtener(92444)) - importeIVA)
                    End If
                    baseImponible = 100 * baseImponible / 100
                    ' The base is rounded through a formatted string, and a rate whose rounded
                    ' base is zero is left off the ticket.
                    baseImponible = CDbl(FormatNumber(baseImponible, decimales))
                    If Not baseImponible = 0 Then detalleIVA &= Textos.Obtener(66440) & crearFilaTresColumnas(anchoTicket, CStr(dtrIVA(Textos.Obtener(14896)) & Textos.Obtener(50885)), FormatNumber(baseImponible, decimales), FormatNumber(importeIVA, decimales)) & Textos.Obtener(66449)
                End While
            End If
            texto &= detalleIVA
            texto &= Textos.Obtener(66464)
        End If

        ''PIE
        texto &= Textos.Obtener(49211)
        ' The lowercased type is compared with one document type's text. That type gets blank
        ' lines, a label, a ruled line and the current date and time instead of the configured
        ' footer.
        If LCase(tipoDocumento) = Textos.Obtener(37925) Then
            texto &= Textos.Obtener(50067)
            texto &= Textos.Obtener(50067)
            texto &= Textos.Obtener(50067)
            texto &= Textos.Obtener(50888)
            texto &= crearLinea(anchoTicket) & Textos.Obtener(50067)
            Dim fechaTexto As String = DateTime.Now.ToShortDateString()
            Dim horaTexto As String = Format(DateTime.Now, Textos.Obtener(24171))
            ' The time is padded on the left until its length reaches the ticket width minus the
            ' date length, which pushes it to the right edge. For example, with a width of 32, a
            ' 10-character date and the 5-character time "14:05", the time grows to 22 characters.
            While horaTexto.Length < anchoTicket - fechaTexto.Length
                horaTexto = Textos.Obtener(12931) & horaTexto
            End While
            texto &= fechaTexto & horaTexto & Textos.Obtener(50067)
        Else
            ' The reference, or its default text in heading mode, follows the first footer text.
            ' The other two footer texts and the wrapped legal text are then added below it.
            texto &= Textos.Obtener(66800) & crearCelda(textoPie1 & referencia, anchoTicket, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            texto &= Textos.Obtener(66800) & crearCelda(textoPie2, anchoTicket, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            texto &= Textos.Obtener(66800) & crearCelda(textoPie3, anchoTicket, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            texto &= Textos.Obtener(66871)
            linea = ajustarTexto(anchoTicket, textoLegal)
            texto &= Textos.Obtener(66147) & crearCelda(linea, anchoTicket, False, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        texto &= Textos.Obtener(66464)
        texto &= Textos.Obtener(114762)
        texto &= Textos.Obtener(115018)
        texto &= Textos.Obtener(115286)
        texto &= Textos.Obtener(115548)
        ' The code image is made from the document number's text, so heading mode passes "-1".
        texto &= Textos.Obtener(66938) & obtenerImagenCodigo(numeroDocumento.ToString()) & Textos.Obtener(67094)

        lineasBlanco = lineasPie
        ' `lineasPie` blank fragments end the ticket; zero or a negative count adds none, since
        ' the loop then does not run.
        For indice As Integer = 1 To lineasBlanco
            texto &= Textos.Obtener(67139)
        Next
        texto &= Textos.Obtener(67204)

        Return texto
    End Function

#End Region

End Class
