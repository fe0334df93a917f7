Partial Class ImprimirFactura_T

    ' Fields the files read and set here but that no file declares.
    Private AccesoBD As ConexionNet
    Private ambiente As Object
    Private apruebaFacturacionElectronica As Object
    Private baseDatos As ConexionNet
    Private baseLocal As ConexionNet
    Private BDLocal As ConexionNet
    Private c_CarpetaLogosCampanyas As Object
    Private c_CodigoClientePVDefecto As Object
    Private CADENA_CONEXION As String
    Private campanya As Object
    Private cnt As Object
    Private COBRAR_IVA As Object
    Private CODIGO_QR As Object
    Private conect_local As OleDb.OleDbConnection
    Private Conex As ConexionNet
    Private conexionBD As ConexionNet
    Private conexionPos As OleDb.OleDbConnection
    Private cpCliente As Object
    Private cuentaCliente As Object
    Private DatoCabecera1 As Object
    Private DatoCabecera2 As Object
    Private DatoCabecera3 As Object
    Private DatoCabecera4 As Object
    Private DatoCabecera5 As Object
    Private DatoCabecera6 As Object
    Private DatoCabecera7 As Object
    Private DIRECCION_EMPRESA As Object
    Private direccionMatriz As Object
    Private facturaElectronica As Object
    Private GENERAR_CODIGO_QR As Object
    Private HayQueNOMBSinIVA As Object
    Private idTransaccion As Object
    Private idTransaccionInsert As Object
    Private IMPORTE_CON_LETRA As Object
    Private ImproPrecioSimple As Object
    Private LEYENDA As Object
    Private modoDevolucion As Object
    Private NOMBRE_EMPRESA As Object
    Private nombreCliente As Object
    Private nombreDeudor As Object
    Private nombreOperador As Object
    Private numeroCaja As Object
    Private numeroEstablecimiento As Object
    Private numeroPuntoEmision As Object
    Private numFacturaActual As Object
    Private PEDIDO As Object
    Private precioDescuentoCliente As Object
    Private razonSocial As Object
    Private RFC_EMPRESA As Object
    Private sCn As ConexionNet
    Private sCnOleDb As String
    Private serieDocumento As Object
    Private sLog As ConexionNet
    Private SQL_SELECT_TXT_PRO_DATOS As Object
    Private TELEFONO_EMPRESA As Object
    Private terminalId As Object
    Private TIPO_REPORTE As Object
    Private tipoEmision As Object
    Private vImprimirNumeroFamAcreditadaAlbaran As Object

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function ActualizarDatosPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function c04abf71f4498a9efeff68b8123fecd3b(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCadenaSAT(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerCodigoImpuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerObservacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerReciboAnulacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ValorArticulo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ValorCampos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function c9df504acf99e15c21c151e64ead1c3e2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarAImpresora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirInforme(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ImprimirReporte(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function LanzarInforme(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
