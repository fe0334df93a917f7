Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmPrincipal
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, Optional vieneDeGastos As Boolean = False) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _empleadoAcceso, vieneDeGastos)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property

    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, codSeguro As Long) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _empleadoAcceso, codSeguro)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property


    'Es necesario para el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
