Partial Class ImprimirFactura_T

    ' Fields the files read and set here but that no file declares.
    Private ambiente As Object
    Private apruebaFacturacionElectronica As Object
    Private cuentaCliente As Object
    Private facturaElectronica As Object
    Private HayQueNOMBSinIVA As Object
    Private idTransaccionInsert As Object
    Private ImproPrecioSimple As Object
    Private modoDevolucion As Object
    Private nombreCliente As Object
    Private nombreDeudor As Object
    Private numeroPuntoEmision As Object
    Private terminalId As Object
    Private vImprimirNumeroFamAcreditadaAlbaran As Object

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
    Private Function ObtenerCodigoImpuesto(ByVal ParamArray valores() As Object) As Object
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
