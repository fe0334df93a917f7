' Stand-ins for the getters of the texts this part keeps encoded (the texts are not in the code):
' each returns "".
Namespace Recursos
    Public NotInheritable Class Cadenas
        Public Shared Function Obtener(n As Integer) As String
            Return ""
        End Function
    End Class
End Namespace

Public NotInheritable Class traduccion
    Public Shared Function getTraduccion(n As Integer) As String
        Return ""
    End Function
End Class

Public NotInheritable Class CadenasCifradas
    Public Shared Function Descifrar(n As Integer) As String
        Return ""
    End Function
End Class
