Imports System.ServiceModel

''' <summary>017: the licence-service client (Service1Client) against the stand-in licence service on this machine.</summary>
Public Class ServicioLicenciasPruebas
    <Fact>
    Public Sub ComprobarLicenciaLlegaAlServicioYEsRechazada()
        EnHiloAparte(
            Sub()
                Const direccion As String = "http://localhost:8740/Service1.svc"
                Dim host As ServiceHost = ServicioLicencias.Servicio.Iniciar(direccion)
                Try
                    Dim cliente As New Principal.ActualizacionesAzure.Service1Client(New BasicHttpBinding(), New EndpointAddress(direccion))
                    Dim datoTPV As String = "sin respuesta"
                    Assert.False(cliente.ComprobarLicencia("REG-1", "disco", "procesador", "1", 1, "calle", "ciudad", "país", "a@b.es", "1.0", 0, "Ana", "600", datoTPV))
                    Assert.Equal("", datoTPV) ' the ByRef value comes back from the service
                    cliente.Close()
                Finally
                    host.Close()
                End Try
            End Sub)
    End Sub
End Class
