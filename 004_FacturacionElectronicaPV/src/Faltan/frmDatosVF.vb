Partial Class frmDatosVF

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.

    Private Function ConfigurarRecursosIdiomaControles(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    ''' <summary>The folder the issuer's certificates are imported into and read from.</summary>

End Class
