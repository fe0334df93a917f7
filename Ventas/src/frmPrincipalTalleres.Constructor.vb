''' <summary>How the workshop sales menu is opened.</summary>
Partial Public Class frmPrincipalTalleres

    ' The employee working, which the menu hands to the screens it opens.
    Private EjerConta As PermisosEmpleado.PermisosEmpleado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        clspub = bd : conn = bd : conexion = bd
        clss = ut : USU = ut : util = ut
        EjerConta = empleado
        Principal.usuarioAcceso = empleado
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado) As frmPrincipalTalleres
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmPrincipalTalleres(bd, ut, empleado)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    ''' <summary>The employee's permission for the option (see Principal.PermisoOpcion).</summary>
    Private Function ControlAcceso(ByVal opcion As Object) As Boolean
        Return Principal.PermisoOpcion(Me, opcion)
    End Function

    ''' <summary>The employee's permission for the option (see Principal.PermisoOpcion).</summary>
    Private Function TienePermiso(ByVal opcion As Object) As Boolean
        Return Principal.PermisoOpcion(Me, opcion)
    End Function

End Class
