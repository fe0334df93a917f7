' Declares the state of a Windows Forms work-order form: a database connection object, a utilities
' object, sale identifiers, detail-grid columns for codes, quantities, discounts, taxes and
' delivery notes, and controls for mileage, appraisal and insurer. It also declares seven timers,
' two touch-panel objects and private flags and positions. Each field keeps its type's default
' value until other code assigns it.
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports System.Data.SqlClient
Imports PermisosEmpleado
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports Redimensionar
Imports ServicioCorreos.frmEmails
Imports ServicioCorreos
Imports EnvioMensajes
Imports SMS.Mensajes
Imports ComprobacionQR


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Dim at class level is Private in Visual Basic, so these fields are visible only inside this
	''' class, including its other partial parts.
	''' </summary>
	Dim variableNombreEmp As Long
	''' <summary>
	''' A reference field is Nothing until assigned, so any member access before that raises a
	''' NullReferenceException.
	''' </summary>
	Dim MiConexion As ConexionBD.ConexionBD
	Dim Mid As Utilidades.Utilidades1
	Dim strSerieVentas As String
	Dim numoperacionactual As Long
	Dim IdVenta As Long
	''' <summary>
	''' An unassigned DateTime field holds DateTime.MinValue rather than Nothing.
	''' </summary>
	Dim Fechapasada As DateTime
	Dim IrpfVent As Boolean
	Dim colorearObj As Colorear



    ''' <summary>
    ''' WithEvents lets methods anywhere in this partial class bind to these objects' events through
    ''' Handles clauses. Assigning a new object to one of these fields moves those handlers to the
    ''' new object.
    ''' </summary>
    Friend WithEvents estado As DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As DataGridViewTextBoxColumn
    Friend WithEvents irpf_porcentaje As DataGridViewTextBoxColumn
    Friend WithEvents valrEquiv As DataGridViewTextBoxColumn
    Friend WithEvents rEquiv_porcentaje As DataGridViewTextBoxColumn
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents lblFecha As Label
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    ''' <summary>
    ''' These are Windows Forms timers, so their Tick events run on the UI thread and can update
    ''' controls without Invoke.
    ''' </summary>
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents tmrInicio As System.Windows.Forms.Timer
    Friend WithEvents tmrSelProducto As System.Windows.Forms.Timer
    Friend WithEvents tmrEnvio As System.Windows.Forms.Timer
    Friend WithEvents tmrMueveObs As System.Windows.Forms.Timer
    Friend WithEvents tmrMueveGridVentas As System.Windows.Forms.Timer
    Friend WithEvents tmrMensajeCliente As System.Windows.Forms.Timer
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents txtKms As TextBox
    Friend WithEvents lblKilometraje As Label
    Friend WithEvents lblKms As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents lblMatricula As Label
    Friend WithEvents frKms As GroupBox
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents codigoBarras As DataGridViewTextBoxColumn
    Friend WithEvents codigo_Interno As DataGridViewTextBoxColumn
    Friend WithEvents TextoTipo As DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As DataGridViewTextBoxColumn
    Friend WithEvents cantidad As DataGridViewTextBoxColumn
    Friend WithEvents EmpleadoTrabajo As DataGridViewTextBoxColumn
    Friend WithEvents bruto As DataGridViewTextBoxColumn
    Friend WithEvents seccion As DataGridViewTextBoxColumn
    Friend WithEvents descuento As DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents TipoItemDetalle As DataGridViewTextBoxColumn
    Friend WithEvents indice As DataGridViewTextBoxColumn
    Friend WithEvents desc_unitario As DataGridViewTextBoxColumn
    Friend WithEvents num_Albaran As DataGridViewTextBoxColumn
    Friend WithEvents fecha_albaran As DataGridViewTextBoxColumn
    Friend WithEvents txtPeritacion As TextBox
    Friend WithEvents lblPErito As Label
    Friend WithEvents lblSeguro As Label
    Friend WithEvents picNuevoSeguro As PictureBox
    Friend WithEvents cbAseguradora As ComboBox

    ''' <summary>
    ''' Both item references start as Nothing.
    ''' </summary>
    Private itemSeleccionado As Principal.Item
    Private itemAnterior As Principal.Item
    ''' <summary>
    ''' These Boolean fields start as False, the numeric fields as 0, the Color fields as
    ''' Color.Empty and the BindingSource fields as Nothing.
    ''' </summary>
    Private modificado As Boolean
    Private codVehiculo As Long
    Private descuentoAplicado As Double
    Private bsClientes As BindingSource
    Private bsVehiculos As BindingSource
    Private seccionActual As String
    Private codSeccion As Long
    Private subseccionActual As String
    Private colorResalto As Color
    Private colorNormal As Color
    Private tipoItem As String
    Private contadorResalto As Integer
    Private esNuevo As Boolean
    Private hayCambios As Boolean
    Private cargandoDatos As Boolean
    ''' <summary>
    ''' These two panel objects are declared WithEvents, so their events can be bound with Handles
    ''' clauses just like the designer controls.
    ''' </summary>
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_SubSecc As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Both positions start at 0 until assigned.
    ''' </summary>
    Private posicionObs As Integer
    Private posicionGridVentas As Integer
End Class
