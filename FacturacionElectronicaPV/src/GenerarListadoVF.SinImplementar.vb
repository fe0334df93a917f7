Partial Class GenerarListadoVF

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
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

    ' Members the other files reach here (by name, through Me or the class) that no file holds and
    ' whose work is not written yet; the handlers the files hand to AddressOf print nothing.
    Friend Sub CrearListadoRecogida()
    End Sub

End Class
