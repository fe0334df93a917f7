' Declares the state of a Windows Forms window that groups report-launching buttons, labels and
' picture boxes into panels. The Spanish control names point to invoices, delivery notes, quotes,
' cash and top-sales listings. The window also declares a "no data" panel with its own timer, and
' helpers for permissions, utilities, resizing/colouring, the database connection, listing
' generation and a wait form. A worker thread and a cancel flag sit beside them. The imports
' supply those helper types, System.Threading for Thread, and the WinForms report viewer library.
Imports ConexionBD
Imports System.Threading
Imports Microsoft.Reporting.WinForms
Imports Utilidades
Imports Redimensionar
Imports Permisos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmListadosVentas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as Nothing, like every reference field here, until code assigns it. Reading a member
    ''' through it before then throws a NullReferenceException.
    ''' </summary>
    Private oPermisos As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Starts as False because it is a Boolean field with no initializer.
    ''' </summary>
    Private bLoad As Boolean
    Private oUtilidades As Utilidades1
    Private oRedimensionar As Colorear
    ''' <summary>
    ''' This string and the one below start as Nothing, not as an empty string, so code that tests
    ''' or concatenates them must allow for Nothing.
    ''' </summary>
    Private CadenaIni As String
    Private CadenaBD As String
    ''' <summary>
    ''' Shared, so there is a single slot for the whole application domain rather than one per form
    ''' object. Any assignment is seen through every instance of frmListadosVentas.
    ''' </summary>
    Private Shared oInstancia As frmListadosVentas

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes Visual Basic attach this class's Handles-clause handlers whenever a control
    ''' is assigned to the field. Assigning a different control detaches them from the old one, so
    ''' these fields must hold the live controls for their Click handlers to fire.
    ''' </summary>
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdTopVentasClientes As Button
    Friend WithEvents cmdTopVentasProductos As Button
    Friend WithEvents Panel7 As Panel
    Friend WithEvents cmdTopVentasServicios As Button
    Friend WithEvents lblCerrar As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents cmdFacturasXSubSecciones As Button
    Friend WithEvents cmdReimpresionBoletas As Button
    Friend WithEvents cmd_historicofacturas As Button
    Friend WithEvents cmdCajaGeneralXEmpleados As Button
    Friend WithEvents cmdReimpresionAbonos As Button
    Friend WithEvents cmdAbonos As Button
    Friend WithEvents cmdReimpresionFacturas As Button
    Friend WithEvents cmdEstadoFacturas As Button
    Friend WithEvents cmdFacturasXSecciones As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents cmdFacturasDetallados As Button
    Friend WithEvents cmdFacturasXFormasPago As Button
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Button15 As Button
    Friend WithEvents frNoHayDatos As Panel
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' This is a System.Windows.Forms.Timer, so its Tick event runs on the UI thread and can show
    ''' or hide frNoHayDatos without marshaling.
    ''' </summary>
    Friend WithEvents tmrNoHayDatos As System.Windows.Forms.Timer
    Friend WithEvents Label15 As Label
    Friend WithEvents cmd_historicoalbaranes As Button
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents cmdReimpresionAlbaran As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents cmdAlbaranesXFormasPago As Button
    Friend WithEvents cmdEstadoAlbaranes As Button
    Friend WithEvents cmdAlbaranesDetallados As Button
    Friend WithEvents cmd_historicopresupuestos As Button
    Friend WithEvents cmdReimpresionPresupuestos As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents cmdPresupuestosDetallados As Button
    Friend WithEvents cmdPresupuestos As Button
    Friend WithEvents Panel12 As Panel
    Friend WithEvents bt_sto As Button
    Friend WithEvents PanelGrati As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents frGarravio As Panel
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdCajaDiariaGeneral As Button
    Friend WithEvents cmdHistVentasXEmpleado As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents frReimprimir As Panel
    Friend WithEvents cmdReimpresion As Button
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button24 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents lblReimpresionBoletas As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents lblFacturasXFormasPago As Button
    Friend WithEvents lblEstadoFacturas As Button
    Friend WithEvents lblFacturasDetallados As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents lblAlbaranesXFormasPago As Button
    Friend WithEvents lblEstadoAlbaranes As Button
    Friend WithEvents lblAlbaranesDetallados As Button
    Friend WithEvents Button27 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents lblPresupuestosDetallados As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents cmdEstadisticaXProducto As Button
    Friend WithEvents cmdVentasAnuales As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents cmdOcupacionXHoras As Button
    Friend WithEvents lblVentasRD As Button
    Friend WithEvents cmdVentasRD As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents cmdRankingVisitas As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents cmdClientesPerdidos As Button

    ''' <summary>
    ''' These three constants are compile-time String values and are implicitly Shared. Any code
    ''' comparing against the literals must change together with them.
    ''' </summary>
    Const FACTURAS As String = "FACTURA"
    Const ALBARANES As String = "ALBARAN"
    Const PRESUPUESTOS As String = "PRESUPUESTO"
    ''' <summary>
    ''' A class-level Dim is Private, so these five fields are visible only inside this class.
    ''' </summary>
    Dim oespera As frmEspera
    Dim oConexionBD As ConexionBD.ConexionBD
    Dim oListados As GenerarListado
    ''' <summary>
    ''' Code running on this thread must not touch the form's controls directly; WinForms controls
    ''' must be reached through Invoke or BeginInvoke from another thread.
    ''' </summary>
    Dim t As Thread
    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Dim cancelar As Boolean

End Class
