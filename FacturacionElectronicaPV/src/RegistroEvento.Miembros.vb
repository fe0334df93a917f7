Partial Class RegistroEvento

    ' A new event record for the obliged party (name and tax id).
    Public Shared Function Crear(ByVal nombreRazon As String, ByVal nif As String) As RegistroEvento
        Return New RegistroEvento With {.NombreRazon = nombreRazon, .NIF = nif}
    End Function

End Class
