' Plain stand-in for the encoded text getter Literals, whose data is not in the repository: every
' text is the empty string. It decodes nothing.
Friend Module Literals
    Public Function GetText(ByVal n As Integer) As String
        Return ""
    End Function

    Public Function [Get](ByVal n As Integer) As String
        Return ""
    End Function

    Public Function GetString(ByVal n As Integer) As String
        Return ""
    End Function
End Module
