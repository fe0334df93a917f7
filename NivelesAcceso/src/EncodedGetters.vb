' Stand-ins for the getters whose data is hidden from the source: the permission tree texts, the layout
' numbers, the application info and the My.Resources strings. Every call returns the type's empty value.
Namespace Global.EmbeddedResources
    Friend NotInheritable Class StringResourceReader
        Friend Shared Function GetString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    Friend NotInheritable Class EmbeddedDataReader
        Friend Shared Function ReadInt32(ByVal n As Integer) As Integer
            Return 0
        End Function

        Friend Shared Function ReadSingle(ByVal n As Integer) As Single
            Return 0
        End Function
    End Class

    Friend NotInheritable Class SharedObjectHolder
        Friend Shared ReadOnly Property SharedObject As Object
            Get
                Return Nothing
            End Get
        End Property
    End Class
End Namespace

Friend Module InfoAplicacion
    Friend Function LeerInfoAplicacion(ByVal nombre As String) As String
        Return ""
    End Function
End Module

Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property sMenu As String
            Get
                Return ""
            End Get
        End Property
    End Module
End Namespace
