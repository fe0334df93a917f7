Partial Class ImprimirFacturaVF_T

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function FormatearNumeroFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerFechaFormatoPAC(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function ImprimirTicketAbono_T(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InformacionEmpresa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InsertarTextosEurosFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MostrarInforme(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RellenarImprimir(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function generarQR(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
