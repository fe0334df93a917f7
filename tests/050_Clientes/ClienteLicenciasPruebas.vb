Imports System.ServiceModel

''' <summary>050: the licence-service client that the customer screens use, at its default address (this machine).</summary>
Public Class ClienteLicenciasPruebas
    <Fact>
    Public Sub ElClienteLlegaAlServicioYNoCambiaNingunaLicencia()
        EnHiloAparte(
            Sub()
                Dim host As ServiceHost = ServicioLicencias.Servicio.Iniciar(Clientes.RutaServiciosAzure)
                Try
                    Dim cliente As New Clientes.ServiceReference2.Service1Client()
                    Assert.True(cliente.EstaActivo())
                    Assert.Equal(0, cliente.CambiarEstadoLicenciasCaducadas())
                    Assert.Equal("", If(cliente.GenerarLicencia(2, Date.Today.AddYears(1), 1, 1), ""))
                    cliente.Close()
                Finally
                    host.Close()
                End Try
            End Sub)
    End Sub
End Class
