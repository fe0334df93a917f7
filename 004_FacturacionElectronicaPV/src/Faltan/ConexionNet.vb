Partial Public Class ConexionNet

    ''' <summary>The callers hand the bare OleDb connection where this wrapper is taken.</summary>
    Public Shared Widening Operator CType(ByVal conexion As OleDb.OleDbConnection) As ConexionNet
        Return If(conexion Is Nothing, Nothing, New ConexionNet(conexion))
    End Operator

    Public Shared Narrowing Operator CType(ByVal conexion As ConexionNet) As OleDb.OleDbConnection
        Return If(conexion Is Nothing, Nothing, conexion._conexion)
    End Operator

    ' Stand-ins for the hidden SQL texts, column names and ticket captions the printers and listings
    ' read through the connection: each is the empty string; nothing is decoded.
    Public ReadOnly Property Global1 As String = ""
    Public ReadOnly Property Global2 As String = ""
    Public ReadOnly Property Global3 As String = ""
    Public ReadOnly Property CampoLeyenda As String = ""
    Public ReadOnly Property SeparadorFecha As String = ""
    Public ReadOnly Property LeyendaSocio As String = ""
    Public ReadOnly Property Leyenda1 As String = ""
    Public ReadOnly Property Leyenda2 As String = ""
    Public ReadOnly Property Leyenda3 As String = ""
    Public ReadOnly Property Leyenda4 As String = ""
    Public ReadOnly Property Leyenda5 As String = ""
    Public ReadOnly Property Leyenda6 As String = ""
    Public ReadOnly Property FinFecha As String = ""
    Public ReadOnly Property ConsultaVFyClientes As String = ""
    Public ReadOnly Property ConsultaClientey1 As String = ""
    Public ReadOnly Property CAE As String = ""
    Public ReadOnly Property LineaFechaEmision As String = ""
    Public ReadOnly Property LineaFecha As String = ""
    Public ReadOnly Property LeyendaImporte As String = ""
    Public ReadOnly Property Importe As String = ""
    Public ReadOnly Property FechaEmision As String = ""
    Public ReadOnly Property Fecha As String = ""
    Public ReadOnly Property ConsultaVF As String = ""
    Public ReadOnly Property ConsultaSocio As String = ""
    Public ReadOnly Property ConsultaLeyendaImporte As String = ""
    Public ReadOnly Property ConsultaLeyenda As String = ""
    Public ReadOnly Property ConsultaImpresoraLAN As String = ""
    Public ReadOnly Property Texts As New TextosConexion()

    Public Class TextosConexion
        Public ReadOnly Property ListadoVF10742 As String = ""
        Public ReadOnly Property ListadoVF12995 As String = ""
        Public ReadOnly Property ListadoVF13139 As String = ""
        Public ReadOnly Property ListadoVF13381 As String = ""
        Public ReadOnly Property ListadoVF16172 As String = ""
        Public ReadOnly Property ListadoVF16177 As String = ""
        Public ReadOnly Property ListadoVF18121 As String = ""
        Public ReadOnly Property ListadoVF18140 As String = ""
        Public ReadOnly Property ListadoVF18159 As String = ""
        Public ReadOnly Property ListadoVF32118 As String = ""
        Public ReadOnly Property ListadoVF32187 As String = ""
        Public ReadOnly Property ListadoVF32214 As String = ""
        Public ReadOnly Property ListadoVF32305 As String = ""
        Public ReadOnly Property ListadoVF32605 As String = ""
        Public ReadOnly Property ListadoVF32656 As String = ""
        Public ReadOnly Property ListadoVF32681 As String = ""
        Public ReadOnly Property ListadoVF32796 As String = ""
        Public ReadOnly Property ListadoVF457 As String = ""
    End Class

End Class
