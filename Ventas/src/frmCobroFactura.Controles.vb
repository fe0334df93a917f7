' Controls that frmCobroFactura's code uses (or whose events it handles) and no file declared.

Partial Class frmCobroFactura

    Friend WithEvents cmdAceptarPago2 As System.Windows.Forms.Button

End Class
