' Controls that frmHistoricoDistribucion's code uses (or whose events it handles) and no file declared.

Partial Class frmHistoricoDistribucion

    Friend WithEvents cbTipoInforme As System.Windows.Forms.ComboBox

End Class
