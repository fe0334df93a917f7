''' <summary>Names and formats that the customer screens share.</summary>
Public Module Ajustes
    ''' <summary>The customers' table.</summary>
    Public Const dbClientes As String = "clientes"

    ''' <summary>Dates inside Access SQL (between #) and in the voucher requests: month/day/year.</summary>
    Public Const FORMATO_FECHA_ACCESS As String = "MM\/dd\/yyyy"

    ''' <summary>Address of the vendor's licence service (setting RutaServiciosAzure; by default, on this machine).</summary>
    Public ReadOnly Property RutaServicioLicencias As String
        Get
            Return Clientes.RutaServiciosAzure
        End Get
    End Property

    ''' <summary>
    ''' Stand-in for the getter of the texts this part keeps encoded (the texts are not in the code):
    ''' returns "".
    ''' </summary>
    Public Function cEncCad(n As Integer) As String
        Return ""
    End Function
End Module

''' <summary>Whether mail goes through the contracted mail service (ServicioCorreos) or the program's own (EnvioEmail).</summary>
Public Module modServidorCorreo
    Public ServicioCorreosActivado As Boolean = False
End Module
