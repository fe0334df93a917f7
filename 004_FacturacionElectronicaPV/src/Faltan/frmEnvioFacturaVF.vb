Partial Class frmEnvioFacturaVF

    ' Fields the files read and set here but that no file declares.

    Private Function buscarColumnasConDecimales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargarTickets_Terminar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargarTicketsPuro(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cmdMostrarReporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function definirCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function definirCorreccion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function definirPeriodo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FormatearCabeceraGrid(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function ValorDefecto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

End Class
