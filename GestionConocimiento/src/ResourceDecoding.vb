Namespace ResourceDecoding
    ''' <summary>
    ''' Stand-in for the getter of the texts this part hides (not in the repository): it decodes
    ''' nothing and returns an empty string.
    ''' </summary>
    Friend NotInheritable Class EncodedStringTable
        Friend Shared Function ReadPrefixedString(ByVal indice As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
