Partial Class Listado_Ventas_VF_R

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function A5300(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function

End Class
