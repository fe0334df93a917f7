Partial Class ImprimirFactura_R

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function ObtenerConceptoPropina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerImagenEAN(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Sub ActualizarImpFactura(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub c9df504acf99e15c21c151e64ead1c3e2(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub GrabacionBD(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub ImprimirReporte(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub ImprimirReporte90(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub llenarReportSubReport(ByVal ParamArray valores() As Object)
    End Sub

End Class
