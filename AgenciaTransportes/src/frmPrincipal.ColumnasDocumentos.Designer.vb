Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Ver As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Imprimir As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents EliminarDoc As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ruta As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
