Partial Class frmEnvioFacturaVF

    ' Fields the files read and set here but that no file declares.
    Private bdDoble As Object
    Private CODIGO_CLIENTE As Object
    Private CodigoCliente As Object
    Private dtsFacturas As Object
    Private MSG_CAMBIO_ADMIN As Object
    Private MSG_FACT As Object
    Private MSG_NO_RESPUESTA As Object
    Private NumeroFactura As Object
    Private NumeroOriginal As Object
    Private SELECT_CODCLI_VFS As Object
    Private TipoFacturaFormato As Object

    Private Sub buscarColumnasConDecimales(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub cargarTickets_Terminar(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub cargarTicketsPuro(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub cmdMostrarReporte(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub definirCliente(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub definirCorreccion(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub definirPeriodo(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub FormatearCabeceraGrid(ByVal ParamArray valores() As Object)
    End Sub

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function ValorDefecto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

End Class
