''' <summary>How the sales history is opened from the sales menus: tipo is the kind of document it lists.</summary>
Partial Public Class frmHistorico

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal tipo As String, ByVal empleado As PermisosEmpleado.PermisosEmpleado,
                   ByVal consultas As Boolean, ByVal completo As Boolean)
        InitializeComponent()
        ' The history's pieces read the connection and the utilities under these names.
        conexion = bd : conex = bd : Me.bd = bd : _conBD = bd : conexionBDLocal = bd : db = bd : cnn = bd
        util = ut : _Tablas = ut : Utilidades = ut
        tipoDocumento = tipo
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal tipo As String, ByVal empleado As PermisosEmpleado.PermisosEmpleado,
                                             ByVal consultas As Boolean, ByVal completo As Boolean) As frmHistorico
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmHistorico(bd, ut, tipo, empleado, consultas, completo)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

End Class

Partial Public Class frmHistorico
    ' The kinds of document (and their tables) the history works on.
    Private Const CLIENTES As String = "CLIENTES"
    Private Const VENTAS As String = "VENTAS"
    Private Const TICKETS As String = "TICKETS"
    Private Const TALLER As String = "TALLER"
End Class
