Partial Class Imprimir_T

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function AdicionesBoleta(ByVal ParamArray valores() As Object) As Object
        ' Nothing comes back typed as Object, so the caller decides its meaning. Joined into text
        ' with & it adds no characters, converted to a number it reads as 0, and tested in an If
        ' it reads as False.
        Return Nothing
    End Function
    ''' <summary>
    ''' The ParamArray takes any count and any types of argument, so every call compiles whatever it
    ''' passes. The arguments are still evaluated in the caller before this body ignores them, so
    ''' any error raised while computing them is raised there.
    ''' </summary>
    Private Function AdicionesTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ArmarLineaTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function BuscaValestaxt(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c257f0848397b5422b97f3c383fa7914d(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A header built from this result adds no line and no break of its own. Any line breaks in the
    ''' printed text come from the vbCrLf the caller adds after it.
    ''' </summary>
    Private Function CabeceraDocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c3aa6df111ad8eef4326f4be212104ce6(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function AlinearEnAncho(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c6f9946dff35dc18f71f49f3861a3bcf6(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraResguardo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c92caa029a98c50a4171b0549b6c45755(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraFacturaP(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CadenaCita(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CadenaFichaTecnica(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CalcularNumDatosAdicionales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CodificarCodigoBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A caller that loops over this result sees Nothing rather than a collection, so it has no
    ''' element to iterate and no count to read.
    ''' </summary>
    Private Function LineasPorImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Every store and sale line in obtenerCabeceraClientePT passes through here and becomes
    ''' Nothing &amp; vbCrLf, a bare line break. A found store row therefore still yields its fixed
    ''' run of breaks: one leading break, eight store lines and two sale lines. The Chr(17) line
    ''' keeps its character because it is concatenated directly rather than passed through here.
    ''' </summary>
    Private Function centrarVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function comentarioValeSesion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConstruirCuerpoTicketVale(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function construirPiePagina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The queries shown run through objConexionAux or conexionDatos, so they reach those
    ''' connection objects' own method of this name. Only an unqualified call made from inside
    ''' Imprimir_T would land on this one.
    ''' </summary>
    Private Function ConsultaBD_DataTableReader(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CrearSubLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DarFormatoDecimales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DatosProducto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Where this result decides a branch, Nothing converts to False, so the branch it guards is
    ''' skipped.
    ''' </summary>
    Private Function esFinEtiqueta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function esInicioEtiqueta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The same holds for both of these tests. A sale is never reported as either kind, so code
    ''' that depends on either one being True does not run.
    ''' </summary>
    Private Function EsVentaDomicilio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsVentaMesa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Read as a condition this gives False, so a check built on it behaves as if no invoice were
    ''' found.
    ''' </summary>
    Private Function ExisteFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaEtiqueta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaSinDatos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaSinDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaTresColumnas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearTextoPie(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Passed through a numeric format this reads as 0. Joined as text it adds nothing, so a caller
    ''' gets different output depending on how it uses the value.
    ''' </summary>
    Private Function FormatearTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function func_EtiquetaValor(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function func_FormatoRenglon(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function func_FormatoRenglonVacio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function func_GenerarCodigo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A caller that stores this in a String holds Nothing rather than text, and any member it
    ''' reads from that String raises an error instead of returning a length or a substring.
    ''' </summary>
    Private Function func_ObtenerFolio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function func_RenglonImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function func_TextoTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarCodigoBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GetCabeceraTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GetCabeceraTicketRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GetCadenaPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GetCadenaPedidoRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirFacturaPointMedidaLetraNoFiscal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirFacturaPointMedidaLetraPrimerTitulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function insertaLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function insertarSaltos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Linea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MapearTicketParaImpresoraTermicaTarjetaRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MormatearStringResponsivo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NoCadenas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function numeroLineasFinales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' When esPreticket is True, ObtenerTextoPreTicket stores this Nothing in its String retorno
    ''' and then joins obtenerDetallePT's Nothing onto it. Joining two Nothings with &amp; gives an
    ''' empty string, so the whole pre-ticket comes back with no characters.
    ''' </summary>
    Private Function obtenerCabeceraProveedorPT(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCabeceraTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerCuerpoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Each of these three discount lookups reads as 0 in arithmetic, so a total that subtracts
    ''' them is left unchanged. For example, 100 minus this result is still 100.
    ''' </summary>
    Private Function ObtenerDescuento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDescuento2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerDescuento3(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' When esPreticket is False, this is appended after the customer header and adds nothing. The
    ''' text ends with the header's line breaks alone.
    ''' </summary>
    Private Function obtenerDetalleCliPT(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerDetallePT(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerEncabezadoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' In a sum this charge counts as 0. That is the same value ObtenerPagoPorTipo gives for a
    ''' missing payment or a failed query, so neither caller can tell the cases apart by the number.
    ''' </summary>
    Private Function ObtenerImporteCargo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerImporteDescuento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerLineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Both payment lookups here read as 0 in arithmetic, unlike the query-backed lookups beside
    ''' ObtenerPagoPorTipo, which at least reach the database. A payment total that adds these is
    ''' unaffected by them.
    ''' </summary>
    Private Function ObtenerPagoCreditos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerPagoCupones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerPieTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerValorEtiqueta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PedirValidodiasArticulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function pieImagen(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Plantilla_PD_es(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Both substitution helpers return Nothing rather than handing back the text they were given.
    ''' A caller that replaces its template with the result loses the template instead of keeping it
    ''' unchanged.
    ''' </summary>
    Private Function ReemplazarVariables(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Repeticion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function s3(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function SustituirVariables(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Texto_BaiPD_es(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' If this result is used where a font or style object is expected, the caller receives Nothing
    ''' and not a default.
    ''' </summary>
    Private Function TipoLetraPrint(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TituloDesglose(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Traduccirtextambcirftc_idioma(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A count taken from this converts to 0. A loop such as For i = 1 To that count then runs no
    ''' times, so no extra lines are fed.
    ''' </summary>
    Private Function zLineasAvance(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function zNombreLineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function zPuntoVentas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' The functions from here on return at once, so no text or command reaches any printer. Their
    ''' Nothing result gives a caller no sign that nothing was sent.
    ''' </summary>
    Private Function EnviarAImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Any raw command a caller would send through this is dropped, and no exception reports it.
    ''' </summary>
    Private Function ComandoTicketera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviaAImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GetCadenaCobroDeuda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Both HTML paths return Nothing, which joins as an empty string. A page built from either one
    ''' has no content.
    ''' </summary>
    Private Function ImpresionHTML(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImpresionHTMLBai(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImpresionTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' imprimir differs from ImprimirTexto and ImprimirTextoPD in its full name, not only in case.
    ''' Visual Basic ignores case, so a call written as Imprimir would still resolve here.
    ''' </summary>
    Private Function imprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function imprimirTextoEnImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTextoPD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds and
    ' whose work is not written yet; the handlers the files hand to AddressOf print nothing.
    Private Sub ImprimirFacturaRegalo()
    End Sub
    ''' <summary>
    ''' Being parameterless, this can still be handed by AddressOf to a delegate that passes
    ''' arguments, because Visual Basic allows a handler to drop all of them. The event's arguments
    ''' then never reach this body, so nothing is drawn on the page.
    ''' </summary>
    Private Sub PrintPageVale()
    End Sub

    ''' <summary>
    ''' Unlike the ParamArray functions above, the seven parameters here are fixed and none is
    ''' Optional. Every call must pass exactly seven arguments or it does not compile. They are
    ''' typed As Object, so any value is accepted and then ignored.
    ''' </summary>
    Private Function FormatearLinea(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object, ByVal a6 As Object) As Object
        Return Nothing
    End Function

End Class
