''' <summary>
''' How the shop's sales menu is opened (041's menu calls Instance with the connection, the utilities
''' and the employee) and the permission check its buttons make.
''' </summary>
Partial Public Class frmPrincipal

    ' Space left around each option panel placed over Panel6.
    Private tamañoBorde As Integer = 3

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        ' The menu's pieces read the connection and the utilities under these names.
        miconexion = bd : conn = bd : conBD = bd
        miUtilidades = ut : utl = ut : util = ut
        Principal.EmpleadoActual = empleado
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado) As frmPrincipal
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmPrincipal(bd, ut, empleado)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>The employee's permission for the option (see Principal.PermisoOpcion).</summary>
    Private Function tieneAcceso(ByVal boton As Object) As Boolean
        Return Principal.PermisoOpcion(Me, boton)
    End Function

    Private Function ComprobarPermisoBoton(ByVal boton As String) As Boolean
        Return tieneAcceso(boton)
    End Function

End Class
