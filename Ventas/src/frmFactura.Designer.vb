Partial Class frmFactura
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frDatosFactCliente As System.Windows.Forms.Panel
    Friend WithEvents cmdDatosEnvio As System.Windows.Forms.Button
    Friend WithEvents cmdDatosFact As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoPresupuesto As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtBuscaCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents lblInfoLista As System.Windows.Forms.Label
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblValREquiv As System.Windows.Forms.Label
    Friend WithEvents lblREquiv As System.Windows.Forms.Label
    Friend WithEvents txtREquiv As System.Windows.Forms.TextBox
    Friend WithEvents lblValIRPF As System.Windows.Forms.Label
    Friend WithEvents lblirpf As System.Windows.Forms.Label
    Friend WithEvents txtIrpf As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoMoneda As System.Windows.Forms.Label
    Friend WithEvents gridImpuesto As System.Windows.Forms.DataGridView
    Friend WithEvents gridDetalles As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdEnviarEmail As System.Windows.Forms.Button
    Friend WithEvents frImpuestos As System.Windows.Forms.Panel
    Friend WithEvents cmdPasarAFactura As System.Windows.Forms.Button
    Friend WithEvents frSelProducto As System.Windows.Forms.Panel
    Friend WithEvents cmdRegresar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoProd As System.Windows.Forms.Button
    Friend WithEvents txtBuscaProducto As System.Windows.Forms.TextBox
    Friend WithEvents lblEscribaProd As System.Windows.Forms.Label
    Friend WithEvents cmdLibre As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents lbClientes As System.Windows.Forms.ListBox
    Friend WithEvents frDatosEntregaCliente As System.Windows.Forms.Panel
    Friend WithEvents lblSelProd As System.Windows.Forms.Label
    Friend WithEvents lblListaProd As System.Windows.Forms.Label

End Class
