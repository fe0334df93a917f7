' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls ActualizarDatosFacVentas (40 names).
' - nothing in the build calls MostrarFacturaAlbaran (28 names).
' - nothing in the build opens frmHistoricoDistribucion (15 names).
' - guardarConversionPresupuestoOrdenTrabajo: called only by the two conversions above (10 names).
' - convertirPresupuesto_OrdenTrabajo_Distribucion: called only by 021's frmClientesDistribucion, which is
'   left out of the build (7 names).
' - nothing in the build calls SumarInsertarProductos (7 names).
' - convertirPresupuesto_OrdenTrabajo: called only by 021's frmClientesDistribucion, which is left out of
'   the build (5 names).
' - nothing in the build calls InsertarMovimientosProveedores (frmAbono) (5 names).
' - nothing in the build calls Insert_Venta_Y_Movimientos_Copia (frmHistorico) (5 names).
' - nothing in the build opens frmOrdenTrabajoDistribucion (4 names: NumeroFacturaUnica,
'   cmdRegresar_Click, ObtenerDeudaVentaHastaNumMovimiento, TotalFactura).
' - nothing in the build calls crear_OrdenTrabajo_Distribucion (4 names:
'   CrearAbonoOrdenTrabajo_DesdeFacturas_Trans, CrearOrdenTrabajo_DesdeAlbaran,
'   obtenerFechaFacturacion_Presupuesto, obtenerIDfactura).
' - nothing in the build calls InsertarMovimientosProveedores_Anticipos (frmAbono) (3 names:
'   nTiendaActual, FormatNumero, GetFecha).
' - nothing in the build calls EditarPresupuestoLocal (frmHistoricoTalleres) (3 names: empresa,
'   Tablas_BD.Presupuestos_Aseg.tb_presu_aseg, Tablas_BD.Ventas.codigo_cliente).
' - nothing in the build calls DescontarStockEtiquetas (3 names: ComprobarMovimientosEtiquetas,
'   esProductoElaborado, ObtenerUnidadMedida).
' - nothing in the build calls btnImprimirFacFija_Click (frmAccionesGuardar) (3 names:
'   GrabarTablaRepDominicana, ObtenerDatosFactura, obtenerFechaVencimientoTemp).
' - frmAccionesGuardar_Load: the document types of the Load's conversion (FacturaAParcial,
'   PresupuestoAParcial, PresupuestoReal), the due date of a pending sale and the invoice's totals (004
'   holds an ObtenerDatosFactura over facturas/boletas, tables the schema lacks) are in no file;
'   GrabarTablaRepDominicana runs only for the Dominican Republic, which nothing turns on (3 names:
'   GrabarTablaRepDominicana, ObtenerDatosFactura, obtenerFechaVencimientoTemp).
' - nothing in the build calls convertirAlbaran_FacturaTaller (3 names: obtenerAlbaranes,
'   obtenerLineasVentaAlbaran, obtenerNumFacturasAlbaran).
' - nothing in the build calls GenerarRegistroVenta (frmHacerPrevision) (3 names:
'   ObtenerDeudaVentaHastaNumMovimiento, ObtenerFechaVencimiento, TotalFactura).
' - nothing in the build calls convertirPresupuesto_GuardarMovimiento (2 names: _TipoVenta_Pedido,
'   convertirPresupuesto_ActualizarPedido).
' - nothing in the build calls Comprobacion_Guardar_Detalle_Modificacion_Facturacion (frmFactura) (2
'   names: SET_STOCK, FILAVACIA).
' - nothing in the build calls DesbloquearEmpleados (frmOrdenTrabajo) (2 names: Proveedor_Propio,
'   HoraReferenciaClienteString).
' - nothing in the build calls CrearLineaTrabajo_VentaLinea (frmHistoricoTalleres) (2 names:
'   RestaStockTaller, Empleados).
' - cmdAceptarPago2_Click: the collection's further steps (vouchers, card and mixed marks, the seller's
'   mail, the credit ticket, the payment's observations, TicketBAI and VERI*FACTU sends of a repair) work
'   on tables, fields and services that no file names, and nothing in the build opens the collection
'   screen (2 names: GrabarTablaRepDominicana, obtenerFechaVencimientoTemp).
' - nothing in the build calls convertirOrdenTrabajo_Factura_Distribucion (2 names:
'   obtenerAlbaranes_Distribucion, obtenerLineasVenta_Distribucion).
' - nothing in the build calls cmdCrearPresupuestoAsegurado_ClickSegundaParte (frmAccionesGuardar) (2
'   names: ObtenerImporteGastosSuplidos, ObtenerUltimoNumFacReal).
' - btnEliminar_Click_1: they run only for the document groups whose names are hidden texts (empty), so
'   never (2 names: obtenerTotalPagado, obtenerUltimoDebe).
' - convertirPresupuesto_Pedido: called only by 021's frmClientesDistribucion, which is left out of the
'   build (1 name: _TipoVenta_Pedido).
' - nothing in the build calls DatosDocumento (1 name: VERDADERO).
' - nothing in the build calls RestaurarIndices (frmHistorico) (1 name: BDatos).
' - only frmHistoricoDistribucion.GridVentasCellClick, left out of the build, opens frmCrearOTDistribucion (1 name:
'   usuarioEmpleado).
' - nothing in the build calls QuitarPrevision (frmHacerPrevision) (1 name: VolverAtras).
' - nothing in the build calls CrearLineaTrabajo_VentasMecanicos (frmHistoricoTalleres) (1 name:
'   NumeroCaja).
' - nothing in the build calls historico_paretoClick (frmHistoricoTalleres) (1 name: agencia).
' - nothing in the build calls RehacerAlbaranes (frmHistorico) (1 name: USAMOS_TICKETBAI).
' - nothing in the build calls AgruparPrecio (frmRecogida) (1 name: DosLugares).
' - nothing in the build calls ActualizarEstadoCitasRecogida (frmRecogida) (1 name: ModuloMantenimiento).
' - nothing in the build calls ComprobarAnadirNumeroOrdenADetalle (frmHistorico) (1 name:
'   ModuloMovimientosStocks).
' - nothing in the build calls InsertarComisionesRecogida (frmRecogida) (1 name: empresa).
' - nothing in the build calls cargarFacturacionClienteFranquicia (frmFactura) (1 name:
'   devBonoActivoCliente).
' - New: nothing says which list it fills; the payment methods are chosen elsewhere (1 name:
'   EsPaisPeruChile).
' - convertirOrdenTrabajo_Factura: obtenerAlbaranes marks the delivery notes of the converted order; their
'   table and fields are in no file (1 name: obtenerAlbaranes).
' - nothing in the build calls TotalFacturaAlbaran (1 name: ObtenerNumUltimaModificacion).
' - nothing in the build calls cmdCrearPresupuestoAsegurado_Click (frmAccionesGuardar) (1 name:
'   ObtenerUltimoNumFacReal).
' - nothing in the build calls DescontarStockPreparados (1 name: ObtenerUnidadMedida).
' - nothing in the build calls Sobrescribir_Citas_Mod2 (1 name: Sobrescribir_Eventos_Lineas).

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
    Friend tabla_PRESUPUESTOS_TOTALES_DETALLES As Object
    Friend tabla_ORDENES_TRABAJO_TOTALES_DETALLES As Object
    Friend descripcionMovVentaCONVERSION_OT As Object
    Friend importeMovVentaCONVERSION As Object
    Friend motivoMovVentaCONVERSION_A_TIPO_VENTA As Object
    Friend simbolo_SUMA As Object
    Friend tipoMovVentaCONVERSION As Object
    Friend formaPago As Object
    Friend BDatos As Object
    Friend SET_STOCK As Object
    Friend MySQl_ON As Object
    Friend usuarioEmpleado As Object
    Friend USAR_COMANDAS As Object
    Friend Proveedor_Propio As Object
    Friend CentralActual As Object
    Friend clienteEmpresa As Object
    Friend usaCentrales As Object
    Friend PersonalizarFechaTicket As Object
    Friend GrupoTrabajo As Object
    Friend VolverAtras As Object
    Friend nombreCentral As Object
    Friend RegistrarMovimientos As Object
    Friend NumeroCaja As Object
    Friend nTiendaActual As Object
    Friend usaClienteEmpresa As Object
    Friend agencia As Object
    Friend Trabajador As Object
    Friend USAMOS_TICKETBAI As Object
    Friend RestaStockTaller As Object
    Friend HoraReferenciaClienteString As Object
    Friend DatosAplicacion As Object
    Friend DosLugares As Object
    Friend ModuloMantenimiento As Object
    Friend Empleados As Object
    Friend ModuloMovimientosStocks As Object
    Friend FILAVACIA As Object
    Friend NumeroFacturaUnica As Object
    Friend empresa As Object
    Friend STOCK_PRODUCTOS As Object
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
    Friend Function EsPaisPeruChile(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function esProductoElaborado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function EsProgramadorOrDeveloper(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function existenRecepcionesPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function existeTablaServicio(ByVal ParamArray valores() As Object) As Object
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
    Friend Function obtenerLineasVenta_Distribucion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerLineasVentaAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerNombreCategoria(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function obtenerNumFacturasAlbaran(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Friend Function ObtenerNumUltimaModificacion(ByVal ParamArray valores() As Object) As Object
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
