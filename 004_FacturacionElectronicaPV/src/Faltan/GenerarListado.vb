Partial Class GenerarListado

    ' Fields the files read and set here but that no file declares.
    Private bLimpiarCentroOperativo As Object
    Private Caja As String
    Private cargoCli As Object
    Private chasis As String
    Private CifCentro As String
    Private cifEurope As String
    Private CodigoPostal As String
    Private coloresFacturaSimplificadaAmericana As Object
    Private Comentario As String
    Private comillas As Object
    Private ComprobarVencimiento As Object
    Private CPEmpresa As String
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
    Private empresaPoblacion As String
    Private empresaTelefono As String
    Private empresaWeb As String
    Private EsAbono As Object
    Private esCorrecta As Object
    Private esMultiCliente As Object
    Private esNotaEntrega As Object
    Private Facturacion_DatosExtTicketJSON As Object
    Private FacturaEmitidaAnyoActual As Object
    Private fecha_entrega As String
    Private ficheroLogo As String
    Private historicoNumeroCodigoBarra As Object
    Private identFiscalAjeno As String
    Private identificadorModulo As String
    Private idiomaUsuario As Object
    Private l_id As Object
    Private l_nombre As Object
    Private l_textos As Object
    Private l_textos_ultimoId As Object
    Private LetraController As String
    Private LetraSerie As String
    Private letraVenta As String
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
    Private NumBastidor As String
    Private NumDecimales As Integer
    Private NumeroDecimales As Object
    Private NumeroLineaImprimir As Object
    Private numeroPedidoVL As String
    Private NumMatricula As String
    Private NumMotor As String
    Private Poblacion As String
    Private PoblacionEmpresa As String
    Private porcentaje As Object
    Private PresentadoenBase As Object
    Private Provincia As String
    Private ProvinciaEmpresa As String
    Private RazonSocialEmpresa As String
    Private RutaDefectoVentas As String
    Private SDx As String
    Private Sector As String
    Private Serie As String
    Private SiglasIva As String
    Private sinImpuestos As Object
    Private SinIVA As Object
    Private SubDocumento As String
    Private Taller As String
    Private TD_Factura As String
    Private Telefono As String
    Private Telefono2Emp As String
    Private TelefonoEmpresa As String
    Private tickecolor_Principal As String
    Private tickecolor_Secundario As String
    Private tickecolor_Tercario As String
    Private tipoPresupuesto As String
    Private TipoSerieTaller As String
    Private totalNegativo As Object
    Private traerAno As Object
    Private trazaIVA As Object
    Private TxtColor As Object
    Private TxtEspacio As Object
    Private TxtMatricula As Object
    Private TxtNo As Object
    Private TxtSeparadorDoc As Object
    Private TxtSi As Object
    Private TxtSinBastidor As Object
    Private TxtSinColor As Object
    Private TxtSinMarca As Object
    Private TxtSinMatricula As Object
    Private TxtSinModelo As Object
    Private TxtSinPoliza As Object
    Private UsarAnyoDocumento As Object
    Private UsarConexionEntrega As Object
    Private usarDatosEnvioAlternativos As Object
    Private v6impcomet As String
    Private v6plancab As String
    Private v6plazomont As String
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
    Friend logo_trazar As Object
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
