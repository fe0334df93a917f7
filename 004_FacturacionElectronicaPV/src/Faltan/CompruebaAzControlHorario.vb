Partial Class CompruebaAzControlHorario

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function LoadString(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

End Class
