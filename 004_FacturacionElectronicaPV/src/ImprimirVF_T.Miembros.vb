Partial Class ImprimirVF_T

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property oConexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property ComunicacionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property

End Class
