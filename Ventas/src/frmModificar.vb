<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmModificar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private and declared without an initializer, so it holds Nothing until code in this class
    ''' assigns it, and no code outside the class can set it directly.
    ''' </summary>
    Private cadRutaListadoVehiculo As String

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses bind to the field rather than to one control
    ''' instance. Assigning a new control to one of these fields moves its handlers to that
    ''' control, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    ''' <summary>
    ''' Friend access exposes each of these controls to every type in the same assembly, not only to
    ''' this form, so outside code can read a control's state or swap the control itself.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdFormaPago As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents cmdFecha As System.Windows.Forms.Button
    Friend WithEvents cmdCliente As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents frSeleccioneFecha As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mcFecha As System.Windows.Forms.MonthCalendar
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frPagos As System.Windows.Forms.Panel
    Friend WithEvents frEliminarPago As System.Windows.Forms.Panel
    Friend WithEvents frEliminacionFactura As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblInfoSaldo As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' The fields from borrar to num_Abono are typed as column classes, so each column can be
    ''' reached through its own field as well as through this grid's Columns collection.
    ''' </summary>
    Friend WithEvents gridPagos As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotalSaldo As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblNumFacturaCobro As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can touch the
    ''' form's controls without Invoke, but a slow handler delays the form's painting and input.
    ''' </summary>
    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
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
    Friend WithEvents ModificarFPago As DataGridViewImageColumn
    Friend WithEvents codFPagoGrid As DataGridViewTextBoxColumn
    Friend WithEvents Observacion As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents num_pago As DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As DataGridViewTextBoxColumn
    ''' <summary>
    ''' These controls are declared like the earlier ones, so any Handles clause on them is bound to
    ''' the field in the same way.
    ''' </summary>
    Friend WithEvents cmdObservaciones As Button
    Friend WithEvents frObservaciones As Panel
    Friend WithEvents txtObsVenta As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cmdCancelarObs As Button
    Friend WithEvents cmdGuardarObs As Button

    ''' <summary>
    ''' These flags start as False, because the declarations give no initial value.
    ''' </summary>
    Private mblnMail As Boolean
    ''' <summary>
    ''' These are instance fields, so each open copy of this form keeps its own flags, and setting
    ''' one on a copy leaves every other copy unchanged.
    ''' </summary>
    Private mblnCargando As Boolean
    Private mblnModificado As Boolean

    ''' <summary>
    ''' The connection and utility helpers start as Nothing. The sale number starts at zero and
    ''' the strings start as Nothing, so each must be assigned before any code relies on it.
    ''' </summary>
    Private cn As ConexionBD.ConexionBD
    Private util As Utilidades.Utilidades1
    ''' <summary>
    ''' As a String, this value can be Nothing as well as empty, and String.IsNullOrEmpty covers
    ''' both cases in one check.
    ''' </summary>
    Private ncliente As String
    ''' <summary>
    ''' Long is a signed 64-bit integer, so it can hold numbers up to 9,223,372,036,854,775,807, and
    ''' by default VB throws OverflowException rather than wrapping when a sum goes past that.
    ''' </summary>
    Private nVenta As Long
    ''' <summary>
    ''' Like ncliente, this holds Nothing until assigned, and comparing Nothing with "" using the VB
    ''' = operator gives True.
    ''' </summary>
    Private serieVenta As String

End Class
