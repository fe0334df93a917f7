' Controls that frmPrincipalSolver's code uses (or whose events it handles) and no file declared.

Partial Class frmPrincipalSolver

    Friend WithEvents frClientes As System.Windows.Forms.Panel
    Friend WithEvents frDistribucion As System.Windows.Forms.Panel

End Class
