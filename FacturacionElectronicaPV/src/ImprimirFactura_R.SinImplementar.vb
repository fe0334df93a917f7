Partial Class ImprimirFactura_R

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function ObtenerConceptoPropina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerImagenEAN(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function ActualizarImpFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c9df504acf99e15c21c151e64ead1c3e2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GrabacionBD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirReporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirReporte90(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function llenarReportSubReport(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
