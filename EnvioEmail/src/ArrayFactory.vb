''' <summary>
''' Text arrays for the message builders, declared as Visual Basic declares them: the argument is
''' the upper bound, so Create(3) holds four slots, 0 to 3.
''' </summary>
Friend Module ArrayFactory
    Public Function Create(ByVal limiteSuperior As Integer) As String()
        Return New String(limiteSuperior) {}
    End Function

    Public Function CreateStrings(ByVal limiteSuperior As Integer) As String()
        Return Create(limiteSuperior)
    End Function

    Public Function CreateStringArray(ByVal limiteSuperior As Integer) As String()
        Return Create(limiteSuperior)
    End Function
End Module
