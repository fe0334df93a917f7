Namespace Global.Embedded
    ''' <summary>
    ''' The string helpers NumberGenerator builds its numbers and records with: joining pieces, and a string
    ''' array of the given length for the caller to fill.
    ''' </summary>
    Friend NotInheritable Class StringConcatenator
        Friend Shared Function Concat(ByVal ParamArray partes() As String) As String
            Return String.Concat(partes)
        End Function
    End Class

    Friend NotInheritable Class StringJoiner
        Friend Shared Function Concat(ByVal partes() As String) As String
            Return String.Concat(partes)
        End Function
    End Class

    Friend NotInheritable Class StringReplacer
        Friend Shared Function Concat(ByVal ParamArray partes() As String) As String
            Return String.Concat(partes)
        End Function
    End Class

    Friend NotInheritable Class Formatter
        Friend Shared Function Concat(ByVal ParamArray partes() As String) As String
            Return String.Concat(partes)
        End Function
    End Class

    Friend NotInheritable Class StringArrayFactory
        Friend Shared Function Create(ByVal longitud As Integer) As String()
            Return New String(longitud - 1) {}
        End Function
    End Class
End Namespace
