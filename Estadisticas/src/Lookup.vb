' Stand-ins for the encoded settings and texts that the statistics screens read. The values are hidden
' in the original program; these return the empty value of each type.
Namespace Lookup

    Friend NotInheritable Class IntConfig
        Public Shared Function GetValue(ByVal n As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetInt(ByVal n As Integer) As Integer
            Return 0
        End Function
    End Class

    Friend NotInheritable Class StringConfig
        Public Shared Function GetValue(ByVal n As Integer) As String
            Return ""
        End Function

        Public Shared Function GetString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    ''' <summary>No screen yet: Instance builds one while its copy is this (Nothing).</summary>
    Friend NotInheritable Class VentasDiaFormCache
        Public Shared ReadOnly Property CachedVentasDiaForm As frmVentasDia
            Get
                Return Nothing
            End Get
        End Property
    End Class

End Namespace
