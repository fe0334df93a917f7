Namespace Inicio
''' <summary>
''' La conexión con la base de datos de la red (botón "conectar en red" de los menús): el aviso de
''' conexión de la TPV con la ruta de la conexión actual; elegir otra base de datos la guarda y devuelve
''' OK, salir devuelve Cancel.
''' </summary>
Public Class frmConexionBDTPV
    Inherits frm_AvisoConexionTPV

    Public Sub New()
        MyBase.New(Licensing.StartupModule.ConnectionString)
    End Sub
End Class
End Namespace
