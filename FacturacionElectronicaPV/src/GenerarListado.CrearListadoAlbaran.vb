' Builds the report data for the sale in NumeroVentaImprimir: one list of entries for the main
' report, one list of rows for a subreport, and extra lines in listaObservaciones. The database is
' read in a fixed order: the first query turns each row into a DatosListados entry and sums the
' totals, and the header query then copies totals, shipping, customer, logo and barcode data onto
' every one of those entries. A third query fills the subreport rows, and a payment check may add
' observation lines before the label texts are set. Every SQL text and label comes from
' ModuloIdiomas.DevuelveTextoTraducido for idiomaUsuario. The flag returned by DatosQr decides how
' amounts are summed and which subreport query runs.
Imports System.IO

Partial Public Class GenerarListado

    Public Sub CrearListadoAlbaran()
        ' The shared numAlbaran value becomes the Texto1 of every entry further down, and a
        ' translated default is used when it is empty.
        Dim ClienteBogaChain As String = numAlbaran
        Dim TieneBach As Boolean = False
        Dim TieneUnitario As Boolean = False

        Dim ListadoDatos As New List(Of DatosListados)
        Dim TipoDescuento As String = ""
        Dim ValorDescuento As Double = 0
        Dim BaseImponible As Double = 0
        Dim Iva As Double = 0
        Dim TotalAlbaran As Double = 0
        Dim FechaImpresion As DateTime = Date.Now
        Dim NumeroFactura As String = ""
        Dim CodigoBarras As String = ""
        ' This default payment description goes into Texto16 and Texto26. MuestraPagos can later
        ' replace Texto16, and TituloIva replaces Texto26 in the same loop.
        Dim DescripcionFormaPago As String = ModuloIdiomas.DevuelveTextoTraducido(273, idiomaUsuario)

        Dim DatosEnvioUnico As Boolean = False
        ' When True, the shipping fields Texto10 and Texto12 to Texto15 come from the
        ' Mode/Mathod/TaxId/Port/IncotermsDes columns of the header row. Otherwise they come from
        ' the transporte columns. This only applies when the MostrarVendedor query finds no row.
        DatosEnvioUnico = UsarDatosEnvio()
        Dim IvaUnico As String = ModuloIdiomas.DevuelveTextoTraducido(293, idiomaUsuario)

        ' The tax label depends on whether SiglasIva, in upper case, matches translated text 301.
        If UCase(SiglasIva) = ModuloIdiomas.DevuelveTextoTraducido(301, idiomaUsuario) Then
            IvaUnico = ModuloIdiomas.DevuelveTextoTraducido(296, idiomaUsuario)
        End If

        ' The flag set here is read again below. When False, line amounts include l_iva. When
        ' True, suma_iva is subtracted from the totals, Texto31 uses a different label and the
        ' subreport uses a different query.
        coloresFacturaSimplificadaAmericana = DatosQr(ModuloIdiomas.DevuelveTextoTraducido(272, idiomaUsuario), NumeroVentaImprimir)

        ' The query text is taken from the language table with the sale number appended. Each row
        ' it returns becomes one entry of ListadoDatos.
        Dim Sql As String = ModuloIdiomas.DevuelveTextoTraducido(271, idiomaUsuario) & NumeroVentaImprimir
        Dim rpag As Data.DataTableReader = accesoDatos.ConsultaBD_DataTableReader(Sql)

        While rpag.Read
            Dim d1 As New DatosListados()
            d1.Numerico1 = NumeroVentaImprimir
            d1.Texto18 = rpag.Item("lc_des_serie_a")
            d1.Texto19 = rpag.Item("lc_fec_pedido")

            ' Each of the two flags is checked only until it first turns True. TieneBach is set
            ' when any raw lc_fec_pedido string contains a space. TieneUnitario is set when any
            ' such value, converted with CDate and formatted, contains "00:".
            If Not TieneBach Then
                If rpag.Item("lc_fec_pedido").ToString.Contains(" ") Then
                    TieneBach = True
                End If
            End If

            If Not TieneUnitario Then
                If CDate(rpag.Item("lc_fec_pedido")).ToString.Contains("00:") Then
                    TieneUnitario = True
                End If
            End If

            d1.Numerico2 = rpag.Item("Lc_nF_unid")
            d1.Numerico3 = rpag.Item("L_ImpArSin")
            d1.Numerico4 = rpag.Item("L_ImpIva")
            d1.Numerico5 = rpag.Item("L_ImpAr")
            d1.Numerico6 = rpag.Item("l_imp_netoSin")

            ' Numerico6 first gets l_imp_netoSin. When the DatosQr flag is False it is replaced by
            ' that net amount plus l_iva.
            If Not coloresFacturaSimplificadaAmericana Then
                d1.Numerico6 = rpag.Item("l_imp_netoSin") + rpag.Item("l_iva")
            End If
            ' Running totals over all rows. For example, two rows with nets 10 and 20 and ImpIva
            ' 2.1 and 4.2 give TotalAlbaran 30, Iva 6.3 and BaseImponible 36.3, since the base
            ' adds the net amount and the tax amount.
            TotalAlbaran += rpag.Item("l_imp_netoSin")
            BaseImponible += rpag.Item("l_imp_netoSin") + rpag.Item("L_ImpIva")
            Iva += rpag.Item("L_ImpIva")

            ListadoDatos.Add(d1)
        End While
        rpag.Close()
        ' By default the logo is imagenes\logotipo.png. If the file named by logoTienda exists
        ' under facturacionElectronica, that file is used instead.
        Dim rutaImagen As String = Application.StartupPath & "\imagenes\logotipo.png"
        If Not IsDBNull(logoTienda) OrElse logoTienda.Length > 0 Then
            If File.Exists(Application.StartupPath & "\facturacionElectronica\" & logoTienda) Then
                rutaImagen = Application.StartupPath & "\facturacionElectronica\" & logoTienda
            End If
        End If
        Dim aux As String = ""
        Sql = ModuloIdiomas.DevuelveTextoTraducido(274, idiomaUsuario) & aux & ModuloIdiomas.DevuelveTextoTraducido(298, idiomaUsuario) & NumeroVentaImprimir
        rpag = accesoDatos.ConsultaBD_DataTableReader(Sql)
        ' The header query is expected to return one row. If it returns none, the entries keep
        ' only what the line loop gave them, and NumeroFactura and CodigoBarras stay empty.
        If rpag.Read Then
            ' Portes is checked first and transportes second. If both are non-zero, the
            ' transportes label and value are kept.
            If Not IsDBNull(rpag.Item("suma_portesSin")) Then
                If rpag.Item("suma_portesSin") <> 0 Then
                    TipoDescuento = ModuloIdiomas.DevuelveTextoTraducido(300, idiomaUsuario)
                    ValorDescuento = rpag.Item("suma_portesSin")
                End If
            End If
            If Not IsDBNull(rpag.Item("suma_transportesSin")) Then
                If rpag.Item("suma_transportesSin") <> 0 Then
                    TipoDescuento = ModuloIdiomas.DevuelveTextoTraducido(299, idiomaUsuario)
                    ValorDescuento = rpag.Item("suma_transportesSin")
                End If
            End If
            ' With the flag True, suma_iva is removed from both totals. Continuing the example
            ' with suma_iva 6.3, BaseImponible drops from 36.3 to 30 and TotalAlbaran from 30 to
            ' 23.7, rounded to decimalesUnidades places with halves away from zero.
            If coloresFacturaSimplificadaAmericana Then
                BaseImponible = BaseImponible - rpag.Item("suma_iva")
                TotalAlbaran = Math.Round(TotalAlbaran - rpag.Item("suma_iva"), decimalesUnidades, MidpointRounding.AwayFromZero)
            End If

            ' Every entry gets the same header values, so the report can show them on any line.
            ' Texto31 set here is overwritten by the label loop near the end.
            For Each mfc In ListadoDatos
                mfc.Texto31 = IIf(coloresFacturaSimplificadaAmericana, ModuloIdiomas.DevuelveTextoTraducido(268, idiomaUsuario), ModuloIdiomas.DevuelveTextoTraducido(302, idiomaUsuario))
                mfc.Numerico30 = decimalesUnidades
                mfc.Numerico7 = BaseImponible
                mfc.Numerico8 = Iva
                mfc.Numerico9 = TotalAlbaran
                mfc.Numerico10 = rpag.Item("suma_iva")
                mfc.Numerico11 = rpag.Item("suma_recargo")
                mfc.Texto21 = TipoDescuento
                mfc.Numerico20 = ValorDescuento
                mfc.Fecha1 = rpag.Item("Fecha_venta")
                mfc.Texto20 = numVentaTorrerix
                Dim veana1 As String = ""
                Dim veana2 As String = ""
                Dim veana3 As String = ""
                Dim veana4 As String = ""
                Dim veana5 As String = ""
                Dim veana6 As String = ""
                Dim veana7 As String = ""
                Dim veana8 As String = ""
                Dim trobat3 As Boolean = False
                ' This query runs once for each entry, inside the loop. When it finds a row, its
                ' eight fields replace the header-row shipping data. When it finds none, trobat3
                ' stays False and the header-row columns are used.
                If MostrarVendedor Then
                    Sql = ModuloIdiomas.DevuelveTextoTraducido(303, idiomaUsuario) & NumeroVentaImprimir & ModuloIdiomas.DevuelveTextoTraducido(304, idiomaUsuario)
                    Dim reada As Data.DataTableReader
                    reada = accesoDatos.ConsultaBD_DataTableReader(Sql)
                    If reada.Read Then
                        ' VB's IIf evaluates both branches. Item is therefore read even when it
                        ' holds DBNull, and the empty string is the value that ends up assigned.
                        veana1 = IIf(IsDBNull(reada.Item("Incoterms")), "", reada.Item("Incoterms"))
                        veana2 = IIf(IsDBNull(reada.Item("Mode")), "", reada.Item("Mode"))
                        veana3 = IIf(IsDBNull(reada.Item("Port")), "", reada.Item("Port"))
                        veana4 = IIf(IsDBNull(reada.Item("IncotermsDes")), "", reada.Item("IncotermsDes"))
                        veana5 = IIf(IsDBNull(reada.Item("Description")), "", reada.Item("Description"))
                        veana6 = IIf(IsDBNull(reada.Item("Ref")), "", reada.Item("Ref"))
                        veana7 = IIf(IsDBNull(reada.Item("Mathod")), "", reada.Item("Mathod"))
                        veana8 = IIf(IsDBNull(reada.Item("TaxId")), "", reada.Item("TaxId"))
                        trobat3 = True
                    End If
                    reada.Close()
                End If
                If trobat3 Then
                    mfc.Texto8 = veana1
                    mfc.Texto9 = veana5
                    mfc.Texto10 = veana2
                    mfc.Texto11 = veana6
                    mfc.Texto12 = veana8
                    mfc.Texto13 = veana7
                    mfc.Texto14 = veana3
                    mfc.Texto15 = veana4
                Else
                    mfc.Texto8 = IIf(IsDBNull(rpag.Item("Incoterms")), "", rpag.Item("Incoterms"))
                    mfc.Texto9 = IIf(IsDBNull(rpag.Item("Description")), "", rpag.Item("Description"))
                    mfc.Texto11 = IIf(IsDBNull(rpag.Item("Ref")), "", rpag.Item("Ref"))
                    If DatosEnvioUnico Then
                        mfc.Texto10 = IIf(IsDBNull(rpag.Item("Mode")), "", rpag.Item("Mode"))
                        mfc.Texto12 = IIf(IsDBNull(rpag.Item("Mathod")), "", rpag.Item("Mathod"))
                        mfc.Texto13 = IIf(IsDBNull(rpag.Item("TaxId")), "", rpag.Item("TaxId"))
                        mfc.Texto14 = IIf(IsDBNull(rpag.Item("Port")), "", rpag.Item("Port"))
                        mfc.Texto15 = IIf(IsDBNull(rpag.Item("IncotermsDes")), "", rpag.Item("IncotermsDes"))
                    Else
                        mfc.Texto10 = IIf(IsDBNull(rpag.Item("transporte")), "", rpag.Item("transporte"))
                        mfc.Texto12 = IIf(IsDBNull(rpag.Item("poblacion_transporte")), "", rpag.Item("poblacion_transporte"))
                        mfc.Texto13 = IIf(IsDBNull(rpag.Item("codigo_postal_transporte")), "", rpag.Item("codigo_postal_transporte"))
                        mfc.Texto14 = IIf(IsDBNull(rpag.Item("provincia_transporte")), "", rpag.Item("provincia_transporte"))
                        mfc.Texto15 = IIf(IsDBNull(rpag.Item("pais_transporte")), "", rpag.Item("pais_transporte"))
                    End If
                End If

                mfc.Texto16 = DescripcionFormaPago
                mfc.Texto26 = DescripcionFormaPago


                ' The customer fields fall back to translated placeholders when they are empty.
                ' Provincia falls back to an empty string instead.
                mfc.Texto1 = IIf(ClienteBogaChain.Length = 0, ModuloIdiomas.DevuelveTextoTraducido(258, idiomaUsuario), ClienteBogaChain)
                mfc.Texto2 = IIf(identFiscalAjeno.Length = 0, ModuloIdiomas.DevuelveTextoTraducido(260, idiomaUsuario), identFiscalAjeno)
                mfc.Texto7 = IIf(descgrupoCliente.Length = 0, ModuloIdiomas.DevuelveTextoTraducido(266, idiomaUsuario), descgrupoCliente)
                mfc.Texto3 = IIf(NombreClienteAjeno.Length = 0, ModuloIdiomas.DevuelveTextoTraducido(267, idiomaUsuario), NombreClienteAjeno)
                mfc.Texto6 = IIf(direccionClienteAjeno.Length = 0, ModuloIdiomas.DevuelveTextoTraducido(269, idiomaUsuario), direccionClienteAjeno)
                mfc.Texto4 = IIf(Provincia.Length = 0, "", Provincia)
                mfc.Texto5 = IIf(Poblacion.Length = 0, ModuloIdiomas.DevuelveTextoTraducido(270, idiomaUsuario), Poblacion)
                mfc.Texto34 = cadenaCFTMiNombre
                mfc.Texto35 = rutaImagen
                mfc.Texto36 = IvaUnico
                ' Because IIf evaluates both branches, Year(fecha_venta) is computed even when
                ' verdadero is False. The header row therefore needs a date in fecha_venta in
                ' either case.
                mfc.Texto17 = IIf(verdadero, Year(rpag.Item("fecha_venta")), "")
                mfc.Texto22 = TextoEnLetras
                mfc.Texto28 = textoQrHTML
                mfc.Texto25 = IIf(SiglasIva.Length = 0, "", SiglasIva)
                mfc.Texto26 = IIf(TituloIva.Length = 0, "", TituloIva)
                mfc.Texto27 = IIf(TituloCodigoBarras.Length = 0, "", TituloCodigoBarras)
                mfc.Numerico29 = PorcCambioBase
                mfc.Numerico28 = TotalFacturaServicioHost

                ' An a_ent_albcod of -1 sets NumeroFactura. A non-empty NumeroFactura is what
                ' later makes the number and barcode observation lines appear.
                If Not IsDBNull(rpag.Item("a_ent_albcod")) Then
                    If rpag.Item("a_ent_albcod") = -1 Then
                        NumeroFactura = ModuloIdiomas.DevuelveTextoTraducido(276, idiomaUsuario)
                    End If
                End If
                ' The barcode text is built from a prefix, a_ent_punteo, and the warehouse and
                ' office codes, each with its separator only when present. Then comes a second
                ' fixed text and lc_fec_pedido, or fecha_venta when lc_fec_pedido is null. It is
                ' rebuilt for each entry from the same header row, so the result is identical each
                ' time.
                CodigoBarras = ModuloIdiomas.DevuelveTextoTraducido(277, idiomaUsuario) & IIf(IsDBNull(rpag.Item("a_ent_punteo")), "", rpag.Item("a_ent_punteo"))
                CodigoBarras &= IIf(IsDBNull(rpag.Item("alm_alm_codint")), "", ModuloIdiomas.DevuelveTextoTraducido(298, idiomaUsuario) & rpag.Item("alm_alm_codint"))
                CodigoBarras &= IIf(IsDBNull(rpag.Item("oficina_alm_codalm")), "", ModuloIdiomas.DevuelveTextoTraducido(298, idiomaUsuario) & rpag.Item("oficina_alm_codalm"))
                CodigoBarras &= ModuloIdiomas.DevuelveTextoTraducido(278, idiomaUsuario)
                CodigoBarras &= IIf(IsDBNull(rpag.Item("lc_fec_pedido")), rpag.Item("fecha_venta"), rpag.Item("lc_fec_pedido"))
            Next

        End If

        Dim ListadoDatosSub As New List(Of DatosListados)

        ' The subreport query is chosen by the DatosQr flag, and translated text 284 is appended
        ' to it. Each row becomes one DatosListados with quantity, unit price, discount and net
        ' amount.
        If Not coloresFacturaSimplificadaAmericana Then
            Sql = ModuloIdiomas.DevuelveTextoTraducido(282, idiomaUsuario) & NumeroVentaImprimir
        Else
            Sql = ModuloIdiomas.DevuelveTextoTraducido(280, idiomaUsuario) & NumeroVentaImprimir
        End If

        Sql &= ModuloIdiomas.DevuelveTextoTraducido(284, idiomaUsuario)
        rpag = accesoDatos.ConsultaBD_DataTableReader(Sql)
        While rpag.Read
            Dim d As New DatosListados()
            d.Numerico1 = rpag.Item("lc_can_pedida")
            d.Numerico2 = rpag.Item("l_pre_unitarioSin")
            d.Numerico3 = rpag.Item("Lc_PcDscto")
            d.Numerico4 = rpag.Item("l_imp_netoSin")
            d.Texto34 = cadenaCFTMiNombre
            d.Numerico30 = decimalesUnidades
            ListadoDatosSub.Add(d)
        End While


        ' ComprobarIRPF is called after both report lists are filled and before the payment check.
        ComprobarIRPF()
        Dim aquimp As Boolean = False
        ' This starts from suma_recargo, which was copied onto every line earlier. Payments found
        ' below are subtracted from it. With no line it starts at 0.
        Dim importeAplicar As Double = If(ListadoDatos.Count > 0, ListadoDatos(0).Numerico11, 0)
        Dim suplido As Boolean = False

        Sql = ModuloIdiomas.DevuelveTextoTraducido(285, idiomaUsuario) & NumeroVentaImprimir
        rpag = accesoDatos.ConsultaBD_DataTableReader(Sql)
        ' With no row here, both suplido and aquimp stay False. A suplido value of 0 sends the
        ' code to the payment lookup. Any other value sets aquimp directly and adds no payment
        ' lines.
        If rpag.Read Then
            If rpag.Item("suplido") = 0 Then
                suplido = True
            Else
                aquimp = True
            End If
        End If


        If suplido Then
            Sql = ModuloIdiomas.DevuelveTextoTraducido(286, idiomaUsuario) & NumeroVentaImprimir & ModuloIdiomas.DevuelveTextoTraducido(287, idiomaUsuario)
            Sql &= ModuloIdiomas.DevuelveTextoTraducido(288, idiomaUsuario)
            Dim rec As Data.DataTable = accesoDatos.ConsultaBD_DataTable(Sql)
            ' aquimp is set only when payments are found, so an empty payment result still falls
            ' through to the invoice number and barcode observations.
            If rec.Rows.Count > 0 Then
                aquimp = True
                For Each ren As DataRow In rec.Rows
                    ' Each payment is subtracted from the running amount, rounded each time, and
                    ' that remainder is printed on the payment's line. For example, a start of 100
                    ' with payments of 40 and 25 prints 60 on the first line and 35 on the second.
                    importeAplicar = Math.Round(importeAplicar - ren.Item("f_imp_pago"), decimalesUnidades, MidpointRounding.AwayFromZero)
                    Dim d99 As New DatosListados()
                    d99.Texto1 = ren.Item("f_emi_fecemi") & ModuloIdiomas.DevuelveTextoTraducido(290, idiomaUsuario) & ren.Item("f_imp_pago") & ModuloIdiomas.DevuelveTextoTraducido(291, idiomaUsuario) & ren.Item("f_ent_faccod") & ModuloIdiomas.DevuelveTextoTraducido(292, idiomaUsuario) & importeAplicar
                    listaObservaciones.Add(d99)
                Next
                'Suplidos

            End If
        End If

        ' When MuestraPagos is set, Texto16 on every entry is replaced by translated text 304,
        ' overriding the payment description assigned earlier.
        If MuestraPagos Then
            For Each mfc In ListadoDatos
                mfc.Texto16 = ModuloIdiomas.DevuelveTextoTraducido(304, idiomaUsuario)
            Next
        End If

        ' Fallback observations are added only when no payment lines were produced. An invoice
        ' number gives two lines, the number and the barcode text. Otherwise a single translated
        ' line is added.
        If aquimp = False Then
            If NumeroFactura.Length > 0 Then
                Dim ds As New DatosListados()
                ds.Texto1 = ModuloIdiomas.DevuelveTextoTraducido(258, idiomaUsuario) & NumeroFactura
                listaObservaciones.Add(ds)
                ds = New DatosListados()
                ds.Texto1 = ModuloIdiomas.DevuelveTextoTraducido(279, idiomaUsuario) & CodigoBarras
                listaObservaciones.Add(ds)
            Else
                Dim ds As New DatosListados()
                ds.Texto1 = ModuloIdiomas.DevuelveTextoTraducido(305, idiomaUsuario)
                listaObservaciones.Add(ds)
            End If
        End If

        ' Report labels go through traducirTexto with the data access object, for every entry.
        ' Because this loop runs last, the Texto31 label set here is the one the report receives.
        For Each mfc In ListadoDatos
            mfc.Texto48 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(57, idiomaUsuario))
            mfc.Texto51 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(77, idiomaUsuario))
            mfc.Texto29 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(92, idiomaUsuario))
            mfc.Texto31 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(94, idiomaUsuario))
            mfc.Texto52 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(96, idiomaUsuario))
            mfc.Texto53 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(97, idiomaUsuario))
            mfc.Texto45 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(167, idiomaUsuario))
            mfc.Texto44 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(98, idiomaUsuario))
            mfc.Texto47 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(100, idiomaUsuario))
            mfc.Texto46 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(103, idiomaUsuario))
            mfc.Texto37 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(105, idiomaUsuario))
            mfc.Texto38 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(106, idiomaUsuario))
            mfc.Texto39 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(107, idiomaUsuario))
            mfc.Texto40 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(110, idiomaUsuario))
            mfc.Texto43 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(111, idiomaUsuario))
            mfc.Texto41 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(112, idiomaUsuario))
            mfc.Texto42 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(113, idiomaUsuario))
            mfc.Texto50 = traducirTexto(accesoDatos, ModuloIdiomas.DevuelveTextoTraducido(131, idiomaUsuario))
        Next


        ' The two lists are published through class-level fields for the report. Any non-zero
        ' portes or transportes value sets TieneIRPF, but this method never sets it back to False.
        listaResultado = ListadoDatos
        listaSubInforme = ListadoDatosSub
        If ValorDescuento <> 0 Then
            TieneIRPF = True
        End If


    End Sub

End Class
