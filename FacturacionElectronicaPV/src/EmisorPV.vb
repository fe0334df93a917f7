''' <summary>
''' The issuer of a document: the company's name and tax id, with the address and contact data the
''' senders read from its company table. Values are stored as given, without validation.
''' </summary>
Public Class EmisorPV
    Public Property Nombre As String
    Public Property Domicilio As String
    Public Property Identificacion_Numero As String
    Public Property Direccion As String
    Public Property Ciudad As String
    Public Property Provincia As String
    Public Property Local As String
    Public Property CodigoPais As String
    Public Property Telefono As String
    Public Property CorreoElectronico As String

    Public Sub New(ByVal pNombre As String, ByVal pDomicilio As String, ByVal pIdentificacion_Numero As String,
                   ByVal pDireccion As String, ByVal pCiudad As String, ByVal pProvincia As String,
                   ByVal pLocal As String, ByVal pCodigoPais As String, ByVal pTelefono As String,
                   ByVal pCorreoElectronico As String)
        Nombre = pNombre
        Domicilio = pDomicilio
        Identificacion_Numero = pIdentificacion_Numero
        Direccion = pDireccion
        Ciudad = pCiudad
        Provincia = pProvincia
        Local = pLocal
        CodigoPais = pCodigoPais
        Telefono = pTelefono
        CorreoElectronico = pCorreoElectronico
    End Sub
End Class
