Partial Class frmConsultaFacturas

    ' Fields the files read and set here but that no file declares.
    Private CAMPO_ID As Object
    Private COMTICKERBAI_COLUMNA_NUMERO As Object
    Private EnvioAnulacionTicketBai As Object
    Private EnvioTicketBai As Object
    Private EnvioTicketBaiAbonos As Object
    Private LLAMADA_AbonoFactura As Object
    Private LLAMADA_EmiteAnulacionFactura As Object
    Private LLAMADA_EmiteFactura As Object

    Private Sub AbrirFichero(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub bajarColores(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub calculaSubTotalConsultaFacturas(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CargaClientes(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CargaClientesFE(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub cargaGridAFacturar(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CargarSeries(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CargarTicketsNoEnviados(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub centrarColumnas(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub MuestraFacturasAEnviar(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub MuestraFacturasPendientes_R(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub MuestraFacturasPendientesTPV_R(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub MuestraTicketsPendientes_R(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub recargaNumFacturas(ByVal ParamArray valores() As Object)
    End Sub

End Class
