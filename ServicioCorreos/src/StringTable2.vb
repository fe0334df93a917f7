' Plain stand-in for the encoded text getter StringTable2, whose data is not in the repository:
' every text is the empty string. It decodes nothing.
Friend Module StringTable2
    Public Function GetString(ByVal n As Integer) As String
        Return ""
    End Function

    Public Function c_cifrar(ByVal n As Integer) As String
        Return ""
    End Function
End Module
