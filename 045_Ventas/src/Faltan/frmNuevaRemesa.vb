''' <summary>How a new remittance is opened from the sales menus: tipo names the invoices it collects.</summary>
Partial Public Class frmNuevaRemesa

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado, ByVal tipo As String)
        InitializeComponent()
        conexion = bd : _BD = bd
        util = ut : _Utilidades = ut
        FacturasNombreTabla = tipo
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado, ByVal tipo As String) As frmNuevaRemesa
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmNuevaRemesa(bd, ut, empleado, tipo)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

End Class
