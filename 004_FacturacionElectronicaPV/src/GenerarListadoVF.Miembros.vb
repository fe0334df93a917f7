Partial Class GenerarListadoVF

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property AccesoBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property ConectorBasedeDatos As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property conexBDD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property miConexion As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' Set by the report screens before a pick-up listing; nothing in the listing reads it.
    Friend IdCliente As Integer

End Class
