' Declares the controls and private state of a Windows Forms form whose class is split across
' partial files, with no logic of its own. The DesignerGenerated attribute marks the class as one
' the Windows Forms designer manages. The Friend WithEvents controls can be reached from anywhere
' in the assembly and can be wired to handlers through Handles clauses. The Private fields hold
' customer, sale and payment amount state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCobrar
    Inherits System.Windows.Forms.Form

    Private _saleNumber As Long
    Private _customerName As String
    Private _isCreditSale As Boolean
    ''' <summary>
    ''' Reference-type fields like this one start as Nothing until assigned, so reading their
    ''' members before an assignment throws a NullReferenceException.
    ''' </summary>
    Private _cliente As CajaHelpers.AppState.CustomerRecord
    Private _saleDate As DateTime
    Private _empleado As CajaHelpers.AppState.CajaInfo

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handler can update
    ''' controls directly without marshalling.
    ''' </summary>
    Friend WithEvents tmrParpadeoTerminarVenta As System.Windows.Forms.Timer
    Friend WithEvents panelTipoFactura As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons that share a parent container and have AutoCheck on uncheck each other, so at
    ''' most one in a group stays checked.
    ''' </summary>
    Friend WithEvents chkImprimirTicket As System.Windows.Forms.RadioButton
    Friend WithEvents chkFactura As System.Windows.Forms.RadioButton
    Friend WithEvents optA5 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A CheckBox toggles on its own, unlike the RadioButtons around it.
    ''' </summary>
    Friend WithEvents chkTicketClienteGenerico As System.Windows.Forms.CheckBox
    Friend WithEvents frBoletaFactura As System.Windows.Forms.GroupBox
    Friend WithEvents optFactura As System.Windows.Forms.RadioButton
    Friend WithEvents optBoleta As System.Windows.Forms.RadioButton
    Friend WithEvents frPago As System.Windows.Forms.Panel
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtObsAlbaran As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblFormaPagoAux As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents frValeDesc As System.Windows.Forms.Panel
    Friend WithEvents txtVale As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoNumVale As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdEntregaTarjetaRegalo As System.Windows.Forms.Button
    Friend WithEvents cmdEntregaValeDescuento As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents chkEnviarEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkImprimirFactura As System.Windows.Forms.CheckBox
    Friend WithEvents lblSaldo As System.Windows.Forms.Label

    ''' <summary>
    ''' Boolean fields start as False, so every flag from here on is off until code sets it.
    ''' </summary>
    Private _cargando As Boolean
    Private _isCardPaymentPending As Boolean
    Friend WithEvents objFPago As PanelTactil.ObjetoPanel
    Private _paymentAmountTextBox As System.Windows.Forms.TextBox
    Private _isPaymentConfirmed As Boolean
    Private _isChangeRequired As Boolean
    Private _isTicketPending As Boolean
    Private _isDiscountApplied As Boolean
    ''' <summary>
    ''' Double fields start at 0.0, and String fields such as _paymentMethodName start as Nothing
    ''' rather than an empty string.
    ''' </summary>
    Private _totalAmount As Double
    Private _paymentMethodName As String
    ''' <summary>
    ''' Counts use the 64-bit Long type, while the matching money totals use Double.
    ''' </summary>
    Private _numTarjetasRegalo As Long
    Private _importeTarjetasRegalo As Double
    Private _numValesDescuento As Long
    Private _subtotalAmount As Double
    Private _importeValesDescuento As Double
    Private _customerTaxId As String
    Private _ticketFooter As String
    Private _voucherCode As String
    Private _isDeliveryConfirmed As Boolean
    Private _receiptNumber As Long
    Private _paymentReference As String
    Private _entregaCobrada As Double
    Private _totalCobrado As Double
    Private _devolucion As Double
    Private _giftCardAmount As Double
End Class
