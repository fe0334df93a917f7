' Declares the fields of a Windows Forms form class and the state they hold. The form's controls
' are Friend WithEvents fields. A Shared field stores one frmHistorico for the whole class.
' Private fields hold a DataTable, a BindingSource, a Point, selected row and column indexes,
' document data, four Double totals and Boolean flags. No methods appear, so these fields set no
' order of calls; they only give storage that the class's members and event handlers share. The
' Charting import is what lets the two Chart fields name that type without qualification.
Imports Utilidades
Imports System.Windows.Forms.DataVisualization.Charting


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level makes these fields Private. Each starts as Nothing for references and
    ''' strings, and False for Booleans, until some member assigns it.
    ''' </summary>
    Dim conexion As ConexionBD.ConexionBD
    Dim util As Utilidades1
    Dim bCargando As Boolean
    Dim sFiltro As String
    Dim bSoloLectura As Boolean

    ''' <summary>
    ''' Shared gives one slot for the whole class rather than one per form, so every frmHistorico
    ''' object reads and writes the same reference. It keeps whatever was stored until it is
    ''' reassigned.
    ''' </summary>
    Shared instancia As frmHistorico

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to a control's events with Handles clauses. If
    ''' another control is assigned to one of these fields, the handlers move to the new object and
    ''' leave the old one. Friend access lets other classes in the same assembly reach each control
    ''' directly.
    ''' </summary>
    Friend WithEvents Panel3 As Panel
    Friend WithEvents frDatos As Panel
    Friend WithEvents cmdModificar As Button
    Friend WithEvents lblCliente As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdAceptarFecha As Button
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents txtBuscaCliente As TextBox
    Friend WithEvents frAcciones As GroupBox
    Friend WithEvents cmdEnviar As Button
    Friend WithEvents cmdImprimir As Button
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents lblImporte As Label
    Friend WithEvents lblFecha As Label
    Friend WithEvents lblNumero As Label
    Friend WithEvents lblSubTitulo As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdConvertir As Button
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents lblInfoUltimas As Label
    Friend WithEvents frFiltros As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents txtNumFactura As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdAbreFiltros As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents frFechas As Panel
    Friend WithEvents cmdXFechas As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents lblNumFilas As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtTotalPagado As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtTotalParcial As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cbFormasPago As ComboBox
    Friend WithEvents cmdPagados As Button
    Friend WithEvents cmdPendientes As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents txtTotalPendiente As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtTotalDevuelto As TextBox
    Friend WithEvents cmdDevueltos As Button
    Friend WithEvents cmdParciales As Button
    Friend WithEvents cmdSinFechas As Button
    Friend WithEvents cmdBuscarNumero As Button
    Friend WithEvents cmdMovimientos As Button
    Friend WithEvents frPagos As Panel
    Friend WithEvents frEliminarPago As Panel
    Friend WithEvents frEliminacionFactura As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents lblInfo As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents lblInfoSaldo As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents gridPagos As DataGridView
    Friend WithEvents lblTotalSaldo As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents lblNumFacturaCobro As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Button1 As Button
    ''' <summary>
    ''' Grid columns are declared as fields of the form, so code can refer to a column by its field
    ''' name instead of by its position in a grid.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents Label23 As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents frRegistroAlbaranes As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents gridRegistroAlbaranes As DataGridView
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents btnRegresar As Button
    Friend WithEvents gridVentas As DataGridView
    ''' <summary>
    ''' Columns such as NroMovimiento, Debe, Haber and Saldo are separate field names from the
    ''' DataTable's own column names. Code that matches grid columns to data columns must use each
    ''' one's own name.
    ''' </summary>
    Friend WithEvents borrar As DataGridViewImageColumn
    Friend WithEvents Historial As DataGridViewImageColumn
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
    Friend WithEvents NomEmpleado As DataGridViewTextBoxColumn
    Friend WithEvents num_pago As DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As DataGridViewTextBoxColumn
    Friend WithEvents frTalleres As Panel
    Friend WithEvents btnEnviarTalleres As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label26 As Label
    Friend WithEvents dpDesdeTalleres As DateTimePicker
    Friend WithEvents Label27 As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents dpHastaTalleres As DateTimePicker
    Friend WithEvents cmdConvertirOTAFactura As Button
    Friend WithEvents cmdCopiar As Button
    Friend WithEvents Label28 As Label
    Friend WithEvents frLeyendaMod As Panel
    Friend WithEvents cmdImprimirGridVentas As Button
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents NumAbono As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents Forma As DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As DataGridViewTextBoxColumn
    Friend WithEvents cliente As DataGridViewTextBoxColumn
    Friend WithEvents emailCliente As DataGridViewTextBoxColumn
    Friend WithEvents total As DataGridViewTextBoxColumn
    Friend WithEvents FormaPago As DataGridViewTextBoxColumn
    Friend WithEvents Empleado As DataGridViewTextBoxColumn
    Friend WithEvents estado As DataGridViewTextBoxColumn
    Friend WithEvents FacturaTicket As DataGridViewTextBoxColumn
    Friend WithEvents reparar As DataGridViewImageColumn
    Friend WithEvents Label29 As Label
    ''' <summary>
    ''' Chart comes from System.Windows.Forms.DataVisualization.Charting through the import at the
    ''' top.
    ''' </summary>
    Friend WithEvents chartPresupuestos As Chart
    Friend WithEvents cmdGraficosFacturas As Button
    Friend WithEvents cmdVentas As Button
    Friend WithEvents frGraficos As Panel
    Friend WithEvents chartFacturas As Chart
    Friend WithEvents cmdGraficoLineas As Button
    Friend WithEvents cmdGraficoBarras As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents cmdGraficoTarta As Button

    ''' <summary>
    ''' A DataTable starts as Nothing here. Reading its Rows before a table is assigned raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim dtVentas As DataTable
    Dim frmEsperaCarga As frmEspera
    ''' <summary>
    ''' Point is a structure, so assigning it copies the X and Y values instead of sharing an
    ''' object. Its default is (0, 0).
    ''' </summary>
    Dim posicionRaton As Point
    ''' <summary>
    ''' Both indexes default to 0, which is also the index of the first row or column. A value of 0
    ''' therefore cannot show by itself whether anything has been selected yet.
    ''' </summary>
    Dim filaSeleccionada As Integer
    Dim columnaSeleccionada As Integer
    ''' <summary>
    ''' Long is 64-bit, so document numbers above Integer.MaxValue (2,147,483,647) still fit.
    ''' </summary>
    Dim numDocumento As Long
    Dim tipoDocumento As String
    Dim emailDestino As String
    ''' <summary>
    ''' Unlike the Dim fields around it, this one is Friend, so other classes in the same assembly
    ''' can read or set the selected client code on a form object. Its default is 0.
    ''' </summary>
    Friend codClienteSeleccionado As Long
    ''' <summary>
    ''' A BindingSource can wrap a DataTable so that setting its Filter or Sort changes what bound
    ''' controls show, while the table's rows stay as they are.
    ''' </summary>
    Private bsVentas As BindingSource
    ''' <summary>
    ''' As a Long, this defaults to 0 until a value is stored.
    ''' </summary>
    Private numPagoSeleccionado As Long
    Private bFiltrosAbiertos As Boolean
    ''' <summary>
    ''' The four totals are per form object and start at 0. Each keeps its last value until code
    ''' assigns it again, so a new sum must reset it first or it adds onto the old figure.
    ''' </summary>
    Private totalPagado As Double
    Private totalParcial As Double
    Private totalPendiente As Double
    Private totalDevuelto As Double
    ''' <summary>
    ''' Like the other Boolean fields, this one starts as False when the form object is created.
    ''' </summary>
    Private bGraficosVisibles As Boolean

End Class
