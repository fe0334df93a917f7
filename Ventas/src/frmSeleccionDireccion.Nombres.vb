' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build opens frmSeleccionDireccion (12 names).

Partial Class frmSeleccionDireccion

    Private dt As Object
    Private idCliente As Object
    Private FuncionesBD As Object
    Private EmpleadoActivo As Object
    Private tienda As Object
    Private iPaisDefault As Object
    Private fecha_validando As Object
    Private Function CargarColores(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargoContactos(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CargoEmpresa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function limpiar_formulario(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function validar_datos_obligatorios(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
