Imports Globals

Partial Public Class frmPrincipalSolver

    ''' <summary>
    ''' The buttons that the employee's restrictions hold (form STOCK and the button's name, as
    ''' TienePermiso checks them) show disabled.
    ''' </summary>
    Private Sub ComprobarPermisosSegunEmpleado()
        If AppState.Permissions Is Nothing OrElse AppState.Permissions.ListaRestricciones Is Nothing Then Return
        For Each restriccion As PermisosEmpleado.Permisos In AppState.Permissions.ListaRestricciones
            If restriccion.formulario <> "STOCK" Then Continue For
            For Each boton As Control In Controls.Find("" & restriccion.boton, True)
                boton.Enabled = False
            Next
        Next
    End Sub

End Class
