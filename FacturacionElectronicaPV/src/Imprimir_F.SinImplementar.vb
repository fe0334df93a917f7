Partial Class Imprimir_F

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function AlguienTieneValorEnDom(ByVal ParamArray valores() As Object) As Object
        ' The ParamArray of Object lets calls with any number and mix of arguments bind to this
        ' one signature. Because valores is never read, no argument a caller passes can change
        ' what comes back.
        Return Nothing
    End Function
    Private Function cabeceraAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cabeceraResguardoArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cabeceraTrabajoTaller(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CadenaLibreDocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cadenaParaImprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CalcularListaipDescuentoF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CalcularListaipTotalF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Centrar_Izquierda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CNCI(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CNLD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CNLI(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CNLM(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CodigoBarraLeido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CompletarTextoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function compruebaBalanzaVGApOBT(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Concatenar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConsultarFolioImage(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ContenidoTicketTarjetaRegalo_PdfFactory(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CrearCadena_Cita(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function detalleAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function detalleArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EscribirNumeroClientes(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EtiquetaConValor(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function fFormatearLineaLeyenda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FilaImpresionFormateadaF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function fObtenerLeyendaRecibo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function fObtenerLineasAvance(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormateaLineaDescripcionColumnasF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatoLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatoLineaDev(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarCodigo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function generarCodigoBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Where the result is tested as a Boolean under late binding, Nothing converts to False.
    ''' getEsPortugal below behaves the same way, so a branch guarded by either one is not taken.
    ''' </summary>
    Private Function getEsBrasil(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function getEsPortugal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function IdCustomer_profesional(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirCodigoVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImpuestoConsumo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Justificar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Letra(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Letra_endatos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Letras_Cero(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Rellenar_Con_Ceros places this result between the padded prefix and the invoice number. With
    ''' Nothing, the &amp; join adds no characters, so both values are written back to back after
    ''' "PREF: ".
    ''' </summary>
    Private Function Letras_Espacio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Letras_Guion_Separacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Formatear_Cadena_Para frames every field with this value, sometimes calling it without
    ''' parentheses, which is still a call. Returning Nothing leaves the row as Palabra1, Cadena,
    ''' Palabra2 and Palabra3 joined with no separator characters between them.
    ''' </summary>
    Private Function Letras_Pipe(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaAviso(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasDetalleFinFacturaF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasEncabezadoColumnasImpresionF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MontaLineaImprimiblePrint(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NombreFuenteTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NombreImporteTotalPagarImpresionF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Read as a number, Nothing converts to zero. Any count taken from here therefore behaves like
    ''' zero in comparisons or loop bounds.
    ''' </summary>
    Private Function NumeroSaltos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumFoliosImpresosEmpresas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Assigned to a Double or Decimal, Nothing becomes 0. An amount read from here then adds zero
    ''' to any sum it joins.
    ''' </summary>
    Private Function ObtenerImporteImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerRecepcionVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoCabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoCabeceraBoleta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoCabeceraRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Assigned to a String, the result is a null reference rather than text. Len and the &amp;
    ''' operator treat it as zero length, but instance members such as Length or Replace raise
    ''' NullReferenceException on it.
    ''' </summary>
    Private Function ObtenerTextoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoValeDescuento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function partirNumeroAutorizacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function pieAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function pieArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PortaCaptura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ReemplazarVariables(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ReportarColombia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ReportarDelega(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Tamaño_reporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TextoCodigoBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function textoEntregaCambioDefecto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function textoEntregaCambioSolicitud(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TextoTicketSolicitud(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TraerDetalle_Renglon(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The constructor assigns this result to the Boolean usarTicketFacturacion. Nothing converts
    ''' to False, which overrides the field's True initializer on every new instance.
    ''' </summary>
    Private Function Using_ticket_facturacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function VisualizarTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function imprimirNumVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTicketImagen(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirValeDescuentoPD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoCuerpo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoCuerpoBoleta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoPieBoleta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoPieCobroDeuda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoPieRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerTextoProductosRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function pr_imprimirTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function pr_imprimirTextoConImagen(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds and
    ' whose work is not written yet; the handlers the files hand to AddressOf print nothing.
    Private Sub pd_imprimirEtiquetaA()
    End Sub
    ''' <summary>
    ''' Under relaxed delegate conversion, AddressOf can bind this parameterless Sub to an event
    ''' delegate. The sender and event arguments it would receive are then discarded.
    ''' </summary>
    Private Sub pr_ImprimirImagenTicket()
    End Sub
    ''' <summary>
    ''' Like pr_ImprimirImagenTicket, the empty body means a handler bound here returns at once. It
    ''' reads and sets nothing on the event arguments it is given.
    ''' </summary>
    Private Sub pr_ImprimirTicketCodigoBarras()
    End Sub
    ''' <summary>
    ''' Unlike the Private members above, this one is Friend. Code elsewhere in the same assembly
    ''' can therefore reach it through an Imprimir_F instance, so a change to its signature affects
    ''' callers beyond this class.
    ''' </summary>
    Friend Function Alinea_Columnas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function Interlineado_Despues_Final_Total(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function Sangria(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function TipoImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function cardinalDir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ObtenerTextoPreTicket passes six values here: cMaxCars of 60, numVenta, IdTienda, TipoVenta
    ''' set to "Pre-Ticket", entrega and cambio. All of them land in valores and go unread.
    ''' </summary>
    Friend Function eArmarDetalleTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' This receives the same six values from the pre-sale path of ObtenerTextoPreTicket, where
    ''' TipoVenta stays "Pre-Venta" and entrega and cambio keep whatever the caller supplied. Their
    ''' defaults are "0" and "0,00".
    ''' </summary>
    Friend Function eArmarDetalleVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ObtenerTextoPreTicket calls this with four values: a width of 60, the sale number, the store
    ''' id and TipoVenta. Its Object result is combined with + and the result of eArmarDetalleTicket
    ''' before being stored in a String.
    ''' </summary>
    Friend Function eArmarLinea_Pto_4(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' This is the pre-sale counterpart of eArmarLinea_Pto_4 and is reached only when esPreticket
    ''' is False. It takes the same four arguments, and its result is added to that of
    ''' eArmarDetalleVenta.
    ''' </summary>
    Friend Function eArmarLinea_Pto_44(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' As a Friend Sub with no parameters, this can be called directly from the assembly or bound
    ''' with AddressOf like the private handlers above. Its empty body leaves every field of the
    ''' instance unchanged.
    ''' </summary>
    Friend Sub imprime_Document_PdfFactory()
    End Sub

End Class
