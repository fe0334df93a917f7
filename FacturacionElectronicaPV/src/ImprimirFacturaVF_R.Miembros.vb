Partial Class ImprimirFacturaVF_R

    ' The line break the report texts are joined with.
    Private Const NEWLINE As String = vbCrLf

    ' The connection the files use under these names: the one the constructor keeps as _conexion.
    Private ReadOnly Property ConexionComprobante As ConexionNet
        Get
            Return _conexion
        End Get
    End Property
    ' The connection the files use under these names: the one the constructor keeps as _conexionInformes.
    Private ReadOnly Property ComunicacionSQLite As ConexionNet
        Get
            Return _conexionInformes
        End Get
    End Property
    ' The connection the files use under these names: the one the constructor keeps as _conxInfTPV.
    Private ReadOnly Property cnComprobante As OleDb.OleDbConnection
        Get
            Return _conxInfTPV
        End Get
    End Property

End Class
