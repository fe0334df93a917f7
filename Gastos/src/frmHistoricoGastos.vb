' Declares the field half of a Windows Forms form: each on-screen control as a Friend WithEvents
' field, plus a small set of private state fields. The DesignerGenerated attribute marks the class
' as managed by the Windows Forms designer, which reads and rewrites these control fields. Because
' every control field is WithEvents, a method anywhere in the partial class can attach to its
' events with a Handles clause, and that binding follows whatever instance is assigned to the
' field. The Imports bring the OleDb and SqlClient data providers and the ConexionBD, Utilidades,
' Redimensionar and PanelTactil names into scope. Their types can then be written without full
' qualification.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports PanelTactil

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHistoricoGastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A single As clause types every name before it, so codGasto and codProveedorSel are both
    ''' String and start as Nothing.
    ''' </summary>
    Private codGasto, codProveedorSel As String
    ''' <summary>
    ''' Both fields are Boolean through the shared As clause and start as False until code sets
    ''' them.
    ''' </summary>
    Private bEdicion, movimientoBool As Boolean
    Private codMovimiento As String
    ''' <summary>
    ''' At class level Dim declares a Private field, so util has the same access as the Private
    ''' fields around it and stays Nothing until assigned.
    ''' </summary>
    Dim util As Utilidades1
    Private miColorear As Colorear
    ''' <summary>
    ''' Shared makes this a single slot for the type instead of one per form instance. A form stored
    ''' here stays reachable, and every instance reads and writes the same slot.
    ''' </summary>
    Private Shared miFormulario As frmHistoricoGastos

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend exposes each control to any code in the same assembly. With WithEvents, assigning a
    ''' new control to the field moves Handles bindings off the old control and onto the new one.
    ''' </summary>
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents frEliminarGasto As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents txtProveedor As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtNumero As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents txtImporte As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtConcepto As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cmdHistorial As Button
    Friend WithEvents gridGastos As DataGridView
    Friend WithEvents txtTotalNeto As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtTotalImpuesto As TextBox
    Friend WithEvents lbl2 As Label
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtTotalPendiente As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents frCambioEstado As Panel
    Friend WithEvents frFPago As Panel
    ''' <summary>
    ''' PanelTactil.PanelTactil names the type called PanelTactil inside the imported PanelTactil
    ''' namespace, so the qualification points at the class and not at the namespace.
    ''' </summary>
    Friend WithEvents PanelFPago As PanelTactil.PanelTactil
    Friend WithEvents Label15 As Label
    Friend WithEvents lblNomFPago As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents cmdCancelarPago As Button
    Friend WithEvents cmdGuardarPago As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents lblPendientePago As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents Label18 As Label
    Friend WithEvents txtPago As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents lblconcepto As Label
    Friend WithEvents lblProveedor As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents lblImporte As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents frHistoricoPagos As Panel
    Friend WithEvents frPago As Panel
    Friend WithEvents Label26 As Label
    Friend WithEvents gridHistPagos As DataGridView
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents frDatos As Panel
    Friend WithEvents frAcciones As GroupBox
    Friend WithEvents cmdVerFactura As Button
    Friend WithEvents cmdPagarGasto As Button
    Friend WithEvents cmdEliminarGasto As Button
    Friend WithEvents cmdVerMovimientos As Button
    Friend WithEvents cmdConvertir As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lblNomProveedor As Label
    Friend WithEvents lblImporteGasto As Label
    Friend WithEvents lblFecha As Label
    Friend WithEvents lblNumero As Label
    Friend WithEvents lblSubTitulo As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents frMovimientos As Panel
    Friend WithEvents frEliminarPago As Panel
    Friend WithEvents frEliminacionFactura As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents Label27 As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents lblInfo As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label29 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents gridPagos As DataGridView
    Friend WithEvents Label31 As Label
    ''' <summary>
    ''' An image column shows a picture in each cell instead of text. The text columns after it hold
    ''' string-formatted cell values.
    ''' </summary>
    Friend WithEvents borrar As DataGridViewImageColumn
    Friend WithEvents NroMovimiento As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents totalFactura As DataGridViewTextBoxColumn
    Friend WithEvents Pago As DataGridViewTextBoxColumn
    Friend WithEvents Deuda As DataGridViewTextBoxColumn
    Friend WithEvents Forma_Pago As DataGridViewTextBoxColumn
    Friend WithEvents Observacion As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents num_pago As DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As DataGridViewTextBoxColumn
    Friend WithEvents cmdPagoGasto As Button
    Friend WithEvents lblHasta As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents lblDesde As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents cmdModificar As Button
    Friend WithEvents picCambiaImporte As PictureBox
    Friend WithEvents picCambiaConcepto As PictureBox
    Friend WithEvents txtImporteMod As TextBox
    Friend WithEvents txtConceptoMod As TextBox
    Friend WithEvents cbProveedoresMod As ComboBox
    Friend WithEvents picCambiaProveedor As PictureBox
    Friend WithEvents frInfoModificacion As Panel
    Friend WithEvents Label35 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label36 As Label
    ''' <summary>
    ''' This is a second image column, declared apart from the borrar column above. Each column
    ''' object can belong to only one DataGridView at a time.
    ''' </summary>
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents FechaPago As DataGridViewTextBoxColumn
    Friend WithEvents FormaPago As DataGridViewTextBoxColumn
    Friend WithEvents ImportePago As DataGridViewTextBoxColumn
    Friend WithEvents numPago As DataGridViewTextBoxColumn
    Friend WithEvents codEmpleado As DataGridViewTextBoxColumn
    Friend WithEvents Empleado As DataGridViewTextBoxColumn
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents chkPrevisto As CheckBox
    Friend WithEvents chkPedido As CheckBox
    Friend WithEvents chkPendiente As CheckBox
    Friend WithEvents chkPagados As CheckBox
    Friend WithEvents picCambiarFecha As PictureBox
    Friend WithEvents dtpFechaGasto As DateTimePicker
    Friend WithEvents Label38 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents dtpFechaPago As DateTimePicker
    Friend WithEvents Label37 As Label
    Friend WithEvents btnImprimirGastos As Button
    Friend WithEvents btnVerFotoGasto As Button
    Friend WithEvents btnModImg As Button
    Friend WithEvents gridImpuesto As DataGridView
    Friend WithEvents numgasto_det As DataGridViewTextBoxColumn
    Friend WithEvents NumDoc As DataGridViewTextBoxColumn
    Friend WithEvents Concepto_det As DataGridViewTextBoxColumn
    Friend WithEvents Fecha_det As DataGridViewTextBoxColumn
    Friend WithEvents baseImp As DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents indice_det As DataGridViewTextBoxColumn
    Friend WithEvents numGasto As DataGridViewTextBoxColumn
    Friend WithEvents Numero As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents nomProveedor As DataGridViewTextBoxColumn
    Friend WithEvents codProveedor As DataGridViewTextBoxColumn
    Friend WithEvents Concepto As DataGridViewTextBoxColumn
    Friend WithEvents estado As DataGridViewTextBoxColumn
    Friend WithEvents nomFPago As DataGridViewTextBoxColumn
    Friend WithEvents FechaEstimadaPago As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents Neto As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents RecargoEquiv As DataGridViewTextBoxColumn
    Friend WithEvents importe As DataGridViewTextBoxColumn
    Friend WithEvents Pagado As DataGridViewTextBoxColumn
    Friend WithEvents nomArchivo As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A check-box column shows each cell value as a tick box, so the cell holds a Boolean-like
    ''' value rather than text.
    ''' </summary>
    Friend WithEvents prevision As DataGridViewCheckBoxColumn
    Friend WithEvents GastoLaboral As DataGridViewTextBoxColumn
    Friend WithEvents NomTipoGasto As DataGridViewTextBoxColumn
    Friend WithEvents ObsGasto As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Starts as False; bNombreColSort and iTipoColSort hold sort settings between events because
    ''' locals would be lost when a handler returns.
    ''' </summary>
    Private bNombreColSort As Boolean
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private iTipoColSort As Integer

    ''' <summary>
    ''' Like the other Dim fields below, this is Private at class level and Nothing until code
    ''' creates or assigns a connection object.
    ''' </summary>
    Dim con As ConexionBD.ConexionBD
    Dim cs As CriteriosBusqueda
    ''' <summary>
    ''' Defaults to 0, the index of the first grid column, until code assigns a different index.
    ''' </summary>
    Dim colSort As Integer
    ''' <summary>
    ''' The array reference is Nothing until assigned, so indexing it before then raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim aColoresN As Color()
    ''' <summary>
    ''' The fully qualified type name resolves to the ObjetoPanel type inside the PanelTactil
    ''' namespace. WithEvents lets its events be wired by Handles just like the controls above.
    ''' </summary>
    Friend WithEvents objpanel_FPago As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Long is a 64-bit integer, so this field holds whole numbers only. Converting a fractional
    ''' value into it rounds to the nearest integer with ties to even: 12.5 becomes 12 and 13.5
    ''' becomes 14.
    ''' </summary>
    Dim importe_gasto As Long
    ''' <summary>
    ''' Starts as False, so no change is recorded until code sets it.
    ''' </summary>
    Dim bDatosChange As Boolean
    ''' <summary>
    ''' One As clause types all six names as String, and each is Nothing until assigned.
    ''' </summary>
    Dim DESDE, HASTA, TODO, SOLOVENCIDOS, SOLOPENDIENTES, cNomGasto As String

End Class
