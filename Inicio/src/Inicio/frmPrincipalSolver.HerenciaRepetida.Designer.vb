Namespace Inicio
Partial Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

End Class
End Namespace
