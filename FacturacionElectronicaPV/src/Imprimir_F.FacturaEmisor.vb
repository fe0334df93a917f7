' Builds the header text for a printed voucher and returns it as one string. The issuer's lines
' come first, from a single query row in dr. A second query, keyed by IdFact and TIPO_COMPROBANTE,
' then supplies the date, number and voucher details, and these replace the module defaults. Each
' remaining line is a label read from dr with the voucher value appended. Every line goes through
' armaLinea at width TamLinea, and the issuer reader stays open until the end so its labels can be
' read throughout.
Partial Public Class Imprimir_F
    Dim cConexion As ConexionNet
    ''' <summary>
    ''' The result is an empty string when the issuer query returns no row.
    ''' </summary>
    Private Function FacturaEmisor(ByVal TamLinea As Integer, ByVal IdFact As Long, ByVal SinSaltoI As Integer, ByVal TIPO_COMPROBANTE As String) As String
        Dim TextoImprimir As String = ""
        Dim dr As DataTableReader = cConexion.ConsultaBD_DataTableReader(mINT_QUERYS.cEmpresaEmisora)
        If dr.Read Then
            ' A single Negrita flag from the issuer row sets bold for all eight issuer lines, and
            ' each Null field becomes an empty string before formatting.
            Dim NegritaEmisor As Boolean = dr("Negrita")
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("Empresa")) = True, "", dr("Empresa")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("NombreFantasia")) = True, "", dr("NombreFantasia")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("Domicilio")) = True, "", dr("Domicilio")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("Telefono")) = True, "", dr("Telefono")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("PaginaWeb")) = True, "", dr("PaginaWeb")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("Email")) = True, "", dr("Email")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("Provincia")) = True, "", dr("Provincia")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr("TipoIVA")) = True, "", dr("TipoIVA")), TamLinea, NegritaEmisor, HorizontalAlignment.Left)
            ' The separator closes the issuer block before the voucher lines begin.
            TextoImprimir &= mINT_FACT_ELEC.strSepara
            'Fecha F.Cta.Cte
            Dim FechaCtacte As String = Format(Now, mINT_FACT_ELEC.cFormatFecha)
            ' These module defaults stay in place when IdFact is not positive, when no voucher row
            ' is found, or when the voucher is not electronic, although the date and number can
            ' still change.
            Dim Factura As String = mINT_FACT_ELEC.cStrComp
            Dim Comprobante As String = mINT_FACT_ELEC.cComprobante
            Dim TipoComprobante As String = mINT_FACT_ELEC.cTipoComp
            Dim PuntoVenta As String = mINT_FACT_ELEC.cPtoVta
            Dim Vendedor As String = mINT_FACT_ELEC.cVendedorN
            Dim Condicion As String = mINT_FACT_ELEC.cCondicion
            Dim EsFactElec As Boolean = False

            ' When IdFact is zero or negative, the lookup is skipped and the header shows the
            ' current date.
            If IdFact > 0 Then
                Dim rDatos As DataTableReader
                ' The query is built from nine fragments, with TIPO_COMPROBANTE placed between
                ' each pair and IdFact appended at the end.
                rDatos = cConexion.ConsultaBD_DataTableReader(mINT_QUERYS.cTipoComp1 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp2 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp3 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp4 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp5 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp6 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp7 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp8 & TIPO_COMPROBANTE & mINT_QUERYS.cTipoComp9 & IdFact)
                If rDatos.Read Then
                    FechaCtacte = Format(IIf(IsDBNull(rDatos("Fecha")), "", rDatos("Fecha")), mINT_FACT_ELEC.cFormatFecha)
                    ' A positive letra selects NumLetra; otherwise the placeholder text is shown.
                    Factura = IIf(rDatos("letra") > 0, rDatos("NumLetra"), mINT_FACT_ELEC.strSinComprobante)
                    ' Only an electronic voucher overrides these five values and switches on the
                    ' four extra lines further down.
                    If rDatos("idFactElec") > 0 Then
                        EsFactElec = True
                        Comprobante = IIf(IsDBNull(rDatos("NumeroComprobExt")), mINT_FACT_ELEC.strSinComprobante, rDatos("NumeroComprobExt"))
                        TipoComprobante = IIf(IsDBNull(rDatos("DescripcionComprob")), "", rDatos("DescripcionComprob"))
                        PuntoVenta = IIf(IsDBNull(rDatos("PuntoVenta")), "", rDatos("PuntoVenta"))
                        Vendedor = IIf(IsDBNull(rDatos("VendedorN")), "", rDatos("VendedorN"))
                        Condicion = IIf(IsDBNull(rDatos("CondicionVenta")), "", rDatos("CondicionVenta"))
                    End If
                End If
                ' The voucher reader is closed whether or not a row was read.
                rDatos.Close()
            End If
            ' The title starts from the issuer row's TipoComprob. Only TIPO_COMPROBANTE is
            ' lowercased before comparison, so each constant matches only in the case it is stored
            ' in.
            Dim TipoComprobanteImpresion As String = IIf(IsDBNull(dr("TipoComprob")), "", dr("TipoComprob"))
            If LCase(TIPO_COMPROBANTE) = mINT_FACT_ELEC.cPresupuesto Then
                TipoComprobanteImpresion = mINT_FACT_ELEC.strPresupuesto
            ElseIf LCase(TIPO_COMPROBANTE) = mINT_FACT_ELEC.strRemito Then
                TipoComprobanteImpresion = mINT_FACT_ELEC.strRemitoAlt
            ElseIf LCase(TIPO_COMPROBANTE) = mINT_FACT_ELEC.cFact Then
                ' For invoices, a True result from TipoImpresora selects the duplicate title
                ' instead of the invoice title.
                If Me.TipoImpresora() Then
                    TipoComprobanteImpresion = mINT_FACT_ELEC.cDuplicado
                Else
                    TipoComprobanteImpresion = mINT_FACT_ELEC.strFacturacion
                End If

            End If

            ' IdFact is appended straight after the title, and alineaExtremos pushes the date to
            ' the far end of the same line.
            TextoImprimir &= armaLinea(alineaExtremos(TamLinea, TipoComprobanteImpresion & IdFact, FechaCtacte), TamLinea, False, HorizontalAlignment.Left)
            TextoImprimir &= armaLinea(IIf(IsDBNull(dr(mINT_FACT_ELEC.cNumero)), "", dr(mINT_FACT_ELEC.cNumero)) & Factura, TamLinea, False, HorizontalAlignment.Left)

            If EsFactElec Then
                ' The combined text is truncated to TamLinea. For example, with TamLinea 40, a
                ' 52-character label plus number keeps only its first 40 characters.
                Dim auxRazon As String = IIf(IsDBNull(dr(mINT_FACT_ELEC.DescrRsocial)), "", dr(mINT_FACT_ELEC.DescrRsocial)) & Comprobante
                If auxRazon.Length > TamLinea Then
                    auxRazon = auxRazon.Substring(0, TamLinea)
                End If
                TextoImprimir &= armaLinea(auxRazon, TamLinea, False, HorizontalAlignment.Left)

                ' This line joins the address label, the voucher type, a separator, the locality
                ' label and the point of sale before the same truncation is applied.
                Dim auxDomiFact As String = IIf(IsDBNull(dr(mINT_FACT_ELEC.Domicilio_Fact)), "", dr(mINT_FACT_ELEC.Domicilio_Fact)) & TipoComprobante & mINT_FACT_ELEC.strEntre & IIf(IsDBNull(dr(mINT_FACT_ELEC.Localidad_Fact)), "", dr(mINT_FACT_ELEC.Localidad_Fact)) & PuntoVenta
                If auxDomiFact.Length > TamLinea Then
                    auxDomiFact = auxDomiFact.Substring(0, TamLinea)
                End If
                TextoImprimir &= armaLinea(auxDomiFact, TamLinea, False, HorizontalAlignment.Left)

                Dim auxCalles As String = IIf(IsDBNull(dr(mINT_FACT_ELEC.Calles_Fact)), "", dr(mINT_FACT_ELEC.Calles_Fact)) & Vendedor
                ' This line is fitted with cardinalDir rather than a plain substring cut.
                auxCalles = Me.cardinalDir(TamLinea, auxCalles)
                TextoImprimir &= armaLinea(auxCalles, TamLinea, False, HorizontalAlignment.Left)

                ' The VAT label is followed by the sale condition and cut to the width in the same
                ' way.
                Dim auxCondIva As String = IIf(IsDBNull(dr(mINT_FACT_ELEC.DescrTipoIVA)), "", dr(mINT_FACT_ELEC.DescrTipoIVA)) & Condicion
                If auxCondIva.Length > TamLinea Then
                    auxCondIva = auxCondIva.Substring(0, TamLinea)
                End If
                TextoImprimir &= armaLinea(auxCondIva, TamLinea, False, HorizontalAlignment.Left)
            End If

            dr.Close()
        End If
        Return TextoImprimir
    End Function

End Class
