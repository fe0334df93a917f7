Partial Class Imprimir_F

    ' The line break of the ticket text.
    Private Const C_SALTO As String = vbCrLf

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property oAccesoDatos As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property _dbManager As ConexionNet
        Get
            Return bd
        End Get
    End Property

End Class
