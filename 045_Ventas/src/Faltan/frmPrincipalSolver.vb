''' <summary>How the Solver sales menu is opened (041's menu calls Instance).</summary>
Partial Public Class frmPrincipalSolver

    ' The employee working, which the menu hands to the screens it opens.
    Private proc_indice As PermisosEmpleado.PermisosEmpleado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        CONN = bd : conexion = bd
        U = ut : utilidades = ut
        proc_indice = empleado
        Principal.EmpleadoActual = empleado
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado) As frmPrincipalSolver
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmPrincipalSolver(bd, ut, empleado)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    ''' <summary>The employee's permission for the option (see Principal.PermisoOpcion).</summary>
    Private Function GestionPermisos(ByVal opcion As Object) As Boolean
        Return Principal.PermisoOpcion(Me, opcion)
    End Function

End Class
