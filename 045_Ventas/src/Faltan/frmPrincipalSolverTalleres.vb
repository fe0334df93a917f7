''' <summary>How the workshop Solver sales menu is built.</summary>
Partial Public Class frmPrincipalSolverTalleres

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        conn = bd : MiConexion = bd
        util = ut : MisUtilidades = ut
        Principal.EmpleadoActual = empleado
    End Sub

    ''' <summary>The employee's permission for the option (see Principal.PermisoOpcion).</summary>
    Private Function ButtonEnable(ByVal opcion As Object) As Boolean
        Return Principal.PermisoOpcion(Me, opcion)
    End Function

End Class
