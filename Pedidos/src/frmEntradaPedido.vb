' Declares the fields of a Windows Forms window class that is split across partial files and
' marked as designer-generated, so its methods and control setup live in the other parts of the
' class. It holds a database connection object, a utility object, a shared slot for one instance
' of the form, a timer, labels, buttons, panels, a picture box and grid column objects. It also
' keeps plain state: three Long values, a Boolean, an Integer and a selected supplier. Nothing
' here runs code, and each field keeps its type's default until other code assigns it.
Imports System.IO.File
Imports System.IO.StreamWriter

Imports System.Data.SqlClient


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEntradaPedido
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as Nothing until it is assigned, so checks on it before then must allow for a null
    ''' reference.
    ''' </summary>
    Private _codigoProducto As String
    'Creamos una instancia de la clase de conexión
    Private _connection As ConexionBD.ConexionBD
    'Creamos objeto de utilidades
    Dim _utilities As Utilidades.Utilidades1

    'FORMULARIO
    Private Shared _defaultInstance As frmEntradaPedido

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so a method that names this timer in a Handles clause follows whichever
    ''' Timer object is stored here, and is detached when the field is replaced or set to Nothing.
    ''' </summary>
    Friend WithEvents tmrPanelPedidos As System.Windows.Forms.Timer
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblCodBarras As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents frInfoSeleccion As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblNomProveedor As System.Windows.Forms.Label
    Friend WithEvents frInfoPedido As System.Windows.Forms.Panel
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblNumPedido As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents frEntradaOK As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' These column objects show up in a grid only after they are added to that grid's Columns
    ''' collection.
    ''' </summary>
    Friend WithEvents ver As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Pedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Proveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Importe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codProveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numEntradaPedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numGastoEntrada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents codBarrasEntrada As DataGridViewTextBoxColumn
    Friend WithEvents codProductoEntrada As DataGridViewTextBoxColumn
    Friend WithEvents nombreEntrada As DataGridViewTextBoxColumn
    Friend WithEvents cantEntrada As DataGridViewTextBoxColumn
    Friend WithEvents costeUnitarioEntrada As DataGridViewTextBoxColumn
    Friend WithEvents precioEntrada As DataGridViewTextBoxColumn
    Friend WithEvents observacionEntrada As DataGridViewTextBoxColumn
    Friend WithEvents codigo_producto As DataGridViewTextBoxColumn
    Friend WithEvents codProducto As DataGridViewTextBoxColumn
    Friend WithEvents nomprod_pedido As DataGridViewTextBoxColumn
    Friend WithEvents Cant As DataGridViewTextBoxColumn
    Friend WithEvents Stock As DataGridViewTextBoxColumn
    Friend WithEvents costeUnitario As DataGridViewTextBoxColumn
    Friend WithEvents costeTotal As DataGridViewTextBoxColumn
    Friend WithEvents Precio As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents tipoImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents cmdYoutube As Button

    'VARIABLES GLOBALES
    Private _orderId As Long
    ''' <summary>
    ''' Like the Long above it, this starts at 0, so 0 is what the code sees before any assignment.
    ''' </summary>
    Private _entryId As Long
    Private _documentId As Long
    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private _detailsHidden As Boolean
    Private _highlightStep As Integer
    ''' <summary>
    ''' Holds a Proveedor reference that is Nothing until assigned. A column field is also named
    ''' Proveedor, so inside this class a bare Proveedor in an expression means that column, while
    ''' in an As clause it names the type.
    ''' </summary>
    Private _selectedSupplier As Proveedor

    'OBJETOS
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' Not declared WithEvents, so its events cannot be wired with Handles clauses and would need
    ''' AddHandler.
    ''' </summary>
    Private _bindingSource As BindingSource
End Class
