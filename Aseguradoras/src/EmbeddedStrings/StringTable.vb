Namespace EmbeddedStrings
    ''' <summary>
    ''' Stand-in for the getter of the texts this part keeps encoded (the texts are not in the code):
    ''' returns the empty value of the type.
    ''' </summary>
    Public NotInheritable Class StringTable
        Public Shared Function ReadString(n As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
