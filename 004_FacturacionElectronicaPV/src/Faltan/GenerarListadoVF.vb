Partial Class GenerarListadoVF

    ' Fields the files read and set here but that no file declares.
    Private apartadoUsuario As String
    Private AutoPresConcatenarSeguro As String
    Private BArsNumRedondeo As Object
    Private basedatos As Object
    Private baseImponible As Object
    Private bEsGarantia As Object
    Private bGarantiaProveedor As Object
    Private chkMostrarAnyoRectificativa As Object
    Private cifEmpresa As String
    Private ciudadEmpresa As String
    Private ClienteGT As Object
    Private cooperativaUsuario As String
    Private cpEmpresa As String
    Private decimales As Object
    Private decimalesTotal As Object
    Private direccionEmpresa As String
    Private EmpCiudad As String
    Private EmpDireccion As String
    Private EmpEmail As String
    Private EmpNIF As String
    Private EmpNorma As String
    Private Empresa_Asunto_XDefecto As String
    Private Empresa_Metodopago_XDefecto As String
    Private Empresa_Observaciones_XDefecto As String
    Private EmpTelefono As String
    Private EmpWeb As String
    Private EsConfirmacionPedido As Object
    Private EsFacturacionEspana As Object
    Private esFacturaSimplificada As Object
    Private existeFacturaCorreccion As Object
    Private extensionUsuario As String
    Private fact_f_l As Object
    Private fact_f_r As Object
    Private faxUsuario As String
    Private Fecha As Object
    Private FlagAnioActualTicket As Object
    Private Flogo As String
    Private IDDelegacion As Object
    Private iDec As Object
    Private imagenfondo As String
    Private ImportadoGT As Object
    Private imprimiendoAbono As Object
    Private LimitarAño As Object
    Private LogoIMP As String
    Private LogoPiePaginaVertical As String
    Private logoPV As String
    Private mailUsuario As String
    Private Marca As String
    Private matricula As String
    Private Modelo As String
    Private mostrarAnoEnNumero As Object
    Private Mostraranyoenserie As Object
    Private mostrarClienteAsociado As Object
    Private movilUsuario As String
    Private noDecimales As Object
    Private nombreArchivoLogo As String
    Private nombreBBDD As String
    Private nombreImagenLogo As String
    Private numeroDecimales As Object
    Private NumeroVenta As Object
    Private numFacturaEmpieZeroCeros As Object
    Private observacion2 As Object
    Private observacionesDetalle As String
    Private observacionesDocumento As String
    Private paginaWebUsuario As String
    Private paisEmpresa As String
    Private PaisFacturacion As String
    Private PrecioConIVA As Object
    Private prevDireccion As String
    Private prevEmail As String
    Private prevLocalidadProvincia As String
    Private prevTelefono As String
    Private prevWEB As String
    Private RECargoOk As Object
    Private RutaFirmaDist As String
    Private RutaImagenPieFactura As String
    Private SerieFactura As Object
    Private telefonoEmpresa As String
    Private TextoObservaciones As Object
    Private tienePropina As Object
    Private TipocarroceriaReg As String
    Private TipoCombustible As String
    Private tlfUsuario As String
    Private TotalDecimalesImpresion As Object
    Private TotalesPorIvas As Object
    Private usarDatosBanco As Object
    Private UsarDatosEnvioVenta As Object
    Private UsarSituacionBanco As Object
    Private VariosAlbaran As String
    Private VentaCIF As String
    Private VerEnvio_Seguimiento_Activado As Object

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function ComprobarConfirmacionPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarVentasPropina(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConsultaBD_DatoBooleano(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsConOrden(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EsVentaSimplificadaCada(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ExisteFacturaRectificativa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerNumero(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerPrecioConIVA(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerServicioEsGarantia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerTipoVentaTickets(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerTotalesPorIvas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TieneDatosDistribucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function AnadirIrpfLista(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarDatosCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CerrarConexion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CerrarConexionBD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InicializarObservaciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InserAnchoPdf(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InsertarColumnasListados(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function leer_fpago_Texto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function QuitarOrdenTrabajo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function LetterToNumber(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
    Friend Sub CrearListadoRecogida()
    End Sub

End Class
