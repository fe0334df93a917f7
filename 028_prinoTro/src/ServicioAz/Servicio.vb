Namespace ServicioAz
    ''' <summary>
    ''' Opens a channel to the licence service at the address in the settings (My.Settings.ServicioAz).
    ''' </summary>
    Public Module Servicio
        Public Function Abrir() As IService1
            Dim fabrica As New System.ServiceModel.ChannelFactory(Of IService1)(New System.ServiceModel.BasicHttpBinding, New System.ServiceModel.EndpointAddress(My.Settings.ServicioAz))
            Return fabrica.CreateChannel
        End Function
    End Module
End Namespace
