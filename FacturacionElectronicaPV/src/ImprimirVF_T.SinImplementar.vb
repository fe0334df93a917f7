Partial Class ImprimirVF_T

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function _textoDetalleLinea_PD(ByVal ParamArray valores() As Object) As Object
        ' None of these stubs reads valores, so the arguments change nothing, but callers still
        ' evaluate them before the call. For example, ObtenerTextoPreTicket computes c, numVenta,
        ' vusu and tipoTicket for each call it makes here. A call with no arguments also binds,
        ' because valores is then an empty array.
        Return Nothing
    End Function
    Private Function _textoDetallePB_PD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cabeceracaja(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraResumen(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cadenadeimprimirvale(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cadenaimprimible(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CFDObservacionesTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Both line builders in the ZPL file call this with the width left after the prefix and then
    ''' split the result on vbCrLf. For example, Longitud 42 with a 3-column prefix gives 39, and
    ''' Longitud 32 with a 2-column prefix gives 30. Their wrap branch uses whatever comes back
    ''' here.
    ''' </summary>
    Private Function cFormatearCadena(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComponerTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConfiguracionFuente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The queries in the other files are written as cn.ConsultaBD_DataTableReader and
    ''' oConexion.ConsultaBD_DataTableReader. Those are members of ConexionNet, so they never reach
    ''' this member. Only unqualified calls made inside the class resolve to it.
    ''' </summary>
    Private Function ConsultaBD_DataTableReader(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConsultaFamiliaAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CptoGeneralAnexoFuente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CriptarTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DecodificarTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Escape_serialPrinter(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' In an If or other Boolean test, Nothing converts to False. Any condition built on this
    ''' result, or on the other Es and es functions here, therefore takes its False branch.
    ''' </summary>
    Private Function EsComprobanteRectificado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsFinVariable(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function esTextoGraficoCaracteristicasImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsVariable(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FooterHelper(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearCabeceraLineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaArticulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineamientoFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormateaTextoFraVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatoLineaEncabezado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatoLineaItem(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatoLineaProducto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatoLineaSinDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function formatostring(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatoTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FuncionesComunesImpresionFichaTecnica(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FuncionesComunesImpresionTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GeneraLineasCentrado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarCabeceraTicketRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarCuerpoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarDetallesTicketRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImagenQR(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function impresionCambio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function impresionCodigoQr(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function impresionCodigoQrCadena(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function impresionImporteVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function impresionResguardoArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function impresionTicketFooter(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function impresionTrabajoTaller(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimeEnElTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirLineaTextoExtra(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTamaño(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaImprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Lineas_Salto_Papel(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasRellenoPiePagina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaTresColumnas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function listenerReader_lineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function mostrarFacturasDeUnaFacturaVentaCredito(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Converted to Integer, Nothing gives 0. A loop such as For i = 1 To the result therefore runs
    ''' no passes, and the same holds for the other counts and widths returned here.
    ''' </summary>
    Private Function numeroCopiasAvance(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumeroDocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumeroLineasDeGastoDePapel(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumLongitudLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDescuentos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerFacturasDeUnaFacturaVentaCredito(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Converted to Double, Nothing gives 0, so a sum that adds this result is unchanged. For
    ''' example, 100 + 0 stays 100. The same holds for ObtenerMontoCredito and
    ''' ObtenerMontoOtrosPagos.
    ''' </summary>
    Private Function ObtenerImporteVales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerLineasTicketGenerico_ValoresDesc(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerMontoCredito(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerMontoOtrosPagos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerPromociones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTEXTO_CABECERAGenericoValoresDesc(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ObtenerTextoPreTicket joins this result with the result of ObtenerTextoFacturaPie using
    ''' &amp;, and Visual Basic treats Nothing as an empty string in that join. For a pre-ticket,
    ''' where both halves come from here, the returned text is therefore "".
    ''' </summary>
    Private Function ObtenerTextoFacturaCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' In the ticket branch of ObtenerTextoPreTicket, this result is appended to the output of
    ''' ObtenerTextoFacturaCabeceraV2. The ticket text is then only that header, ending with its
    ''' final vbCrLf, and the entrega and cambio values passed here do not appear in it.
    ''' </summary>
    Private Function ObtenerTextoFacturaPieV2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtienefuente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtieneFuentePredeterminada(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PrintReportSerial(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarTextoLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function QuitarLineasExcess(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ReemplazarEtiquetas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function reemplazarVariable(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function sCabCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function sCabTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function sDetalleBoletaVF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function sDetalleTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Visual Basic names ignore case, so an unqualified stringBuilder written inside this class
    ''' refers to this member.
    ''' </summary>
    Private Function stringBuilder(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TextoLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TextoTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Trim_salto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function AbrirCajonEImprimir_NET(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComandosImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function enviarImprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarDetallesTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GeneraTextoTotales_Cobro_Deuda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Imprimir_Documento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirGraficoNoVF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirGraficoVF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTicketComanda2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ObtenerTextoPreTicket passes its entrega and cambio through to this function, either as
    ''' given or as the defaults "0" and "0,00". Neither value affects the result.
    ''' </summary>
    Private Function ObtenerTextoFacturaPie(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds and
    ' whose work is not written yet; the handlers the files hand to AddressOf print nothing.
    Private Sub ImprimirPDPersonalizada()
    End Sub
    ''' <summary>
    ''' Visual Basic's relaxed delegate conversion lets AddressOf bind this parameterless Sub even
    ''' to delegates that pass arguments, such as an event handler with sender and e. Those
    ''' arguments are dropped, and the call returns at once.
    ''' </summary>
    Private Sub imprimirfra_tiket()
    End Sub
    ''' <summary>
    ''' Friend makes this reachable from any code in the same assembly, not only from this class.
    ''' The same holds for EsServicioDomicilio below.
    ''' </summary>
    Friend Function EsPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function EsServicioDomicilio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Called with fewer arguments than the member it stands for: hands on to it.
    Private Function EsPeruChile() As Boolean
        ' Principal.bd is read again on every call rather than stored, so a change to it affects
        ' the next call. The result is returned as Boolean, whereas the stubs above return Object.
        Return Principal.EsPeruChile(Principal.bd)
    End Function

End Class
