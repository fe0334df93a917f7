Partial Class ImprimirFacturaVF_R

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function FObtenerTIPOVEHICULOAgencia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function AbrirInforme(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FacturaSimplificadaCrearAbonoSimplificado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarReportes(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimeDatosFC(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirReporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LanzarReportFacA5(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RealizarImpresionFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
