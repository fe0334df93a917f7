' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - only frmHistoricoDistribucion.GridVentasCellClick, left out of the build, opens frmCrearOTDistribucion (4 names:
'   agregarLineaGrid, CadenaVacia, Cargar_FechasFinPreviastas, Cargar_Tareas).

Partial Class frmCrearOTDistribucion

    Private Function agregarLineaGrid(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private CadenaVacia As Object
    Private Function Cargar_FechasFinPreviastas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Cargar_Tareas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function



End Class
