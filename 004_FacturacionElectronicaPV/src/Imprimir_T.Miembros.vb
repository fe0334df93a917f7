Partial Class Imprimir_T

    ' The connection the files use under these names: the one the constructor keeps as conexionBD.
    Private ReadOnly Property oBD As ConexionNet
        Get
            Return conexionBD
        End Get
    End Property

End Class
