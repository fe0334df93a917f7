Partial Class ImprimirVF_F

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property objConexion As ConexionNet
        Get
            Return bd
        End Get
    End Property

End Class
