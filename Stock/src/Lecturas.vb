' Stand-ins for the encoded numbers and texts that the stock screens read (layout values, settings, SQL
' and the language table). The values are hidden in the original program; these return the empty value
' of each type.
Friend NotInheritable Class IntConstants
    Public Shared Function GetInt32(ByVal n As Integer) As Integer
        Return 0
    End Function

    Public Shared Function GetInteger(ByVal n As Integer) As Integer
        Return 0
    End Function

    Public Shared Function GetSingle(ByVal n As Integer) As Single
        Return 0
    End Function

    Public Shared Function cdecimales(ByVal n As Integer) As Integer
        Return 0
    End Function
End Class

Friend NotInheritable Class StringTable
    Public Shared Function GetString(ByVal n As Integer) As String
        Return ""
    End Function

    Public Shared Function cidioma(ByVal n As Integer) As String
        Return ""
    End Function
End Class

Friend NotInheritable Class ParaIdiomas
    Public Shared Function LetraIdioma(ByVal n As Integer) As String
        Return ""
    End Function
End Class
