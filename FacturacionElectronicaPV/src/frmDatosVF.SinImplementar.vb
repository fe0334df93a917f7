Partial Class frmDatosVF

    ' Functions the files call here that no file holds and whose work is not written yet: each
    ' gives back the empty value.
    Private Function ConfigurarRecursosIdiomaControles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
