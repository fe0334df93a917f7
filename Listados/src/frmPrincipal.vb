' Holds the state of a Windows Forms window: one shared reference to the class itself, a database
' connection, permission and helper objects, a worker thread with a wait window, three
' document-kind string constants, two string fields and a timer. It also holds a large set of
' panels, labels, picture boxes and buttons. The class is Partial and marked DesignerGenerated, so
' these declarations merge at compile time with every other Partial part of frmPrincipal into one
' form type deriving from Form.
Imports System.Threading
Imports Redimensionar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Being Shared, this one reference is common to every frmPrincipal instance rather than stored
    ''' per form, and it stays Nothing until some code assigns it.
    ''' </summary>
    Private Shared instancia As frmPrincipal

    Private ventanaEspera As Utilidades.frmEspera
    Private cn As ConexionBD.ConexionBD

    Private mylisting As GenerarListado

    ''' <summary>
    ''' Holds a single Thread reference that is Nothing until assigned; assigning a new thread
    ''' replaces the reference without stopping any thread it held before.
    ''' </summary>
    Private th As Thread

    ''' <summary>
    ''' These Const values are fixed at compile time and are implicitly Shared; under the default
    ''' Option Compare Binary, comparing them with = is case-sensitive, so only the exact uppercase
    ''' spelling matches.
    ''' </summary>
    Const FACTURA As String = "FACTURA"
    Const ALBARAN As String = "ALBARAN"
    Const PRESUPUESTO As String = "PRESUPUESTO"

    Private permisos As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' As a Boolean field it starts as False until assigned.
    ''' </summary>
    Private enPaneles As Boolean

    Private comprobar As Utilidades.Utilidades1
    Private Colorear As Redimensionar.Colorear

    ''' <summary>
    ''' Menor and mayor are String fields that start as Nothing, not as an empty string, so code
    ''' reading them before assignment must allow for Nothing.
    ''' </summary>
    Private Menor As String
    Private mayor As String

    ''' <summary>
    ''' In the usual designer pattern, components created with this container, such as a Timer, can
    ''' be disposed together through it; it is Nothing until initialised.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause on these fields receive the controls' events;
    ''' assigning a new object to such a field detaches those handlers from the old object and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdPresupuestos As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdFacturasXFormasPago As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficios As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmdTopVentasProductos As System.Windows.Forms.Button
    Friend WithEvents cmdTopVentasServicios As System.Windows.Forms.Button
    Friend WithEvents cmdTopVentasClientes As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresion As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasDetallados As System.Windows.Forms.Button
    Friend WithEvents cmdGastos As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms Timer raises its Tick event on the UI thread, so handlers for it can touch
    ''' controls directly, unlike code running on the thread held in th.
    ''' </summary>
    Friend WithEvents tmrNoHayDatos As System.Windows.Forms.Timer
    Friend WithEvents cmdProveedores As System.Windows.Forms.Button
    Friend WithEvents cmdResumenImpuestos As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasXSecciones As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents cmdEstadoFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdAbonos As System.Windows.Forms.Button
    Friend WithEvents frGarravio As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here some control types appear without the System.Windows.Forms prefix; with only
    ''' System.Threading and Redimensionar imported in this file, those short names resolve through
    ''' the project-level imports.
    ''' </summary>
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents cmdBeneficiosXProductos As Button
    Friend WithEvents frReimprimir As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents cmdReimpresionAbonos As Button
    Friend WithEvents cmdReimpresionFacturas As Button
    Friend WithEvents cmdReimpresionPresupuestos As Button
    Friend WithEvents Panel8 As Panel
    Friend WithEvents cmdProductosNoVendidos As Button
    Friend WithEvents cmdHistVentasXCliente As Button
    Friend WithEvents cmdCajaDiariaGeneral As Button
    Friend WithEvents cmdReimpresionBoletas As Button
    Friend WithEvents cmdReimpresionAlbaran As Button
    Friend WithEvents cmdHistVentasXEmpleado As Button
    Friend WithEvents cmdAlbaranesDetallados As Button
    Friend WithEvents cmdPresupuestosDetallados As Button
    Friend WithEvents cmdEstadoAlbaranes As Button
    Friend WithEvents cmdAlbaranesXFormasPago As Button
    Friend WithEvents lblCerrar As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdHistCliente_Productos As Button
    Friend WithEvents cmdTarifas As Button
    Friend WithEvents cmdTarjetasRegalo As Button
    Friend WithEvents cmdValesDescuento As Button
    Friend WithEvents cmdClientesXImporte As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents cmdCajaGeneralXEmpleados As Button
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdResumenFacturasResumido As Button
    Friend WithEvents cmdResumenAlbaranesResumido As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents cmd_historicofacturas As Button
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Label19 As Label
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents cmdventaseliminadas As Button
    Friend WithEvents cmd_historicopresupuestos As Button
    Friend WithEvents cmd_historicoalbaranes As Button
    Friend WithEvents cmdResumenIRPF As Button
    Friend WithEvents PanelGrati As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents cmdControlHorario As Button
    Friend WithEvents bt_sto As Button
    Friend WithEvents cmdFacturasXSubSecciones As Button
    Friend WithEvents frNoHayDatos As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdResumenFacturasDiarias As Button
    Friend WithEvents cmdBeneficiosXServicios As Button
    Friend WithEvents cmdResumenAlbaranes As Button
    Friend WithEvents cmdCronologia As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents Panel13 As Panel
    Friend WithEvents cmdVentasXSecciones As Button
    Friend WithEvents cmdVentasXZonas As Button
    Friend WithEvents cmdRecargoEquiv As Button
    Friend WithEvents cmdUnProducto As Button
    ''' <summary>
    ''' Because these control fields are Friend, any code in the same assembly can reach and change
    ''' them, not only this form.
    ''' </summary>
    Friend WithEvents cmdUnServicio As Button

End Class
