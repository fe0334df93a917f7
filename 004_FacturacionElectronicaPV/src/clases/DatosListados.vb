Namespace clases
    Public Class DatosListados
    End Class
End Namespace
