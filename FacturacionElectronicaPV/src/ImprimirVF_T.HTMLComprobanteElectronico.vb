' Builds one string for a ticket-width receipt of document number wFacturaoND and returns it. The
' comprobante type picks a type label and two name fragments, which are reused in every SQL query.
' The code then reads one settings row, the item rows and one totals row, and appends these to
' wDetFactura in order: items, subtotal, discount, retention, additional amount, total, optional
' amount in words, optional tax table, closing legends or date and time, an ImagenQR image and one
' repeated block per extra field. The shared field wIncluyeDescuentoLinea is reset and set here
' before any item line is formatted. Each DataTableReader is closed before the next query opens.
Imports FacturacionElectronicaPV.ImprimirV_T

Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' FORMATO ELECTRÓNICO TICKET
    ''' </summary>
    ''' <param name="wAnchoTicket">ancho del ticket</param>
    Private Function HTMLComprobanteElectronico(wAnchoTicket As Integer, wFacturaoND As Integer, wCantecimales As Integer,
                                                wTipoComp As String,
                                                wObservFactura As String,
                                                wTablaEncabezado As String) As String
        ' Defaults for the type label and the two query name fragments, kept when wTipoComp equals
        ' none of the four compared texts; the comparison is exact and case-sensitive.
        Dim vTFP As String = Textos.Obtener(10649)
        Dim wps1 As String = Textos.Obtener(13545)
        Dim wps2 As String = Textos.Obtener(14243)

        Dim wEsFactura As Boolean = False
        ' The first matching branch wins, and each branch replaces all three values together.
        If wTipoComp = Textos.Obtener(11540) Then
            vTFP = Textos.Obtener(11540)
            wps1 = Textos.Obtener(15250)
            wps2 = Textos.Obtener(14819)
            wEsFactura = True
        ElseIf wTipoComp = Textos.Obtener(37925) Then
            vTFP = Textos.Obtener(37925)
            wps1 = Textos.Obtener(49180)
            wps2 = Textos.Obtener(15227)
        ElseIf wTipoComp = Textos.Obtener(10682) Then
            vTFP = Textos.Obtener(10682)
            wps1 = Textos.Obtener(13576)
            wps2 = Textos.Obtener(15227)
        ElseIf wTipoComp = Textos.Obtener(65939) Then
            vTFP = Textos.Obtener(65939)
            wps1 = Textos.Obtener(66399)
            wps2 = Textos.Obtener(15227)
        End If

        Dim wDetFactura As String = Textos.Obtener(49211)
        Dim wIncluyeInfoExtra As Boolean = False
        Dim wMuestraSubtotal As Boolean = False
        Dim wNombreCampo1 As String = ""
        Dim wNombreCampo2 As String = ""
        Dim wNombreCampo3 As String = ""
        Dim wValorCampo1 As String = ""
        Dim wTotalEnLetras As Boolean = False
        Dim wIncluyeInfoExtra2 As Boolean = False
        Dim wEncImpuesto1 As String = ""
        Dim wEncImpuesto2 As String = ""
        Dim wLeyenda1 As String = ""
        Dim wLeyenda3 As String = ""
        Dim wLeyenda2 As String = ""
        Dim wLeyenda4 As String = ""
        Dim wCantCamposExtra As Integer = 0
        Dim wUsaProductosServicios As Boolean = False
        Dim wUsaDetalleAlt As Boolean = False
        ' This is a class field, not a local, so it is reset on every call and only the settings
        ' row below can turn it on.
        wIncluyeDescuentoLinea = False
        Dim wCantEncLineas As Integer = 2

        Dim rsUniNeg As DataTableReader
        ' Only the first row of the settings query is read; with no row, every setting keeps its
        ' default above and no column-header line is added.
        rsUniNeg = ConsultaBD_DataTableReader(Textos.Obtener(37830))
        If rsUniNeg.Read Then
            wIncluyeInfoExtra = CBool(rsUniNeg.Item(Textos.Obtener(49218)))
            wMuestraSubtotal = CBool(rsUniNeg.Item(Textos.Obtener(49237)))
            wNombreCampo1 = CStr(rsUniNeg.Item(Textos.Obtener(49268)))
            wNombreCampo2 = CStr(rsUniNeg.Item(Textos.Obtener(49279)))
            wNombreCampo3 = CStr(rsUniNeg.Item(Textos.Obtener(49300)))
            wValorCampo1 = CStr(rsUniNeg.Item(Textos.Obtener(49315)))
            wTotalEnLetras = CBool(rsUniNeg.Item(Textos.Obtener(49328)))

            ' The column must equal -1 and the ticket must be at least 32 wide, so a 24-wide
            ' ticket never shows per-line discounts even when the setting is on.
            If rsUniNeg.Item(Textos.Obtener(49365)) = -1 And wAnchoTicket >= 32 Then
                wIncluyeDescuentoLinea = True
            End If

            wIncluyeInfoExtra2 = CBool(rsUniNeg.Item(Textos.Obtener(49390)))
            wEncImpuesto1 = CStr(rsUniNeg.Item(Textos.Obtener(49425)))
            wEncImpuesto2 = CStr(rsUniNeg.Item(Textos.Obtener(49448)))
            wLeyenda1 = CStr(rsUniNeg.Item(Textos.Obtener(49457)))
            wLeyenda2 = CStr(rsUniNeg.Item(Textos.Obtener(49476)))
            wLeyenda3 = CStr(rsUniNeg.Item(Textos.Obtener(49491)))
            wLeyenda4 = CStr(rsUniNeg.Item(Textos.Obtener(37879)))
            wCantCamposExtra = CInt(rsUniNeg.Item(Textos.Obtener(49528)))
            wUsaProductosServicios = CBool(rsUniNeg.Item(Textos.Obtener(49559)))
            wUsaDetalleAlt = CBool(rsUniNeg.Item(Textos.Obtener(49604)))

            ' The header line uses the same FormatoLineaItem layout as the item rows, with its
            ' last argument True; it takes its captions from the settings row.
            wDetFactura = wDetFactura & Textos.Obtener(66440) & FormatoLineaItem(wUsaDetalleAlt, wAnchoTicket, CStr(rsUniNeg.Item(Textos.Obtener(16209))), CStr(Textos.Obtener(12931) & rsUniNeg.Item(Textos.Obtener(14100))), CStr(rsUniNeg.Item(Textos.Obtener(49655))), CStr(rsUniNeg.Item(Textos.Obtener(10968))), wIncluyeDescuentoLinea, True) & Textos.Obtener(66449)
        End If
        rsUniNeg.Close()

        wDetFactura &= Textos.Obtener(66464)

        Dim wSubtotal As String = Textos.Obtener(49674)
        Dim wValorAdicional As String = Textos.Obtener(49693)
        Dim wDescuento As String = ""
        Dim wRetencion As String = ""
        Dim wTotalTexto As String = Textos.Obtener(49674)
        Dim wNumeroTexto As String = Textos.Obtener(49706)
        Dim wSinAdicional As Boolean = True
        Dim wDetImpuestos As String = ""
        Dim wLinea As String
        Dim wContador As Integer

        Dim wSQL As String
        Dim rsDet As DataTableReader
        Dim rsTot As DataTableReader
        Dim wCantidad As Double
        Dim wValorItem As Double
        Dim wDescItem As String
        Dim wTextoSinDetalle As String

        ' A real document number is zero or more; a negative number takes the placeholder branch
        ' instead. The tax section below checks for exactly -1, so other negative values are
        ' queried there.
        If wFacturaoND > -1 Then
            wNumeroTexto = NumeroDocumento(wFacturaoND, vTFP)
            ' The query is built by concatenation from the type label, the name fragments and the
            ' number; wFacturaoND is an Integer, so only digits and a minus sign come from it.
            wSQL = Textos.Obtener(49721) & wps1 & Textos.Obtener(49750) & wps1 & Textos.Obtener(102688) & wps1 & Textos.Obtener(14537) & vTFP & Textos.Obtener(15352) & wps1 & Textos.Obtener(2222) & wps2 & Textos.Obtener(14603) & vTFP & Textos.Obtener(49983) & wps2 & Textos.Obtener(14603) & wFacturaoND
            rsDet = ConsultaBD_DataTableReader(wSQL)
            ' Each detail row becomes one item line, with price and quantity formatted to
            ' wCantecimales decimals; it passes the same discount flag as the header so the
            ' columns line up.
            Do While rsDet.Read
                wCantidad = CDbl(rsDet.Item(Textos.Obtener(14230)))
                wValorItem = CDbl(rsDet.Item(Textos.Obtener(50014)))
                wDescItem = CStr(rsDet.Item(Textos.Obtener(14100)))
                wDetFactura = wDetFactura & Textos.Obtener(66440) & FormatoLineaItem(wUsaDetalleAlt, wAnchoTicket, CStr(rsDet.Item(Textos.Obtener(3664))), wDescItem, FormatNumber(wValorItem, wCantecimales), FormatNumber(wCantidad, wCantecimales), wIncluyeDescuentoLinea, False) & Textos.Obtener(66449)
            Loop
            rsDet.Close()

            rsTot = ConsultaBD_DataTableReader(Textos.Obtener(10713) & vTFP & Textos.Obtener(36289) & wFacturaoND)
            If rsTot.Read Then
                ' The total starts as the record's total column and is the value printed unless an
                ' additional amount is added.
                wTotalTexto = FormatNumber(rsTot.Item(Textos.Obtener(10968)), wCantecimales)
                ' When the flag column is False, the additional amount is added: total 100 and
                ' adicional 10 print 110. The subtotal is also forced to show.
                If rsTot.Item(Textos.Obtener(14863)) = False Then
                    wValorAdicional = CStr(rsTot.Item(Textos.Obtener(10979)))
                    wTotalTexto = FormatNumber(rsTot.Item(Textos.Obtener(10968)) + wValorAdicional, wCantecimales)
                    wSinAdicional = False
                    wMuestraSubtotal = True
                End If
                ' The subtotal starts as the plain total, without the additional amount.
                wSubtotal = FormatNumber(rsTot.Item(Textos.Obtener(10968)), wCantecimales)
                If rsTot.Item(Textos.Obtener(14081)) <> 0 Then
                    wMuestraSubtotal = True
                    wDescuento = FormatNumber(rsTot.Item(Textos.Obtener(14081)), wCantecimales)
                    ' A discount is added back: total 90 and discount 10 give a subtotal of 100.
                    wSubtotal = FormatNumber(rsTot.Item(Textos.Obtener(10968)) + rsTot.Item(Textos.Obtener(14081)), wCantecimales)
                End If
                If rsTot.Item(Textos.Obtener(61697)) <> 0 Then
                    wMuestraSubtotal = True
                    wRetencion = FormatNumber(rsTot.Item(Textos.Obtener(61697)), wCantecimales)
                    ' This recomputes the subtotal from scratch and overwrites the discount-only
                    ' value: total 90, discount 10 and retention 5 give 95.
                    wSubtotal = FormatNumber(rsTot.Item(Textos.Obtener(10968)) + rsTot.Item(Textos.Obtener(14081)) - rsTot.Item(Textos.Obtener(61697)), wCantecimales)
                End If
            End If
            rsTot.Close()
        Else
            ' When there is no document, one fixed line is shown; its wording depends on
            ' wUsaProductosServicios.
            wTextoSinDetalle = Textos.Obtener(50075)
            If wUsaProductosServicios Then wTextoSinDetalle = Textos.Obtener(50200)
            wDetFactura = wDetFactura & FormatoLineaSinDetalle(wUsaDetalleAlt, wAnchoTicket, Textos.Obtener(50354), wTextoSinDetalle, Textos.Obtener(50359), Textos.Obtener(66533), wIncluyeDescuentoLinea) & Textos.Obtener(50067)
        End If

        wDetFactura &= Textos.Obtener(66464)
        wLinea = ""
        ' The subtotal line appears when the settings ask for it, or when an additional amount,
        ' discount or retention was found.
        If wMuestraSubtotal Then
            wLinea = LineaEtiquetaValor(wAnchoTicket, Textos.Obtener(64800), wSubtotal)
            wDetFactura = wDetFactura & Textos.Obtener(66560) & AlinearTexto(wLinea, wAnchoTicket, wIncluyeInfoExtra, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        If wDescuento.Length > 0 Then
            ' Discount and retention each get a separator line first, and both use the same label
            ' with the same prefix before the amount.
            wDetFactura = wDetFactura & Textos.Obtener(66560) & LineaSeparadora(wAnchoTicket) & Textos.Obtener(114634)
            wLinea = LineaEtiquetaValor(wAnchoTicket, Textos.Obtener(64842), Textos.Obtener(12366) & wDescuento)
            wDetFactura = wDetFactura & Textos.Obtener(66560) & AlinearTexto(wLinea, wAnchoTicket, wIncluyeInfoExtra, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        If wRetencion.Length > 0 Then
            wDetFactura = wDetFactura & Textos.Obtener(66560) & LineaSeparadora(wAnchoTicket) & Textos.Obtener(114634)
            wLinea = LineaEtiquetaValor(wAnchoTicket, Textos.Obtener(64842), Textos.Obtener(12366) & wRetencion)
            wDetFactura = wDetFactura & Textos.Obtener(66560) & AlinearTexto(wLinea, wAnchoTicket, wIncluyeInfoExtra, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If
        ' wSinAdicional becomes False only together with wMuestraSubtotal becoming True, so in
        ' practice this line depends only on an additional amount being present.
        If wMuestraSubtotal And Not wSinAdicional Then
            wLinea = LineaEtiquetaValor(wAnchoTicket, wNombreCampo1, wValorAdicional)
            wDetFactura = wDetFactura & Textos.Obtener(66560) & AlinearTexto(wLinea, wAnchoTicket, wIncluyeInfoExtra, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        ' The total line is labelled with the second configured field name.
        wLinea = CStr(TextoTotal(wTotalTexto, wNombreCampo2))
        wDetFactura = wDetFactura & Textos.Obtener(66629) & AlinearTexto(wLinea, wAnchoTicket, wIncluyeInfoExtra, CType(-1, HorizontalAlignment)) & Textos.Obtener(66704)

        Dim wValorLetras As String
        If wTotalEnLetras Then
            wDetFactura &= Textos.Obtener(66733)
            ' The order matters here. Every occurrence of the first text is removed before the
            ' second text is turned into it, so the newly inserted ones survive when the result
            ' goes to EnLetras with the currency field wMonedaLetras.
            wValorLetras = FormatNumber(wTotalTexto, wCantecimales)
            wValorLetras = Replace(wValorLetras, Textos.Obtener(2222), "")
            wValorLetras = Replace(wValorLetras, Textos.Obtener(8735), Textos.Obtener(2222))
            wLinea = EnLetras(wValorLetras, wMonedaLetras)
            wLinea = AjustarAncho(wAnchoTicket, wLinea)
            wDetFactura = wDetFactura & Textos.Obtener(66147) & AlinearTexto(wLinea, wAnchoTicket, False, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        Dim wSQLImp As String
        Dim rsImp As DataTableReader
        Dim wImpLinea As Double
        Dim wBaseLinea As Double
        If wIncluyeInfoExtra2 Then
            wDetFactura &= Textos.Obtener(66464)
            wDetFactura = wDetFactura & Textos.Obtener(66440) & LineaImpuesto(wAnchoTicket, wEncImpuesto1, wEncImpuesto2, wNombreCampo1) & Textos.Obtener(66449)
            ' For the placeholder document, the tax table gets one fixed row instead of a query.
            If wFacturaoND = -1 Then
                wDetImpuestos = LineaImpuesto(wAnchoTicket, Textos.Obtener(50454), Textos.Obtener(50463), Textos.Obtener(50480)) & Textos.Obtener(50067)
            Else
                ' This query is limited to this document, and its row order comes from the
                ' trailing fragment.
                wSQLImp = Textos.Obtener(50491) & wps1 & Textos.Obtener(50542) & wps1 & Textos.Obtener(103041) & wps1 & Textos.Obtener(114659) & wps1 & Textos.Obtener(14537) & vTFP & Textos.Obtener(15352) & wps1 & Textos.Obtener(2222) & wps2 & Textos.Obtener(14571) & vTFP & Textos.Obtener(14574) & wps1 & Textos.Obtener(2222) & wps2 & Textos.Obtener(14603) & wFacturaoND & Textos.Obtener(50762)
                rsImp = ConsultaBD_DataTableReader(wSQLImp)
                Do While rsImp.Read
                    wImpLinea = CDbl(rsImp.Item(Textos.Obtener(14838)))
                    ' The base is the total plus one column minus another. When the flag is
                    ' nonzero, the tax is also subtracted: total 116 with tax 16 gives 100 if the
                    ' flag is nonzero and 116 if it is 0.
                    If rsImp.Item(Textos.Obtener(14863)) = 0 Then
                        wBaseLinea = CDbl(rsImp.Item(Textos.Obtener(10968)) + rsImp.Item(Textos.Obtener(103232)) - rsImp.Item(Textos.Obtener(92444)))
                    Else
                        wBaseLinea = CDbl(rsImp.Item(Textos.Obtener(10968)) + rsImp.Item(Textos.Obtener(103232)) - rsImp.Item(Textos.Obtener(92444)) - wImpLinea)
                    End If
                    wBaseLinea = 100 * wBaseLinea / 100
                    ' The base is rounded by formatting it to wCantecimales decimals and parsing
                    ' the text back, so format and parse use the same current culture.
                    wBaseLinea = CDbl(FormatNumber(wBaseLinea, wCantecimales))
                    ' Rows whose rounded base is zero are left out; for example, 0.004 with 2
                    ' decimals becomes 0 and is skipped.
                    If wBaseLinea <> 0 Then
                        wDetImpuestos = wDetImpuestos & Textos.Obtener(66440) & LineaImpuesto(wAnchoTicket, CStr(rsImp.Item(Textos.Obtener(14896)) & Textos.Obtener(50885)), FormatNumber(wBaseLinea, wCantecimales), FormatNumber(wImpLinea, wCantecimales)) & Textos.Obtener(66449)
                    End If
                Loop
                rsImp.Close()
            End If
            ' The tax rows are appended once, and add nothing when the query returns no rows.
            wDetFactura &= wDetImpuestos
            wDetFactura &= Textos.Obtener(66464)
        End If

        wDetFactura &= Textos.Obtener(49211)

        Dim wFecha As String
        Dim wHora As String
        ' The type is lower-cased only here, so this branch matches only when the stored text
        ' equals its own lower-case form.
        If LCase(wTipoComp) = Textos.Obtener(37925) Then
            wDetFactura &= Textos.Obtener(50067)
            wDetFactura &= Textos.Obtener(50067)
            wDetFactura &= Textos.Obtener(50067)
            wDetFactura &= Textos.Obtener(50888)
            wDetFactura = wDetFactura & LineaSeparadora(wAnchoTicket) & Textos.Obtener(50067)
            ' The date and time come from the machine clock at the moment of printing, not from
            ' the document.
            wFecha = DateTime.Now.ToShortDateString
            wHora = Format(DateTime.Now, Textos.Obtener(24171))
            ' The time is left-padded so date plus time fill the width. With a one-character pad,
            ' width 32 and a 10-character date, the time grows to 22 characters. If the date is
            ' already as wide as the ticket, no padding is added.
            Do While wHora.Length < wAnchoTicket - wFecha.Length
                wHora = Textos.Obtener(12931) & wHora
            Loop
            wDetFactura = wDetFactura & wFecha & wHora & Textos.Obtener(50067)
        Else
            ' The three legends are centered; the first carries the document number, or the
            ' default number text when there is no document.
            wDetFactura = wDetFactura & Textos.Obtener(66800) & AlinearTexto(wLeyenda1 & wNumeroTexto, wAnchoTicket, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            wDetFactura = wDetFactura & Textos.Obtener(66800) & AlinearTexto(wLeyenda3, wAnchoTicket, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            wDetFactura = wDetFactura & Textos.Obtener(66800) & AlinearTexto(wLeyenda2, wAnchoTicket, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            wDetFactura &= Textos.Obtener(66871)
            ' The fourth legend is fitted to the width and left-aligned, unlike the centered ones
            ' above.
            wLinea = AjustarAncho(wAnchoTicket, wLeyenda4)
            wDetFactura = wDetFactura & Textos.Obtener(66147) & AlinearTexto(wLinea, wAnchoTicket, False, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        wDetFactura &= Textos.Obtener(66464)
        ' The number is passed as text, so the placeholder case passes "-1".
        wDetFactura = wDetFactura & Textos.Obtener(66938) & ImagenQR(wFacturaoND.ToString()) & Textos.Obtener(67094)

        wContador = wCantCamposExtra
        ' One fixed block is appended per configured extra field; zero or a negative count appends
        ' none.
        For wI As Integer = 1 To wContador
            wDetFactura &= Textos.Obtener(67139)
        Next
        ' The closing piece is appended last, after all variable content, so the returned string
        ' ends with it in every case.
        wDetFactura &= Textos.Obtener(67204)

        Return wDetFactura
    End Function

End Class
