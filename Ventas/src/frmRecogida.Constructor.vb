''' <summary>How a vehicle pick-up is opened from the workshop menu.</summary>
Partial Public Class frmRecogida

    ' The employee taking the pick-up.
    Private EmpleadoRecogida As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' Gives every connection field and every utilities field used by the partial files the same
    ''' passed objects, so each file's own field name reaches one connection.
    ''' </summary>
    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado,
                   ByVal tipo As String, ByVal codCliente As Long, Optional ByVal filaVehiculo As Long = -1)
        InitializeComponent()
        conAuxiliar = bd : cBD = bd : conn = bd : miConexion = bd : objconexBD = bd
        cUtilidades = ut : util = ut : miUtilidades = ut : oUtiles = ut
        strTipoDeVenta = tipo
        EmpleadoRecogida = empleado
        nCodclienteActual = codCliente
    End Sub

    ''' <summary>
    ''' Builds a new form only when none exists or the last one was disposed. Otherwise it activates
    ''' the open window and returns it, ignoring the arguments of that call.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado,
                                             ByVal tipo As String, ByVal codCliente As Long, Optional ByVal filaVehiculo As Long = -1) As frmRecogida
        Get
            If frmInstance Is Nothing OrElse frmInstance.IsDisposed Then
                frmInstance = New frmRecogida(bd, ut, empleado, tipo, codCliente, filaVehiculo)
            Else
                frmInstance.Activate()
            End If
            Return frmInstance
        End Get
    End Property

End Class
