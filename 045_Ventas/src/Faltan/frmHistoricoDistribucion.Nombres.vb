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
    Private Usuario As Object
    Private c_Nuevo As Object
    Private c_Modificar As Object
    Private c_Eliminar As Object
    Private nameTablaHistoricoDistrib As Object
    Private Condicion_idProducto As Object
    Private Function CargarDatosTabla(ByVal ParamArray valores() As Object) As Object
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
    Friend Class enumTipoInformeDistribucionVendedor
        Public Shared ReadOnly DistribucionReal As Object
        Public Shared ReadOnly Prevision As Object
    End Class
    Friend Class frmPR_Parametros
        Public Shared ReadOnly AVISOS_DASHBOARD As Object
        Public Shared ReadOnly DIAS_PREVISION_PORDEFECTO As Object
    End Class

End Class
