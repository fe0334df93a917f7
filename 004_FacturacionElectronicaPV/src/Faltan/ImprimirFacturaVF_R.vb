Partial Class ImprimirFacturaVF_R

    ' Fields the files read and set here but that no file declares.
    Private cCodigo As Object
    Private cDineroEntregado As Object
    Private cnComprobante As String
    Private cNumero As Object
    Private ComunicacionSQLite As ConexionNet
    Private ConexionComprobante As ConexionNet
    Private cPuntoVenta As Object
    Private Dependienta As Object
    Private DV As Object
    Private empCodigoPostal As Object
    Private empIdStelorder As Object
    Private empIdStelorder2 As Object
    Private empRegBolWEB As Object
    Private empRegFacWEB As Object
    Private esVeriFactu As Object
    Private esVisor As Object
    Private FacturaA5H As Object
    Private FormatoFechaPD As Object
    Private LeyendaRec As Object
    Private lt As Object
    Private nCampoObservaciones As Object
    Private nDecimales As Object
    Private NEWLINE As Object
    Private nSerie As Object
    Private QR_Image As Object
    Private RCM_Condiciones As Object
    Private rptSinBB As Object
    Private serieF10 As Object
    Private sqlTicketDer As Object
    Private TablaEmpresa As Object
    Private TablaFacturas As Object
    Private TABLAFACTURAS10 As Object
    Private tCampoTipoMoneda As Object
    Private tFactura As Object
    Private TipoDocumentoReceptor As String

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

    Private PV As Object

End Class
