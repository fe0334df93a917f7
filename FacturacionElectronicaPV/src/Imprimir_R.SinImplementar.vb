Partial Class Imprimir_R

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function ArmaCodigoComprobante(ByVal ParamArray valores() As Object) As Object
        ' Whatever arguments arrive are ignored and the Object result is Nothing, which the &
        ' operator treats as an empty string, a numeric conversion turns into 0 and a Boolean
        ' conversion turns into False.
        Return Nothing
    End Function
    ''' <summary>
    ''' ParamArray accepts any number of values of any type, or none at all. Every one is dropped
    ''' here, so a call with any argument list compiles and behaves the same.
    ''' </summary>
    Private Function bConFirmav2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A caller that concatenates this result into a string adds no characters to it.
    ''' </summary>
    Private Function CabeceraDocumento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Its arguments are ignored, and the result is Nothing on every call.
    ''' </summary>
    Private Function c45d6d053877f079959045e28163f71c7(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Calling a member on the Nothing result, such as .Length through late binding, throws
    ''' NullReferenceException, so callers may only concatenate or convert it.
    ''' </summary>
    Private Function LineaSubrayada(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c9dddaf8f060739789da10709d33e071a(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Gives the same Nothing result no matter which values are passed.
    ''' </summary>
    Private Function Cabecera(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The argument list is never read, so the values passed in have no effect on the result.
    ''' </summary>
    Private Function Cabecera32(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraResguardoTrabajoTaller(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraSinDatos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraTicketRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraTicketTarjetaRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraTicketVale(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraTrabajoTaller(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CabeceraVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' If a caller assigns the result to a String variable, that variable holds Nothing rather than
    ''' "", and a later Length or Trim on it throws.
    ''' </summary>
    Private Function CadenaNumeroComprobante(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CadenaNumeroCompSinPV(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Any caller that converts this result to a number gets 0.
    ''' </summary>
    Private Function CalcularIva(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Nothing is read or loaded here; the call only returns Nothing.
    ''' </summary>
    Private Function CargaIvas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargartotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cFormatTk(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CitaTirilla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CompletarLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A caller that tests this result with CBool or in an If gets False.
    ''' </summary>
    Private Function ComprobarClienteConMarcador(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function concatenarEspacios(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveProducto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Converted to Boolean, the result is False whatever is passed.
    ''' </summary>
    Private Function esCoctelConAlcohol(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Espacio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Gives False under a Boolean conversion for every input.
    ''' </summary>
    Private Function esProdGranel(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EstablecerTicketResguardoRopero(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FdoNumLineasAvance(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FilaTresColumnas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FirmaTaller(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The values passed in are not inspected or changed; no text is built from them.
    ''' </summary>
    Private Function FormatearLinea(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaCantidad(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaColumnas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaItem(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearLineaProducto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearNombreEmpresa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearRenglon(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A numeric conversion of this result gives 0, and concatenation gives "".
    ''' </summary>
    Private Function FormatearTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarCaracteres(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' No bytes or text are produced; the result is Nothing.
    ''' </summary>
    Private Function GenerarCodigoBarras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarFilaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarFilaVacia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Any string a caller expects from this call comes back as Nothing.
    ''' </summary>
    Private Function GenerarTextoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function getCodItemCAF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Nothing is sent to a printer or written anywhere; the call returns at once.
    ''' </summary>
    Private Function ImprimirDetallefactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirFacturaA4_PrefacturaFinNue(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirFacturaA4_PrefacturaNue(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirFila_Totales_Tiquete(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirLogoLineaInferior(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns without touching the database or any printer.
    ''' </summary>
    Private Function ImprimirTicket_PrefacturaNue(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InfoArreglo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A caller that adds this result to a running amount adds 0 after conversion.
    ''' </summary>
    Private Function InfoTotales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InfoTotalesAbono(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InfoTotalesDeuda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaFinal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaInferiorTkReg(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaPorCaracteresEspaciosIguales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function lineaProductoPresentaCtoCo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaResaltada(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasFinalTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineasPorLargo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LineaTotal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Converted to a number, the result is 0 for every call.
    ''' </summary>
    Private Function MargenIzquierdo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The values passed in are never read, so no substring is taken from them.
    ''' </summary>
    Private Function MID_STRING(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ' The text trimmed (not a placeholder).
    Private Function MiTrimString(ByVal a0) As String
        ' If(a0, "") replaces a Nothing argument with "" before CStr, so Nothing gives "".
        ' Otherwise leading and trailing spaces are removed, so "  Mesa 4 " becomes "Mesa 4".
        Return Trim(CStr(If(a0, "")))
    End Function
    Private Function NumeroComprobanteLbl(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerIncrementoAlturaPedidoTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PrefijoDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PrefijoItem(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarTexto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProdTicketRegalo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' The text passed in is not returned, so a caller gets Nothing back instead of its input.
    ''' </summary>
    Private Function ReemplazarVariables(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ReemplazarVariablesLeyenda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function repetirCaracteres(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' No font or setting is chosen or changed by this call.
    ''' </summary>
    Private Function seleccionarTipoLetraTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function size_Logo_Empresa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TamanoLetraPieTicket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function tamañoLetraEmp(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function tipoLetraEmp(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TotalDiferenciaLineasGiftCard(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' No conversion of the arguments happens; the result is Nothing.
    ''' </summary>
    Private Function Tx_ConvStrWI_RE(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Its arguments are ignored, and the result is Nothing.
    ''' </summary>
    Private Function ca85dcfdd28bfd56a73ae9d1c10e405c0(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Its arguments are ignored, and the result is Nothing.
    ''' </summary>
    Private Function cf3374622dd7e9b6247f28766f02a44c5(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DatosAconsultar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' No bytes are written to any device or port by this call.
    ''' </summary>
    Private Function EnviarEscpos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' No preview window is shown, and nothing is printed.
    ''' </summary>
    Private Function ImpresionNormalPreview(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns Nothing without printing, whatever the arguments.
    ''' </summary>
    Private Function imprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirTicketResumen(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ReimpresionEnvioCocina's mode 1 path calls this with the address plus ":9100", the ticket
    ''' text and the cut sequence. This returns Nothing, and that caller discards the result, so
    ''' that path ends here.
    ''' </summary>
    Private Function SendStringToPrinter(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds and
    ' whose work is not written yet; the handlers the files hand to AddressOf print nothing.
    Private Sub ImpresionTicketResguardoRopero()
    End Sub
    ''' <summary>
    ''' Has no parameters and no body, so calling it changes no state.
    ''' </summary>
    Private Sub ImprimirCodigoVenta()
    End Sub
    ''' <summary>
    ''' Has no body; a call returns at once.
    ''' </summary>
    Private Sub ImprimirImg()
    End Sub
    ''' <summary>
    ''' Has no body; a call returns at once.
    ''' </summary>
    Private Sub ImprimirTextoImagen()
    End Sub
    ''' <summary>
    ''' AddressOf can bind this to PrintPage because VB lets a handler omit the event's parameters.
    ''' e.HasMorePages is never set, so PrintDocument.Print raises the event once and ends with
    ''' nothing drawn, and the cut is then sent.
    ''' </summary>
    Private Sub pd_imprimirticket_Piepagina()
    End Sub
    ''' <summary>
    ''' Friend makes it callable from any code in the same assembly, not only from this class. It
    ''' ignores its arguments and returns Nothing.
    ''' </summary>
    Friend Function c257f0848397b5422b97f3c383fa7914d(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Friend gives the rest of the assembly access. The result is Nothing whatever is passed.
    ''' </summary>
    Friend Function LineaCantidadDescripcion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Called with fewer arguments than the member it stands for: hands on to it.
    Private Function ObtenerNomRepartidor(ByVal codRepartidor As Long) As String
        ' Passes bd and codRepartidor to the two-argument ObtenerNomRepartidor and returns its
        ' text unchanged. Overload resolution picks that member by argument count, so this call
        ' does not call itself.
        Return ObtenerNomRepartidor(bd, codRepartidor)
    End Function

    ''' <summary>
    ''' No graphic output is produced, and the result is Nothing for every call.
    ''' </summary>
    Private Function imprimirEnvioCocinaGrafico(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
