' Declares the state of a Windows Forms form: data-access and utility objects, ids and flags, and
' the controls and grid columns it shows. There are no methods here, so the fields stay at their
' type defaults (0, False or Nothing) until other code assigns them. The DesignerGenerated
' attribute marks the class for the Windows Forms designer. Fields declared WithEvents let Handles
' clauses elsewhere in the class attach event handlers to whichever control the field currently
' holds.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmCrearOTDistribucion
    Inherits System.Windows.Forms.Form

    Private idUsuario As Long
    Private BaseDatos As ConexionBD.ConexionBD
    Private util As Utilidades.Utilidades1
    Private CodigoEmpleado As String
    Private IdPago As Long
    Private IdImpuesto As Long
    Private Fecha As Date
    Private btiva As Boolean
    Private cdEditor As Redimensionar.Colorear
    ''' <summary>
    ''' Shared, so one reference is kept for the whole class rather than per form, and any instance
    ''' can read or replace it.
    ''' </summary>
    Private Shared frmInstancia As frmCrearOTDistribucion
    ''' <summary>
    ''' Container for non-visual components used by designer-generated code; it is Nothing until
    ''' that code creates it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label39 As Label
    Friend WithEvents txtBuscaColumna As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents txtBuscaFila As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents txtBuscaPasillo As TextBox
    Friend WithEvents cbSeccionBusca As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtBuscaNombre As TextBox
    Friend WithEvents cbProveedorBusca As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtBuscaCodigo As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label38 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label14 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Bandera As PictureBox
    ''' <summary>
    ''' Its type comes from an outside library, so its events and members are defined there, not in
    ''' this class.
    ''' </summary>
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents lblEmpSeleccionados As Label
    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents gridDetalles As DataGridView
    Friend WithEvents gridProductos As DataGridView
    Friend WithEvents gridTotales As DataGridView
    ''' <summary>
    ''' Column fields are kept at class level so code can reach a column through the field instead
    ''' of looking it up by its name string.
    ''' </summary>
    Friend WithEvents TotalBruto As DataGridViewTextBoxColumn
    Friend WithEvents TotalDescuento As DataGridViewTextBoxColumn
    Friend WithEvents Neto As DataGridViewTextBoxColumn
    Friend WithEvents IRPF As DataGridViewTextBoxColumn
    Friend WithEvents REquiv As DataGridViewTextBoxColumn
    Friend WithEvents ImpTotal As DataGridViewTextBoxColumn
    Friend WithEvents totalGeneral As DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents cmdGuardar As Button
    Friend WithEvents gridImpuesto As DataGridView
    Friend WithEvents baseImp As DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents Label3 As Label
    Friend WithEvents codigoBarrasProd As DataGridViewTextBoxColumn
    Friend WithEvents codigo As DataGridViewTextBoxColumn
    Friend WithEvents DescripcionProd As DataGridViewTextBoxColumn
    Friend WithEvents Stock As DataGridViewTextBoxColumn
    Friend WithEvents PrecioProd As DataGridViewTextBoxColumn
    Friend WithEvents coste As DataGridViewTextBoxColumn
    Friend WithEvents impuestoprod As DataGridViewTextBoxColumn
    Friend WithEvents seccion_prod As DataGridViewTextBoxColumn
    Friend WithEvents subseccion_prod As DataGridViewTextBoxColumn
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents codigoBarras As DataGridViewTextBoxColumn
    Friend WithEvents codigo_interno As DataGridViewTextBoxColumn
    Friend WithEvents descripcion As DataGridViewTextBoxColumn
    Friend WithEvents cantidad As DataGridViewTextBoxColumn
    Friend WithEvents bruto As DataGridViewTextBoxColumn
    Friend WithEvents seccion As DataGridViewTextBoxColumn
    Friend WithEvents descuento As DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As DataGridViewTextBoxColumn
    Friend WithEvents impuesto As DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents TipoItemDetalle As DataGridViewTextBoxColumn
    Friend WithEvents indice As DataGridViewTextBoxColumn
    Friend WithEvents desc_unitario As DataGridViewTextBoxColumn
    Friend WithEvents num_Albaran As DataGridViewTextBoxColumn
    Friend WithEvents fecha_albaran As DataGridViewTextBoxColumn
    Friend WithEvents frEmpleados As Panel
    ''' <summary>
    ''' Declared WithEvents, so its tick handlers attach through Handles clauses like the controls
    ''' above.
    ''' </summary>
    Friend WithEvents tmrEmpleados As Timer
    ''' <summary>
    ''' Both flags start False and change only when other code in the class assigns them.
    ''' </summary>
    Private cargandoDatos As Boolean
    Private hayCambios As Boolean
    ''' <summary>
    ''' Starts as Nothing rather than an empty string until assigned.
    ''' </summary>
    Private textoBusqueda As String
    ''' <summary>
    ''' Both indices default to 0, which is also a valid first row or column, so 0 alone does not
    ''' show whether they were ever set.
    ''' </summary>
    Private indiceFila As Integer
    Private indiceColumna As Integer
    Private idOrdenTrabajo As Long
    ''' <summary>
    ''' Friend rather than Private, so any code in the same assembly can read or set these ids on an
    ''' instance; both start at 0.
    ''' </summary>
    Friend idPresupuesto As Long
    Friend idCliente As Long
    Private bsProductos As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Holds items typed as Object, so code reading them must cast each item; the list is Nothing
    ''' until created.
    ''' </summary>
    Private listaEmpleados As System.Collections.Generic.List(Of Object)
    ''' <summary>
    ''' Public and late-bound, so any code can store a value of any type here.
    ''' </summary>
    Public Valor As Object
End Class
