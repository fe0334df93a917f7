' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls GenerarRegistroVenta (57 names).
' - read in a Select that only compiles with it; the method holding it is called by nothing (6 names).
' - nothing in the build calls mostrarDetallesPrevision (2 names: AnadirLineaDetalle, Ofertas).
' - nothing in the build calls CargarDatos (2 names: cargarTiempos, cargarTotales).

Partial Class frmHacerPrevision

    Private Function AnadirLineaDetalle(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private TABLA_VENTAS_FACTURA As Object
    Private TABLA_VENTAS_ALBARAN As Object
    Private TABLA_VENTAS_FACTURA_SIN_IVA As Object
    Private TABLA_VENTAS_PEDIDO As Object
    Private iTipoDoc As Object
    Private CAMPO_CAJA As Object
    Private cajaActual As Object
    Private FIN_CAMPO As Object
    Private mesesValidez As Object
    Private CAMPO_FECHA_VALIDEZ As Object
    Private CAMPO_FECHA_VENCIMIENTO As Object
    Private BD_Loc As Object
    Private codCliente As Object
    Private CONCEPTO_FACTURA As Object
    Private CONCEPTO_ALBARAN As Object
    Private numVentaGenerar As Object
    Private nomColImportes As Object
    Private MOVIMIENTO_CARGO As Object
    Private CONCEPTO_MODIFICACION_FACTURA As Object
    Private CONCEPTO_MODIFICACION_ALBARAN As Object
    Private MOVIMIENTO_AJUSTE As Object
    Private pNULL_DATO As Object
    Private WHERE_CODIGO_VENTA As Object
    Private DESCONTAR_STOCK_COMO_RESERVADOS As Object
    Private RESERVADOS_NO As Object
    Private DESCONTAR_STOCK_FACTURA As Object
    Private DESCONTAR_STOCK_PRODUCTO_FACTURA As Object
    Private DESCONTAR_STOCK_ALBARAN As Object
    Private DESCONTAR_STOCK_PRODUCTO_ALBARAN As Object
    Private NO_PREVISION As Object
    Private numFacturaProforma As Object
    Private CAMPO_FACTURA_PROFORMA As Object
    Private fechaFacturaProforma As Object
    Private ESTADO_PENDIENTE_COBRO As Object
    Private TABLA_VENTAS_PRESUPUESTO As Object
    Private ESTADO_COBRADO As Object
    Private CAMPO_CODIGO_VENTA As Object
    Private CAMPO_FECHA As Object
    Private CAMPO_FECHA_REGISTRO As Object
    Private FORMATO_FECHA_HORA As Object
    Private CAMPO_CLIENTE As Object
    Private CAMPO_ESTADO_COBRO As Object
    Private CAMPO_BASE_IMPONIBLE As Object
    Private nomColImportes_sIVA As Object
    Private CAMPO_IVA As Object
    Private nomColImportes_IVA As Object
    Private CAMPO_TOTAL As Object
    Private CAMPO_RECARGO As Object
    Private nomColRecargo As Object
    Private CAMPO_DESCUENTO As Object
    Private nomColDtoImporte As Object
    Private CAMPO_EMPLEADO As Object
    Private idEmp As Object
    Private CAMPO_SESION As Object
    Private nomSesion As Object
    Private CAMPO_NOMBRE_PREVISION As Object
    Private CAMPO_CAJA_NULA As Object
    Private Ofertas As Object
    Private Function cargarTiempos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargarTotales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function SumaCantidadProductosVenta_EnPresupuesto_YnoPrefacturadosEnPrevision(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class TiposDocumento
        Public Shared ReadOnly ALBARAN As Object
        Public Shared ReadOnly FACTURA As Object
        Public Shared ReadOnly FACTURA_SIN_IVA As Object
        Public Shared ReadOnly PEDIDO As Object
        Public Shared ReadOnly PRESUPUESTO As Object
    End Class

End Class
