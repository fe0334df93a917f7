'el mismo menu de gastos para la edicion Solver
Public Class frmPrincipalSolver
    Inherits frmPrincipal

    Private Shared _instanceSolver As frmPrincipalSolver

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _permisos As PermisosEmpleado.PermisosEmpleado)
        MyBase.New(_bd, _ut, _permisos)
        AddHandler Me.FormClosed, Sub() _instanceSolver = Nothing
    End Sub

    Public Shared Shadows ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _permisos As PermisosEmpleado.PermisosEmpleado) As frmPrincipalSolver
        Get
            If _instanceSolver Is Nothing Then
                _instanceSolver = New frmPrincipalSolver(_bd, _ut, _permisos)
            Else
                _instanceSolver.Activate()
            End If
            Return _instanceSolver
        End Get
    End Property

End Class
