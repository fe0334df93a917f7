' Declares the fields of a Windows Forms window: the controls it hosts, private working values,
' and one reference to a form of the same type that all instances share. The class is Partial, so
' these members merge with every other declaration of frmAltaGastos in the assembly into one type.
' The DesignerGenerated attribute marks it as managed by the forms designer. Each control field is
' declared WithEvents, so any method of the class can handle its events through a Handles clause.
' No logic runs here; all of these values start at their type defaults.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports Seguridad
Imports Avisos
Imports Microsoft.Reporting.WinForms
Imports FormasPago
Imports Comprobaciones
Imports System.ComponentModel
Imports Proveedores
Imports PanelTactil

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAltaGastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' nombreArchivo, like rutaAdjunto below, starts as Nothing, so any code that reads it before
    ''' it is assigned must allow for that.
    ''' </summary>
    Private nombreArchivo As String
    Private util As Utilidades.Utilidades1
    Private rutaAdjunto As String
    Private colorearGrid As Redimensionar.Colorear
    ''' <summary>
    ''' Shared, so unlike every other field here there is one slot for the whole class; all
    ''' instances read and overwrite the same reference.
    ''' </summary>
    Private Shared instancia As frmAltaGastos
    ''' <summary>
    ''' Remains Nothing until a container is created and assigned to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents binds handlers to the field rather than to one object: assigning a new control to
    ''' the field detaches the Handles-clause handlers from the old control and attaches them to the
    ''' new one.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents frFPago As Panel
    Friend WithEvents PanelFPago As PanelTactil.PanelTactil
    Friend WithEvents Label5 As Label
    Friend WithEvents lblNomFPago As Label
    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents cbConceptos As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtImporte As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtNumDoc As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents frProveedores As Panel
    Friend WithEvents cmdNuevoProveedor As Button
    Friend WithEvents panelProveedor As PanelTactil.PanelTactil
    Friend WithEvents Label6 As Label
    Friend WithEvents lblNomProveedor As Label
    Friend WithEvents cmdGuardar As Button
    Friend WithEvents optTicket As RadioButton
    Friend WithEvents optFactura As RadioButton
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmdArchivo As Button
    Friend WithEvents lblInfoGuardado As Label
    Friend WithEvents tmrInfoGuardado As Timer
    Friend WithEvents Label11 As Label
    Friend WithEvents txtTipoImpuesto As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents cmdHistorial As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents frHistorico As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents lblTituloHistorico As Label
    Friend WithEvents gridGastos As DataGridView
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents cmdBuscarProveedor As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents optPagado As RadioButton
    Friend WithEvents optPendiente As RadioButton
    Friend WithEvents Label16 As Label
    ''' <summary>
    ''' Column fields give typed access to single grid columns; the image column types hold pictures
    ''' in their cells, while the text box column types hold editable text.
    ''' </summary>
    Friend WithEvents Archivo As DataGridViewImageColumn
    Friend WithEvents numGasto As DataGridViewTextBoxColumn
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents nomProveedor As DataGridViewTextBoxColumn
    Friend WithEvents Concepto As DataGridViewTextBoxColumn
    Friend WithEvents Estado As DataGridViewTextBoxColumn
    Friend WithEvents nomFPago As DataGridViewTextBoxColumn
    Friend WithEvents Neto As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents importe As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents nomArchivo_aux As DataGridViewTextBoxColumn
    Friend WithEvents cmdNuevoGasto As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents lblNomAdjunto As Label
    Friend WithEvents lblValorImpuesto As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents txtNeto As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents dtpFechaPago As DateTimePicker
    Friend WithEvents lblFechaPago As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtBuscaNombre As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents frUno As Panel
    Friend WithEvents frDos As Panel
    Friend WithEvents frTres As Panel
    Friend WithEvents cmdSiguiente As Button
    Friend WithEvents Label24 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents cmdAnterior As Button
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents txtObs As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents frImpuestos As Panel
    Friend WithEvents gridImpuesto As DataGridView
    Friend WithEvents btnGuardarDetalle As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents frTipoGasto As Panel
    Friend WithEvents cmdGastoLaboral As Button
    Friend WithEvents cmdGastoFiscal As Button
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents txtTipoRecargoEquiv As TextBox
    Friend WithEvents lblRecargoEquivalencia As Label
    ''' <summary>
    ''' A second set of typed column fields, declared the same way as the first, each reachable by
    ''' name rather than by index.
    ''' </summary>
    Friend WithEvents NumDoc As DataGridViewTextBoxColumn
    Friend WithEvents Concepto_det As DataGridViewTextBoxColumn
    Friend WithEvents Fecha_det As DataGridViewTextBoxColumn
    Friend WithEvents baseImp As DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As DataGridViewTextBoxColumn
    Friend WithEvents TipoRecargoEquiv As DataGridViewTextBoxColumn
    Friend WithEvents RecargoEquiv As DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents borrar As DataGridViewImageColumn

    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Private cargando As Boolean
    Private conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Declared WithEvents like the controls, but these start as Nothing and raise nothing until an
    ''' object is assigned.
    ''' </summary>
    Friend WithEvents objpanel_Proveedor As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_FPago As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' Dim at class level declares a Private field. The array is Nothing until it is assigned or
    ''' sized with ReDim, so indexing it before then throws a NullReferenceException.
    ''' </summary>
    Dim arrayColorFilasGridView() As System.Drawing.Color
    ''' <summary>
    ''' Long fields start at 0, so numFase1 and numFase2 both read 0 until set.
    ''' </summary>
    Dim numFase1 As Long
    Dim numFase2 As Long

    ''' <summary>
    ''' Starts as Nothing, not as an empty string.
    ''' </summary>
    Dim operativa As String

    ''' <summary>
    ''' Held as a String rather than a Date. Comparing it with dtpFecha.Value therefore needs an
    ''' explicit conversion, and the result depends on the date format used for that conversion.
    ''' </summary>
    Dim dtpFecha_Anterior As String
    Dim nombreFPago_Anterior As String

    ''' <summary>
    ''' bNuevo defaults to False and numeroGasto to Nothing until one of them is set.
    ''' </summary>
    Dim bNuevo As Boolean
    Dim numeroGasto As String
End Class
