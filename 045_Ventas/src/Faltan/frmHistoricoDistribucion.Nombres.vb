' Names that the files of frmHistoricoDistribucion use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmHistoricoDistribucion

    Private ticketRectificativa As Object
    Private presupuestoRectificativo As Object
    Private TIPO_RECTIFICATIVA As Object
    Private MiFormatoFecha As Object
    Private rectificativa As Object
    Private ID_VENTA_REFERECIA As Object
    Private MiFormatoFechaConHora As Object
    Private Mimevex As Object
    Private GestionDistribucion As Object
    Private ValvoTia As Object
    Private ixtera As Object
    Private No_hay_coordenadas As Object
    Private Boleano_no As Object
    Private SolvorioMiveren As Object
    Private ComprobarAcceso_fechas As Object
    Private ComprobarAcceso_fechasHasta As Object
    Private EvvaNex As Object
    Private Empresa As Object
    Private MIVEREN As Object
    Private Boleano_si As Object
    Private ConsultaFormasPagoActivas As Object
    Private TextoIdFormasPagos As Object
    Private TextoDescripcionFormasPago As Object
    Private CancelarDistribucion As Object
    Private IdHistoricoOp As Object
    Private IdOperacion As Object
    Private IdDistribucion As Object
    Private IdTrabajo As Object
    Private BaseImponible As Object
    Private cx As Object
    Private EnviarServicio As Object
    Private Usuario As Object
    Private Copia As Object
    Private Utilidades1 As Object
    Private idVentaSeleccionada As Object
    Private numeroSeleccionado As Object
    Private concepto As Object
    Private conceptoAMostrar As Object
    Private Precio As Object
    Private vieneDeVentas As Object
    Private Traslados As Object
    Private CheckTrabajo As Object
    Private CrearOT As Object
    Private Id As Object
    Private Cerrado As Object
    Private c_Nuevo As Object
    Private c_Modificar As Object
    Private c_Eliminar As Object
    Private nameTablaHistoricoDistrib As Object
    Private Condicion_idProducto As Object
    Private SELECT_1_MOVIMIENTOS_DISTRIBUCION As Object
    Private ID_CLIENTE_DEFECTO As Object
    Private AND_IDCLIENTE As Object
    Private TIENDA_DEFECTO As Object
    Private AND_TIENDA As Object
    Private INSERT_DISTRIBUCION_MOV As Object
    Private CAMPO_MOV_01 As Object
    Private CodigoBarras As Object
    Private CAMPO_MOV_02 As Object
    Private COLUMNA_MOV_02 As Object
    Private CAMPO_MOV_03 As Object
    Private COLUMNA_MOV_03 As Object
    Private CAMPO_MOV_04 As Object
    Private COLUMNA_MOV_04 As Object
    Private CAMPO_MOV_05 As Object
    Private COLUMNA_MOV_05 As Object
    Private CAMPO_MOV_06 As Object
    Private COLUMNA_MOV_06 As Object
    Private CAMPO_MOV_07 As Object
    Private COLUMNA_MOV_07 As Object
    Private CAMPO_MOV_08 As Object
    Private COLUMNA_MOV_08 As Object
    Private CAMPO_MOV_09 As Object
    Private COLUMNA_MOV_09 As Object
    Private VALORES_MEDIO_MOV As Object
    Private CAMPO_MOV_10 As Object
    Private COLUMNA_MOV_10 As Object
    Private CAMPO_MOV_11 As Object
    Private CAMPO_MOV_12 As Object
    Private COLUMNA_MOV_12 As Object
    Private CAMPO_MOV_13 As Object
    Private COLUMNA_MOV_13 As Object
    Private VALORES_FIN3 As Object
    Private CAMPO_USUARIO_MOV As Object
    Private MOVIMIENTOS_ARTICULO As Object
    Private MOVIMIENTO_NORMAL As Object
    Private TipoVenta_Venta_ As Object
    Private Cantidad As Object
    Private DELEGACION_TPV As Object
    Private OBSERVACION_MOVIMIENTO_VENTA_DISTRIBUCION_ABONO As Object
    Private VENTA_DISTRIBUCION As Object
    Private DEVOLUCION_DISTRIBUCION As Object
    Private SERVICIO_TECNICO As Object
    Private gsConsultaPermisos As Object
    Private gsConsultaPermisos_CorregirTickets As Object
    Private BASE_TITULO_APLICACION As Object
    Private Function cargarDatos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarDatosTabla(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarMovimientoManual(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarRegistros(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CompletarOcultarBotonNavegacion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function comprobarPermisoAdministrador(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function marcarFechas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function mostrarEliminado(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerFechaMovimiento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerMesesVencimiento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class ClsPermisosEmpleado
        Public Shared ReadOnly PAIS_ESPAÑA As Object
        Public Shared ReadOnly PAIS_FRANCIA As Object
    End Class
    Friend Class Concesionario
        Friend Class ConfiguracionBD
            Public Shared ReadOnly Buscar As Object
        End Class
        Public Shared ReadOnly habitual As Object
    End Class
    Friend Class IdiomaSistema
        Public Shared ReadOnly GetText As Object
    End Class
    Friend Class NombresParametros
        Public Shared ReadOnly FECHAS_PORDEFECTO_EN_HISTORICO As Object
    End Class
    Friend Class Preguntas
        Public Shared ReadOnly MSG_NoEliminarFacturaConVales As Object
        Public Shared ReadOnly MSG_NoEliminarTicketFactura As Object
        Public Shared ReadOnly MSG_NoEliminarTicketFacturaFactorZ As Object
        Public Shared ReadOnly TIT_NoEliminarFacturaConVales As Object
        Public Shared ReadOnly TIT_NoEliminarTicketFactura As Object
    End Class
    Friend Class VariablesBD
        Public Shared ReadOnly Activo As Object
        Public Shared ReadOnly Cantidad As Object
        Public Shared ReadOnly Concepto As Object
        Public Shared ReadOnly Devuelto As Object
        Public Shared ReadOnly Estado As Object
        Public Shared ReadOnly FA As Object
        Public Shared ReadOnly IdHistoricoOperacion As Object
        Public Shared ReadOnly IDOperacion As Object
        Public Shared ReadOnly IdProducto As Object
        Public Shared ReadOnly StockFinal As Object
        Public Shared ReadOnly TR As Object
    End Class
    Friend Class enumTipoInformeDistribucionVendedor
        Public Shared ReadOnly DistribucionReal As Object
        Public Shared ReadOnly Prevision As Object
    End Class
    Friend Class frmPR_Parametros
        Public Shared ReadOnly AVISOS_DASHBOARD As Object
        Public Shared ReadOnly DIAS_PREVISION_PORDEFECTO As Object
    End Class

End Class
