Partial Class GenerarListado

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function ComprobarEsCorrecta(ByVal ParamArray valores() As Object) As Object
        ' The ParamArray accepts any number of arguments of any type, including none, and none of
        ' them is read, so no argument can change the result.
        Return Nothing
    End Function
    Private Function ComprobarNotaEntrega(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DatosQr(ByVal ParamArray valores() As Object) As Object
        ' The return type is Object, so Visual Basic's conversion of Nothing applies at the
        ' caller: a Boolean target gets False, a numeric one gets 0, and a String or other
        ' reference target stays Nothing.
        Return Nothing
    End Function
    Private Function DevuelveCabeceraConsultar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveEsAbono(ByVal ParamArray valores() As Object) As Object
        ' A condition tested on this result evaluates as False, because Nothing converts to False.
        Return Nothing
    End Function
    Private Function DevuelveSinIVA(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EstaPresentadoEnBase(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FiltrarNumeroEntidad(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumFacturasBD_Ticket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerCargoSecciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerTotalNegativo(ByVal ParamArray valores() As Object) As Object
        ' A numeric caller receives 0 here, so adding this result to a running total leaves the
        ' total unchanged.
        Return Nothing
    End Function
    Private Function VentaSinImpuestos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function aplicarHeaderFooter(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CalcularRegularizaciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarDatosVehiculo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CerrarConexion(ByVal ParamArray valores() As Object) As Object
        ' No argument is read, so any connection or reader passed in keeps whatever state it had
        ' when the call was made.
        Return Nothing
    End Function
    Private Function CerrarLectura(ByVal ParamArray valores() As Object) As Object
        ' Passing a reader here has no effect on it either, because the body does not use its
        ' arguments.
        Return Nothing
    End Function
    Private Function ComprobarIRPF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarPagadopor(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CuadrarIvaHostelero(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EstablecerComplemento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarListadoMotivoRectifAno(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerFacturasRetenidas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function vaciarAlbaranes(ByVal ParamArray valores() As Object) As Object
        ' Any collection passed in is left exactly as it was, since the body does nothing with its
        ' arguments and only returns Nothing.
        Return Nothing
    End Function

End Class
