Partial Class frmDatosVF

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function StrSql(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Function ComboSerie(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ConfigurarRecursosIdiomaControles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function CrearDirectorio(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function grabarCambios(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function ObtenerNumSerie(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function PonerDatosIniciales(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
