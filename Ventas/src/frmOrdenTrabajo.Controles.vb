' Controls that frmOrdenTrabajo's code uses (or whose events it handles) and no file declared.

Partial Class frmOrdenTrabajo

    Friend WithEvents btEspera As System.Windows.Forms.Button
    Friend WithEvents cmdMover As System.Windows.Forms.Button

End Class
