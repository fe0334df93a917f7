Partial Class GenerarListadoVF

    ' Fields the files read and set here but that no file declares.
    Private AccesoBD As ConexionNet
    Private AgenciaPreferente As Object
    Private altoLogo As Object
    Private AnchoCuadroFirma As Object
    Private anchoLogo As Object
    Private apartadoUsuario As String
    Private AutoPresConcatenarSeguro As String
    Private BArsNumRedondeo As Object
    Private basedatos As Object
    Private baseImponible As Object
    Private bEsGarantia As Object
    Private bGarantiaProveedor As Object
    Private cabe2 As String
    Private cabe3 As String
    Private cabe4 As String
    Private cabe5 As String
    Private cabe6 As String
    Private cabe7 As String
    Private CadenaHuellaLeida As Object
    Private cadenarefsufijo As Object
    Private CampoVentaConcatenar As String
    Private CampoVentaConcatenarReg As String
    Private carpetaPlantillas As Object
    Private CDTO_Rectificar As Object
    Private chkMostrarAnyoRectificativa As Object
    Private cifEmpresa As String
    Private CImporteDev As Object
    Private ciudadEmpresa As String
    Private ClienteGT As Object
    Private CodigoDescripcionTienda As Object
    Private ColorCabeceraTablas As Object
    Private ColorFondoTablas As Object
    Private CommentVentaComision As Object
    Private ConectorBasedeDatos As ConexionNet
    Private conexBDD As ConexionNet
    Private conexionBD As ConexionNet
    Private cooperativaUsuario As String
    Private cpEmpresa As String
    Private cs_cabecera As Object
    Private CSU As Object
    Private DatosVehiculoVendedor As Object
    Private decimales As Object
    Private decimalesTotal As Object
    Private direccionEmpresa As String
    Private direccionEntidadGestora As Object
    Private EmpCiudad As String
    Private EmpDireccion As String
    Private EmpEmail As String
    Private EmpImpl As Object
    Private EmpNIF As String
    Private EmpNorma As String
    Private Empresa2 As String
    Private Empresa3 As String
    Private Empresa4 As String
    Private Empresa5 As String
    Private Empresa6 As String
    Private Empresa7 As String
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
    Private EXU As Object
    Private fact_f_l As Object
    Private fact_f_r As Object
    Private faxUsuario As String
    Private Fecha As Object
    Private FirmaCliente As Object
    Private FlagAnioActualTicket As Object
    Private Flogo As String
    Private FXU As Object
    Private IDDelegacion As Object
    Private iDec As Object
    Private imagenfondo As String
    Private ImportadoGT As Object
    Private ImporteIRPFFactura As Object
    Private imprimiendoAbono As Object
    Private ImprmirCodeBar As Object
    Private IMVentaCajero As Object
    Private IRPFFactura As Object
    Private letraSerieFacturacion As Object
    Private letraSerieIPFacturacion As Object
    Private LimitarAño As Object
    Private LogoIMP As String
    Private LogoPie1 As String
    Private LogoPie2 As String
    Private LogoPie3 As String
    Private LogoPie4 As String
    Private LogoPie5 As String
    Private LogoPie7 As String
    Private LogoPie8 As String
    Private LogoPiePaginaVertical As String
    Private logoPV As String
    Private mailUsuario As String
    Private Marca As String
    Private matricula As String
    Private MedioPago As Object
    Private miConexion As ConexionNet
    Private mkm As Object
    Private MLU As Object
    Private Modelo As String
    Private mostrarAnoEnNumero As Object
    Private Mostraranyoenserie As Object
    Private mostrarClienteAsociado As Object
    Private mostrarVivienda2 As Object
    Private movilUsuario As String
    Private MuestraVendedor As Object
    Private nifconcepto1 As String
    Private nifconcepto2 As String
    Private noDecimales As Object
    Private nombreArchivoLogo As String
    Private nombreBBDD As String
    Private NombreClientePorDefectoSegunPais As Object
    Private nombreconcepto As Object
    Private nombreImagenLogo As String
    Private nombreUsuarioSinAcentos As Object
    Private numeroDecimales As Object
    Private NumeroFacturacionTaller As Object
    Private NumeroModelo As Object
    Private NumeroVenta As Object
    Private numFacturaEmpieZeroCeros As Object
    Private obserevcion1 As Object
    Private observacion2 As Object
    Private observacionesDetalle As String
    Private observacionesDocumento As String
    Private observacionesFactura As Object
    Private paginaWebUsuario As String
    Private paisEmpresa As String
    Private PaisFacturacion As String
    Private PermisoVendedorNunca As Object
    Private pie1 As String
    Private pie2 As String
    Private pie3 As String
    Private PrecioConIVA As Object
    Private prevDireccion As String
    Private prevEmail As String
    Private PrevisualizarCodeBar As Object
    Private prevLocalidadProvincia As String
    Private prevTelefono As String
    Private prevWEB As String
    Private RECargoOk As Object
    Private relacionEntrega As Object
    Private RutaFirmaDist As String
    Private RutaImagenPieFactura As String
    Private serieDocumento As Object
    Private SerieFactura As Object
    Private strDefaultImage As Object
    Private STU As Object
    Private Sucursal As Object
    Private Tabla_VENTAS As Object
    Private Tabla_VENTAS_LINEAS As Object
    Private Tabla_VENTAS_TICKET As Object
    Private Tabla_VENTAS_TICKET_LINEAS As Object
    Private TablaVentaActiva As Object
    Private TablaVentaActivaL As Object
    Private telefonoEmpresa As String
    Private TerminoPagoNumero As Object
    Private textoAdicional1 As String
    Private textoAdicional2 As String
    Private textoAdicional3 As String
    Private textoB1 As String
    Private textoB2 As String
    Private textoB3 As String
    Private TextocodigoQR As Object
    Private textocontroladoraserie As Object
    Private TextoDatosEnvio As Object
    Private TextoFacturar As Object
    Private TextoFechaFacturacion As Object
    Private TextoNumeroSeguro As Object
    Private TextoObservaciones As Object
    Private TextoPeluquero As Object
    Private textoPie As Object
    Private textoPie2 As Object
    Private TextoPieAlbaranPersonalizado As String
    Private textoTicket As Object
    Private TextoVentaSimplificada As Object
    Private tiendaconcepto1 As String
    Private tiendaconcepto2 As String
    Private tienePropina As Object
    Private TipocarroceriaReg As String
    Private TipoCombustible As String
    Private tipoIP As Object
    Private TituloPresupuesto As Object
    Private tlfUsuario As String
    Private TotalDecimalesImpresion As Object
    Private TotalesPorIvas As Object
    Private totalIRPF As Object
    Private usarDatosBanco As Object
    Private UsarDatosEnvioVenta As Object
    Private UsarSituacionBanco As Object
    Private valorconcepto1 As String
    Private valorconcepto2 As String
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
    Friend IdCliente As Object

End Class
