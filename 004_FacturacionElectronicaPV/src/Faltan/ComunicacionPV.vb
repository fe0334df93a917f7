Partial Public Class ComunicacionPV
    ' Stand-in for the hidden strings this class reads as Strings.Encrypt(n): each returns the empty
    ' string; nothing is decoded.
    Private Class Strings
        Public Shared Function Encrypt(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
End Class
