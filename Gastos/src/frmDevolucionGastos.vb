' Declares the state and the controls of a Windows Forms form whose behaviour lives in other parts
' of this Partial class, so every part shares these same fields. Class-level Dim fields are
' private and start at their type defaults: Strings and object references are Nothing, Booleans
' are False and numbers are 0 until some code assigns them. Each control is declared Friend
' WithEvents. Assigning a control to one of these fields attaches any handlers declared with
' Handles for it, and assigning a different control moves those handlers to it. The
' DesignerGenerated attribute marks the class as designer-generated Windows Forms code.
Imports ConexionBD
Imports Utilidades



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDevolucionGastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Before it is assigned this holds Nothing rather than text, so calling a String method on it,
    ''' such as Trim or Length, throws a NullReferenceException.
    ''' </summary>
    Dim modoFPago As String
    ''' <summary>
    ''' This code is kept as text, so any arithmetic or numeric comparison needs an explicit
    ''' conversion, and that conversion throws on non-numeric content.
    ''' </summary>
    Dim codFPago As String
    ''' <summary>
    ''' Both flags start False, so any behaviour gated on them stays off until some code sets them
    ''' True.
    ''' </summary>
    Dim habilitarBusquedaFecha As Boolean
    Dim numerovencimiento_act As Boolean

#Region "VARIABLES"
    ''' <summary>
    ''' Like the other mode fields, this is Nothing until assigned, so comparing it with a literal
    ''' before then finds no match.
    ''' </summary>
    Dim modoInicio As String
    ''' <summary>
    ''' This is an object reference that stays Nothing until an instance is created, so any call
    ''' through it before that throws.
    ''' </summary>
    Dim ut As Utilidades1
    ''' <summary>
    ''' The type is nested inside Redimensionar. The field is Nothing until it is assigned.
    ''' </summary>
    Dim colorear As Redimensionar.Colorear
    ''' <summary>
    ''' Because this field is Shared, it holds one reference for the whole type rather than one per
    ''' form. A form it points to stays reachable, and it keeps pointing to a disposed form unless
    ''' something sets it back to Nothing.
    ''' </summary>
    Private Shared instance As frmDevolucionGastos
    Dim habBusquedaNum As Boolean
    ''' <summary>
    ''' This Integer starts at 0, so 0 cannot be told apart from "never set" unless code assigns
    ''' every mode explicitly.
    ''' </summary>
    Dim modoAlta As Integer
    ''' <summary>
    ''' This connection reference starts as Nothing, so database work routed through it must come
    ''' after it is assigned.
    ''' </summary>
    Dim ConexionPPAL As ConexionBD.ConexionBD
    ''' <summary>
    ''' This holds search criteria that stay Nothing until an instance is assigned.
    ''' </summary>
    Dim objBusqueda As CriteriosBusqueda
    ''' <summary>
    ''' This starts at 0, which is also the index of a grid's first row, so the default value looks
    ''' the same as a real selection of that row.
    ''' </summary>
    Dim GridIndex As Integer
    ''' <summary>
    ''' The array is declared without bounds, so it is Nothing until an array is assigned or ReDim
    ''' runs. Indexing it before then throws, and indexing past the size it was given throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim colFila() As System.Drawing.Color

    ''' <summary>
    ''' Because this field is WithEvents, events raised by this PanelTactil object can be handled
    ''' with Handles clauses. Replacing the object reroutes those handlers to the new one.
    ''' </summary>
    Friend WithEvents objpanel_FPago As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' This is a 64-bit Long, so it holds values beyond the Integer range and starts at 0.
    ''' </summary>
    Dim codpago As Long
    ''' <summary>
    ''' Code that reads this flag before any assignment sees False.
    ''' </summary>
    Dim primera_carga As Boolean


    'Variables del objeto empresa
    Dim codFactura As String
    ''' <summary>
    ''' All of these String fields begin as Nothing, as does the one declared just above, and none
    ''' of them is tied to the controls by this declaration.
    ''' </summary>
    Dim codGasto As String
    Dim nombre As String
    Dim direccion As String
    Dim localidad As String
    Dim cp As String
    Dim provincia As String
    Dim cif As String
#End Region

    ''' <summary>
    ''' This container for non-visual components is Nothing until assigned, so any disposal through
    ''' it must check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets any code in the same assembly read and replace these controls, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' An image column raises no click events of its own, so clicks on its cells arrive as cell
    ''' events on the grid that owns the column.
    ''' </summary>
    Friend WithEvents borrar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents NroMovimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalFactura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deuda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Forma_Pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Observacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A column shows up in this grid only after it is added to the grid's Columns collection, and
    ''' declaring it here does not add it.
    ''' </summary>
    Friend WithEvents gridPagos As System.Windows.Forms.DataGridView
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents frAcciones As System.Windows.Forms.GroupBox
    Friend WithEvents cmdModificar As System.Windows.Forms.Button
    Friend WithEvents cmdVerFactura As System.Windows.Forms.Button
    Friend WithEvents cmdDevolverGasto As System.Windows.Forms.Button
    Friend WithEvents cmdEliminarGasto As System.Windows.Forms.Button
    Friend WithEvents cmdVerMovimientos As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmdDevolucion As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' Three separate panels are declared for deletion, here and as frEliminarPago and
    ''' frEliminarGasto. Each has its own visibility and child controls.
    ''' </summary>
    Friend WithEvents frEliminacionFactura As System.Windows.Forms.Panel
    Friend WithEvents frEliminarPago As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents chkPrevisto As System.Windows.Forms.CheckBox
    Friend WithEvents chkPedido As System.Windows.Forms.CheckBox
    Friend WithEvents chkPendiente As System.Windows.Forms.CheckBox
    Friend WithEvents chkPagados As System.Windows.Forms.CheckBox
    Friend WithEvents lblHasta As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblNomFPago As System.Windows.Forms.Label
    Friend WithEvents btnImprimirGastos As System.Windows.Forms.Button
    Friend WithEvents frEliminarGasto As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TextBox content is always a String, so amounts typed here must be parsed before use, and
    ''' parsing fails on empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdConvertir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblNomProveedor As System.Windows.Forms.Label
    Friend WithEvents lblImporteGasto As System.Windows.Forms.Label
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblNumero As System.Windows.Forms.Label
    Friend WithEvents frCambioEstado As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents frHistoricoPagos As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' Rows in this grid are independent of the rows in gridPagos, and keeping the two consistent
    ''' is up to the code that fills them.
    ''' </summary>
    Friend WithEvents gridHistPagos As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Like borrar, this image column reports clicks only through its grid's cell events.
    ''' </summary>
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents FechaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportePago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codEmpleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frPago As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents frInfoModificacion As System.Windows.Forms.Panel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picCambiaImporte As System.Windows.Forms.PictureBox
    Friend WithEvents lblPendientePago As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' The three date pickers hold separate values. Because DateTimePicker.Value is a DateTime, it
    ''' always contains a date and cannot be empty.
    ''' </summary>
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtPago As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtImporteMod As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnVerFotoGasto As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents dtpFechaPago As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents picCambiarFecha As System.Windows.Forms.PictureBox
    Friend WithEvents dtpFechaGasto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents picCambiaProveedor As System.Windows.Forms.PictureBox
    Friend WithEvents picCambiaConcepto As System.Windows.Forms.PictureBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblconcepto As System.Windows.Forms.Label
    Friend WithEvents lblProveedor As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is chosen, so reading the selected item without checking
    ''' can yield Nothing.
    ''' </summary>
    Friend WithEvents cbProveedoresMod As System.Windows.Forms.ComboBox
    Friend WithEvents txtConceptoMod As System.Windows.Forms.TextBox
    Friend WithEvents btnModImg As System.Windows.Forms.Button
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarPago As System.Windows.Forms.Button
    Friend WithEvents cmdGuardarPago As System.Windows.Forms.Button
    Friend WithEvents frFPago As System.Windows.Forms.Panel
    ''' <summary>
    ''' This touch-panel control is declared WithEvents, so its events can also be bound with
    ''' Handles.
    ''' </summary>
    Friend WithEvents PanelFPago As PanelTactil.PanelTactil
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblSubTitulo As System.Windows.Forms.Label
    Friend WithEvents lblDesde As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' These total boxes hold display text, so using a total in a calculation means parsing it back
    ''' from the String and accounting for its formatting.
    ''' </summary>
    Friend WithEvents txtTotalPendiente As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTotalNeto As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTotalImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents frMovimientos As System.Windows.Forms.Panel
    Friend WithEvents frDatos As System.Windows.Forms.Panel
    Friend WithEvents cmdHistorial As System.Windows.Forms.Button
    ''' <summary>
    ''' Row indexes in this grid change whenever it is sorted or refilled, so a stored index such as
    ''' GridIndex only stays valid until the grid changes.
    ''' </summary>
    Friend WithEvents gridGastos As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' This tax grid is a separate control from gridGastos, and nothing in these declarations links
    ''' their rows.
    ''' </summary>
    Friend WithEvents gridImpuesto As System.Windows.Forms.DataGridView
    Friend WithEvents numgasto_det As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Concepto_det As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha_det As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents baseImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecEquivImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipoRecEquivImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indice_det As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numGasto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomProveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codProveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Concepto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents estado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomFPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaEstimadaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Neto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecargoEquiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pagado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomArchivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomTipoGasto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GastoLaboral As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A check box cell can hold Nothing or DBNull instead of a Boolean, for example in a new row,
    ''' so converting its value directly can throw.
    ''' </summary>
    Friend WithEvents prevision As DataGridViewCheckBoxColumn
    ''' <summary>
    ''' These two fields use unqualified type names, so they depend on imports resolving Button and
    ''' Label to the Windows Forms types.
    ''' </summary>
    Friend WithEvents cmdArchivo As Button
    Friend WithEvents lblNomAdjunto As Label
End Class
