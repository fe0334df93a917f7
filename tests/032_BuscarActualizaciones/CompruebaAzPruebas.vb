Imports System.ServiceModel

''' <summary>032: CompruebaAz consulta la licencia del equipo al servicio de licencias (el sustituto de este equipo, que la rechaza).</summary>
Public Class CompruebaAzPruebas
    <Fact>
    Public Sub LicenciaRechazadaPorElServicioQuedaSinEstadoAz()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD, ESTADO_AZ, TIPO_LIC_AZ, FECHA_CAD_AZ) " &
                        "VALUES ('D1', 'P1', 'estadoLic', 1, -1, '2099-01-01', 1, 1, '2099-01-01')")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim conexion As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)

            ' Sin servicio en marcha nada cambia.
            EnHiloAparte(Sub()
                             Dim sinServicio As New Buscar_Actualizaciones.CompruebaAz(conexion, ut, "1.0")
                         End Sub)
            Assert.Equal(1, ut.EstadoAz)

            EnHiloAparte(
                Sub()
                    Dim host As ServiceHost = ServicioLicencias.Servicio.Iniciar("http://localhost:8740/Service1.svc")
                    Try
                        Dim conServicio As New Buscar_Actualizaciones.CompruebaAz(conexion, ut, "1.0")
                    Finally
                        host.Close()
                    End Try
                End Sub)
            Assert.Equal(0, ut.EstadoAz)
            Assert.Equal(0, ut.TipoLicAz)
            Assert.Equal(Date.MinValue, ut.fCadAz)
        End Using
    End Sub
End Class
