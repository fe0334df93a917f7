' Controls that frmNuevaRemesa's code uses (or whose events it handles) and no file declared.

Partial Class frmNuevaRemesa

    Friend WithEvents btnAceptarRecibo As System.Windows.Forms.Button
    Friend WithEvents btnCancelarRecibo As System.Windows.Forms.Button
    Friend WithEvents btnNoEliminarAbono As System.Windows.Forms.Button
    Friend WithEvents btnSiEliminarAbono As System.Windows.Forms.Button
    Friend WithEvents btnVolverPagos As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

End Class
