''' <summary>
''' Holds one recipient's name, identification, phone, email, address, postal code and foreign-party
''' flag with country code, all set by the constructor and still writable afterwards.
''' </summary>
Public Class ReceptorPV
    Public Property Nombre As String
    Public Property Identificacion_Tipo As String
    Public Property Identificacion_Numero As String
    Public Property Telefono_CodigoPais As String
    Public Property Telefono_Numero As String
    Public Property CorreoElectronico As String
    Public Property Direccion As String
    Public Property CP As String
    Public Property Esextranjero As Boolean
    Public Property CodigoPais As String

    ''' <summary>
    ''' The postal code parameter comes before the address, the reverse of the property order, so
    ''' positional callers must pass pCP seventh and pDireccion eighth. Leaving out the last two
    ''' arguments gives a non-foreign recipient with an empty country code.
    ''' </summary>
    Public Sub New(ByVal pNombre As String,
                   ByVal pIdentificacion_Tipo As String,
                   ByVal pIdentificacion_Numero As String,
                   ByVal pTelefono_CodigoPais As String,
                   ByVal pTelefono_Numero As String,
                   ByVal pCorreoElectronico As String,
                   ByVal pCP As String,
                   ByVal pDireccion As String,
                   Optional pesExtranjero As Boolean = False,
                   Optional pCodigoPais As String = "")
        Nombre = pNombre
        Identificacion_Tipo = pIdentificacion_Tipo
        Identificacion_Numero = pIdentificacion_Numero
        Telefono_CodigoPais = pTelefono_CodigoPais
        Telefono_Numero = pTelefono_Numero
        CorreoElectronico = pCorreoElectronico
        Direccion = pDireccion
        CP = pCP
        Esextranjero = pesExtranjero
        CodigoPais = pCodigoPais
    End Sub

End Class
