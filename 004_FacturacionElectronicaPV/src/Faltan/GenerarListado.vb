Partial Class GenerarListado

    ' Fields the files read and set here but that no file declares.
    Private _ProvinciaSL As Object
    Private _UrlSL_PROV As Object
    Private accesoDatos As ConexionNet
    Private anchoBorde As Object
    Private anchoLinea As Object
    Private baseImponibleAux As Object
    Private bLimpiarCentroOperativo As Object
    Private cadenaCFTMiNombre As Object
    Private Caja As String
    Private CampoAseguradora As Object
    Private CampoAutorizoVehiculoAlt As Object
    Private CampoCantidad As Object
    Private CampoClienteCP As Object
    Private CampoClienteDireccion As Object
    Private CampoClienteEmail As Object
    Private CampoClienteExtra As Object
    Private CampoClienteNif As Object
    Private CampoClienteNombre As Object
    Private CampoClientePoblacion As Object
    Private CampoClienteProvincia As Object
    Private CampoClienteTelefono As Object
    Private CampoCodigoArticulo As Object
    Private CampoComentarios As Object
    Private CampoContacto1 As Object
    Private CampoContacto2 As Object
    Private CampoDescripcion As Object
    Private CampoDocAnio As Object
    Private CampoDocNumero As Object
    Private CampoDocSerie As Object
    Private CampoFecha As Object
    Private CampoFechaDocumento As Object
    Private CampoFirmaAsegurado As Object
    Private CampoFormaPago As Object
    Private CampoIdCliente As Object
    Private CampoIdVehiculo As Object
    Private CampoImporteArticulo As Object
    Private CampoImporteMatricula As Object
    Private CampoImporteNeto As Object
    Private CampoImportePago As Object
    Private CampoImporteVehiculo As Object
    Private CampoImpuesto As Object
    Private CampoObs1 As Object
    Private CampoObs1Extra As Object
    Private CampoObs1ExtraTexto As Object
    Private CampoObs1Texto As Object
    Private CampoObs2 As Object
    Private CampoObs2Extra As Object
    Private CampoObs2ExtraTexto As Object
    Private CampoObservaciones As Object
    Private CampoPendiente As Object
    Private CampoPorcentaje As Object
    Private CampoPrecio As Object
    Private CampoPromocion As Object
    Private CampoSub1 As Object
    Private CampoSub2 As Object
    Private CampoSub3 As Object
    Private CampoSub4 As Object
    Private CampoTipoCliente As Object
    Private CampoTotal As Object
    Private CampoVehiculo As Object
    Private CapaDatos As ConexionNet
    Private cargoCli As Object
    Private cBD As ConexionNet
    Private cConexion As ConexionNet
    Private chasis As String
    Private CifCentro As String
    Private cifEurope As String
    Private CifrasPedirAbono As Object
    Private CifrasPedirFactura As Object
    Private cn2 As ConexionNet
    Private CodigoPostal As String
    Private CodMoneda As Object
    Private coletillaCodigoBarra As Object
    Private coloresFacturaSimplificadaAmericana As Object
    Private colorLetra As Object
    Private colorLinea As Object
    Private Comentario As String
    Private comillas As Object
    Private comillas_ODBC As Object
    Private ComprobarVencimiento As Object
    Private condiPago As Object
    Private conexionBD As ConexionNet
    Private conn2 As ConexionNet
    Private constAbono_deposito As Object
    Private ConstanteVL_SQL_LITE As Object
    Private constEn_deposito As Object
    Private constEuros As Object
    Private constImagenes As Object
    Private constPorcentaje As Object
    Private constPPC As Object
    Private constSI As Object
    Private constSoporte As Object
    Private constVenta As Object
    Private ConsultaDB As ConexionNet
    Private ContadorDeCopia As Object
    Private country As Object
    Private CPEmpresa As String
    Private cPostalEmpresa As String
    Private cuentaBancoDesdeFactura As Object
    Private Decimales As Object
    Private decimalesRedondeo As Object
    Private decimalesUnidades As Object
    Private descgrupoCliente As String
    Private Descuento As Object
    Private DesignFacturaCabeceraPDF As String
    Private direccionClienteAjeno As String
    Private DireccionEmpresa As String
    Private DomicilioFiscal As String
    Private eliminarDecimalesTotal As Object
    Private EmailEmpresa As String
    Private Empresa As String
    Private empresaDireccion As String
    Private empresaEmail As String
    Private empresaFax As String
    Private empresaMostrarSerie As Object
    Private empresaNif As Object
    Private empresaPoblacion As String
    Private empresaserieTPV As Object
    Private empresaTelefono As String
    Private empresaWeb As String
    Private ErrorComprobarNumeroFactura As Object
    Private ErrorComprobarNumeroFactura2 As Object
    Private ErrorConexion As Object
    Private EsAbono As Object
    Private esCorrecta As Object
    Private esMultiCliente As Object
    Private esNotaEntrega As Object
    Private EtiquetaMemo5 As Object
    Private EtiquetaTexto22 As Object
    Private EtiquetaTexto23 As Object
    Private EtiquetaTexto24 As Object
    Private EtiquetaTexto25 As Object
    Private EtiquetaTexto26 As Object
    Private EtiquetaTexto27 As Object
    Private EtiquetaTexto28 As Object
    Private EtiquetaTexto36 As Object
    Private EtiquetaTexto37 As Object
    Private EtiquetaTexto38 As Object
    Private EtiquetaTexto39 As Object
    Private EtiquetaTexto40 As Object
    Private EtiquetaTexto41 As Object
    Private EtiquetaTexto42 As Object
    Private EtiquetaTexto43 As Object
    Private EtiquetaTexto44 As Object
    Private EtiquetaTexto45 As Object
    Private EtiquetaTexto46 As Object
    Private EtiquetaTexto47 As Object
    Private EtiquetaTexto48 As Object
    Private EtiquetaTexto49 As Object
    Private EtiquetaTexto50 As Object
    Private EtiquetaTexto51 As Object
    Private EtiquetaTexto52 As Object
    Private EtiquetaTexto53 As Object
    Private EtiquetaTexto54 As Object
    Private EtiquetaTexto55 As Object
    Private EtiquetaTexto56 As Object
    Private EtiquetaTexto57 As Object
    Private EtiquetaTexto58 As Object
    Private EtiquetaTexto59 As Object
    Private facSimplificada As Object
    Private Facturacion_DatosExtTicketJSON As Object
    Private FacturaEmitidaAnyoActual As Object
    Private FaxEmpesa As Object
    Private fecha_entrega As String
    Private ficheroLogo As String
    Private FlagEuskera As Object
    Private formaEnvio As Object
    Private Header As Object
    Private historicoNumeroCodigoBarra As Object
    Private identFiscalAjeno As String
    Private identificadorModulo As String
    Private idiomaUsuario As Object
    Private l_id As Object
    Private l_nombre As Object
    Private l_textos As Object
    Private l_textos_nuevoRegistro1 As Object
    Private l_textos_nuevoRegistro2 As Object
    Private l_textos_nuevoRegistro3 As Object
    Private l_textos_ultimoId As Object
    Private LetraController As String
    Private LetraSerie As String
    Private letraVenta As String
    Private listadoOperacionesBlanco As Object
    Private Localidad As String
    Private LocalObra As String
    Private LogoCentroVentas As String
    Private LogoEmpresa As String
    Private logoTienda As String
    Private logotipoEmpresa As String
    Private logoTipoFirma As String
    Private LongitudSalto As Object
    Private medico As Object
    Private memoFactura As String
    Private modelo As String
    Private mostrarAnoEnNumero As Object
    Private MostrarVendedor As Object
    Private muestraserie As Object
    Private MugaEmpresa As String
    Private NombreClienteAjeno As String
    Private nombrecomercial As Object
    Private NombreEmpresa As Object
    Private NombreTaller As Object
    Private numAlbaran As Object
    Private NumBastidor As String
    Private numBYEmpresa As Object
    Private numClientePorEmpresa As Object
    Private NumDecimales As Integer
    Private NumeroApendFicha As Object
    Private NumeroDecimales As Object
    Private NumeroLineaImprimir As Object
    Private numeroPedidoVL As String
    Private NumeroPoliza As Object
    Private numeroSamsung As Object
    Private NumMatricula As String
    Private NumMotor As String
    Private numVentaTorrerix As Object
    Private oConsulta As ConexionNet
    Private PendienteEnviar As Object
    Private Poblacion As String
    Private PoblacionEmpresa As String
    Private PorcCambioBase As Object
    Private porcentaje As Object
    Private prefijoFactura As Object
    Private PresentadoenBase As Object
    Private Proveedor_Seccional As Object
    Private Provincia As String
    Private ProvinciaEmpresa As String
    Private RazonSocialEmpresa As String
    Private rectificaSerie As Object
    Private RutaDefectoVentas As String
    Private RutaFicheros As Object
    Private RutaImagenes As Object
    Private RutaImagenVerifactu As Object
    Private RutaNombreFiscal As Object
    Private RutaNombreFiscalFac As Object
    Private SDx As String
    Private Sector As String
    Private SectorCifGrupoTaller As Object
    Private Serie As String
    Private serieDocumento As Object
    Private SerieFacturas As Object
    Private SiglasIva As String
    Private SimboloMoneda As Object
    Private sinImpuestos As Object
    Private SinIVA As Object
    Private SqlAnd As Object
    Private SqlCab1 As Object
    Private SqlCab10 As Object
    Private SqlCab11 As Object
    Private SqlCab12 As Object
    Private SqlCab13 As Object
    Private SqlCab14 As Object
    Private SqlCab15 As Object
    Private SqlCab16 As Object
    Private SqlCab17 As Object
    Private SqlCab18 As Object
    Private SqlCab19 As Object
    Private SqlCab2 As Object
    Private SqlCab20 As Object
    Private SqlCab21 As Object
    Private SqlCab22 As Object
    Private SqlCab23 As Object
    Private SqlCab24 As Object
    Private SqlCab25 As Object
    Private SqlCab26 As Object
    Private SqlCab27 As Object
    Private SqlCab28 As Object
    Private SqlCab29 As Object
    Private SqlCab3 As Object
    Private SqlCab30 As Object
    Private SqlCab31 As Object
    Private SqlCab32 As Object
    Private SqlCab33 As Object
    Private SqlCab34 As Object
    Private SqlCab4 As Object
    Private SqlCab5 As Object
    Private SqlCab6 As Object
    Private SqlCab7 As Object
    Private SqlCab8 As Object
    Private SqlCab9 As Object
    Private SqlCabFactura As Object
    Private SqlCabPresupuesto As Object
    Private SqlFiltroLinea As Object
    Private SqlFrom As Object
    Private SqlJoin As Object
    Private SqlLineas1 As Object
    Private SqlLineas2 As Object
    Private SqlLineas3 As Object
    Private SqlLineas4 As Object
    Private SqlLineas5 As Object
    Private SqlLineas6 As Object
    Private SqlLineas7 As Object
    Private SqlLineas8 As Object
    Private SqlLineasFactura As Object
    Private SqlPagos1 As Object
    Private SqlPagos2 As Object
    Private SqlPagos3 As Object
    Private SqlPagosOrden As Object
    Private SqlPagosPendientes As Object
    Private SqlSelect As Object
    Private SqlSubFactura As Object
    Private SqlSubOrden As Object
    Private SqlSubPresentado As Object
    Private SqlSubWhere As Object
    Private SqlWhereCabecera As Object
    Private SqlWhereLineas As Object
    Private SubDocumento As String
    Private SubTablaFacturas As Object
    Private SubTablaPresupuestos As Object
    Private TablaFacturas As Object
    Private TablaPresupuestos As Object
    Private Taller As String
    Private TD_01 As Object
    Private TD_Factura As String
    Private TD_Presupuesto As Object
    Private TD_Presupuesto_Trabajo As Object
    Private Telefono As String
    Private Telefono2Emp As String
    Private TelefonoEmpresa As String
    Private TextoBuscado As Object
    Private textoCabecera1 As Object
    Private textoCabecera2 As String
    Private textoCabecera20 As Object
    Private textoCabecera3 As String
    Private textoCabecera6 As String
    Private textoCabecera7 As String
    Private TextoDCabeceraInformeAbono As Object
    Private TextoEnLetras As Object
    Private textoFacSimplificada As Object
    Private textoGeneral As Object
    Private textoMemo As String
    Private textoPie As Object
    Private textoPie2 As Object
    Private textoQrHTML As Object
    Private tickecolor_Principal As String
    Private tickecolor_Secundario As String
    Private tickecolor_Tercario As String
    Private TipoDesc As Object
    Private tipoPresupuesto As String
    Private TipoSerieTaller As String
    Private TituloCodigoBarras As String
    Private TituloInforme As Object
    Private TituloIva As String
    Private tituloPresupuesto As Object
    Private TotalFacturaServicioHost As Object
    Private totalNegativo As Object
    Private traerAno As Object
    Private trazaIVA As Object
    Private TxtBastidor As Object
    Private TxtClienteContado As Object
    Private TxtColor As Object
    Private TxtDocumento As Object
    Private TxtEspacio As Object
    Private TxtFechaDoc As Object
    Private TxtMatricula As Object
    Private TxtMatriculacion As Object
    Private TxtNo As Object
    Private TxtObs1 As Object
    Private TxtObs2 As Object
    Private TxtPagado As Object
    Private TxtPago1 As Object
    Private TxtPago2 As Object
    Private TxtPago3 As Object
    Private TxtRelleno As Object
    Private TxtSeparadorDoc As Object
    Private TxtSeparadorObs As Object
    Private TxtSi As Object
    Private TxtSinBastidor As Object
    Private TxtSinBastidor2 As Object
    Private TxtSinColor As Object
    Private TxtSinMarca As Object
    Private TxtSinMatricula As Object
    Private TxtSinMatricula2 As Object
    Private TxtSinModelo As Object
    Private TxtSinPoliza As Object
    Private TxtVehiculo As Object
    Private UsarAnyoDocumento As Object
    Private UsarConexionEntrega As Object
    Private usarDatosEnvioAlternativos As Object
    Private usuario_cif As Object
    Private v6impcomet As String
    Private v6plancab As String
    Private v6plazomont As String
    Private ValorFirmaNecesaria As Object
    Private valorListado28 As Object
    Private valorListado29 As Object
    Private VehiculoPedido As String
    Private Vendedor As Object
    Private verdadero As Object

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function ComprobarEsCorrecta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarNotaEntrega(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DatosQr(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveCabeceraConsultar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveEsAbono(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveSinIVA(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EstaPresentadoEnBase(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FiltrarNumeroEntidad(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function NumFacturasBD_Ticket(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function obtenerCargoSecciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerTotalNegativo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function RecuperarDatos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function VentaSinImpuestos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function aplicarHeaderFooter(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CalcularRegularizaciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarDatosVehiculo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CerrarConexion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CerrarLectura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarIRPF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarPagadopor(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CuadrarIvaHostelero(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EstablecerComplemento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarListadoMotivoRectifAno(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerFacturasRetenidas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function vaciarAlbaranes(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function DatosIniciales(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
    Friend CodigoDocumento As Object
    Friend Usuario_Persona1 As Object
    Friend Usuario_Persona2 As Object
    Friend Usuario_Persona3 As Object
    Friend btnPrespuestoTaller As Object
    Friend formatoImpresion As Object
    Friend logo_trazar As Object
    Friend numDecimal8 As Object
    Friend tmpColor As Object
    Friend tmpMarca As Object
    Friend tmpMatricula As Object
    Friend tmpModelo As Object
    Friend tmpNombrefichero As Object
    Friend tmpNumBastidor As Object
    Friend tmpSerieContrato As Object
    Friend tmxBastidor As Object
    Friend tmxColor As Object
    Friend tmxMarca As Object
    Friend tmxMatricula As Object
    Friend tmxModelo As Object
    Friend usuario_codigopostal As Object
    Friend usuario_correo As Object
    Friend usuario_direccion As Object
    Friend usuario_dni As Object
    Friend usuario_marca As Object
    Friend usuario_modelo As Object
    Friend usuario_poblacion As Object
    Friend usuario_provincia As Object
    Friend usuario_vendedor As Object

End Class
