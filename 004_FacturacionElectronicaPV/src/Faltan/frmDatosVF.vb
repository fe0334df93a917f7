Partial Class frmDatosVF

    Private Function ConfigurarRecursosIdiomaControles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
