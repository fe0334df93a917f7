Partial Class ImprimirFacturaVF_T

    ' The connection the files use under these names: the one the constructor keeps as conector.
    Private ReadOnly Property cm_BD As ConexionNet
        Get
            Return conector
        End Get
    End Property
    Private ReadOnly Property cnd As ConexionNet
        Get
            Return conector
        End Get
    End Property
    ' The connection the files use under these names: the one the constructor keeps as conectorInformes.
    Private ReadOnly Property BDLocal As ConexionNet
        Get
            Return conectorInformes
        End Get
    End Property
    Private ReadOnly Property Grabacion As ConexionNet
        Get
            Return conectorInformes
        End Get
    End Property
    ' The connection the files use under these names: the one the constructor keeps as conexionInformes.
    Private ReadOnly Property CadenaConexionLocal As OleDb.OleDbConnection
        Get
            Return conexionInformes
        End Get
    End Property
    Private ReadOnly Property conexionOleDb As OleDb.OleDbConnection
        Get
            Return conexionInformes
        End Get
    End Property

End Class
