Partial Public Class ConexionNet

    ''' <summary>The callers hand the bare OleDb connection where this wrapper is taken.</summary>
    Public Shared Widening Operator CType(ByVal conexion As OleDb.OleDbConnection) As ConexionNet
        Return If(conexion Is Nothing, Nothing, New ConexionNet(conexion))
    End Operator

    Public Shared Narrowing Operator CType(ByVal conexion As ConexionNet) As OleDb.OleDbConnection
        Return If(conexion Is Nothing, Nothing, conexion._conexion)
    End Operator

End Class
