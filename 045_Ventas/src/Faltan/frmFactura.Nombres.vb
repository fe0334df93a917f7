' Names that the files of frmFactura use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmFactura

    Private Function ArreglarAlturaGrid(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private FACTURA_TICKET As Object
    Private loginEscuela As Object
    Private FACTURA_GENERAL As Object
    Private DATOS_CLIENTE As Object
    Private FIN_LINEA As Object
    Private CIF_CLIENTE As Object
    Private TELEFONO_CLIENTE As Object
    Private MOVIL_CLIENTE As Object
    Private DIRECCION_CLIENTE As Object
    Private POBLACION_CLIENTE As Object
    Private PROVINCIA_CLIENTE As Object
    Private CP_CLIENTE As Object
    Private PAIS_CLIENTE As Object
    Private NUM_FACTURA As Object
    Private FACTURACION_GENERAL As Object
    Private FECHA_VENTA As Object
    Private FIN_REGISTRO_AVISO As Object
    Private REGISTRO_COM_AVISO As Object
    Private MENSAJE_AVISO As Object
    Private AVISO_FACTURA As Object
    Private IgualNumerico As Object
    Private SELECT_COUNT_ASTERISCO_FROM As Object
    Private nombreTablaFacturas As Object
    Private WHERE As Object
    Private COD_EMPRESA As Object
    Private ESTADO_BOLETA_IGUAL_NUMERICO As Object
    Private ESTADO_FACTURA_IGUAL_NUMERICO As Object
    Private DGVC_TIPO As Object
    Private DB_AL_ARTICULO As Object
    Private COLUMNA_CODIGO_PRODUCTO As Object
    Private BD_Local As Object
    Private ComillaSimple As Object
    Private WHERE_CODIGO_SIN_COMILLAS As Object
    Private TABLA_PRODUCTOS As Object
    Private GenerarFicherosInventarios As Object
    Private PuntoComaSeparacion As Object
    Private CONCATENAR As Object
    Private COLUMNA_DESCRIPCION As Object
    Private COLUMNA_CANTIDAD As Object
    Private FORMATO_FECHA_SGBD As Object
    Private MEMPRESA As Object
    Private I_VENTA As Object
    Private EMPRESAEMPLEADO As Object
    Private TABLA_INVENTARIOS As Object
    Private DB_AL_BAJA As Object
    Private I_DEVOLUCION As Object
    Private COLUMNA_PRECIO As Object
    Private COLUMNA_IMPUESTO As Object
    Private COLUMNA_DESCUENTO As Object
    Private COLUMNA_TIPO_PRODUCTO As Object
    Private COLUMNA_EMPLEADO As Object
    Private SaltoLinea As Object
    Private TABLA_BOLETAS_MODIFICACIONES As Object
    Private TABLA_FACTURAS_MODIFICACIONES As Object
    Private COLUMNA_DESCRIPCION_FACTURAS_DETALLES As Object
    Private COLUMNA_PRODUCTO_FACTURAS_DETALLES As Object
    Private COLUMNA_CANTIDAD_FACTURAS_DETALLES As Object
    Private COLUMNA_PRECIO_FACTURAS_DETALLES As Object
    Private COLUMNA_DESCUENTO_FACTURAS_DETALLES As Object
    Private COLUMNA_IMPORTE_FACTURAS_DETALLES As Object
    Private COLUMNA_IMPUESTO_FACTURAS_DETALLES As Object
    Private COLUMNA_TOTAL_AGRUPADO As Object
    Private COLUMNA_VERSION_PRODUCTO As Object
    Private COLUMNA_TIPO_PRODUCTO_FACTURAS_DETALLES As Object
    Private COLUMNA_EMPLEADO_FACTURAS_DETALLES As Object
    Private TABLA_FACTURAS_DETALLES As Object
    Private TABLA_BOLETAS_DETALLES As Object
    Private VALOR_INICIAL_CONTADOR As Object
    Private TABLA_FACTURAS_DETALLES_MODIFICACIONES As Object
    Private COLUMNA_LINEA_FACTURAS_DETALLES As Object
    Private WHERE_LINEA_ALBARANES_SIN_COMILLA As Object
    Private COLUMNA_C_MEDIDAS As Object
    Private COLUMNA_IMPORTE As Object
    Private COLUMNA_IMPUESTO_FI As Object
    Private COLUMNA_IMPORTE_ACUMULADO As Object
    Private COLUMNA_PRODUCTO As Object
    Private DB_AL_ALTA As Object
    Private DB_ACTUALIZADO As Object
    Private RegistrarMovimientosStock As Object
    Private ModificandoSinCambios As Object
    Private conObtenerInfoCliente As Object
    Private gbDescActivo As Object
    Private descFinalVenta As Object
    Private idBonoActivoCliente As Object
    Private blseleccionando As Object
    Private cliSeleccionado As Object
    Private gbIRPFActivo As Object
    Private gsEstadoFact As Object
    Private descPermitido As Object
    Private Function buscarProducto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cadaCantidad(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CalculoRE(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargarCredito(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarDetallesAlRejilla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarGridVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarLineaServicio_O_Producto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cargarLineaVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ColorLineasRectActivado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GeneraIRPF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function GenerarLineaLibre(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerFilaXIndiceYCodigo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function opcionEditFacCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function REDONDEO_PRECIO(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function tipoPromocion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ValidarDato(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class AppConstants
        Friend Class Comportamientos
            Public Shared ReadOnly Abono As Object
            Public Shared ReadOnly CrearAbono As Object
            Public Shared ReadOnly FacturaRectificativa As Object
            Public Shared ReadOnly FacturarPresupuesto As Object
        End Class
        Friend Class Sql
            Friend Class MasCampos
                Public Shared ReadOnly Campos As Object
                Public Shared ReadOnly CamposCantidad As Object
                Public Shared ReadOnly CamposDesc As Object
                Public Shared ReadOnly CamposDescripcionSuplido As Object
                Public Shared ReadOnly CamposDto As Object
                Public Shared ReadOnly CamposEquipamento As Object
                Public Shared ReadOnly CamposFacturaOrigen As Object
                Public Shared ReadOnly CamposFechaServicio As Object
                Public Shared ReadOnly CamposIdFactura As Object
                Public Shared ReadOnly CamposImporte As Object
                Public Shared ReadOnly CamposImpuesto As Object
                Public Shared ReadOnly CamposPrecio As Object
                Public Shared ReadOnly CamposRef As Object
                Public Shared ReadOnly CamposTipo As Object
                Public Shared ReadOnly CamposTotalImpuesto As Object
                Public Shared ReadOnly Coma As Object
            End Class
            Friend Class Stock
                Public Shared ReadOnly CamposCantidad As Object
                Public Shared ReadOnly CamposCodigo As Object
                Public Shared ReadOnly CamposComportamiento As Object
                Public Shared ReadOnly CamposDescripcion As Object
                Public Shared ReadOnly CamposEmpleado As Object
                Public Shared ReadOnly CamposFecha As Object
                Public Shared ReadOnly CamposIdFactura As Object
                Public Shared ReadOnly CampoStock As Object
                Public Shared ReadOnly CondicionCodigo As Object
                Public Shared ReadOnly TipoEntrada As Object
                Public Shared ReadOnly TipoSalida As Object
            End Class
            Friend Class Tablas
                Public Shared ReadOnly DetallesAbonos As Object
                Public Shared ReadOnly DetallesAbonosRectificativos As Object
                Public Shared ReadOnly DetallesFacturasRectificativas As Object
                Public Shared ReadOnly DetallesFacturasRelacionadas As Object
                Public Shared ReadOnly DetallesFacturasVentas As Object
                Public Shared ReadOnly DetallesPresupuestos As Object
                Public Shared ReadOnly MovimientosStock As Object
                Public Shared ReadOnly Productos As Object
            End Class
        End Class
        Friend Class TiposLinea
            Public Shared ReadOnly Producto As Object
        End Class
    End Class
    Friend Class gridDetallesCol
        Public Shared ReadOnly Cantidad As Object
        Public Shared ReadOnly DTO_SIN_IVA_UNIDAD As Object
        Public Shared ReadOnly IMPORTE As Object
        Public Shared ReadOnly IMPORTE_IVA As Object
        Public Shared ReadOnly IVA As Object
        Public Shared ReadOnly PVP_c_IVA As Object
        Public Shared ReadOnly PVP_SIN_IVA As Object
        Public Shared ReadOnly Tipo As Object
    End Class
    Friend Class gridTotalCols
        Public Shared ReadOnly Base As Object
        Public Shared ReadOnly CABECERA_BASE As Object
        Public Shared ReadOnly CABECERA_CUOTA As Object
        Public Shared ReadOnly Cuota As Object
        Public Shared ReadOnly CuotaReq As Object
        Public Shared ReadOnly DESGLOSE As Object
        Public Shared ReadOnly Documento As Object
        Public Shared ReadOnly DTO_PP_TEXT As Object
        Public Shared ReadOnly Porcentaje As Object
        Public Shared ReadOnly RE_VAL As Object
    End Class

End Class
