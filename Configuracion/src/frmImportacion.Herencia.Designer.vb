Partial Class frmImportacion
    Inherits System.Windows.Forms.Form

End Class
