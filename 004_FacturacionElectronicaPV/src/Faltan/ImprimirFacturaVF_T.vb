Partial Class ImprimirFacturaVF_T

    ' Fields the files read and set here but that no file declares.
    Private cta_serie As Object
    Private fol_ctb As Object
    Private GenerarUUID As Object
    Private inscripcionA As Object
    Private mostrarEurosPorfact As Object
    Private nifCliente As Object
    Private preciosIvaIncluido As Object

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
    Private Shared Function LogSCP(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

    Private Function generarQR(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
