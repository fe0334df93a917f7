Partial Class GenerarListado

    ' Fields the files read and set here but that no file declares.
    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function ComprobarEsCorrecta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarNotaEntrega(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DatosQr(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveCabeceraConsultar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveEsAbono(ByVal ParamArray valores() As Object) As Object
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
        Return Nothing
    End Function
    Private Function CerrarLectura(ByVal ParamArray valores() As Object) As Object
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
        Return Nothing
    End Function

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
End Class
