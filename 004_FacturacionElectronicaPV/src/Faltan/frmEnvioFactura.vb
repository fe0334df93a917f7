Partial Class frmEnvioFactura

    ' Fields the files read and set here but that no file declares.

    Private Function calculo_totales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargaFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarTickets(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargaTicketsFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ColorearControles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevueltoMasivo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarMasivo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarMasivoTickets(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearGrid(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function C(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

End Class
