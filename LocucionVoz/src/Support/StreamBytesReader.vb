' Plain stand-in for StreamBytesReader, which reads the project's encoded text data (an embedded
' resource that is not in the repository): it reads and decodes nothing and returns Nothing.
Namespace Global.Support
Friend Module StreamBytesReader
    Public Function ReadBytes(ByVal clave As Long, ByVal flujo As System.IO.Stream) As Byte()
        Return Nothing
    End Function
End Module
End Namespace
