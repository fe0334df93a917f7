Partial Class frmEnvioFactura

    ' Fields the files read and set here but that no file declares.
    Private blnDobleNumeracion As Object
    Private dsFacturas As Object
    Private sFacturaDatos As Object
    Private Sql_RecAbono As Object
    Private Sql_RecFactura As Object
    Private SQL_RecFacturasSimplificadas As Object
    Private Sql_RecFacturasSimplificadasAnulacion As Object
    Private Sql_RecRectificativa_abono As Object
    Private SQL_RecRectificativasAnulacion As Object

    Private Sub calculo_totales(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CargaFacturas(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CargarTickets(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CargaTicketsFacturas(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub ColorearControles(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub DevueltoMasivo(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub EnviarMasivo(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub EnviarMasivoTickets(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub FormatearGrid(ByVal ParamArray valores() As Object)
    End Sub

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function C(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

End Class
