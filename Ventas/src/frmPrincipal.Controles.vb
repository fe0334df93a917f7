' Controls that frmPrincipal's code uses (or whose events it handles) and no file declared.

Partial Class frmPrincipal

    ''' <summary>
    ''' Buttons declared WithEvents, so any Handles clause in frmPrincipal that names them binds to
    ''' their events; assigning a different Button to one of these fields moves those handlers onto
    ''' it.
    ''' </summary>
    Friend WithEvents cmdAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdAbonosRecibidos As System.Windows.Forms.Button
    Friend WithEvents cmdHistorico As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoDevoluciones As System.Windows.Forms.Button
    Friend WithEvents cmdMovimientosCaja As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimir As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimirAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimirBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimirFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdTarifas As System.Windows.Forms.Button

End Class
