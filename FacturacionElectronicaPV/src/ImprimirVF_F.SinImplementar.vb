Partial Class ImprimirVF_F

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function AdaptaLineaTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Because each parameter list here is a ParamArray of Object, a call with any number and type
    ''' of arguments binds to these functions, from Conectar() with none to ImprimirTexto with
    ''' seven.
    ''' </summary>
    Private Function Cabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraImpresionTrabajoArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cabeceraTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraVF_F_Termi(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CodigoSubArticulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComponerLineaTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' VentasEnPDF_F_PrintPage passes the character width first and the layout text second, so
    ''' valores(0) holds the width and valores(1) the text.
    ''' </summary>
    Private Function ComprobarSiTextoFacturaQuedaAncho(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ImprimirTarjetaRegalo assigns this result to a Boolean, and Nothing converts to False there,
    ''' so closeTransaction is False after each call.
    ''' </summary>
    Private Function Conectar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConsultaBD_DataTableReader(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cont(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CorrigarTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CP_CreaLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CuerpoVF_F_Termi(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function definirLineaCiudad(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DefinirTrozoTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function dev_ModuloAbonoCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsFacturaRectificativa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsFacturaSimplificada(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EtiquetaImporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FilaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FilaImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FilaLeyenda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormasDePago(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormateaLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearCabeceraDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaVacia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearNumVentaLeyendaArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ImprimirTarjetaRegalo keeps this result in a String. Concatenation treats Nothing as empty,
    ''' so with a "pdf" printer the text holds only the appended end-marker lines.
    ''' </summary>
    Private Function GenerarTarjetaRegaloFormateado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function grDrtoEmite18(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImagenCodigoFolio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaEncabezado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ModificacionBANCO1(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Modulo_ValeDescuento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ModuloTicketCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumeroSaltosLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Numerotext(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Obtener_ImpresionTextoTicketCabeceraCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Obtener_ImpresionTextoTicketCabeceraClienteCopia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Obtener_ImpresionTextoTicketCabeceraNumeroVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Obtener_ImpresionTextoTicketCabeceraNumeroVentaCopia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Obtener_ReglasOpercaionales_Impresion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCabeceraTicketRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCadenaTresColumnas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDescripcionTipoComprobante(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDiferencia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerLineaDesdeTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerLineaEtiqueta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerLineaTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtieneFolio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PieImpresionTrabajoTaller(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PieNoFiscal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PonerPalabrasEnTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarLineaTresColumnas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarTextoAlineado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function rutinasImpresion_GetMidaFuente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function rutinasImpresion_GetMidaFuenteMd(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function rutinasImpresion_GetMidaFuenteSm(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TamañoArea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TamañoNormal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TamañoTextoFuente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TestImpresionTxt(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TextoEs_nFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function textosalida(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TicketPedidoArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TicketTraslado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TratarDatosEmpresaTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function UnirEtiqueta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The page handler draws this result between two dashes. Concatenation treats Nothing as
    ''' empty, so a Nothing result is drawn as "--".
    ''' </summary>
    Private Function vCodeSecurity(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function VF_Fijo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function AlineadoSize(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function dev_ModuloAbonoProductos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function dev_ModuloAbonoTotales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Imprimirdocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirImagenAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ImprimirTarjetaRegalo calls this only when the printer name is not empty. It passes the
    ''' text, printer, cut sequence, True, card number, Nothing and 0, which arrive in that order as
    ''' valores(0) to valores(6).
    ''' </summary>
    Private Function ImprimirTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTextoValeDPDF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTicketGenerica(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTickets(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ModuloLineasProductos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ModuloLineasTotales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ModuloTicketCobroDeuda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ModuloTicketRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCabeceraComprobante(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds and
    ' whose work is not written yet; the handlers the files hand to AddressOf print nothing.
    Private Sub ImprimirTarjetaRegaloRaw_event_PrintPage()
    End Sub
    Private Sub PrintPageImagen()
    End Sub
    ''' <summary>
    ''' Friend makes this reachable from any code in the same assembly, while the other members here
    ''' are reachable only from inside ImprimirVF_F.
    ''' </summary>
    Friend Function GenerarTicketCita(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
