''' <summary>How the returns history is opened from the sales menus.</summary>
Partial Public Class frmHistoricoDevoluciones

    ''' <summary>
    ''' Shared by every caller, so Instance returns the same form until that form is disposed.
    ''' </summary>
    Private Shared _instancia As frmHistoricoDevoluciones
    Private conexion As ConexionBD.ConexionBD
    Private utilidades As Utilidades.Utilidades1
    Private tipoVenta As String

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado, ByVal tipo As String)
        InitializeComponent()
        conexion = bd
        utilidades = ut
        tipoVenta = tipo
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado, ByVal tipo As String) As frmHistoricoDevoluciones
        Get
            ' A new form is built only when none exists or the last one was disposed; otherwise
            ' the open one is reused and this call's arguments are not applied to it.
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then
                _instancia = New frmHistoricoDevoluciones(bd, ut, empleado, tipo)
            Else
                ' Brings the open form to the front instead of opening a second copy.
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

End Class
