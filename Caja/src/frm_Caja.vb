' Declares the fields of a partial Windows Forms class that inherits Form and carries the
' designer-generated attribute. There are two groups: private values describing the current sale,
' customer, selection, editing and timing state, and Friend WithEvents references to the form's
' controls and touch panels. Every partial part of frm_Caja shares these fields as members of one
' class. The Imports bring the listed namespaces and the shared members of the imported types into
' scope, so they can be used unqualified inside the class.
Imports ConexionBD.BASEDATOS
Imports Utilidades.Utilidades
Imports Redimensionar.Redimensionador
Imports System.ComponentModel
Imports System.Data.OleDb
Imports Clientes.frm_NuevoCliente
Imports Comprobaciones.Comprobaciones
Imports PanelTactil.PanelTactil
Imports ImpresionVentas
Imports Empleados.frm_Empleado
Imports Avisos.Avisos
Imports Ventas.frm_Ventas
Imports Gastos.frm_Gastos
Imports ConteoCierreCaja.frm_Conteo
Imports Buscar_Actualizaciones.frm_Actualizacion
Imports PermisosEmpleado.frm_Permisos
Imports Agenda.frmAgenda
Imports ServicioCorreos.Correos
Imports EnvioEmail.Email
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reference fields such as this TextBox are Nothing until assigned, so any read before
    ''' assignment has to allow for Nothing.
    ''' </summary>
    Private _inputBox As TextBox
    ''' <summary>
    ''' The customer and both selections use types nested in CajaHelpers.AppState; the chosen
    ''' section and the chosen supplier share the SaleLine type.
    ''' </summary>
    Private _clienteVenta As CajaHelpers.AppState.CustomerRecord
    Private _seccionElegida As CajaHelpers.AppState.SaleLine
    Private _proveedorElegido As CajaHelpers.AppState.SaleLine
    ''' <summary>
    ''' Boolean fields start as False, so the form begins as not loaded, not editing, with no open
    ''' sale and no discount applied.
    ''' </summary>
    Private _isLoaded As Boolean
    ''' <summary>
    ''' A class-level Dim has Private access, the same as the Private fields around it.
    ''' </summary>
    Dim _currentSaleCode As String
    Private _lastSaleForm As frmUltimaVenta
    Private _mainPanel As Panel
    Private _highlightColor As System.Drawing.Color
    Private _isEditing As Boolean

    Private _activeTypeLabel As Label
    ''' <summary>
    ''' With WithEvents, methods that use Handles attach to whatever object the field currently
    ''' holds. Assigning a new panel moves those handlers to it, and assigning Nothing detaches
    ''' them.
    ''' </summary>
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Item As PanelTactil.ObjetoPanel

    Private _gridBindingSource As BindingSource
    ''' <summary>
    ''' Both counters are Integer and start at zero.
    ''' </summary>
    Private _pageIndex, _blinkCounter As Integer
    Private _activeTextBox As TextBox
    Private _isSaleOpen As Boolean
    ''' <summary>
    ''' This is a compile-time constant in milliseconds, so 500 equals half a second.
    ''' </summary>
    Private Const _blinkIntervalMs As Integer = 500
    Private _lastInvoiceNumber As Integer
    ''' <summary>
    ''' It is declared Long rather than Integer, so it can count well past Integer's limit of
    ''' 2,147,483,647.
    ''' </summary>
    Private _elapsedTicks As Long
    Private _isDiscountApplied As Boolean
    Private _selectedSection As String
    ''' <summary>
    ''' The field is Shared, so one value serves the whole class and every frm_Caja instance. It
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Private Shared _defaultInstance As frm_Caja

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' System.Windows.Forms timers raise Tick on the form's UI thread, so their handlers can touch
    ''' controls directly.
    ''' </summary>
    Friend WithEvents tmrHora As System.Windows.Forms.Timer
    Friend WithEvents ChildPanel As System.Windows.Forms.Panel
    Friend WithEvents txtnomCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    ''' <summary>
    ''' Grids, panels and buttons are declared WithEvents so that event handlers in the class can
    ''' bind to them with Handles.
    ''' </summary>
    Friend WithEvents grid_Detalles As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmd_CambioEmpleado As System.Windows.Forms.Button
    Friend WithEvents cmd_VentasActivas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaVenta As System.Windows.Forms.Button
    Friend WithEvents dtpFechaVenta As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents lblUltimaFactura As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents fr_ItemsTactil As System.Windows.Forms.Panel
    Friend WithEvents cmdLibre As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents CajaText_Pago As System.Windows.Forms.TextBox
    Friend WithEvents cmdNuevoCliente As System.Windows.Forms.Button
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents imgEmp As System.Windows.Forms.PictureBox
    Friend WithEvents gridInfoTactil As System.Windows.Forms.DataGridView
    Friend WithEvents frBusquedas As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents ct_buscar_c As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Empleado As System.Windows.Forms.Label
    Friend WithEvents tmrEmpleado As System.Windows.Forms.Timer
    Friend WithEvents fr_ImagenEmp As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblInfoSeccion As System.Windows.Forms.Label
    ''' <summary>
    ''' The type is fully qualified because the namespace and the control class share the name
    ''' PanelTactil.
    ''' </summary>
    Friend WithEvents PanelItems As PanelTactil.PanelTactil
    Friend WithEvents lblDescItem As System.Windows.Forms.Label
    Friend WithEvents fr_ItemsClasica As System.Windows.Forms.Panel
    Friend WithEvents gridItems As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents frGridTactil As System.Windows.Forms.Panel
    Friend WithEvents cmdGenPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdDescuentoXPorcentaje As System.Windows.Forms.Button
    Friend WithEvents cmdDescuentoXImporte As System.Windows.Forms.Button
    Friend WithEvents frCliente As System.Windows.Forms.Panel
    Friend WithEvents frObservaciones As System.Windows.Forms.Panel
    Friend WithEvents cmdNuevaObservacion As System.Windows.Forms.Button
    Friend WithEvents cmdModificarObservacion As System.Windows.Forms.Button
    Friend WithEvents lb_Observaciones As System.Windows.Forms.DataGridView
    Friend WithEvents cmdTerminarVentaCliente As System.Windows.Forms.Button
    Friend WithEvents cmd_Consumo As System.Windows.Forms.Button
    Friend WithEvents cmd_Observaciones As System.Windows.Forms.Button
    Friend WithEvents frModObsCaja As System.Windows.Forms.Panel
    Friend WithEvents frModObs As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarMod As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarMod As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtobs As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents gridConsumo As System.Windows.Forms.DataGridView
    Friend WithEvents cmdTerminarVenta As System.Windows.Forms.Button
    Friend WithEvents tmrTop As System.Windows.Forms.Timer
    Friend WithEvents tmrTopBaja As System.Windows.Forms.Timer
    Friend WithEvents frDeuda As System.Windows.Forms.Panel
    Friend WithEvents tmrfinDeuda As System.Windows.Forms.Timer
    Friend WithEvents txtImporteDeuda As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdClientesDeuda As System.Windows.Forms.Button
    Friend WithEvents lblNomClienteDeuda As System.Windows.Forms.Label
    Friend WithEvents frModificandoCerrada As System.Windows.Forms.Panel
    Friend WithEvents txtFechaMod As System.Windows.Forms.TextBox
    Friend WithEvents txtNumeroMod As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tmrModificarVenta As System.Windows.Forms.Timer
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdOpcionesCaja As System.Windows.Forms.Button
    Friend WithEvents cmd_Agenda As System.Windows.Forms.Button
    Friend WithEvents cmd_Cajetin As System.Windows.Forms.Button
    Friend WithEvents cmd_Borrar As System.Windows.Forms.Button
    Friend WithEvents tmrHistorialConsumo As System.Windows.Forms.Timer
    Friend WithEvents cmdHistXFechas As System.Windows.Forms.Button
    Friend WithEvents tmrParpadeoInfoConsumos As System.Windows.Forms.Timer
    ''' <summary>
    ''' These columns are also declared WithEvents, so handlers can be wired to column events just
    ''' as they are for the controls.
    ''' </summary>
    Friend WithEvents CodigoInfo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NombreInfo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StockInfo As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
