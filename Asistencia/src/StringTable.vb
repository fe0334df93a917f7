''' <summary>
''' Stand-in for the getter of the texts this part hides (not in the repository): it decodes nothing
''' and returns an empty string.
''' </summary>
Friend NotInheritable Class StringTable
    Friend Shared Function DecodeString(ByVal indice As Integer) As String
        Return ""
    End Function
End Class
