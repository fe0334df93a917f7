' Plain stand-in for the encoded number getter ConstantResolver, whose data is not in the
' repository: every value is 0. It decodes nothing.
Friend Module ConstantResolver
    Public Function Resolve(ByVal n As Integer) As Integer
        Return 0
    End Function

    Public Function GetValue(ByVal n As Integer) As Integer
        Return 0
    End Function
End Module
