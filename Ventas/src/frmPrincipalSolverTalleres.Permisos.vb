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

    ''' <summary>
    ''' Whether the delivery notes' screens (merging, returns and remittances of delivery notes) are
    ''' on: the menu holds their buttons and no setting of the program turns them off.
    ''' </summary>
    Private Function AlbaranesActivos() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The employee's rights to see each area of the menu: an area shows unless the employee's
    ''' restrictions hold it (module Ventas, this menu, the area's name), as the buttons are checked,
    ''' but without the denial notice.
    ''' </summary>
    Private NotInheritable Class Usuario1
        Private Shared Function Ve(ByVal area As String) As Boolean
            Dim empleado As PermisosEmpleado.PermisosEmpleado = Principal.EmpleadoActual
            Return empleado Is Nothing OrElse empleado.ListaRestricciones Is Nothing OrElse
                Not empleado.ListaRestricciones.Contains(New PermisosEmpleado.Permisos("Ventas", "frmPrincipalSolverTalleres", area))
        End Function
        Public Shared ReadOnly Property VerFacturas_Ver As Boolean
            Get
                Return Ve("VerFacturas")
            End Get
        End Property
        Public Shared ReadOnly Property CobrosFacturas_Ver As Boolean
            Get
                Return Ve("CobrosFacturas")
            End Get
        End Property
        Public Shared ReadOnly Property Devoluciones_Ver As Boolean
            Get
                Return Ve("Devoluciones")
            End Get
        End Property
        Public Shared ReadOnly Property Remesas_Ver As Boolean
            Get
                Return Ve("Remesas")
            End Get
        End Property
        Public Shared ReadOnly Property Albaranes_Ver As Boolean
            Get
                Return Ve("Albaranes")
            End Get
        End Property
        Public Shared ReadOnly Property DevolucionesAlbaranes_Ver As Boolean
            Get
                Return Ve("DevolucionesAlbaranes")
            End Get
        End Property
        Public Shared ReadOnly Property RemesasAlbaranes_Ver As Boolean
            Get
                Return Ve("RemesasAlbaranes")
            End Get
        End Property
    End Class

End Class
