Partial Class ImprimirFactura_T

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function ActualizarDatosPedido(ByVal ParamArray valores() As Object) As Object
        ' Any number of arguments of any type is accepted through the ParamArray, none included,
        ' and none of them is read.
        Return Nothing
    End Function
    Private Function c04abf71f4498a9efeff68b8123fecd3b(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCadenaSAT(ByVal ParamArray valores() As Object) As Object
        ' A caller that converts this result gets that type's default, so CInt or CDbl of it gives
        ' 0 and CBool gives False.
        Return Nothing
    End Function
    Private Function ObtenerObservacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerReciboAnulacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarFactura(ByVal ParamArray valores() As Object) As Object
        ' Calling a member on the result, such as ToString, raises a NullReferenceException.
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
        ' CrearPresupuesto passes "Presupuesto" here and ignores the result, so the argument has
        ' no effect.
        Return Nothing
    End Function
    Private Function ImprimirReporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LanzarInforme(ByVal ParamArray valores() As Object) As Object
        ' The call returns at once and changes no field, connection or table.
        Return Nothing
    End Function

End Class
