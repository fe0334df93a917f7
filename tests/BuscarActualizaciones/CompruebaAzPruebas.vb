Imports System.ServiceModel

''' <summary>032: CompruebaAz, la comprobación de licencia de FacturacionElectronicaPV con los datos del programa.</summary>
Public Class CompruebaAzPruebas
    <Fact>
    Public Sub ConElServicioDeLicenciasEnMarchaLaLicenciaNoCambia()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD, ESTADO_AZ, TIPO_LIC_AZ, FECHA_CAD_AZ) " &
                        "VALUES ('D1', 'P1', 'estadoLic', 1, -1, '2099-01-01', 1, 1, '2099-01-01')")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            ut.procAzure = "PA1"
            ut.cod_tipo_programa = 1
            Dim conexion As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)

            ' La comprobación de 004 lee con consultas cuyo texto está oculto (vacío aquí) y se detiene
            ' antes de preguntar al servicio; el sustituto del servicio, además, lo rechaza todo.
            EnHiloAparte(
                Sub()
                    Dim host As ServiceHost = ServicioLicencias.Servicio.Iniciar("http://localhost:8740/Service1.svc")
                    Try
                        Record.Exception(Sub()
                                             Dim comprueba As New Buscar_Actualizaciones.CompruebaAz(conexion, ut, "1.0")
                                         End Sub)
                    Finally
                        host.Close()
                    End Try
                End Sub)
            Assert.Equal(1, ut.ObtenerTipoLic())
            Assert.Equal(1, ut.EstadoAz)
            Assert.Equal(1, ut.TipoLicAz)
            Assert.Equal(#1/1/2099#, ut.fCadAz)
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM LICENCIAS")))
        End Using
    End Sub
End Class
