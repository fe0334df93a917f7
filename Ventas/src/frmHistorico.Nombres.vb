' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls Insert_Venta_Y_Movimientos_Copia (30 names).
' - nothing in the build calls VentasCliente (19 names).
' - nothing in the build calls InfoUltimas (18 names).
' - nothing in the build calls RestaurarIndices (11 names).
' - read in a Select that only compiles with it; the method holding it is called by nothing (4 names:
'   gcTipoProducto, gcTipoPendiente, gcTipoCompra, gcTipoServicio).
' - BorrarFactura: the e-invoice cancellation of a deleted document (004's senders, which the licence
'   service refuses here) is in no file under these names (2 names: BorrarFacturaVeriFactu,
'   BorrarRegistroHacienda).
' - nothing in the build calls ActualizarImportesIndices (1 name: FuncionesGlobales).
' - nothing in the build calls Insert_BD_Mensajes (1 name: COMPGRUPSERV).
' - btnGraficoFacturasProductos_Click: as btnGraficoFacturas_Click (1 name: CrearChartFacturas).
' - btnGraficoFacturasPagadas_Click: as btnGraficoFacturas_Click (1 name: CrearChartFacturas).
' - btnGraficoFacturas_Click: the charts are drawn by CargarGrafico (frmHistorico.CargarGrafico.vb), left out of the
'   build (the chart stand-in lacks its members) (1 name: CrearChartFacturas).
' - Graficos: as btnGraficoFacturas_Click (1 name: GraficoFacturas).

Partial Class frmHistorico

    Private gcTipoProducto As Object
    Private gcTipoPendiente As Object
    Private gcTipoCompra As Object
    Private gcTipoServicio As Object
    Private ServidorBD As Object
    Private PuertoBD As Object
    Private UsuarioBD As Object
    Private PassBD As Object
    Private FuncionesGlobales As Object
    Private Tique As Object
    Private Presupuesto As Object
    Private Factura As Object
    Private Albaran As Object
    Private Pedido As Object
    Private Parte As Object
    Private Previsa As Object
    Private Previsp As Object
    Private Previsf As Object
    Private Proforma As Object
    Private colFechaVenta As Object
    Private colFacturadoVenta As Object
    Private tipoProVenta As Object
    Private cIntLimit As Object
    Private colIdProductoVenta As Object
    Private colNumFacturaVenta As Object
    Private n_serVenta As Object
    Private matVenta As Object
    Private nomProVenta As Object
    Private idCitaVenta As Object
    Private PrecioVenta As Object
    Private ivaVenta As Object
    Private colMatAdicVenta As Object
    Private colRequerimientosVenta As Object
    Private colEstadoVenta As Object
    Private COMPGRUPSERV As Object
    Private IdiomaBD As Object
    Private NOMBRE_TABLA_MOVIMIENTOS As Object
    Private NOMBRE_ALBARANES As Object
    Private NOMBRE_FACTURAS As Object
    Private NOMBRE_TICKETS As Object
    Private frmFormaPago As Object
    Private CampoBase As Object
    Private Function BorrarFacturaVeriFactu(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function BorrarRegistroHacienda(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CrearChartFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveDatoConfiguracion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function DevuelveFormatoCadena(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GraficoFacturas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GraficoLineas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerEstadoVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerMAXTablaBD(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerMesesGarantia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class ConstantesBD
        Public Shared ReadOnly ActualizarFechaVentaCopia As Object
        Public Shared ReadOnly AsociarFacturasConFechaHora As Object
        Public Shared ReadOnly CadenaVacia As Object
        Public Shared ReadOnly CampoAcceso As Object
        Public Shared ReadOnly CampoCliente As Object
        Public Shared ReadOnly CampoDireccion As Object
        Public Shared ReadOnly CampoDNI As Object
        Public Shared ReadOnly CampoLiquidacion As Object
        Public Shared ReadOnly CampoLocalidad As Object
        Public Shared ReadOnly CampoMatricula As Object
        Public Shared ReadOnly CampoNombre As Object
        Public Shared ReadOnly CampoObservaciones As Object
        Public Shared ReadOnly CampoProvincia As Object
        Public Shared ReadOnly CampoTelefono1 As Object
        Public Shared ReadOnly ComillaComaComilla As Object
        Public Shared ReadOnly ConsultarMovimientosAnteriores As Object
        Public Shared ReadOnly Fecha_FormatoHora24Horas As Object
        Public Shared ReadOnly InsertTotalesFecha As Object
        Public Shared ReadOnly InsertTotalesFechaTicketV As Object
        Public Shared ReadOnly InsertVentas As Object
    End Class
    Friend Class GridViews
        Public Shared ReadOnly UltimasFacturas As Object
        Public Shared ReadOnly UltimasVentas As Object
        Public Shared ReadOnly UltimosAlbaranes As Object
        Public Shared ReadOnly UltimosGraficos As Object
        Public Shared ReadOnly UltimosGraficosPedidos As Object
        Public Shared ReadOnly UltimosPedidos As Object
        Public Shared ReadOnly UltimosPresupuestos As Object
    End Class
    Friend Class ModuloVentas
        Public Shared ReadOnly ABONO_CREDITO As Object
        Public Shared ReadOnly ABONO_SERV_OT_ANT As Object
        Public Shared ReadOnly VENTA As Object
        Public Shared ReadOnly VENTA_FACT As Object
        Public Shared ReadOnly VENTA_INT As Object
        Public Shared ReadOnly VENTA_TICKET As Object
    End Class
    Friend Class tiposventas
        Public Shared ReadOnly ANULADA As Object
        Public Shared ReadOnly PEDIDO_VENTA As Object
        Public Shared ReadOnly PRESUPUESTO As Object
    End Class

End Class
