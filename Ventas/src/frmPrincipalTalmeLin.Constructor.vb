''' <summary>How the TalmeLin sales menu is opened (041's menu calls Instance).</summary>
Partial Public Class frmPrincipalTalmeLin

    ''' <summary>
    ''' Besides storing the connection and utilities, this replaces Principal.EmpleadoActual for any
    ''' code that reads it.
    ''' </summary>
    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        objConexion = bd
        objUtilidades = ut
        Principal.EmpleadoActual = empleado
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado) As frmPrincipalTalmeLin
        Get
            ' One form is kept. It is rebuilt only when there is none or it was disposed;
            ' otherwise the open one is activated and the new arguments are ignored.
            If customerForm Is Nothing OrElse customerForm.IsDisposed Then
                customerForm = New frmPrincipalTalmeLin(bd, ut, empleado)
            Else
                customerForm.Activate()
            End If
            Return customerForm
        End Get
    End Property

End Class
