' Declares the Windows Forms controls and the private working state of frmAbono, a partial form
' class whose other parts share these fields. The Imports bring both the library namespaces and
' their like-named types into scope, so shared members of types such as ConexionBD.ConexionBD and
' Utilidades.Utilidades1 can be called without qualification. Controls are held in Friend
' WithEvents fields so that methods can bind to their events with Handles clauses. The Dim fields
' keep identifiers, flags and running totals for as long as the form instance lives.
Imports ConexionBD
Imports ConexionBD.ConexionBD
Imports Utilidades
Imports Utilidades.Utilidades1
Imports PermisosEmpleado
Imports PermisosEmpleado.PermisosEmpleado
Imports ImpresionVentas
Imports ImpresionVentas.ImprimirVentas
Imports FormasPago
Imports FormasPago.FormasPagos
Imports Aseguradoras
Imports Aseguradoras.Aseguradoras
Imports PanelTactil
Imports PanelTactil.PanelTactil
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAbono
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level makes these fields Private. Reference fields start as Nothing and numeric
    ''' fields start at zero until some part of the class assigns them.
    ''' </summary>
    Dim conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' idVenta and idAbono are 64-bit, so they can hold identifiers beyond the Integer limit of
    ''' 2,147,483,647.
    ''' </summary>
    Dim idVenta As Int64
    Dim idAbono As Int64
    Dim numFacturaOrigen As String
    Dim utilidad As Utilidades.Utilidades1
    Dim permisos As PermisosEmpleado.PermisosEmpleado
    Dim tipoVenta As String
    ''' <summary>
    ''' This is the Windows Forms designer's container for non-visual components such as the Timer.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend gives access to any code in the same assembly. WithEvents lets methods declared with
    ''' Handles attach to these controls' events, and assigning a new instance to one of these
    ''' fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents lblFecha As Label
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents txtTotalV As TextBox
    Friend WithEvents gridDetalles As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents lblInfoDevolucion As Label
    Friend WithEvents txtTotalD As TextBox
    Friend WithEvents gridDetalles_abono As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents cmdGuardar As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblEmail As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblTelefono As Label
    Friend WithEvents lbl6 As Label
    Friend WithEvents lblCif As Label
    Friend WithEvents lblNomCif As Label
    Friend WithEvents lblProvFact As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblPobFact As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblDirFact As Label
    Friend WithEvents lblNomCliente As Label
    Friend WithEvents txtNumFactura As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents frIrpfREquiv As Panel
    Friend WithEvents txtIrpf As TextBox
    Friend WithEvents txtREquiv As TextBox
    Friend WithEvents tmrResalto As Timer
    Friend WithEvents frDevolucion As Panel
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents chkEnviar As CheckBox
    Friend WithEvents chkImprimir As CheckBox
    Friend WithEvents lblFinAbono As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    ''' <summary>
    ''' A second set of columns follows from DataGridViewImageColumn1, mostly named like this set
    ''' but with an _abono suffix.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents codigoBarras As DataGridViewTextBoxColumn
    Friend WithEvents codigo_Interno As DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As DataGridViewTextBoxColumn
    Friend WithEvents cantidad As DataGridViewTextBoxColumn
    Friend WithEvents CantDevuelta As DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As DataGridViewTextBoxColumn
    Friend WithEvents descuento As DataGridViewTextBoxColumn
    Friend WithEvents bruto As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents TipoItemDetalle As DataGridViewTextBoxColumn
    Friend WithEvents indice As DataGridViewTextBoxColumn
    Friend WithEvents Label6 As Label
    Friend WithEvents frFormatoImp As GroupBox
    Friend WithEvents optTicket As RadioButton
    Friend WithEvents optFactura As RadioButton
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents codigobarras_abono As DataGridViewTextBoxColumn
    Friend WithEvents codigo_interno_abono As DataGridViewTextBoxColumn
    Friend WithEvents descripcion_abono As DataGridViewTextBoxColumn
    Friend WithEvents cantidad_abono As DataGridViewTextBoxColumn
    Friend WithEvents cantDevuelta_dev As DataGridViewTextBoxColumn
    Friend WithEvents preciounitario_abono As DataGridViewTextBoxColumn
    Friend WithEvents descuento_abono As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents impuesto_abono As DataGridViewTextBoxColumn
    Friend WithEvents total_Abono As DataGridViewTextBoxColumn
    Friend WithEvents importeIVA_Abono As DataGridViewTextBoxColumn
    Friend WithEvents tipoitemdetalle_abono As DataGridViewTextBoxColumn
    Friend WithEvents indice_abono As DataGridViewTextBoxColumn
    Friend WithEvents frUnidades As Panel
    Friend WithEvents cmdCancelarUnidades As Button
    Friend WithEvents cmdAceptarUnidades As Button
    Friend WithEvents txtUnidades As TextBox
    Friend WithEvents lblVendidas As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lblNomProducto As Label
    Friend WithEvents frFormasPago As Panel
    Friend WithEvents cmdValeDescuento As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents panelFPago As PanelTactil.PanelTactil
    Friend WithEvents Label16 As Label
    Friend WithEvents lblNomFPago As Label
    Friend WithEvents lblInfoFormaPago As Label
    Friend WithEvents frVentaPendienteCobro As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents frEnviandoTicketBai As Panel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label21 As Label

    ''' <summary>
    ''' These flags default to False and filaSeleccionada defaults to 0 until assigned.
    ''' </summary>
    Dim cargando As Boolean
    Dim abonoGuardado As Boolean
    Dim filaSeleccionada As Integer
    Dim codigoFormaPago As String

    ''' <summary>
    ''' Point and Size are value types, so these fields hold copies of a position and size rather
    ''' than references to a control's live values.
    ''' </summary>
    Dim posicionOriginal As Point
    Dim tamanoOriginal As Size
    Dim resaltado As Boolean

    ''' <summary>
    ''' The totals are Double, which is binary floating point, so sums of decimal prices can carry
    ''' tiny rounding errors; for example, 0.1 + 0.2 evaluates to 0.30000000000000004.
    ''' </summary>
    Dim totalBase As Double
    Dim totalIva As Double
    Dim totalRecargo As Double
    Dim totalIrpf As Double
    Dim totalBruto As Double
    Dim totalDescuento As Double
    Dim totalAbono As Double
    ''' <summary>
    ''' Long is the same 64-bit type as the Int64 used for idVenta and idAbono, while
    ''' codigoFormaPago is kept separately as a String.
    ''' </summary>
    Dim idFormaPago As Long

    ''' <summary>
    ''' Declared WithEvents like the designer controls, so a Handles clause on objpanel_FPago
    ''' follows whichever ObjetoPanel instance is currently assigned.
    ''' </summary>
    Friend WithEvents objpanel_FPago As ObjetoPanel

    ''' <summary>
    ''' Starts as False for each new form instance.
    ''' </summary>
    Dim ticketBaiEnviado As Boolean

End Class
