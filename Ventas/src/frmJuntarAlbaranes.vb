' Declares the private state and the controls of a Windows Forms form that shows sales rows, their
' detail lines, totals and invoice data, filtered by a from/to date range. The private fields hold
' a database connection object, helper objects for utilities and colouring, mouse-drag state, a
' loaded flag, and per-client figures: payment method number, client id, IRPF amount and concept,
' taxable base and client VAT. The controls are declared WithEvents, so methods with Handles
' clauses can bind to events of the grids, buttons, date pickers and four timers.
Imports System.ComponentModel
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJuntarAlbaranes
    Inherits System.Windows.Forms.Form

    Dim Bd As Global.ConexionBD.ConexionBD
    Dim Utilidades As Global.Utilidades.Utilidades1
    Dim Colorear As Global.Redimensionar.Colorear

#Region "Variables privadas del Formulario"
    ''' <summary>
    ''' Shared, so one reference exists for the whole class rather than one per form, and any
    ''' instance that assigns it replaces the value every instance sees.
    ''' </summary>
    Private Shared frmInstance As frmJuntarAlbaranes
    Private resizeMult As Single
    ''' <summary>
    ''' Starts False as a Boolean field default, and puntoRaton starts as Point (0,0) until
    ''' assigned.
    ''' </summary>
    Private arrastrandoRaton As Boolean
    Private puntoRaton As Point
    ''' <summary>
    ''' Starts False, so code that checks it sees the form as not loaded until something sets it.
    ''' </summary>
    Private FormularioCargado As Boolean
    Private Campo_Busquedas As String
    ''' <summary>
    ''' numFormaPago and IdCliente are 64-bit Long fields that start at 0 until a value is stored.
    ''' </summary>
    Private numFormaPago As Long
    Private IdCliente As Long
    ''' <summary>
    ''' Amounts are Double and start at 0.0; binary floating point cannot hold values such as 0.1
    ''' exactly, so sums of these amounts can carry small rounding differences.
    ''' </summary>
    Private Importe_Irpf As Double
    Private Base_Imponible As Double
    Private Concepto_Irpf As String
    ''' <summary>
    ''' Starts as Nothing, so accessing a member before a BindingSource is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Private vOrigen As BindingSource
    Private Iva_Cliente As Double
    ''' <summary>
    ''' Kept as a String, so it starts as Nothing rather than an empty string, and any leading zeros
    ''' in a stored number are kept.
    ''' </summary>
    Private numeroAlbaran As String
#End Region

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a different control to one of these fields detaches Handles-bound
    ''' handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents gridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents lblInfoLista As System.Windows.Forms.Label
    Friend WithEvents gridDetalles As System.Windows.Forms.DataGridView
    Friend WithEvents gridTotales As System.Windows.Forms.DataGridView
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblDireccionEmpresa As System.Windows.Forms.Label
    Friend WithEvents lblCifEmpresa As System.Windows.Forms.Label
    Friend WithEvents lblNomEmpresa As System.Windows.Forms.Label
    Friend WithEvents lblDirCliente As System.Windows.Forms.Label
    Friend WithEvents lblCifCliente As System.Windows.Forms.Label
    Friend WithEvents lblNomCliente As System.Windows.Forms.Label
    Friend WithEvents gridInfoFactura As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarFecha As System.Windows.Forms.Button
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblMov As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update controls
    ''' without marshalling; the same holds for tmrResalto, tmrInfoGuardado and tmrFormaPago.
    ''' </summary>
    Friend WithEvents tmrMov As System.Windows.Forms.Timer
    Friend WithEvents cmdConvertirAlbaran As System.Windows.Forms.Button
    Friend WithEvents TotalBruto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDescuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Neto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IRPF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REquiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalGeneral As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button1 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents tmrResalto As Timer
    Friend WithEvents Label3 As Label
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents numAlbaran As DataGridViewTextBoxColumn
    Friend WithEvents codigoBarras As DataGridViewTextBoxColumn
    Friend WithEvents codigo_Interno As DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As DataGridViewTextBoxColumn
    Friend WithEvents cantidad As DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As DataGridViewTextBoxColumn
    Friend WithEvents descuento As DataGridViewTextBoxColumn
    Friend WithEvents bruto As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents TipoItemDetalle As DataGridViewTextBoxColumn
    Friend WithEvents indice As DataGridViewTextBoxColumn
    Friend WithEvents desc_unitario As DataGridViewTextBoxColumn
    Friend WithEvents F_Albaran As DataGridViewTextBoxColumn
    Friend WithEvents lblInfoGuardado As Label
    Friend WithEvents tmrInfoGuardado As Timer
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents lblNomFPago As Label
    Friend WithEvents tmrFormaPago As Timer
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As DataGridViewTextBoxColumn
    Friend WithEvents cliente As DataGridViewTextBoxColumn
    Friend WithEvents Estado As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Declared as an image column, unlike the text columns around it, so its cells hold images
    ''' rather than text.
    ''' </summary>
    Friend WithEvents nomFormaPago As DataGridViewImageColumn
    Friend WithEvents totalPresupuesto As DataGridViewTextBoxColumn
    Friend WithEvents irpfAlbaran As DataGridViewTextBoxColumn
    Friend WithEvents RecEquivAlbaran As DataGridViewTextBoxColumn
    Friend WithEvents Label4 As Label
    Friend WithEvents txtCliente As TextBox
    Friend WithEvents PictureBox1 As PictureBox
End Class
