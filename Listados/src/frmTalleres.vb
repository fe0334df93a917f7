' Declares the fields of frmtalleres, a Windows Forms window derived from Form. The fields are a
' long set of Panel, PictureBox, Label and Button controls, one Timer, and the working state
' shared by the class's code. That state is a PermisosEmpleado object, an initialization flag, a
' connection string, a ConexionBD connection, a GenerarListado object, a Thread, a frmEspera
' reference and a Shared slot that holds a frmtalleres. The class has no methods here, so no order
' of calls is fixed by these lines. The only values it sets are three document-kind string
' constants; every other field starts at its type's default.
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades
Imports System.Threading
Imports Microsoft.Reporting.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmtalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A field declared with Dim at class level is private to frmtalleres. It stays Nothing until
    ''' some code assigns it, so any member access on it before then throws NullReferenceException.
    ''' </summary>
    Dim PermisosEmpleado As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' A Boolean field starts as False when the form object is constructed. Nothing in these
    ''' declarations sets it to True, so it reads False until some code assigns it.
    ''' </summary>
    Dim Inicializado As Boolean
    Dim u As Utilidades.Utilidades1
    ''' <summary>
    ''' This field is a reference and starts as Nothing. Code must assign it before calling any of
    ''' its members.
    ''' </summary>
    Dim coloreador As Redimensionar.Colorear
    ''' <summary>
    ''' This String field holds Nothing, not an empty string, until it is assigned. String methods
    ''' called on it before then throw, and comparisons with = treat Nothing as equal to "".
    ''' </summary>
    Dim cadena_conexion As String
    ''' <summary>
    ''' Because the field is Shared, one value is kept for the whole frmtalleres type, not one per
    ''' window. The value outlives any single window until it is overwritten. If it still refers to
    ''' a window that has been closed and disposed, showing that window again throws
    ''' ObjectDisposedException.
    ''' </summary>
    Private Shared _instance As frmtalleres

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field can be reached from anywhere in the assembly. Assigning a
    ''' different control to the field moves every Handles-bound handler from the old control to the
    ''' new one. Setting the field to Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdControlHorario As System.Windows.Forms.Button
    Friend WithEvents cmdCronologia As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents bt_sto As System.Windows.Forms.Button
    Friend WithEvents PanelGrati As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents cmd_historicopresupuestos As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionPresupuestos As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdPresupuestosDetallados As System.Windows.Forms.Button
    Friend WithEvents cmdPresupuestosTotalizados As System.Windows.Forms.Button
    Friend WithEvents frGarravio As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdCajaDiariaGeneral As System.Windows.Forms.Button
    Friend WithEvents cmdHistVentasXEmpleado As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents frReimprimir As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblCerrar As System.Windows.Forms.Label
    Friend WithEvents cmdReimpresion As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents cmdProductosNoVendidos As System.Windows.Forms.Button
    Friend WithEvents cmdClientesXImporte As System.Windows.Forms.Button
    Friend WithEvents cmdValesDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdHistVentasXCliente As System.Windows.Forms.Button
    Friend WithEvents cmdTarjetasRegalo As System.Windows.Forms.Button
    Friend WithEvents cmdHistCliente_Productos As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents cmdBeneficiosXServicios As System.Windows.Forms.Button
    Friend WithEvents cmdResumenFacturasDiarias As System.Windows.Forms.Button
    Friend WithEvents cmdResumenFacturasResumido As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdResumenImpuestos As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficiosXProductos As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficios As System.Windows.Forms.Button
    Friend WithEvents cmdGastos As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdTopVentasClientes As System.Windows.Forms.Button
    Friend WithEvents cmdTopVentasProductos As System.Windows.Forms.Button
    Friend WithEvents cmdTopVentasServicios As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cmdFacturasXSubSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionBoletas As System.Windows.Forms.Button
    Friend WithEvents cmd_historicofacturas As System.Windows.Forms.Button
    Friend WithEvents cmdCajaGeneralXEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdEstadoFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasXSecciones As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdFacturasDetallados As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasXFormasPago As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdProveedores As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents cmdTarifas As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmdcitas As System.Windows.Forms.Button
    Friend WithEvents cmdrecepcion As System.Windows.Forms.Button
    Friend WithEvents frNoHayDatos As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a System.Windows.Forms.Timer, so its Tick event runs on the form's UI thread. A Tick
    ''' handler can therefore touch the form's controls directly, without Invoke. The timer raises
    ''' nothing until it is enabled.
    ''' </summary>
    Friend WithEvents tmrNoHayDatos As System.Windows.Forms.Timer
    Friend WithEvents cmdOrdenTrabajo As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents cmdProductosVendidos As System.Windows.Forms.Button
    Friend WithEvents cmdServiciosVendidos As System.Windows.Forms.Button
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These lbl-prefixed fields are declared as Button, not Label. Code that picks controls by
    ''' type, such as a TypeOf check against Button, includes them along with the cmd-prefixed
    ''' buttons.
    ''' </summary>
    Friend WithEvents lblPresupuestosTotalizados As System.Windows.Forms.Button
    Friend WithEvents lblPresupuestosDetallados As System.Windows.Forms.Button
    Friend WithEvents lblHistoricoPresupuestos As System.Windows.Forms.Button
    Friend WithEvents lblReimpresionPresupuesto As System.Windows.Forms.Button
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' This field is also a Button despite its prefix. It receives Click and other Button events
    ''' like any command button.
    ''' </summary>
    Friend WithEvents lblFacturasDetallados As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents cmdModFacturas As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents cmdventaseliminadas As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button56 As System.Windows.Forms.Button
    ''' <summary>
    ''' This is another lbl-prefixed field of type Button. Any handler wired to it through Handles
    ''' must match Button event signatures.
    ''' </summary>
    Friend WithEvents lblEtiquetas As System.Windows.Forms.Button
    Friend WithEvents cmdEtiquetas As System.Windows.Forms.Button
    Friend WithEvents frOtros As System.Windows.Forms.Panel
    Friend WithEvents frVentas As System.Windows.Forms.Panel
    Friend WithEvents cmdVerOtros As System.Windows.Forms.Button
    Friend WithEvents cmdVerVentas As System.Windows.Forms.Button
    Friend WithEvents cmdVerFactura As System.Windows.Forms.Button
    Friend WithEvents cmdVerPresu As System.Windows.Forms.Button
    Friend WithEvents frPresupuestos As System.Windows.Forms.Panel
    Friend WithEvents frFacturas As System.Windows.Forms.Panel
    Friend WithEvents frAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents lblAlbaranesXFormasPago As System.Windows.Forms.Button
    Friend WithEvents lblEstadoAlbaranes As System.Windows.Forms.Button
    Friend WithEvents lblAlbaranesDetallados As System.Windows.Forms.Button
    Friend WithEvents cmd_historicoalbaranes As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmdReimpresionAlbaran As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesXFormasPago As System.Windows.Forms.Button
    Friend WithEvents cmdEstadoAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesDetallados As System.Windows.Forms.Button
    Friend WithEvents cmdVerAlbaranes As System.Windows.Forms.Button
    ''' <summary>
    ''' This is a Button, like the other lbl-prefixed fields. Its value is Nothing until the
    ''' designer code creates it, so event wiring only takes effect once a control is assigned.
    ''' </summary>
    Friend WithEvents lblOTXEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdOTXEmpleados As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents cmdProductosCreacion As System.Windows.Forms.Button
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents cmdProveedoresXImporte As System.Windows.Forms.Button
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents cmdCierreApertura As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents cmdClientesVehiculosVistas As System.Windows.Forms.Button
    Friend WithEvents cmdOcupacionXHoras As System.Windows.Forms.Button
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents cmdClientesPerdidos As System.Windows.Forms.Button
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents cmdRankingVisitas As System.Windows.Forms.Button
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents cmdModAlbaranes As System.Windows.Forms.Button
    ''' <summary>
    ''' This is a Button field like the rest. Renaming the field also requires updating every
    ''' Handles clause that refers to it, or those handlers stop compiling.
    ''' </summary>
    Friend WithEvents lblAuditoriaVF As System.Windows.Forms.Button
    Friend WithEvents cmdAuditoriaVF As System.Windows.Forms.Button
    Friend WithEvents lblAlbaranesConvertidos As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesConvertidos As System.Windows.Forms.Button
    ''' <summary>
    ''' Both aseguradora fields and the total pair below are Buttons. Each carries its own events,
    ''' so one shared handler must list both in its Handles clause.
    ''' </summary>
    Friend WithEvents lblAseguradoras As System.Windows.Forms.Button
    Friend WithEvents cmdAseguradoras As System.Windows.Forms.Button
    Friend WithEvents lblAseguradorasTotal As System.Windows.Forms.Button
    Friend WithEvents cmdAseguradorasTotal As System.Windows.Forms.Button

    ''' <summary>
    ''' This field holds a Utilidades.frmEspera window reference and is Nothing until assigned. It
    ''' is a Form on the UI thread, so code on another thread must reach it through Invoke.
    ''' </summary>
    Dim _frmEspera As Utilidades.frmEspera
    ''' <summary>
    ''' This is a private, per-window connection object, separate from the Shared slot above. Every
    ''' method of one window sees the same ConexionBD instance once it is assigned.
    ''' </summary>
    Dim cnn As ConexionBD.ConexionBD

    ''' <summary>
    ''' The field is declared at form level, so the object it holds outlives any single method call.
    ''' Every method of the window, and any code on the thread below, reads the same GenerarListado
    ''' reference.
    ''' </summary>
    Dim listado As GenerarListado
    ''' <summary>
    ''' Code run on this thread must not touch the form's controls directly. Windows Forms controls
    ''' are bound to the thread that created them, so updates have to go through Control.Invoke or
    ''' BeginInvoke. A Thread object can be started only once, so each run needs a new Thread
    ''' assigned here.
    ''' </summary>
    Dim hilo As Thread

    ''' <summary>
    ''' These three constants hold the exact uppercase words FACTURA, ALBARAN and PRESUPUESTO, with
    ''' no accent on ALBARAN. Being Const, their values are fixed where they are used. Any string
    ''' compared against them must match this spelling exactly.
    ''' </summary>
    Const TIPO_DOCUMENTO_FACTURA As String = "FACTURA"
    Const TIPO_DOCUMENTO_ALBARAN As String = "ALBARAN"
    Const TIPO_DOCUMENTO_PRESUPUESTO As String = "PRESUPUESTO"

End Class
