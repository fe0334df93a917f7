Imports System.ServiceModel
Imports FacturacionElectronicaPV.ActualizacionesAzure

''' <summary>
''' Comprobación de la licencia de este equipo con el servicio de licencias (como la de
''' FacturacionElectronicaPV, con la conexión y las utilidades del programa). Si el servicio está
''' activo se le envía la licencia guardada, y su respuesta queda en la fila de licencia del equipo:
''' ESTADO_AZ 1 y el tipo y la caducidad confirmados si la acepta, ESTADO_AZ 0 y sin tipo ni
''' caducidad si la rechaza. Sin respuesta del servicio no cambia nada.
''' </summary>
Public Class CompruebaAz
    Public DescuentoAz As Double = 0
    Private bd_Conexion As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1
    Private version As String
    Private habilitadoEnAzure As Boolean = False

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _version As String)
        bd_Conexion = bd
        ut = _ut
        version = _version
        ComprobarCaducidadLicenciaAZ()
    End Sub

    Private Sub ComprobarCaducidadLicenciaAZ()
        Try
            Dim cf As New ChannelFactory(Of IService1)(New BasicHttpBinding(), New EndpointAddress(RutaServiciosAzure))
            Dim iProxy As IService1 = cf.CreateChannel()
            If iProxy.EstaActivo() Then
                habilitadoEnAzure = True
                Dim tipo As Integer = ut.ObtenerTipoLic()
                Dim caducidad As Date = ut.ObtenerFechaCaducidad()
                Dim activa As Boolean = iProxy.LicenciaActiva(ut.NumId, ut.disco_num, ut.procAzure, 0, "", Globalization.RegionInfo.CurrentRegion.EnglishName,
                                                              ut.cod_tipo_programa, "", caducidad, tipo, version, 0, "", "", "")
                GuardarEstadoAz(activa, tipo, caducidad)
            End If
            CType(iProxy, IClientChannel).Close()
        Catch ex As Exception
            ' Sin conexión con el servicio se queda el estado guardado.
        End Try
    End Sub

    Private Sub GuardarEstadoAz(ByVal activa As Boolean, ByVal tipo As Integer, ByVal caducidad As Date)
        Using cmd As New OleDb.OleDbCommand("UPDATE LICENCIAS SET ESTADO_AZ = ?, TIPO_LIC_AZ = ?, FECHA_CAD_AZ = ? WHERE DISCO = ? AND PROCESADOR = ?", bd_Conexion.conexion)
            cmd.Parameters.AddWithValue("?", If(activa, 1, 0))
            cmd.Parameters.AddWithValue("?", If(activa, tipo, 0))
            cmd.Parameters.AddWithValue("?", If(activa, CObj(caducidad), DBNull.Value))
            cmd.Parameters.AddWithValue("?", ut.disco_num)
            cmd.Parameters.AddWithValue("?", ut.proc)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
