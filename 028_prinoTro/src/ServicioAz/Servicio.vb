Namespace ServicioAz
    ''' <summary>
    ''' Opens the client of the licence service (the contract FacturacionElectronicaPV.ActualizacionesAzure holds)
    ''' at the address in the settings (My.Settings.ServicioAz).
    ''' </summary>
    Public Module Servicio
        Public Function Abrir() As FacturacionElectronicaPV.ActualizacionesAzure.Service1Client
            Return New FacturacionElectronicaPV.ActualizacionesAzure.Service1Client(New System.ServiceModel.BasicHttpBinding, New System.ServiceModel.EndpointAddress(My.Settings.ServicioAz))
        End Function
    End Module
End Namespace
