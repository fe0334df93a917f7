' Names that the files of Principal use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Module Principal

    Friend FacturaAlbaranTienda As Object
    Friend CD_PRODUCTO As Object
    Friend ODBC_PRECIO As Object
    Friend FORMATO_MONEDA As Object
    Friend ODBC_IVA As Object
    Friend numDecimalesMostrar As Object
    Friend ODBC_CANTIDAD As Object
    Friend ODBC_TOTAL_PRODUCTO As Object
    Friend NOMBRE As Object
    Friend ODBC_TIPO_PRECIO As Object
    Friend CD_CATEGORIA As Object
    Friend ODBC_DTO As Object
    Friend ODBC_DTO_NETO As Object
    Friend ODBC_PRECIO_DTO_NETO As Object
    Friend ODBC_ARTICULO As Object
    Friend TIPO_FACTURA_SIN_IVA As Object
    Friend _TipoVenta_Pedido As Object
    Friend VERDADERO As Object
    Friend patron_DISTRIBUCION As Object
    Friend PROVISIONAL_DALVERIA_CANARIAS As Object
    Friend patron_ORDENES_TRABAJO As Object
    Friend all_mal As Object
    Friend all_bien As Object
    Friend tabla_PRESUPUESTOS_TOTALES_DETALLES As Object
    Friend tabla_ORDENES_TRABAJO_TOTALES_DETALLES As Object
    Friend descripcionMovVentaCONVERSION_OT As Object
    Friend importeMovVentaCONVERSION As Object
    Friend motivoMovVentaCONVERSION_A_TIPO_VENTA As Object
    Friend simbolo_SUMA As Object
    Friend tipoMovVentaCONVERSION As Object
    Friend EsRepDominicana As Object
    Friend formaPago As Object
    Friend BDatos As Object
    Friend SET_STOCK As Object
    Friend usuario_activo As Object
    Friend MySQl_ON As Object
    Friend gb_LetraAlmacen As Object
    Friend controlStock As Object
    Friend gb_Almacen As Object
    Friend usuarioEmpleado As Object
    Friend USAR_COMANDAS As Object
    Friend Proveedor_Propio As Object
    Friend CentralActual As Object
    Friend clienteEmpresa As Object
    Friend logoEmpresa As Object
    Friend rutaInformes As Object
    Friend usaCentrales As Object
    Friend Telefono As Object
    Friend PersonalizarFechaTicket As Object
    Friend GrupoTrabajo As Object
    Friend VolverAtras As Object
    Friend nombreCentral As Object
    Friend NombreSoftware As Object
    Friend ComprobacionEspecial As Object
    Friend TallerEsWelvavo As Object
    Friend PasswordEmpleado As Object
    Friend RegistrarMovimientos As Object
    Friend ConsultarPromos As Object
    Friend NumeroCaja As Object
    Friend nTiendaActual As Object
    Friend configuracionEspecial As Object
    Friend usaClienteEmpresa As Object
    Friend TelefonoMostrar As Object
    Friend almacenEspecial As Object
    Friend agencia As Object
    Friend EmpleadoAcceso As Object
    Friend NombreEmpleado As Object
    Friend Trabajador As Object
    Friend USAMOS_TICKETBAI As Object
    Friend RestaStockTaller As Object
    Friend puntoventaSegSocial As Object
    Friend HoraReferenciaClienteString As Object
    Friend DatosAplicacion As Object
    Friend permisos_Form_ComoMuestraPago As Object
    Friend DosLugares As Object
    Friend ModuloMantenimiento As Object
    Friend Empleados As Object
    Friend ModuloMovimientosStocks As Object
    Friend rutaInformesVentas As Object
    Friend FILAVACIA As Object
    Friend puntoventa As Object
    Friend NumeroFacturaUnica As Object
    Friend empresa As Object
    Friend nombreEmpresa As Object
    Friend STOCK_PRODUCTOS As Object
    Friend esNorma34 As Object
    Friend Function cmdRegresar_Click(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ComprobarMovimientosEtiquetas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function convertirPresupuesto_ActualizarPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function CrearAbonoOrdenTrabajo_DesdeFacturas_Trans(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function CrearOrdenTrabajo_DesdeAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function devBonoActivoCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function devolverNombreCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function EsPaisPeruChile(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function esProductoElaborado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function EsProgramadorOrDeveloper(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function esWelvavo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function existenRecepcionesPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function existeTablaServicio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function FechaOT2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function FormatNumero(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function GetFecha(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function GrabarTablaRepDominicana(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function guardarEntreCamposExtras(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function GuardarMovimientoVentaCopia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function introducirConversionPresupuestoOrdenTrabajo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerAlbaranes(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerAlbaranes_Distribucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerDatosFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerDeudaVentaHastaNumMovimiento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerFechaCambioUltimoEstado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerFechaFacturacion_Presupuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerFechaVencimiento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerFechaVencimientoTemp(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerIDfactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerImporteGastosSuplidos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerLineasVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerLineasVenta_Distribucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerLineasVentaAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerNombreCategoria(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerNumFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerNumFacturasAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerNumUltimaModificacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerTerminal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerTotalAPagar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerTotalPagado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerUltimoDebe(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerUltimoNumFacReal(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerUnidadMedida(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function Sobrescribir_Eventos_Lineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function TotalCobradoFacturaAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function TotalFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function verificarEntregaPresente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class Comunes
        Public Shared ReadOnly articuloVenta As Object
        Public Shared ReadOnly campoDescripcion As Object
        Public Shared ReadOnly campoDescuento As Object
        Public Shared ReadOnly campoFechaAlbaran As Object
        Public Shared ReadOnly campoFechaFactura As Object
        Public Shared ReadOnly campoFechaPresupuesto As Object
        Public Shared ReadOnly campoIdAlbaran As Object
        Public Shared ReadOnly campoIdAlmacen As Object
        Public Shared ReadOnly campoIdArticulo As Object
        Public Shared ReadOnly campoIdClienteCopia As Object
        Public Shared ReadOnly campoIdFactura As Object
        Public Shared ReadOnly campoIdPresupuesto As Object
        Public Shared ReadOnly campoIdServicio As Object
        Public Shared ReadOnly campoIdTienda As Object
        Public Shared ReadOnly campoIdVenta As Object
        Public Shared ReadOnly campoImporte As Object
        Public Shared ReadOnly campoIva As Object
        Public Shared ReadOnly campoMovAlmacen As Object
        Public Shared ReadOnly campoMovArticulo As Object
        Public Shared ReadOnly campoMovDescripcion As Object
        Public Shared ReadOnly campoMovEmpleado As Object
        Public Shared ReadOnly campoMovFecha As Object
        Public Shared ReadOnly campoMovUnidades As Object
        Public Shared ReadOnly campoObservaciones As Object
        Public Shared ReadOnly campoPrecio As Object
        Public Shared ReadOnly campoReferencia As Object
        Public Shared ReadOnly campoStock As Object
        Public Shared ReadOnly campoTipoLinea As Object
        Public Shared ReadOnly campoTotal As Object
        Public Shared ReadOnly campoUnidades As Object
        Public Shared ReadOnly movimientoOrigen As Object
        Public Shared ReadOnly movimientoTipo As Object
        Public Shared ReadOnly presupuestoVenta As Object
        Public Shared ReadOnly reparacionVenta As Object
        Public Shared ReadOnly tablaArticulos As Object
        Public Shared ReadOnly tablaFacturacionVentas As Object
        Public Shared ReadOnly tablaMovimientosStock As Object
        Public Shared ReadOnly tablaPresupuestoVentas As Object
        Public Shared ReadOnly tablaServicios As Object
        Public Shared ReadOnly tablaVentasArticulos As Object
        Public Shared ReadOnly tablaVentasFacturacion As Object
        Public Shared ReadOnly tipoArticulo As Object
        Public Shared ReadOnly tipoServicio As Object
    End Class
    Friend Class Idioma
        Public Shared ReadOnly RetornarTraduccion As Object
    End Class
    Friend Class Tablas_BD
        Friend Class Presupuestos_Aseg
            Public Shared ReadOnly tb_presu_aseg As Object
        End Class
        Friend Class Ventas
            Public Shared ReadOnly codigo_cliente As Object
        End Class
    End Class
    Friend Class o
        Public Shared ReadOnly COD_ALBARAN As Object
        Public Shared ReadOnly COD_ALBARANES_SERVIDOR_ANNOS_ANTERIORES As Object
        Public Shared ReadOnly COD_FACTURA As Object
        Public Shared ReadOnly COD_FACTURAS_SERVIDOR_ANNOS_ANTERIORES As Object
        Public Shared ReadOnly FIND_SWITCH_ALBARAN As Object
        Public Shared ReadOnly FIND_SWITCH_ALBARAN_NO_TIENDA As Object
        Public Shared ReadOnly FIND_SWITCH_FACTURA_MODIFICADA As Object
        Public Shared ReadOnly FIND_SWITCH_FACTURA_NO_TIENDA As Object
        Public Shared ReadOnly NUM_PRIMERA_MODIFICACION As Object
    End Class

End Module
