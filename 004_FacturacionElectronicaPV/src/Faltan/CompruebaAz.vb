Partial Class CompruebaAz

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function LlaveSecApp(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

End Class
