' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls Comprobacion_Guardar_Detalle_Modificacion_Facturacion (52 names).
' - nothing in the build calls GuardarDatosFacturaCliente (20 names).
' - nothing in the build calls cargarFacturacionClienteFranquicia (12 names).
' - nothing in the build calls existeFactura (7 names).
' - nothing in the build calls CargarValoresFicha (2 names: CargarDetallesAlRejilla,
'   ColorLineasRectActivado).
' - Constructor: nothing says which grid's height ArreglarAlturaGrid fixes (1 name: ArreglarAlturaGrid).

Partial Class frmFactura

    ''' <summary>
    ''' Accepts any number and kind of arguments, including none, and always returns Nothing. CInt
    ''' or CDbl turn that result into 0, CStr into an empty string, and CBool into False.
    ''' </summary>
    Private Function ArreglarAlturaGrid(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Every field below is typed Object and never assigned here, so each starts as Nothing. Joined
    ''' with the &amp; operator it adds no text, and in arithmetic it counts as 0.
    ''' </summary>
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
    Private conObtenerInfoCliente As Object
    Private gbDescActivo As Object
    Private descFinalVenta As Object
    Private idBonoActivoCliente As Object
    Private blseleccionando As Object
    Private cliSeleccionado As Object
    Private gbIRPFActivo As Object
    Private gsEstadoFact As Object
    Private descPermitido As Object
    ''' <summary>
    ''' Like each function in this class, this one ignores its arguments and returns Nothing.
    ''' </summary>
    Private Function cargarCredito(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarDetallesAlRejilla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ColorLineasRectActivado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerFilaXIndiceYCodigo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function opcionEditFacCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' In arithmetic the Nothing result counts as 0. Any amount passed in is not returned, so a
    ''' price sent through this comes back as 0.
    ''' </summary>
    Private Function REDONDEO_PRECIO(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Used as an If condition, the Nothing result converts to False.
    ''' </summary>
    Private Function ValidarDato(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
