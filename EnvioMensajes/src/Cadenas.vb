' Plain stand-in for the encoded text getter Cadenas, whose data is not in the repository: every
' text is the empty string. It decodes nothing.
Friend Module Cadenas
    Public Function Obtener(ByVal n As Integer) As String
        Return ""
    End Function
End Module
