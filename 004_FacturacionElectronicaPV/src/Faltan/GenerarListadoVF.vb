Partial Class GenerarListadoVF

    ' Fields the files read and set here but that no file declares.
    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function ComprobarConfirmacionPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarVentasPropina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConsultaBD_DatoBooleano(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsConOrden(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsVentaSimplificadaCada(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ExisteFacturaRectificativa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerPrecioConIVA(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerServicioEsGarantia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerTotalesPorIvas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TieneDatosDistribucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function AnadirIrpfLista(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarDatosCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CerrarConexion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CerrarConexionBD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InicializarObservaciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InserAnchoPdf(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InsertarColumnasListados(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function leer_fpago_Texto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function QuitarOrdenTrabajo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
    Friend Sub CrearListadoRecogida()
    End Sub

End Class
