' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build opens frmOrdenTrabajoDistribucion (70 names).

Partial Class frmOrdenTrabajoDistribucion

    ''' <summary>
    ''' Each of these Object fields has no initializer and holds Nothing until assigned. The &amp;
    ''' operator treats Nothing as an empty string.
    ''' </summary>
    Private formatoFechaTactil As Object
    Private VentasTactil As Object
    Private tlblServicio As Object
    Private cte_Cliente As Object
    Private cte_Coma As Object
    Private cte_EstadoPendiente As Object
    Private cte_ColTotal As Object
    Private cte_EstadoPagada As Object
    Private cte_NumVenta As Object
    Private cte_FechaVenta As Object
    Private cte_Averia As Object
    Private cte_Estado As Object
    Private cte_PorcIrpf As Object
    Private cte_Irpf As Object
    Private cte_ColIrpf As Object
    Private cte_PorcREquiv As Object
    Private cte_REquiv As Object
    Private cte_ColREquiv As Object
    Private cte_Total As Object
    Private cte_BaseImponible As Object
    Private cte_ColBase As Object
    Private cte_Iva As Object
    Private cte_ColIva As Object
    Private cte_esGarantia As Object
    Private cte_Igual As Object
    Private cte_IBAN As Object
    Private CuentaPorDefecto As Object
    Private cte_EmpleadoNulo As Object
    Private cte_Empleado As Object
    Private tlblDistribucion As Object
    Private cte_FechaVencimiento As Object
    Private tlblTaller As Object
    Private cte_FechaAveria As Object
    Private cte_ConceptoFacturaServicio As Object
    Private cte_ConceptoFacturaTaller As Object
    Private cte_NoDevuelveIva As Object
    Private cte_Factura As Object
    Private cte_ConceptoRectificacionServicio As Object
    Private cte_ConceptoRectificacionTaller As Object
    Private cte_Abono As Object
    Private tlblVentasDistribucion As Object
    Private tlblVentasServicio As Object
    Private tlblVentasTaller As Object
    Private tlblPresupuesto As Object
    Private tlblVentasPresupuesto As Object
    Private cte_Cabecera_Venta As Object
    Private cte_AndFacturaPagada As Object
    Private tlblAlmacenGlobal As Object
    Private cte_Where As Object
    Private tlblFacturas As Object
    Private cte_NumAveria As Object
    ''' <summary>
    ''' Each function takes a ParamArray of Object, so calls with any number and type of arguments
    ''' compile against it. Each one returns Nothing and does nothing else.
    ''' </summary>
    Private Function BuscaProducto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function calculoIRPF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function cancelarAntiguo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' guardarDocumento and gridDetalles_CurrentCellDirtyStateChanged both call this with True and
    ''' ignore the result.
    ''' </summary>
    Private Function cargarConfiguracion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' guardarDocumento stores the result in a Boolean, and Nothing converts to False. From there,
    ''' ComprobarContrasena, controllimiteFactura and cancelarAntiguo are therefore not reached.
    ''' </summary>
    Private Function claveGuardar(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarContrasena(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function controllimiteFactura(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' FormaPagoPermitirEliminar calls this after deleting Recibo or Factura payments. Because it
    ''' returns without throwing, that step never turns the result to False.
    ''' </summary>
    Private Function DevolverStock(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function finRefresh(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function InsertaLineaPedido(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' ListarArticulos passes this fourteen values for each reader row. It adds no grid row, so
    ''' gridDetalles stays empty after the Rows.Clear there.
    ''' </summary>
    Private Function Nuevologartículo(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerFechaAveria(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerImporteFacturaVenta(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function seleccionaPresupuesto(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TotalRecargoEquivalencia(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Shared ReadOnly fields can only be assigned in their declaration or in a Shared constructor.
    ''' Neither is present here, so all four stay Nothing.
    ''' </summary>
    Friend Class Globales
        Friend Class GlobalVariables
            Public Shared ReadOnly gs_Perfil_Adm_Repuestos As Object
            Public Shared ReadOnly gs_Perfil_Administrador As Object
            Public Shared ReadOnly gs_Perfil_Auxiliar_Oficina As Object
            Public Shared ReadOnly gs_Perfil_Jefe_Taller As Object
        End Class
    End Class

End Class
