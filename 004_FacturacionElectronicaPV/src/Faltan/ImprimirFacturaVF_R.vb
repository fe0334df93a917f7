Partial Class ImprimirFacturaVF_R

    ' Fields the files read and set here but that no file declares.
    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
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
