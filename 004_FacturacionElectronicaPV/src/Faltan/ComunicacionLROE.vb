Partial Class ComunicacionLROE

    ' Functions the files call here that no file holds: the layout ones hand on to FormatoTexto;
    ' the rest give back the empty value until their work is written.
    Private Function DecodeBase64ToXML(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
    Private Function StringToXML(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function

End Class
