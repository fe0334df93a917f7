''' <summary>
''' La comprobación de la licencia de este equipo con el servicio de licencias es la de
''' FacturacionElectronicaPV.CompruebaAz: aquí se crea con la conexión y las utilidades del programa
''' (disco, procesador, procesador para el servicio y tipo de programa). La versión no la usa.
''' </summary>
Public Class CompruebaAz
    Inherits FacturacionElectronicaPV.CompruebaAz

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _version As String)
        MyBase.New(bd.conexion, _ut.disco_num, _ut.proc, _ut.procAzure, _ut.cod_tipo_programa)
    End Sub
End Class
