Namespace Embedded
    ''' <summary>
    ''' Stand-in for the getter of the texts this part keeps encoded (the texts are not in the code):
    ''' returns the empty value of the type.
    ''' </summary>
    Public NotInheritable Class ResourceStrings
        Public Shared Function ReadPrefixedString(n As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
