' Controls that frmPrincipalSolverTalleres's code uses (or whose events it handles) and no file declared.

Partial Class frmPrincipalSolverTalleres

    ''' <summary>
    ''' Buttons of the workshop sales menu, declared WithEvents so that the menu's click handlers
    ''' bind to them through Handles clauses; most of those handlers pass the clicked button's Name
    ''' to ButtonEnable before opening a form or showing a panel.
    ''' </summary>
    Friend WithEvents brnAlbaranes As System.Windows.Forms.Button
    Friend WithEvents brnCobroAlbaranes As System.Windows.Forms.Button
    Friend WithEvents brnFacturas As System.Windows.Forms.Button
    ''' <summary>
    ''' brnRemesasAlbaranes and brnAlbaranes are gated by AlbaranesActivos alone, so their Names
    ''' never reach ButtonEnable.
    ''' </summary>
    Friend WithEvents brnRemesasAlbaranes As System.Windows.Forms.Button
    Friend WithEvents btnBuscarAlbaran As System.Windows.Forms.Button
    Friend WithEvents btnCaja As System.Windows.Forms.Button
    Friend WithEvents btnDevolucionAlbaran As System.Windows.Forms.Button
    Friend WithEvents btnHistorialDevolucion As System.Windows.Forms.Button
    Friend WithEvents btnHistoricoRemesas As System.Windows.Forms.Button
    Friend WithEvents btnNuevaRemesa As System.Windows.Forms.Button
    Friend WithEvents btnNuevaRemesaAlbaran As System.Windows.Forms.Button
    Friend WithEvents btnReimpresionAlbaranes As System.Windows.Forms.Button
    Friend WithEvents btnReimpresionFactura As System.Windows.Forms.Button
    Friend WithEvents btnReimpresionPedidosCliente As System.Windows.Forms.Button
    Friend WithEvents btnReimpresionPresupuestos As System.Windows.Forms.Button
    Friend WithEvents btnReimpresionTickets As System.Windows.Forms.Button
    Friend WithEvents cmdDevoluciones As System.Windows.Forms.Button
    Friend WithEvents cmdJuntarAlbaranes As System.Windows.Forms.Button

End Class
