Partial Class ImprimirFacturaVF_T

    ' Fields the files read and set here but that no file declares.
    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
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

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.

    Private Function generarQR(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
