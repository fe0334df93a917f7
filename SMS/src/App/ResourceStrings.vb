' Plain stand-in for the encoded text getter ResourceStrings, whose data is not in the repository:
' every text is the empty string. It decodes nothing.
Namespace Global.App
Module ResourceStrings
    Public Function ReadString(ByVal n As Integer) As String
        Return ""
    End Function
End Module
End Namespace
