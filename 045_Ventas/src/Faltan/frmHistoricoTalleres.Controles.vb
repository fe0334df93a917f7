' Controls that frmHistoricoTalleres's code uses (or whose events it handles) and no file declared.

Partial Class frmHistoricoTalleres

    Friend WithEvents btnEliminar As System.Windows.Forms.Button

End Class
