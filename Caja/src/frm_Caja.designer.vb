Partial Class frm_Caja
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrecioInfo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpuestoInfo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdVerFichaCliente As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panelSecciones As PanelTactil.PanelTactil
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tmrParpadeoTerminarVenta As System.Windows.Forms.Timer
    Friend WithEvents fr_UltimaVenta As Panel
    Friend WithEvents txtCambio As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txtEntrega As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents fr_SeparacionH5 As Panel
    Friend WithEvents frDescuento As Panel
    Friend WithEvents Label30 As Label
    Friend WithEvents lblDescuento As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents frRecargo As Panel
    Friend WithEvents lblRecargo As Label
    Friend WithEvents lblValRecargo As Label
    Friend WithEvents txtRecargo As TextBox
    Friend WithEvents lblirpf As Label
    Friend WithEvents frProductoLibre As Panel
    Friend WithEvents txtPrecioUnitarioProdLibre As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents txtCantidadProdLibre As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtDescripcionProdLibre As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label32 As Label
    Friend WithEvents txtImpuestoProdLibre As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents cmdAceptarProductoLibre As Button
    Friend WithEvents txtTotalProdLibre As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents cmdFiltroProveedor As Button
    Friend WithEvents cmdFiltroSecciones As Button
    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents frIrCobroFacturas As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
