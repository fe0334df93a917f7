' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build opens frmHistoricoDistribucion (35 names).

Partial Class frmHistoricoDistribucion

    ''' <summary>
    ''' These three are the corrective document types that InsertarFacturasRelacionDevolucion
    ''' compares tipoDocumento with. tipoDoc is also used there as the insert table name.
    ''' </summary>
    Private ticketRectificativa As Object
    Private presupuestoRectificativo As Object
    Private TIPO_RECTIFICATIVA As Object
    ''' <summary>
    ''' This format string goes to Date.ToString for stored dates. The "ConHora" one is used when no
    ''' business client applies.
    ''' </summary>
    Private MiFormatoFecha As Object
    Private rectificativa As Object
    ''' <summary>
    ''' A value of -1 makes InsertarFacturasRelacionDevolucion take a new sale number and return it
    ''' through numRectificativa.
    ''' </summary>
    Private ID_VENTA_REFERECIA As Object
    Private MiFormatoFechaConHora As Object
    Private GestionDistribucion As Object
    Private ComprobarAcceso_fechas As Object
    Private ComprobarAcceso_fechasHasta As Object
    Private Empresa As Object
    Private ConsultaFormasPagoActivas As Object
    Private TextoIdFormasPagos As Object
    Private TextoDescripcionFormasPago As Object
    ''' <summary>
    ''' These are the action codes GrabarDatos matches accion against to choose the proceso text
    ''' saved with each piece.
    ''' </summary>
    Private c_Nuevo As Object
    Private c_Modificar As Object
    Private c_Eliminar As Object
    ''' <summary>
    ''' GrabarDatos deletes from and inserts the 200-character pieces into the table named here.
    ''' </summary>
    Private nameTablaHistoricoDistrib As Object
    Private Condicion_idProducto As Object
    ''' <summary>
    ''' Each of these functions takes a ParamArray of Object, so a call with any number or kind of
    ''' arguments binds to it. Each returns Nothing.
    ''' </summary>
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
    ''' <summary>
    ''' Its result is compared with zero. A due date is added only when it is above zero.
    ''' </summary>
    Private Function ObtenerMesesVencimiento(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Being nested, these classes are found first when code in frmHistoricoDistribucion uses their
    ''' names, ahead of same-named types from imported namespaces.
    ''' </summary>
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
    Friend Class enumTipoInformeDistribucionVendedor
        Public Shared ReadOnly DistribucionReal As Object
        Public Shared ReadOnly Prevision As Object
    End Class
    Friend Class frmPR_Parametros
        Public Shared ReadOnly AVISOS_DASHBOARD As Object
        Public Shared ReadOnly DIAS_PREVISION_PORDEFECTO As Object
    End Class

End Class
