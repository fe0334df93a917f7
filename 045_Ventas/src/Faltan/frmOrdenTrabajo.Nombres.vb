' Names that the files of frmOrdenTrabajo use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

Partial Class frmOrdenTrabajo

    Private Function ActivaGrabacionObservaciones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function agregar_Fila_GridDetalles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private cambiosRealizados As Object
    Private servicioCargado As Object
    Private manejoClick As Object
    Private g_Control_Stock As Object
    Private PREFIJO_CAMPOS_PRODUCTOS As Object
    Private g_Formato_Fecha As Object
    Private PREFIJO_CAMPOS_CAMBIOSTOCK As Object
    Private g_Producto_Sistema As Object
    Private DINERO As Object
    Private CambiosSegunPreferencias As Object
    Private Function BuscarProductos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function calculaBotones(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function calculaIRPF(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function calculaRE(ByVal ParamArray valores() As Object) As Object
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
