Partial Class frmDatosPV

    ' Fields the files read and set here but that no file declares.

    Private Function Cargar_Empresa(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function Comprobar_Toda_La_Información(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function deshabilitarCajas(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
