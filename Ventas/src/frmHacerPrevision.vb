' Declares the state of a Windows Forms window as a Partial class, so these declarations merge
' with any other Partial frmHacerPrevision declaration into one class. The DesignerGenerated
' attribute marks the class for the Windows Forms designer. The class has three kinds of fields:
' private references and values, WithEvents controls, and working fields declared with Dim, Friend
' or Public. The controls include grids, search text boxes and combo boxes, a date picker,
' buttons, panels and a timer. Nothing here runs code, so each field holds its type's default
' until the class assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHacerPrevision
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Long fields start at 0 and the Boolean fields start at False, so code that reads them
    ''' before assigning them gets those values rather than an error.
    ''' </summary>
    Private idEmpresa As Long
    Private c As ConexionBD.ConexionBD
    Private u As Utilidades.Utilidades1
    Private propusti As String
    Private propIdProveedor As Long
    Private PropIdSeccion As Long
    ''' <summary>
    ''' A Date is a value type, so until it is assigned it holds midnight on 1 January of year 1
    ''' rather than Nothing.
    ''' </summary>
    Private PropFecha As Date
    Private PropbCargando As Boolean
    Private d As Redimensionar.Colorear
    ''' <summary>
    ''' Shared, so the class has one slot common to every instance rather than one per form, and it
    ''' starts as Nothing.
    ''' </summary>
    Private Shared frmInst As frmHacerPrevision
    ''' <summary>
    ''' Typed as IContainer, so it can hold components that are grouped for disposal together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these objects' events with Handles clauses. Assigning a new
    ''' object to such a field moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipoItemDetalle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bruto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_interno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoBarras As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridDetalles As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' DataGridViewImageColumn cells show an image instead of editable text.
    ''' </summary>
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents cantidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents desc_unitario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_Albaran As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_albaran As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subseccion_prod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion_prod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuestoprod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, and only while Enabled is True, once per
    ''' Interval milliseconds.
    ''' </summary>
    Friend WithEvents tmrEmpleados As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents lblEmpSeleccionados As System.Windows.Forms.Label
    ''' <summary>
    ''' The selected value is read through the picker's Value property as a Date.
    ''' </summary>
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frEmpleados As System.Windows.Forms.Panel
    Friend WithEvents Stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gridImpuesto As System.Windows.Forms.DataGridView
    Friend WithEvents baseImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridTotales As System.Windows.Forms.DataGridView
    Friend WithEvents TotalBruto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDescuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Neto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IRPF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REquiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalGeneral As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridProductos As System.Windows.Forms.DataGridView
    Friend WithEvents codigoBarrasProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaColumna As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaFila As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaPasillo As System.Windows.Forms.TextBox
    Friend WithEvents cbSeccionBusca As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaNombre As System.Windows.Forms.TextBox
    Friend WithEvents cbProveedorBusca As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtNomPrevision As System.Windows.Forms.TextBox

    ''' <summary>
    ''' At class level, Dim gives Private access, so these fields are visible only inside this
    ''' class.
    ''' </summary>
    Dim IsLoaded As Boolean
    Dim banderaCargando As Boolean
    Dim Tipo As String
    Dim posicion As Integer
    Dim fila As Integer
    Dim idPrevision As Long
    ''' <summary>
    ''' Friend makes these two fields readable and writable from any code in the same assembly.
    ''' </summary>
    Friend idCliente As Long
    Friend Serie As Long

    ''' <summary>
    ''' A BindingSource sits between a data source and bound controls. It starts as Nothing, so it
    ''' must be created before any binding uses it.
    ''' </summary>
    Dim DataTableProduc As BindingSource
    ''' <summary>
    ''' The list is Nothing until it is constructed, so calling Add on it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim lista As List(Of Object)
    ''' <summary>
    ''' Public and typed Object, so any caller can store a value of any type here. Value types are
    ''' boxed when stored.
    ''' </summary>
    Public Valor As Object
End Class
