' Stand-in for the encoded getter the product screen reads its texts from: their data is not part
' of the sources, so it returns the empty string.
Namespace Global.Internal.ResourceData
    Public Module PooledStringReader
        Public Function ReadPooledString(n As Integer) As String
            Return ""
        End Function
    End Module
End Namespace
