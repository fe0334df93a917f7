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
    ''' <summary>The folder the issuer's certificates are imported into and read from.</summary>
    Private Sub CrearDirectorio()
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "certificados"))
    End Sub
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
