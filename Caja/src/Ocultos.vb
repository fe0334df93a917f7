' Stand-ins for the encoded texts and numbers that this part's files read (EncodedStringTable,
' Constants, TextResources, IntConstants). Their values are hidden in the original program; each
' getter returns the empty value of its type.
Namespace Global.CajaHelpers

    Public NotInheritable Class EncodedStringTable
        Public Shared Function DecodeString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    Public NotInheritable Class Constants
        Public Shared Function GetInt(ByVal n As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetDouble(ByVal n As Integer) As Double
            Return 0
        End Function

        Public Shared Function GetSingle(ByVal n As Integer) As Single
            Return 0
        End Function

        Public Shared Function GetShape(ByVal n As Integer) As Object
            Return Nothing
        End Function
    End Class

End Namespace

Namespace Lookup

    Public NotInheritable Class TextResources
        Public Shared Function GetText(ByVal n As Integer) As String
            Return ""
        End Function

        Public Shared Function DecodeString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    Public NotInheritable Class IntConstants
        Public Shared Function GetInt(ByVal n As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetDouble(ByVal n As Integer) As Double
            Return 0
        End Function
    End Class

End Namespace
