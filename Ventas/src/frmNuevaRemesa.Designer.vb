<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmNuevaRemesa
    Inherits System.Windows.Forms.Form

    Private conexion As ConexionBD.ConexionBD
    Private util As Utilidades.Utilidades1
    Private cadena As String
    Private Shared instancia As frmNuevaRemesa
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel3 As Panel
    Friend WithEvents frDatos As Panel
    Friend WithEvents frPagos As Panel
    Friend WithEvents cmdGuardar As Button
    Friend WithEvents gridRecibos As DataGridView
    Friend WithEvents Label12 As Label
    Friend WithEvents gridVentas As DataGridView
    Friend WithEvents Label13 As Label
    Friend WithEvents lblTotal As TextBox
    Friend WithEvents cmdPendientes As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtNomRemesa As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents frBancos As Panel
    Friend WithEvents cmdMtoBancos As PictureBox
    Friend WithEvents panelBancos As PanelTactil.PanelTactil
    Friend WithEvents Label6 As Label
    Friend WithEvents lblNomBanco As Label
    Friend WithEvents cmdAceptarFecha As Button
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents lblFecha As Label
    Friend WithEvents frGrid As Panel
    Friend WithEvents frNoFacturas As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents frImporteRecibo As Panel
    Friend WithEvents lblPendiente As Label
    Friend WithEvents cmdAceptarImporte As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents txtImporteCobrar As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents frMovimientos As Panel
    Friend WithEvents frEliminarPago As Panel
    Friend WithEvents frEliminacionFactura As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents lblInfo As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents cmdImprimir As Button
    Friend WithEvents gridPagos As DataGridView
    Friend WithEvents Label18 As Label
    Friend WithEvents lblNumFacturaCobro As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents borrar As DataGridViewImageColumn
    Friend WithEvents NroMovimiento As DataGridViewTextBoxColumn
    Friend WithEvents fechapago As DataGridViewTextBoxColumn
    Friend WithEvents Debe As DataGridViewTextBoxColumn
    Friend WithEvents Haber As DataGridViewTextBoxColumn
    Friend WithEvents Saldo As DataGridViewTextBoxColumn
    Friend WithEvents importePago As DataGridViewTextBoxColumn
    Friend WithEvents Pago As DataGridViewTextBoxColumn
    Friend WithEvents Devolucion As DataGridViewTextBoxColumn
    Friend WithEvents Deuda As DataGridViewTextBoxColumn
    Friend WithEvents PagoXDevolucion As DataGridViewTextBoxColumn
    Friend WithEvents Forma_Pago As DataGridViewTextBoxColumn
    Friend WithEvents Observacion As DataGridViewTextBoxColumn
    Friend WithEvents Empleado As DataGridViewTextBoxColumn
    Friend WithEvents num_pago As DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As DataGridViewTextBoxColumn
    Friend WithEvents lblInfoSaldo As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents lblTotalSaldo As Label
    Friend WithEvents borrarRecibo As DataGridViewImageColumn
    Friend WithEvents NomCliente As DataGridViewTextBoxColumn
    Friend WithEvents CIFCliente As DataGridViewTextBoxColumn
    Friend WithEvents codCliente As DataGridViewTextBoxColumn
    Friend WithEvents emailCliente As DataGridViewTextBoxColumn
    Friend WithEvents Cuenta As DataGridViewTextBoxColumn
    Friend WithEvents Concepto As DataGridViewTextBoxColumn
    Friend WithEvents Banco As DataGridViewTextBoxColumn
    Friend WithEvents Importe As DataGridViewTextBoxColumn
    Friend WithEvents Pendiente_Factura As DataGridViewTextBoxColumn
    Friend WithEvents NumFactura As DataGridViewTextBoxColumn
    Friend WithEvents Enviar As DataGridViewCheckBoxColumn
    Friend WithEvents enviar_Original As DataGridViewCheckBoxColumn
    Friend WithEvents Movimientos As DataGridViewImageColumn
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As DataGridViewTextBoxColumn
    Friend WithEvents cliente As DataGridViewTextBoxColumn
    Friend WithEvents CifClienteFac As DataGridViewTextBoxColumn
    Friend WithEvents envioAvisoClienteFac As DataGridViewCheckBoxColumn
    Friend WithEvents emailClienteFac As DataGridViewTextBoxColumn
    Friend WithEvents Dia_Vencimiento1 As DataGridViewTextBoxColumn
    Friend WithEvents Dia_Vencimiento2 As DataGridViewTextBoxColumn
    Friend WithEvents Dia_Vencimiento3 As DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As DataGridViewTextBoxColumn
    Friend WithEvents Importe_Pendiente As DataGridViewTextBoxColumn
    Friend WithEvents CuentaBancaria As DataGridViewTextBoxColumn
    Friend WithEvents NomBanco As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents cmdYoutube As Button
    Private idRemesa As Long
    Private idBanco As Long
    Private filaSeleccionada As DataGridViewRow
    Friend WithEvents objpanel_Bancos As PanelTactil.ObjetoPanel
End Class
