' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls InsertaObservaciones_BD_DralaLia (8 names).
' - nothing in the build calls MostrarObservaciones (8 names).
' - nothing in the build calls btEspera_Click (7 names).
' - nothing in the build calls chTouch_ChClicked (6 names).
' - nothing in the build calls valida_Usuario_Permiso_Eliminar (5 names).
' - GuardarDetalles: the stock-change log runs only with stock control on, which nothing turns on; its
'   table's column prefix and date format are in no file (3 names: PREFIJO_CAMPOS_PRODUCTOS,
'   g_Formato_Fecha, PREFIJO_CAMPOS_CAMBIOSTOCK).
' - nothing in the build calls CargarDatosCliente (3 names: ComprobarCamposClientes, FichasDescuentos,
'   TituloFormulario).
' - nothing in the build calls DesbloquearEmpleados (2 names: DINERO, CambiosSegunPreferencias).
' - gridDetalles_CellBeginEdit: nothing says which buttons calculaBotones sets (1 name: calculaBotones).
' - gridDetalles_CellClick: nothing says which buttons calculaBotones sets (1 name: calculaBotones).
' - Inicializar: nothing says which settings CargarConfiguracion loads (1 name: CargarConfiguracion).

Partial Class frmOrdenTrabajo

    Private Function agregar_Fila_GridDetalles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private manejoClick As Object
    Private PREFIJO_CAMPOS_PRODUCTOS As Object
    Private g_Formato_Fecha As Object
    Private PREFIJO_CAMPOS_CAMBIOSTOCK As Object
    Private DINERO As Object
    Private CambiosSegunPreferencias As Object
    Private Function calculaBotones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargarConfiguracion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ComprobarCamposClientes(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function elimina_Foto_Touch(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function FichasDescuentos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function getAlturaControlesToolStrip(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function tam_Columnas_GridDetalles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function TituloFormulario(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Friend Class ModTaller
        Public Shared ReadOnly DEPOSITO As Object
        Public Shared ReadOnly INTERVENCION As Object
        Public Shared ReadOnly OT_DEPOSITO As Object
        Public Shared ReadOnly OT_INTERVENCION As Object
        Public Shared ReadOnly OT_PRESUPUESTO As Object
        Public Shared ReadOnly OT_REPARACION As Object
        Public Shared ReadOnly PRESUPUESTO As Object
        Public Shared ReadOnly REPARACION As Object
    End Class
    Friend Class OrigenTouch
        Public Shared ReadOnly Cliente As Object
        Public Shared ReadOnly NumMesa As Object
        Public Shared ReadOnly Vehiculo As Object
        Public Shared ReadOnly Vendedor As Object
    End Class

End Class
