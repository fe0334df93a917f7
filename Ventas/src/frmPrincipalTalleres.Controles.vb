' Controls that frmPrincipalTalleres's code uses (or whose events it handles) and no file declared.

Partial Class frmPrincipalTalleres

    ''' <summary>
    ''' Each field is declared WithEvents so the Handles clauses in the other partial files can
    ''' attach their Click handlers. Renaming or removing a field breaks that handler's Handles
    ''' clause at compile time.
    ''' </summary>
    Friend WithEvents cmdAbono As System.Windows.Forms.Button
    Friend WithEvents CmdAnalisisVentas As System.Windows.Forms.Button
    Friend WithEvents CmdAnularFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdAvisosTaller As System.Windows.Forms.Button
    Friend WithEvents cmdBuscarVentas As System.Windows.Forms.Button
    Friend WithEvents cmdCajaEntrada As System.Windows.Forms.Button
    Friend WithEvents cmdCajaRegistradora As System.Windows.Forms.Button
    ''' <summary>
    ''' Its handler opens a modal sale search and opens frmAbono only after that dialog closes with
    ''' the matching result.
    ''' </summary>
    Friend WithEvents CmdEmitirAbonoMerc As System.Windows.Forms.Button
    Friend WithEvents CmdHistOrdenTrab As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoRemesasSalida As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoTalleres As System.Windows.Forms.Button
    Friend WithEvents CmdHistPresupuestosTaller As System.Windows.Forms.Button
    Friend WithEvents CmdHistRecogidas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaOT As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRecogida As System.Windows.Forms.Button
    ''' <summary>
    ''' Its handler may show up to two modal electronic-invoice dialogs before the restriction check
    ''' and customer entry.
    ''' </summary>
    Friend WithEvents cmdNuevaVenta As System.Windows.Forms.Button
    Friend WithEvents cmdOrdenTrabajo As System.Windows.Forms.Button
    Friend WithEvents cmdPagoFactura As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimir As System.Windows.Forms.Button
    Friend WithEvents CmdReimprimirFactOrden As System.Windows.Forms.Button
    Friend WithEvents CmdReimprimirFactRecogida1 As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimirFactura As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimirFactVenta As System.Windows.Forms.Button
    Friend WithEvents CmdReimprimirFactVentaGA As System.Windows.Forms.Button
    Friend WithEvents CmdReimprimirFactVentaGR As System.Windows.Forms.Button
    Friend WithEvents CmdReimprimirFactVentaTIENDA As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimirTallerCliente As System.Windows.Forms.Button
    Friend WithEvents cmdRemesaSalida As System.Windows.Forms.Button
    ''' <summary>
    ''' Its handler opens the returns history with no permission check.
    ''' </summary>
    Friend WithEvents CmdVerAbonosMerc As System.Windows.Forms.Button
    Friend WithEvents CmdVerRemesa As System.Windows.Forms.Button
    ''' <summary>
    ''' Its handler runs no permission check and sets the visibility of frCobroAlbaranes and
    ''' frRemesasAlbaranes together.
    ''' </summary>
    Friend WithEvents Ver As System.Windows.Forms.Button

End Class
