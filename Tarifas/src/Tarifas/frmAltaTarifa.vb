' Declares the controls and working state of a Windows Forms form, as one part of a partial class
' marked as designer-generated. The controls are Friend WithEvents fields: panels, labels,
' buttons, text boxes, date pickers, three DataGridViews with their columns, and two types from
' the PanelTactil library. Because they are WithEvents, handlers in any part of the class can
' attach with Handles clauses, and because they are Friend, other code in the assembly can reach
' them directly. The private fields after the controls hold state kept between events and start at
' their type defaults.
Imports Comprobaciones
Imports PanelTactil
Imports Microsoft.Reporting.WinForms
Imports Redimensionar
Imports System.Data.SqlClient

Namespace Tarifas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level is Private. The field starts as Nothing, so code using it must assign it
    ''' first.
    ''' </summary>
    Dim _colorizer As Colorear
    ''' <summary>
    ''' The price type of the tariff's lines (0 PVP, 1 company, 2 bodies). Starts at 0, which is also
    ''' the first type, so this value alone cannot tell "no priced line" from "PVP".
    ''' </summary>
    Dim _tipoPrecio As Integer
    ''' <summary>
    ''' A String field defaults to Nothing, not to an empty string. Checks on this key must handle
    ''' both values.
    ''' </summary>
    Dim _currentKey As String

    ''' <summary>
    ''' Holds an IContainer so that components registered with it can be disposed together with the
    ''' form. It stays Nothing until it is created.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' When a WithEvents field is assigned a new object, its Handles-bound handlers detach from the
    ''' old object and attach to the new one. Replacing a control instance therefore keeps its
    ''' handlers working only if the control is assigned to this same field.
    ''' </summary>
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents frNombre As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNomTarifa As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarNombre As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarNombre As System.Windows.Forms.Button
    Friend WithEvents frProductos As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarDescuento As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its type comes from the imported PanelTactil namespace, not from System.Windows.Forms, so
    ''' its events and members are those of that library.
    ''' </summary>
    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    ''' <summary>
    ''' This is the first of the three DataGridView fields on the form. The others are
    ''' gridSeleccionados and gridItemsDescuento.
    ''' </summary>
    Friend WithEvents gridProductos As System.Windows.Forms.DataGridView
    Friend WithEvents frBusquedas As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents ct_buscar_c As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblNomTarifa As System.Windows.Forms.Label
    Friend WithEvents cmdCambiarFechas As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblHasta As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblDesde As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridSeleccionados As System.Windows.Forms.DataGridView
    Friend WithEvents frNuevoProducto As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarProducto As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarProducto As System.Windows.Forms.Button
    Friend WithEvents txtNuevoPrecio As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecioStandar As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblNomProducto As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarFechas As System.Windows.Forms.Button
    Friend WithEvents dtpHastaAux As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesdeAux As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCodProducto As System.Windows.Forms.Label
    Friend WithEvents frDatosProducto As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdSeleccionarTodos As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    ''' <summary>
    ''' These column fields are references to column objects. Nothing in these declarations ties a
    ''' column to a particular grid, so the grid each one belongs to is decided where the columns
    ''' are added.
    ''' </summary>
    Friend WithEvents CodigoBarras As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Proveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codCliSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents proveedorSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccionSeleccionada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoItemSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frGrupo As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarGrupo As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarGrupo As System.Windows.Forms.Button
    Friend WithEvents txtNuevoPrecioGrupo As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblPcent As System.Windows.Forms.Label
    Friend WithEvents lblPCentInd As System.Windows.Forms.Label
    Friend WithEvents lblTipoTarifa As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube2 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its six columns follow as separate fields with the Sel suffix. Renaming a column field
    ''' changes the member name code uses, not the column's header text.
    ''' </summary>
    Friend WithEvents gridItemsDescuento As System.Windows.Forms.DataGridView
    Friend WithEvents CodigoBarrasSel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionSel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioSel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoSel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescuentoSel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoItemSel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label21 As System.Windows.Forms.Label

    ''' <summary>
    ''' A Long starts at 0. Any numbering built on it begins from that value unless it is set first.
    ''' </summary>
    Private _sequenceNumber As Long
    ''' <summary>
    ''' Starts as Nothing. VB's = operator treats Nothing and an empty string as equal, but
    ''' String.Equals does not, so the comparison used decides whether a first empty search counts
    ''' as a change.
    ''' </summary>
    Private _lastSearchText As String
    Private _tariffCode As String
    ''' <summary>
    ''' As with the other numeric fields, 0 is both the default and a possible value. An unset
    ''' identifier cannot be told apart from 0 by this field alone.
    ''' </summary>
    Private _tariffId As Long

    ''' <summary>
    ''' Declared WithEvents outside the block of designer controls, so its events can also be bound
    ''' with Handles clauses. It holds Nothing until an ObjetoPanel is assigned.
    ''' </summary>
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Not declared WithEvents, so its events can be handled only through AddHandler, not through
    ''' Handles clauses.
    ''' </summary>
    Private _bindingSource As BindingSource

End Class
End Namespace
