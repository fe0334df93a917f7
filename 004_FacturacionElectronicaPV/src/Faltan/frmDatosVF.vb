Partial Class frmDatosVF

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function StrSql(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

    Private Sub ComboSerie(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub ConfigurarRecursosIdiomaControles(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub CrearDirectorio(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub grabarCambios(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub ObtenerNumSerie(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub PonerDatosIniciales(ByVal ParamArray valores() As Object)
    End Sub

End Class
