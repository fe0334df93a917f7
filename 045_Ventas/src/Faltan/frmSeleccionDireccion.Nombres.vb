' Names that the files of frmSeleccionDireccion use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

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
