Namespace Licensing
Partial Friend Class LicenseManager
    ''' <summary>
    ''' El aviso de la licencia de ese tipo (vacío si está en orden), como lo deja CheckStatus: el menú
    ''' Solver lo pide para la licencia de tipo 7 y, vacío, abre la confirmación del registro.
    ''' </summary>
    Friend Function GetRegistrationMessage(Optional ByVal tipo As Integer = 7) As String
        Dim aviso As String = ""
        CheckStatus(tipo, aviso)
        Return aviso
    End Function
End Class
End Namespace
