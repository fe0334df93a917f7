' Declares the state of a Windows Forms window class: the controls and grid columns it shows, plus
' plain fields of numbers, flags, text, colors and binding sources for its code to read and write.
' The Partial keyword makes the compiler merge these declarations with any other declaration of
' frmFactura into a single class, so every member here is visible to every part of it. Controls
' sit in WithEvents fields, so Handles clauses follow whatever object each field currently holds.
' Every field except the Shared instancia belongs to one form object.
Imports System.Type
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports PanelTactil
Imports Redimensionar.Colorear
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Long holds 64-bit integers and starts at 0, so a reader cannot tell an unassigned value
    ''' from a stored 0 unless other state records it.
    ''' </summary>
    Private codigoVenta As Long
    ''' <summary>
    ''' Reference fields such as this one stay Nothing until assigned, and using a member on them
    ''' before then raises NullReferenceException.
    ''' </summary>
    Private conexion As ConexionBD.ConexionBD
    Private utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string; String.IsNullOrEmpty treats both
    ''' alike, but = comparisons and method calls do not.
    ''' </summary>
    Private sqlConsulta As String
    Private codigoCliente As Long
    Private codigoEmpleado As Long
    ''' <summary>
    ''' Date is a structure, so this field is never Nothing; before assignment it holds the type's
    ''' minimum value.
    ''' </summary>
    Private fechaVenta As Date
    ''' <summary>
    ''' Boolean fields start False, so any flag here reads as not set until code assigns it.
    ''' </summary>
    Private esNueva As Boolean
    Private estadoVenta As String
    Private colorear As Redimensionar.Colorear
    ''' <summary>
    ''' Shared makes this one slot common to all frmFactura objects. Because it has the class's own
    ''' type, it can point at one form object, and that object stays reachable for the garbage
    ''' collector while the slot references it.
    ''' </summary>
    Private Shared instancia As frmFactura
    ''' <summary>
    ''' Typed as the IContainer interface, so it can hold any container implementation; it is
    ''' Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles bindings from the old object
    ''' to the new one, and setting it to Nothing leaves no handler bound.
    ''' </summary>
    Friend WithEvents cmdVerModoTactil As System.Windows.Forms.Button
    Friend WithEvents cmdVerModoLista As System.Windows.Forms.Button
    ''' <summary>
    ''' Written fully qualified even though PanelTactil is imported, which also keeps the type name
    ''' unambiguous if other imports expose a PanelTactil.
    ''' </summary>
    Friend WithEvents PanelItems As PanelTactil.PanelTactil
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDescuentoPorcentaje As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frSelTipoDescuento As System.Windows.Forms.Panel
    Friend WithEvents rbDesXPorcentaje As System.Windows.Forms.RadioButton
    Friend WithEvents rbDesXCantidad As System.Windows.Forms.RadioButton
    Friend WithEvents cmdAplicarDesxPorcentaje As System.Windows.Forms.Button
    Friend WithEvents picImagen As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Grid columns are kept as fields of their own, apart from their grid, so code can reach a
    ''' column object directly instead of looking it up by name or index.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoBarrasProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ubicacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pasillo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fila As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Columna As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuestoprod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion_prod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subseccion_prod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frVehiculos As System.Windows.Forms.Panel
    ''' <summary>
    ''' A DataGridView shows only the columns placed in its Columns collection; the column fields
    ''' nearby are separate objects until that happens.
    ''' </summary>
    Friend WithEvents gridVehiculos As System.Windows.Forms.DataGridView
    Friend WithEvents codigovehiculo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents matricula As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nommarca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nommodelo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnNuevoVehiculo As System.Windows.Forms.Button
    Friend WithEvents lblMatricula As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaColumna As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaFila As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaPasillo As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdValeDescuento As System.Windows.Forms.Button
    Friend WithEvents frValeDesc As System.Windows.Forms.Panel
    Friend WithEvents txtVale As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoNumVale As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents frModificandoCerrada As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch controls
    ''' without marshalling; it fires only while Enabled is True.
    ''' </summary>
    Friend WithEvents tmrModificarVenta As System.Windows.Forms.Timer
    Friend WithEvents frVenta As System.Windows.Forms.Panel
    Friend WithEvents gridVenta As System.Windows.Forms.DataGridView
    Friend WithEvents gridVentaTotal As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblInicio As System.Windows.Forms.Label
    Friend WithEvents lblMov As System.Windows.Forms.Label
    Friend WithEvents lblFin As System.Windows.Forms.Label
    ''' <summary>
    ''' A second timer with its own interval and Enabled state, independent of tmrModificarVenta.
    ''' </summary>
    Friend WithEvents tmrMov As System.Windows.Forms.Timer
    Friend WithEvents txtKms As System.Windows.Forms.TextBox
    Friend WithEvents lblKms As System.Windows.Forms.Label
    Friend WithEvents txtBuscarXMatricula As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents lblKilometraje As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblNroProductos As System.Windows.Forms.Label
    ''' <summary>
    ''' Totals columns; values in DataGridView cells are Object, so reading them as numbers needs a
    ''' conversion.
    ''' </summary>
    Friend WithEvents TotalBruto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDescuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Neto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IRPF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REquiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalGeneral As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents baseImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtpOperacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblOperacion As System.Windows.Forms.Label
    ''' <summary>
    ''' From here the types appear without the System.Windows.Forms prefix, so they resolve through
    ''' imports, since none of the Imports at the top names that namespace.
    ''' </summary>
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents indice As DataGridViewTextBoxColumn
    Friend WithEvents codigoBarras As DataGridViewTextBoxColumn
    Friend WithEvents codigo_Interno As DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As DataGridViewTextBoxColumn
    Friend WithEvents Ubicacion_Item As DataGridViewTextBoxColumn
    Friend WithEvents cantidad As DataGridViewTextBoxColumn
    Friend WithEvents bruto As DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As DataGridViewTextBoxColumn
    Friend WithEvents descuento As DataGridViewTextBoxColumn
    Friend WithEvents PorcentajeDesc As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents TipoItemDetalle As DataGridViewTextBoxColumn
    Friend WithEvents desc_unitario As DataGridViewTextBoxColumn
    Friend WithEvents num_Albaran As DataGridViewTextBoxColumn
    Friend WithEvents fecha_albaran As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A DataGridViewCheckBoxColumn cell value can be True, False, Nothing or DBNull, depending on
    ''' how the row was filled.
    ''' </summary>
    Friend WithEvents Modificable As DataGridViewCheckBoxColumn
    Friend WithEvents Borrado As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents indice_2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents Modificable1 As DataGridViewCheckBoxColumn
    Friend WithEvents Borrado1 As DataGridViewCheckBoxColumn
    Friend WithEvents lblNroLbres As Label
    Friend WithEvents lblNroServ As System.Windows.Forms.Label

    ''' <summary>
    ''' Two Principal.Item slots of the same type; both are Nothing until assigned, and copying one
    ''' into the other copies only the reference.
    ''' </summary>
    Private itemActual As Principal.Item
    Private itemAnterior As Principal.Item
    Private cambiosPendientes As Boolean
    ''' <summary>
    ''' Friend, unlike the Private fields around it, lets any code in the same assembly read or
    ''' change this value.
    ''' </summary>
    Friend numeroVenta As Long
    Private vehiculoSeleccionado As Long
    ''' <summary>
    ''' Double is binary floating point, so 0.1 + 0.2 gives 0.30000000000000004 rather than exactly
    ''' 0.3, and money sums can carry such residue.
    ''' </summary>
    Private importeTotal As Double
    Private textoBusqueda As String
    ''' <summary>
    ''' BindingSource fields are Nothing until created, so no data reaches a bound grid until one is
    ''' assigned and set as its DataSource.
    ''' </summary>
    Private bsProductos As BindingSource
    Private bsServicios As BindingSource
    Private moneda As String
    Private codigoSeccion As Long
    Private nombreSeccion As String
    ''' <summary>
    ''' Color is a structure whose default is Color.Empty; IsEmpty returns True for it, which sets
    ''' it apart from an assigned color.
    ''' </summary>
    Private colorResalto As Color
    Private colorNormal As Color
    Private filtroItems As String
    ''' <summary>
    ''' An Integer counter starting at 0; it overflows only beyond 2,147,483,647.
    ''' </summary>
    Private contadorResalto As Integer
    ''' <summary>
    ''' Four independent flags; nothing in their types stops more than one of them being True at
    ''' once.
    ''' </summary>
    Private modoTactil As Boolean
    Private mostrandoProductos As Boolean
    Private mostrandoServicios As Boolean
    Private mostrandoLibres As Boolean
    ''' <summary>
    ''' ObjetoPanel fields declared WithEvents, so events they raise reach Handles clauses bound to
    ''' these names.
    ''' </summary>
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_SubSecc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Item As PanelTactil.ObjetoPanel
    Private codigoSubSeccion As Long
    Private nombreSubSeccion As String
    Private aplicarDescuento As Boolean
    ''' <summary>
    ''' A Double percentage starting at 0; a value of 10 and a value of 0.1 are both legal here, so
    ''' the scale is whatever the code assigning it uses.
    ''' </summary>
    Private porcentajeDescuento As Double
    Private codigoAseguradora As Long
    Private importeDescuento As Double
    ''' <summary>
    ''' Holds a Panel reference, not a copy, so changes made through it act on the control itself.
    ''' </summary>
    Private panelMovido As Panel
    Private colorOriginal As Color
    Private arrastrando As Boolean
    ''' <summary>
    ''' Point is a structure whose default is (0, 0), which cannot be told apart from a real
    ''' position at the origin.
    ''' </summary>
    Private posicionInicial As Point
    Private observacionesAbiertas As Boolean
    ''' <summary>
    ''' Starts at 0, like every Double field here, until code assigns it.
    ''' </summary>
    Private importeVale As Double
    Private codigoVale As Long
    Private bsVehiculos As BindingSource
    ''' <summary>
    ''' Two flags starting False; they are separate from estadoVenta, so nothing in their types
    ''' keeps them in step with that String.
    ''' </summary>
    Private modificandoCerrada As Boolean
    Private ventaCerrada As Boolean
End Class
