Partial Class ImprimirVF_R

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property cabecera As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property cx As ConexionNet
        Get
            Return bd
        End Get
    End Property

End Class
