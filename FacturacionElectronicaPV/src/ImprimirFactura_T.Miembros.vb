Partial Class ImprimirFactura_T

    ' The connection the files use under these names: the one the constructor keeps as conn.
    Private ReadOnly Property baseDatos As ConexionNet
        Get
            Return conn
        End Get
    End Property
    Private ReadOnly Property Conex As ConexionNet
        Get
            Return conn
        End Get
    End Property
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return conn
        End Get
    End Property
    Private ReadOnly Property sCn As ConexionNet
        Get
            Return conn
        End Get
    End Property
    ' The connection the files use under these names: the one the constructor keeps as conn_Report.
    Private ReadOnly Property AccesoBD As ConexionNet
        Get
            Return conn_Report
        End Get
    End Property
    Private ReadOnly Property baseLocal As ConexionNet
        Get
            Return conn_Report
        End Get
    End Property
    Private ReadOnly Property BDLocal As ConexionNet
        Get
            Return conn_Report
        End Get
    End Property
    ' The connection the files use under these names: the one the constructor keeps as conn_Informes.
    Private ReadOnly Property conexionPos As OleDb.OleDbConnection
        Get
            Return conn_Informes
        End Get
    End Property
    Private ReadOnly Property conect_local As OleDb.OleDbConnection
        Get
            Return conn_Informes
        End Get
    End Property
    Private ReadOnly Property sCnOleDb As OleDb.OleDbConnection
        Get
            Return conn_Informes
        End Get
    End Property

End Class
