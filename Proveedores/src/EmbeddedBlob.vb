' Stand-in for the encoded getters this screen reads its numbers and texts from: their data is not
' part of the sources, so each returns the type's empty value (0 / "").
Namespace Global.Embedded
    Public Module EmbeddedBlob
        Public Function ReadInt32(n As Integer) As Integer
            Return 0
        End Function
    End Module

    Public Module StringConstants
        Public Function GetString(n As Integer) As String
            Return ""
        End Function
    End Module
End Namespace
