' Names that the files of frmAccionesGuardar use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmAccionesGuardar

    Private VENTAS_TIPO_FACTURA As Object
    Private TEXTO As Object
    Private STRING_COBRAR_FACTURA As Object
    Private STRING_GUARDAR As Object
    Private STRING_IMPRIMIR As Object
    Private STRING_ENVIAR_EMAIL As Object
    Private STRING_COBRAR As Object
    Private STRING_IMPRIMIR_PARA_COBRAR_EN_VENTANAS As Object
    Private modificando As Object
    Private VENTAS_TIPO_FACTURA_RECTIFICATIVA As Object
    Private STRING_COBRAR_FACTURA_RECTIFICATIVA As Object
    Private STRING_FACTURA_RECTIFICATIVA As Object
    Private VENTAS_TIPO_INUTILIZAR As Object
    Private STRING_INUTILIZAR As Object
    Private VENTAS_TIPO_PRESUPUESTO As Object
    Private STRING_PRESUPUESTO As Object
    Private STRING_CRITERIO_CAJA_COBRO As Object
    Private STRING_INFO_VENTA_TRARJA_PAGO As Object
    Private margen As Object
    Private ut As Object
    Private BASE_DATOS_MULTISERVICIO_PRUEBAS As Object
    Private BASE_DATOS_MULTISERVICIO As Object
    Private tickets As Object
    Private FORMATO_A5_ORDEN_TRABAJO As Object
    Private BASE_DATOS_PRIDABEX As Object
    Private BASE_DATOS_TOYOTA_GRUPO_VALRONEX_SN As Object
    Private BASE_DATOS_TOYOTA_GRUPO_VALRONEX_VDA As Object
    Private esTaller As Object
    Private impFactura As Object
    Private email As Object
    Private numVale As Object
    Private importeVale As Object
    Private convirtiendo As Object
    Private CONTADORES As Object
    Private VENTAS_TIPO_TICKET As Object
    Private STRING_COBRAR_TICKET As Object
    Private VENTAS_TIPO_FACTURA_SIMPLIFICADA As Object
    Private STRING_COBRAR_FACTURA_SIMPLIFICADA As Object
    Private TIPO_CLIENTE_FRANQUICIA As Object
    Private gTipoAbono As Object
    Private gTipoAbonoRectificativo As Object
    Private cAutofacturaActivado As Object
    Private CopiaFactura As Object
    Private gTipoFactura As Object
    Private gTipoTicket As Object
    Private CLIENTE_CONTADO As Object
    Private FormatoFechaMySQL As Object
    Private FacturaAParcial As Object
    Private PresupuestoReal As Object
    Private PresupuestoAParcial As Object
    Private numFacturaReal As Object
    Private Function CargaDatosSegunCliente(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cmdGuardarVenta_Click(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarAeguradora(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function EnviarFacturaContaSol(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Inicializa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function MostrarNumeroFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerNumAbonoRectificativo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PrepararImpresionFranquicia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function prepararPantalla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ProcesarCobroFranquiciaTemp(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function tieneCriterio2(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TieneIRPF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TieneREquivalencia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
