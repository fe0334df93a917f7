' Names that the files of frmCrearOTDistribucion use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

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
