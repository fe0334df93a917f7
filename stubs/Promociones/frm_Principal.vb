' Stand-in for the main window of the maker's promotions module (namespace Promociones), a module of the
' larger program that is not in this repository: the TalmeLin menu opens it with the database, the
' utilities and the employee. The window opens empty with a close button; it manages no promotion.

Public Class frm_Principal
    Inherits Form

    Private Shared _instancia As frm_Principal

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado) As frm_Principal
        Get
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then _instancia = New frm_Principal()
            Return _instancia
        End Get
    End Property

    Public Sub New()
        Text = "Promociones"
        Name = "frm_Principal"
        ClientSize = New Size(400, 120)
        StartPosition = FormStartPosition.CenterScreen
        Dim cerrar As New Button With {.Name = "cmdSalir", .Text = "Cerrar", .Location = New Point(12, 80), .DialogResult = DialogResult.Cancel}
        AddHandler cerrar.Click, Sub() Close()
        Controls.Add(cerrar)
        CancelButton = cerrar
    End Sub
End Class
