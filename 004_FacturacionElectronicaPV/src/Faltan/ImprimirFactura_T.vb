Partial Class ImprimirFactura_T

    ' Fields the files read and set here but that no file declares.
    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function ActualizarDatosPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c04abf71f4498a9efeff68b8123fecd3b(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCadenaSAT(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerObservacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerReciboAnulacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ValorArticulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ValorCampos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function c9df504acf99e15c21c151e64ead1c3e2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarAImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirInforme(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirReporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LanzarInforme(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
