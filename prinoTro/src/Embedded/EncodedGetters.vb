' Stand-ins for the getters whose data is hidden from the source (NumberGenerator's texts, SQL and numbers,
' frm_Principal's). Every call returns the type's empty value.
Namespace Global.Embedded
    Friend NotInheritable Class ResourceStrings
        Friend Shared Function ReadString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    Friend NotInheritable Class NumericConstants
        Friend Shared Function GetInt32(ByVal n As Integer) As Integer
            Return 0
        End Function

        Friend Shared Function GetDouble(ByVal n As Integer) As Double
            Return 0
        End Function
    End Class
End Namespace
