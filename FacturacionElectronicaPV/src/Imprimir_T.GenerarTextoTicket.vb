' Builds the full plain-text body of a receipt ticket sized to anchoTicket columns, which the
' caller then prints. It first reads a single settings row whose flags and labels control which
' later sections appear. Then it lists the item lines of the voucher from the detail table chosen
' by tipoComprobante, followed by the totals, paid amount, balance or change, the discounts, the
' amount in words and the tax breakdown. It ends with a footer or signature block, an optional
' home-delivery block, the data-protection text and trailing blank lines. The shared field Selecto
' is set here and passed into every FormatearLineaDetalle call, so it must be set before the first
' item line is formatted.
Partial Public Class Imprimir_T

    ''' <summary>
    ''' idComprobante = -1 means there is no stored voucher, so placeholder item and tax rows are
    ''' printed instead of database rows. pagado and cambio are preformatted amounts, and an empty
    ''' string suppresses their lines.
    ''' </summary>
    Private Function GenerarTextoTicket(anchoTicket As Integer, idComprobante As Integer, decimales As Integer, tipoComprobante As String, pagado As String, cambio As String) As String
        ' These delivery fields start with fixed texts and are overwritten only when a delivery
        ' row with a count above zero is found.
        Dim envioContacto As String = Cadena(47688)
        Dim envioCliente As String = Cadena(47715)
        Dim envioDocumento As String = Cadena(47758)
        Dim envioDireccion As String = Cadena(47779)
        Dim envioTelefono As String = Cadena(47798)
        Dim envioReferencia As String = Cadena(47873)
        Dim hayEnvio As Boolean = False
        ' Stays -1 when no delivery row or no courier is recorded, and is still passed to
        ' ObtenerNomRepartidor in the delivery block.
        Dim idRepartidor As Integer = -1
        Dim tipoEntrega As String = ""
        Dim envioBarrio As String = ""
        Dim envioCiudad As String = ""
        Dim envioZona As String = ""
        Dim envioHorario As String = ""
        Dim envioFormaPago As String = ""
        Dim envioObservacion As String = ""
        Dim envioCelular As String = ""

        ' The default table prefix, detail table and relation field are used by every query below,
        ' and the three branches that follow swap all three together. Only the first branch marks
        ' the voucher as a return.
        Dim prefijoTabla As String = Cadena(10649)
        Dim tablaDetalle As String = Cadena(13545)
        Dim campoRelacion As String = Cadena(14243)
        Dim esDevolucion As Boolean = False

        ' This is an exact, case-sensitive string comparison, whereas later checks lowercase
        ' prefijoTabla or tipoComprobante before comparing.
        If tipoComprobante = Cadena(11540) Then
            prefijoTabla = Cadena(11540)
            tablaDetalle = Cadena(15250)
            campoRelacion = Cadena(14819)
            esDevolucion = True
        ElseIf tipoComprobante = Cadena(37925) Then
            prefijoTabla = Cadena(37925)
            tablaDetalle = Cadena(49180)
            campoRelacion = Cadena(15227)
        ElseIf tipoComprobante = Cadena(87981) Then
            prefijoTabla = Cadena(87981)
            tablaDetalle = Cadena(87946)
            campoRelacion = Cadena(15227)
        End If

        Dim TextoAlim As String = Cadena(49211)

        Dim negrita As Boolean = False
        Dim mostrarSubtotal As Boolean = False
        Dim lblIva As String = ""
        Dim lblTotal As String = ""
        Dim lblPagado As String = ""
        Dim lblCambio As String = ""
        Dim mostrarTotalEnLetras As Boolean = False
        Dim mostrarDetalleIva As Boolean = False
        Dim encabezadoIva1 As String = ""
        Dim encabezadoIva2 As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim textoLegal As String = ""
        Dim lineasFinales As Integer = 0
        Dim con_DONACION As Boolean = False
        Dim mostrarCodigo As Boolean = False
        Dim descuento As Double = 0
        Dim descuento2 As Double = 0
        Dim descuento3 As Double = 0

        ' Reset on every call so that a value left over from a previous ticket cannot switch the
        ' column layout.
        Selecto = False
        Dim columnaAnchoMaximo As Integer = 2

        ' If the settings query returns no row, every flag keeps its False/empty/0 default and no
        ' header line is written.
        Dim para_Formulario As DataTableReader = BD.ConsultaBD_DataTableReader(Cadena(37830))
        If para_Formulario.Read() Then
            negrita = para_Formulario.Item(Cadena(49218))
            mostrarSubtotal = para_Formulario.Item(Cadena(49237))
            lblIva = para_Formulario.Item(Cadena(49268))
            lblTotal = para_Formulario.Item(Cadena(49279))
            lblPagado = para_Formulario.Item(Cadena(49300))
            lblCambio = para_Formulario.Item(Cadena(49315))
            mostrarTotalEnLetras = para_Formulario.Item(Cadena(49328))

            ' -1 is the value VB gives True when converted to a number. The extra column layout is
            ' enabled only when the ticket is at least 32 characters wide.
            If para_Formulario.Item(Cadena(49365)) = -1 And anchoTicket >= 32 Then Selecto = True

            mostrarDetalleIva = para_Formulario.Item(Cadena(49390))
            encabezadoIva1 = para_Formulario.Item(Cadena(49425))
            encabezadoIva2 = para_Formulario.Item(Cadena(49448))
            textoPie1 = para_Formulario.Item(Cadena(49457))
            textoPie3 = para_Formulario.Item(Cadena(49476))
            textoPie2 = para_Formulario.Item(Cadena(49491))
            textoLegal = para_Formulario.Item(Cadena(37879))
            lineasFinales = para_Formulario.Item(Cadena(49528))
            con_DONACION = para_Formulario.Item(Cadena(49559))
            mostrarCodigo = para_Formulario.Item(Cadena(49604))

            ' The column header row is built with the same FormatearLineaDetalle used for the
            ' items, so the headers line up with the item columns.
            TextoAlim = TextoAlim & FormatearLineaDetalle(mostrarCodigo, anchoTicket, CStr(para_Formulario.Item(Cadena(16209))), CStr(Cadena(12931) & para_Formulario.Item(Cadena(14100))), CStr(para_Formulario.Item(Cadena(49655))), CStr(para_Formulario.Item(Cadena(10968))), Selecto) & Cadena(50067)
        End If
        ' The reader is closed before the next query opens another reader on BD.
        para_Formulario.Close()

        TextoAlim = TextoAlim & LineaSeparadora(anchoTicket) & Cadena(50067)

        ' These defaults remain in place when idComprobante is -1, because only the branch below
        ' replaces them.
        Dim subTotalTexto As String = Cadena(49674)
        Dim ivaTexto As String = Cadena(49693)
        Dim descuentoTexto As String = ""
        Dim totalTexto As String = Cadena(49674)
        Dim nroComprobanteTexto As String = Cadena(49706)
        Dim detalleIva As String = ""
        Dim sumaBruta As Double = 0
        ' tipoDescuento is handed to ObtenerDescuento. Later, the first discount gets its own
        ' total line only when tipoDescuento is 0.
        Dim tipoDescuento As Integer = 0

        If idComprobante > -1 Then
            nroComprobanteTexto = ObtenerNroComprobante(idComprobante, tipoComprobante)
            descuento = ObtenerDescuento(tipoComprobante, idComprobante, tipoDescuento)
            descuento2 = ObtenerDescuento2(tipoComprobante, idComprobante)
            descuento3 = ObtenerDescuento3(tipoComprobante, idComprobante)

            Dim instruccion As String
            ' The item query is assembled by concatenating the detail table, header prefix,
            ' relation field and voucher id into one SQL string.
            instruccion = Cadena(49721) & tablaDetalle & Cadena(125693) & tablaDetalle & Cadena(14537) & prefijoTabla & Cadena(15352) & tablaDetalle & Cadena(2222) & campoRelacion & Cadena(14603) & prefijoTabla & Cadena(49983) & campoRelacion & Cadena(14603) & CStr(idComprobante)

            ' When the abbreviated voucher type contains any of these four markers, a variant
            ' query is used that differs from the default only in one fragment.
            If p_nomAbrTipoCompr.Contains(Cadena(125002)) Or p_nomAbrTipoCompr.Contains(Cadena(125023)) Or p_nomAbrTipoCompr.Contains(Cadena(125042)) Or p_nomAbrTipoCompr.Contains(Cadena(125061)) Then
                instruccion = Cadena(49721) & tablaDetalle & Cadena(125076) & tablaDetalle & Cadena(14537) & prefijoTabla & Cadena(15352) & tablaDetalle & Cadena(2222) & campoRelacion & Cadena(14603) & prefijoTabla & Cadena(49983) & campoRelacion & Cadena(14603) & CStr(idComprobante)

                ' Returns fall back to the default item query even when a marker matches.
                If esDevolucion Then
                    instruccion = Cadena(49721) & tablaDetalle & Cadena(125693) & tablaDetalle & Cadena(14537) & prefijoTabla & Cadena(15352) & tablaDetalle & Cadena(2222) & campoRelacion & Cadena(14603) & prefijoTabla & Cadena(49983) & campoRelacion & Cadena(14603) & CStr(idComprobante)
                End If
            End If

            Dim dtA_cabeComp As DataTableReader
            dtA_cabeComp = BD.ConsultaBD_DataTableReader(instruccion)
            While dtA_cabeComp.Read = True
                Dim ImporteLinea As Double
                Dim precUni As Double
                Dim aux_nomArt As String
                Dim Cantidad As Double

                ImporteLinea = dtA_cabeComp.Item(Cadena(14230))
                precUni = dtA_cabeComp.Item(Cadena(50014))
                aux_nomArt = dtA_cabeComp.Item(Cadena(14100))
                Cantidad = dtA_cabeComp.Item(Cadena(3664))

                ' Gross sum before discounts, for example 3 × 2.50 + 1 × 4.00 = 11.50. It is
                ' printed only when the header carries a nonzero discount.
                sumaBruta += precUni * Cantidad

                If con_DONACION Then
                    Dim aux_donacion As String = DatosProducto(CLng(dtA_cabeComp.Item(Cadena(16196))), CStr(dtA_cabeComp.Item(Cadena(50043))))

                    ' The donation text and a separator are prefixed to the item name only when
                    ' DatosProducto returns something non-empty.
                    aux_nomArt = IIf(aux_donacion.Length > 0, aux_donacion & Cadena(50060), "") & aux_nomArt
                End If

                If Not esDevolucion Then
                    If p_nomAbrTipoCompr.Contains(Cadena(125002)) Or p_nomAbrTipoCompr.Contains(Cadena(125023)) Or p_nomAbrTipoCompr.Contains(Cadena(125042)) Or p_nomAbrTipoCompr.Contains(Cadena(125061)) Then
                        If mostrarCodigo Then
                            If dtA_cabeComp.Item(Cadena(50043)) = Cadena(24168) Then
                                If Not IsDBNull(dtA_cabeComp.Item(Cadena(125390))) And Not IsDBNull(dtA_cabeComp.Item(Cadena(125401))) Then
                                    aux_nomArt = aux_nomArt & Cadena(12931) & Principal.ObtenerDetalleAdicional(BD, CStr(dtA_cabeComp.Item(Cadena(125390))), CStr(dtA_cabeComp.Item(Cadena(125401))))
                                End If
                            End If
                        End If
                    End If
                End If

                ' The quantity column is the raw field text, while unit price and line amount are
                ' formatted to decimales places.
                TextoAlim = TextoAlim & FormatearLineaDetalle(mostrarCodigo, anchoTicket, CStr(dtA_cabeComp.Item(Cadena(3664))), aux_nomArt, FormatNumber(precUni, decimales), FormatNumber(ImporteLinea, decimales), Selecto) & Cadena(50067)
            End While
            dtA_cabeComp.Close()

            Dim dtC_cabeComp As DataTableReader
            ' Reads the voucher header by prefix and id to get the total, tax, discount and
            ' delivery type.
            dtC_cabeComp = BD.ConsultaBD_DataTableReader(Cadena(10713) & prefijoTabla & Cadena(36289) & CStr(idComprobante))
            If dtC_cabeComp.Read() Then
                totalTexto = FormatNumber(dtC_cabeComp.Item(Cadena(10968)), decimales)
                ' Subtotal = total − tax, for example 119 − 19 = 100.
                subTotalTexto = FormatNumber(dtC_cabeComp.Item(Cadena(10968)) - dtC_cabeComp.Item(Cadena(10979)), decimales)

                ' For the return prefix the subtotal becomes total + tax and both values are
                ' negated. The negated strings come from CStr, not FormatNumber, so they do not
                ' carry FormatNumber's formatting.
                If LCase(prefijoTabla) = Cadena(11540) Then
                    subTotalTexto = FormatNumber(dtC_cabeComp.Item(Cadena(10968)) + dtC_cabeComp.Item(Cadena(10979)), decimales)
                    totalTexto = CStr(-CDbl(totalTexto))
                    subTotalTexto = CStr(-CDbl(subTotalTexto))
                End If

                ivaTexto = FormatNumber(dtC_cabeComp.Item(Cadena(10979)), decimales)

                ' descuentoTexto becomes non-empty only for a nonzero header discount, and that is
                ' what triggers the gross and discount lines later.
                If dtC_cabeComp.Item(Cadena(14081)) <> 0 Then descuentoTexto = FormatNumber(dtC_cabeComp.Item(Cadena(14081)), decimales)

                ' Delivery type is read only for non-return prefixes. A null value becomes
                ' Cadena(2254), so for returns tipoEntrega stays empty.
                If LCase(prefijoTabla) <> Cadena(11540) Then tipoEntrega = CStr(IIf(IsDBNull(dtC_cabeComp.Item(Cadena(132097))), Cadena(2254), dtC_cabeComp.Item(Cadena(132097))))
            End If
            dtC_cabeComp.Close()

            ' Delivery details are loaded only for this one delivery type. The query repeats
            ' tipoComprobante in every fragment and filters on the voucher id.
            If tipoEntrega = Cadena(125686) Then
                Dim sql As String
                sql = Cadena(21121) & tipoComprobante & Cadena(24683) & tipoComprobante & Cadena(123525) & tipoComprobante & Cadena(47926) & tipoComprobante & Cadena(123566) & tipoComprobante & Cadena(100668) & tipoComprobante & Cadena(112741) & tipoComprobante & Cadena(123603) & tipoComprobante & Cadena(48515) & tipoComprobante & Cadena(124537) & tipoComprobante & Cadena(48641) & tipoComprobante & Cadena(48684) & CStr(idComprobante)

                Dim dtEnvio As DataTableReader = BD.ConsultaBD_DataTableReader(sql)
                If dtEnvio.Read() Then
                    idRepartidor = CInt(IIf(IsDBNull(dtEnvio.Item(Cadena(101781))), -1, dtEnvio.Item(Cadena(101781))))
                    ' Takes column 29009 when column 22477 has text, otherwise a fixed text.
                    envioContacto = CStr(IIf(dtEnvio.Item(Cadena(22477)).ToString().Length > 0, dtEnvio.Item(Cadena(29009)), Cadena(48741)))

                    ' Client and address fields are filled only when the count column is above
                    ' zero. Null columns become empty strings, and the client becomes a fixed
                    ' default.
                    If dtEnvio.Item(Cadena(10920)) > 0 Then
                        hayEnvio = True
                        envioCliente = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(37289))), Cadena(48893), dtEnvio.Item(Cadena(37289))))
                        envioDocumento = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(6784))), "", dtEnvio.Item(Cadena(6784))))
                        envioDireccion = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(124651))), "", dtEnvio.Item(Cadena(124651))))
                        envioTelefono = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(10127))), "", dtEnvio.Item(Cadena(10127))))
                        envioReferencia = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(101872))), "", dtEnvio.Item(Cadena(101872))))
                        envioCiudad = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(118953))), "", dtEnvio.Item(Cadena(118953))))
                        envioZona = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(95413))), "", dtEnvio.Item(Cadena(95413))))
                        envioBarrio = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(95426))), "", dtEnvio.Item(Cadena(95426))))
                        envioHorario = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(13156))), "", dtEnvio.Item(Cadena(13156))))
                        envioFormaPago = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(16172))), "", dtEnvio.Item(Cadena(16172))))
                        envioObservacion = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(18140))), "", dtEnvio.Item(Cadena(18140))))
                        envioCelular = CStr(IIf(IsDBNull(dtEnvio.Item(Cadena(96944))), "", dtEnvio.Item(Cadena(96944))))
                    End If
                End If
                dtEnvio.Close()
            End If
        Else
            ' With no voucher, a single sample item row is printed, and its price-condition text
            ' depends on the donation setting.
            Dim condPrecio As String = Cadena(50075)
            If con_DONACION Then condPrecio = Cadena(50200)

            TextoAlim = TextoAlim & FormatearLineaDetalle(mostrarCodigo, anchoTicket, Cadena(50354), condPrecio, Cadena(50359), Cadena(49674), Selecto) & Cadena(50067)
        End If

        TextoAlim = TextoAlim & LineaSeparadora(anchoTicket) & Cadena(50067)

        Dim linea As String = ""

        ' The subtotal and tax lines share the label/value layout and use the bold flag from the
        ' settings.
        If mostrarSubtotal Then
            linea = FormatearLineaEtiqueta(anchoTicket, Cadena(64800), subTotalTexto)
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, HorizontalAlignment.Left)
            linea = FormatearLineaEtiqueta(anchoTicket, lblIva, ivaTexto)
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, HorizontalAlignment.Left)
        End If

        ' Shows the gross sum from the item loop and then the header discount, prefixed by
        ' Cadena(12366).
        If descuentoTexto.Length > 0 Then
            linea = FormatearLineaEtiqueta(anchoTicket, Cadena(132118), FormatNumber(sumaBruta, decimales))
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, HorizontalAlignment.Left)
            linea = FormatearLineaEtiqueta(anchoTicket, Cadena(132161), Cadena(12366) & descuentoTexto)
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, HorizontalAlignment.Left)
        End If

        ' The total is aligned with the value -1 cast to HorizontalAlignment, which is not one of
        ' the named members used elsewhere.
        linea = CStr(FormatearLineaTotal(totalTexto, lblTotal))
        TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, CType(-1, HorizontalAlignment))

        ' The paid line is skipped when pagado is empty or equals Cadena(26591).
        If pagado.Length > 0 AndAlso pagado <> Cadena(26591) Then
            linea = CStr(FormatearLineaTotal(pagado, lblPagado))
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, CType(-1, HorizontalAlignment))
        End If

        Dim mostrarCambio As Boolean = True

        ' This check tests length only, so any non-empty pagado goes through CDbl, and CDbl raises
        ' an exception for non-numeric text.
        If pagado.Length > 0 Then
            Dim importePagado As Double = CDbl(pagado)
            ' Amount due = total minus all three discounts, for example 100 − 5 − 10 − 0 = 85. A
            ' payment of 50 then leaves a balance of 35.
            Dim importeAPagar As Double = CDbl(totalTexto) - descuento2 - descuento - descuento3

            If importePagado < importeAPagar Then
                Dim saldo As Double = importeAPagar - importePagado
                ' Rounds through FormatNumber text, so 35.456 with 2 decimals becomes 35.46.
                saldo = CDbl(FormatNumber(saldo, decimales))

                linea = CStr(FormatearLineaTotal(CStr(saldo), Cadena(125412)))
                TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, CType(-1, HorizontalAlignment))
                ' Once a balance line is printed, the change line further down is suppressed.
                mostrarCambio = False
            End If
        End If

        ' The first discount is listed here only when tipoDescuento is 0, while the other two are
        ' listed whenever they are positive.
        If descuento > 0 And tipoDescuento = 0 Then
            linea = CStr(FormatearLineaTotal(FormatNumber(descuento, decimales), Cadena(125429)))
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, CType(-1, HorizontalAlignment))
        End If

        If descuento2 > 0 Then
            linea = CStr(FormatearLineaTotal(FormatNumber(descuento2, decimales), Cadena(50426)))
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, CType(-1, HorizontalAlignment))
        End If

        If descuento3 > 0 Then
            linea = CStr(FormatearLineaTotal(FormatNumber(descuento3, decimales), Cadena(103007)))
            TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, CType(-1, HorizontalAlignment))
        End If

        ' Change is shown only when no balance was printed and cambio is neither empty nor
        ' Cadena(26591).
        If mostrarCambio Then
            If cambio.Length > 0 AndAlso cambio <> Cadena(26591) Then
                linea = CStr(FormatearLineaTotal(cambio, lblCambio))
                TextoAlim &= AlinearTexto(linea, anchoTicket, negrita, CType(-1, HorizontalAlignment))
            End If
        End If

        If mostrarTotalEnLetras Then
            TextoAlim &= Cadena(49211)

            ' The total is reformatted, then Cadena(2222) is removed and Cadena(8735) is replaced
            ' by Cadena(2222), so that EnLetras receives the separator it expects, along with
            ' p_NomMoneda.
            Dim totalLetras As String = FormatNumber(totalTexto, decimales)
            totalLetras = Replace(totalLetras, Cadena(2222), "")
            totalLetras = Replace(totalLetras, Cadena(8735), Cadena(2222))

            linea = EnLetras(totalLetras, p_NomMoneda)
            linea = AjustarTextoAncho(anchoTicket, linea)
            TextoAlim &= AlinearTexto(linea, anchoTicket, False, HorizontalAlignment.Left)
        End If

        If mostrarDetalleIva Then
            TextoAlim = TextoAlim & LineaSeparadora(anchoTicket) & Cadena(50067)
            ' The header row of the three-column tax table reuses the tax label as the third
            ' heading.
            TextoAlim = TextoAlim & FormatearLineaTresColumnas(anchoTicket, encabezadoIva1, encabezadoIva2, lblIva) & Cadena(50067)

            ' With no voucher, a fixed sample row stands in for the tax breakdown.
            If idComprobante = -1 Then
                detalleIva = FormatearLineaTresColumnas(anchoTicket, Cadena(50454), Cadena(50463), Cadena(50480)) & Cadena(50067)
            Else
                ' One row per tax group, joined on the relation field and filtered by the voucher
                ' id.
                Dim sqlIva As String = Cadena(50491) & tablaDetalle & Cadena(50542) & tablaDetalle & Cadena(50651) & tablaDetalle & Cadena(14537) & prefijoTabla & Cadena(15352) & tablaDetalle & Cadena(2222) & campoRelacion & Cadena(14571) & prefijoTabla & Cadena(14574) & tablaDetalle & Cadena(2222) & campoRelacion & Cadena(14603) & CStr(idComprobante) & Cadena(50762)

                Dim dtIva As DataTableReader = BD.ConsultaBD_DataTableReader(sqlIva)
                While dtIva.Read()
                    Dim importeIva As Double
                    Dim importeBase As Double

                    importeIva = dtIva.Item(Cadena(14838))

                    ' When the flag column is 0 the stored amount is already the base. Otherwise
                    ' the tax is subtracted, for example 119 − 19 = 100.
                    If dtIva.Item(Cadena(14863)) = 0 Then
                        importeBase = dtIva.Item(Cadena(10968))
                    Else
                        importeBase = dtIva.Item(Cadena(10968)) - importeIva
                    End If

                    ' For returns the tax is made positive so the base can be derived from the
                    ' negated amount, and the tax is then negated again for printing.
                    If LCase(prefijoTabla) = Cadena(11540) Then
                        importeIva = Math.Abs(importeIva)

                        If dtIva.Item(Cadena(14863)) = 0 Then
                            importeBase = -dtIva.Item(Cadena(10968))
                        Else
                            importeBase = -dtIva.Item(Cadena(10968)) + importeIva
                        End If

                        importeIva = -importeIva
                    End If

                    ' Truncates toward zero to two decimals through Decimal, regardless of
                    ' decimales: 100.239 becomes 100.23 and −10.239 becomes −10.23.
                    importeBase = CDbl(Math.Truncate(100D * CDec(importeBase)) / 100D)

                    ' Groups whose truncated base is exactly zero are left out of the table.
                    If Not (importeBase = 0) Then
                        detalleIva = detalleIva & FormatearLineaTresColumnas(anchoTicket, CStr(dtIva.Item(Cadena(14896)) & Cadena(50885)), FormatNumber(importeBase, decimales), FormatNumber(importeIva, decimales)) & Cadena(50067)
                    End If
                End While
                dtIva.Close()
            End If

            TextoAlim &= detalleIva
            TextoAlim = TextoAlim & LineaSeparadora(anchoTicket) & Cadena(50067)
        End If

        TextoAlim &= Cadena(49211)

        ' This voucher type gets a signature-style block (three blank lines, text and separator)
        ' instead of the footer texts, then the current date and time on one line.
        If LCase(tipoComprobante) = Cadena(37925) Then
            TextoAlim &= Cadena(50067)
            TextoAlim &= Cadena(50067)
            TextoAlim &= Cadena(50067)
            TextoAlim &= Cadena(50888)
            TextoAlim = TextoAlim & LineaSeparadora(anchoTicket) & Cadena(50067)

            Dim fechaTexto As String = DateTime.Now.ToShortDateString()
            Dim horaTexto As String = Format(DateTime.Now, Cadena(24171))

            ' Cadena(12931) is prefixed to the time until its length reaches the width minus the
            ' date length, which pushes the time to the right edge. With width 32 and a
            ' 10-character date, it stops at 22 or more.
            Do While horaTexto.Length < anchoTicket - fechaTexto.Length
                horaTexto = Cadena(12931) & horaTexto
            Loop

            TextoAlim = TextoAlim & fechaTexto & horaTexto & Cadena(50067)
        Else
            ' The first footer text is followed directly by the voucher number, or by its default
            ' text when there is no voucher.
            TextoAlim &= AlinearTexto(textoPie1 & nroComprobanteTexto, anchoTicket, False, HorizontalAlignment.Center)
            TextoAlim &= AlinearTexto(textoPie2, anchoTicket, False, HorizontalAlignment.Center)
            TextoAlim &= AlinearTexto(textoPie3, anchoTicket, False, HorizontalAlignment.Center)
            TextoAlim &= Cadena(49211)

            ' Outside deliveries the service observation is printed here. For deliveries it is
            ' printed inside the delivery block instead, so it appears at most once.
            If tipoEntrega <> Cadena(125686) Then
                Dim observacion As String = Principal.ObtenerobservacionesServDomi(BD, CStr(idComprobante))
                If observacion.Length > 0 Then
                    observacion = AjustarTextoAncho(anchoTicket, observacion)
                    TextoAlim = TextoAlim & Cadena(104026) & observacion
                End If
            End If

            linea = AjustarTextoAncho(anchoTicket, textoLegal)
            TextoAlim &= AlinearTexto(linea, anchoTicket, False, HorizontalAlignment.Left)
        End If

        ' Each delivery line is appended only if AlinearTexto returns text. Fields left at their
        ' defaults still print with their labels.
        If tipoEntrega = Cadena(125686) Then
            linea = AlinearTexto(Cadena(103802), anchoTicket, False, HorizontalAlignment.Center)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(57228) & envioCliente, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(57247) & envioDireccion, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(103855) & envioCelular, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(103870) & envioTelefono, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(103893) & envioCiudad & Cadena(103910) & envioBarrio & Cadena(103925) & envioZona, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(113927) & envioReferencia, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(103965) & envioObservacion, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(103988) & envioFormaPago, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(104011) & envioHorario, anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea

            TextoAlim = TextoAlim & LineaSeparadora(anchoTicket) & Cadena(50067)
            TextoAlim &= Cadena(113950)

            Dim observacionEnvio As String = Principal.ObtenerobservacionesServDomi(BD, CStr(idComprobante))
            If observacionEnvio.Length > 0 Then
                observacionEnvio = AjustarTextoAncho(anchoTicket, observacionEnvio)
                TextoAlim = TextoAlim & observacionEnvio & Cadena(50067)
            End If

            ' Cadena(113985) is appended five times before the courier line.
            TextoAlim &= Cadena(113985)
            TextoAlim &= Cadena(113985)
            TextoAlim &= Cadena(113985)
            TextoAlim &= Cadena(113985)
            TextoAlim &= Cadena(113985)

            ' The courier name is looked up with idRepartidor, which is -1 when none was found.
            linea = AlinearTexto(Cadena(104062) & Principal.ObtenerNomRepartidor(BD, idRepartidor), anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea
            linea = AlinearTexto(Cadena(104087), anchoTicket, False, HorizontalAlignment.Left)
            If linea.Length > 0 Then TextoAlim &= linea

            TextoAlim &= Cadena(49211)
            TextoAlim &= Cadena(49211)
        End If

        ' The data-protection text is wrapped to the ticket width like the legal text.
        If MostarTextoProteccionDatos() Then
            Dim textoProteccion As String = ObtenerTextoProteccionDatos()
            linea = AjustarTextoAncho(anchoTicket, textoProteccion)
            TextoAlim &= AlinearTexto(linea, anchoTicket, False, HorizontalAlignment.Left)
        End If

        Dim cantLineas As Integer
        cantLineas = lineasFinales
        ' Adds lineasFinales blank lines, and the loop runs no times for 0 or a negative value.
        For nLinea As Integer = 1 To cantLineas
            TextoAlim &= Cadena(50067)
        Next

        Return TextoAlim

    End Function
End Class
