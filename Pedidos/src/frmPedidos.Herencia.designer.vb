Partial Class frmPedidos
    Inherits System.Windows.Forms.Form

End Class
