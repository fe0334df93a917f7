Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports Redimensionar.Colorear

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipalTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without an initializer, so it holds Nothing until some member assigns it. Because
    ''' the class is Partial, that member may sit in any part of the class, and any use before the
    ''' assignment raises NullReferenceException. The Imports of ConexionBD.ConexionBD lets that
    ''' type's Shared members be called without qualification, separately from calls made through
    ''' this field.
    ''' </summary>
    Private conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Follows the same pattern as conexion. The instance field starts as Nothing, while the
    ''' Imports of Utilidades.Utilidades1 lets that type's Shared members be called unqualified. An
    ''' unqualified call and a call through util can therefore reach the same type by different
    ''' routes.
    ''' </summary>
    Private util As Utilidades.Utilidades1
    ''' <summary>
    ''' Private to this class and all of its partial parts. It is a separate field from texto, so
    ''' assigning one leaves the other unchanged.
    ''' </summary>
    Private cadena As String
    ''' <summary>
    ''' Other forms in the assembly can reach the Friend controls below but not this field, because
    ''' it is Private. Like the other instance fields, it starts as Nothing, and the imported
    ''' Redimensionar.Colorear Shared members do not depend on it being set.
    ''' </summary>
    Private colores As Redimensionar.Colorear
    ''' <summary>
    ''' Shared, so one slot serves the whole application domain rather than each form. A form stored
    ''' here stays referenced until the field is reassigned, even after that form is closed.
    ''' </summary>
    Private Shared instancia As frmPrincipalTalleres
    ''' <summary>
    ''' Typed as IContainer and not created by its declaration. Code that disposes through it has to
    ''' test it for Nothing first, or disposal throws.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These controls are WithEvents fields. When a control is assigned, any Handles clause naming
    ''' the field attaches to it and detaches from the previous control. A field left Nothing simply
    ''' has no handlers attached. Renaming a field means renaming every Handles clause that refers
    ''' to it. Friend access lets any code in the same assembly reach these controls.
    ''' </summary>
    Friend WithEvents cmdCobroAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdRecibos_Albaranes As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesPagados As System.Windows.Forms.Button
    Friend WithEvents cmdDevDineroAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaDevAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoRemesasAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRemesaAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaBoleta As System.Windows.Forms.Button
    Friend WithEvents cmdDevBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoBoletas As System.Windows.Forms.Button
    ''' <summary>
    ''' This field and cmdAlbaranesPendientes2 are separate controls, so each needs its own Handles
    ''' entry. A single handler can list both in its Handles clause to share code.
    ''' </summary>
    Friend WithEvents cmdAlbaranesPendientes As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdReimpresionAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdSecciones As System.Windows.Forms.Button
    ''' <summary>
    ''' Buttons named only by a number, such as Button1, Button2, Button3 and Button15, are told
    ''' apart by their field name alone. A Handles clause that names the wrong one still compiles
    ''' and binds to that other control.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdFPago As System.Windows.Forms.Button
    Friend WithEvents cmdProveedores As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdBancos As System.Windows.Forms.Button
    Friend WithEvents cmdCobroFactFacturacion As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionPresupuestos As System.Windows.Forms.Button
    Friend WithEvents cmdAgenda As System.Windows.Forms.Button
    Friend WithEvents cmdPresupuestoFacturacion As System.Windows.Forms.Button
    Friend WithEvents cmdFacturaFacturacion As System.Windows.Forms.Button
    Friend WithEvents cmdConvertirAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdHistPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdCobroFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaFactura As System.Windows.Forms.Button
    Friend WithEvents cmdVentasDia As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoPresupuesto As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdCobros As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdCaja As System.Windows.Forms.Button
    Friend WithEvents cmdPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdFactura As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so writing cmdFacturasPendientes2 in any
    ''' casing resolves to this field. It remains a different field from cmdFacturasPendientes,
    ''' declared further down.
    ''' </summary>
    Friend WithEvents cmdFActurasPEndientes2 As System.Windows.Forms.Button
    Friend WithEvents cmdClientes_facturas As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoRemesas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRemesa As System.Windows.Forms.Button
    Friend WithEvents cmdRemesas As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasPagadas As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasPendientes As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoDev As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaDev As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesPendientes2 As System.Windows.Forms.Button
    Friend WithEvents cmdConvertirFactura As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucionAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    ''' <summary>
    ''' Labels are declared WithEvents too, so a Handles clause can bind their Click event just as
    ''' it can for a button. A label with no clause attached only displays its text.
    ''' </summary>
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' Panels prefixed fr are held as plain Panel fields, so showing or hiding one goes through its
    ''' Visible property rather than a separate form.
    ''' </summary>
    Friend WithEvents frAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents frRemesasAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents frDevolucionAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' The collection panels for albaranes and for facturas, frCobroAlbaranes and frCobroFacturas,
    ''' are separate Panel fields. Changing the Visible property of one has no effect on the other.
    ''' </summary>
    Friend WithEvents frCobroAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents frBoletas As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents frReimprimir As System.Windows.Forms.Panel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' PanelGrati and Panel1 to Panel6 do not carry the fr prefix, so their names alone do not
    ''' place them under the Visible convention described for the fr panels.
    ''' </summary>
    Friend WithEvents PanelGrati As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' The group boxes are declared in the order 5, 3, 2, 4, 1. Neither the numeric suffix nor the
    ''' declaration order sets position or tab order, so a group box is found by its properties
    ''' rather than by its number.
    ''' </summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEstadisticas As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents frFacturacion As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frFacturas As System.Windows.Forms.Panel
    Friend WithEvents frDevoluciones As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents frCobroFacturas As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents frRemesas As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents frPresupuestos As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' This button and frOrdenesTrabajo are independent fields. Pressing the button changes the
    ''' panel only if a handler bound to the button sets it.
    ''' </summary>
    Friend WithEvents cmdOrdenesTrabajo As System.Windows.Forms.Button
    Friend WithEvents frOrdenesTrabajo As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmdConvertirOrdenTrabajo As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoOrdenTrabajo As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaOrdenTrabajo As System.Windows.Forms.Button
    ''' <summary>
    ''' cmdRecogidas and cmdHistRecogida are unrelated fields, even though their names are close.
    ''' Each one binds only the handlers that name it.
    ''' </summary>
    Friend WithEvents cmdRecogidas As System.Windows.Forms.Button
    ''' <summary>
    ''' The reception panel and its buttons are declared after the older sections, but declaration
    ''' order here has no effect on layout or tab order.
    ''' </summary>
    Friend WithEvents frRecepcion As System.Windows.Forms.Panel
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmdBorrarRecepcion As System.Windows.Forms.Button
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cmdHistRecogida As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRecepcion As System.Windows.Forms.Button
    Friend WithEvents PicTalleres As System.Windows.Forms.PictureBox
    Friend WithEvents cmdReimpresionRecepcion As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionOT As System.Windows.Forms.Button
    ''' <summary>
    ''' Several print buttons are declared one after another, including cmdReimpresionRecepcion,
    ''' cmdReimpresionOT, cmdImprimirPresu and cmdReimprimirAlbaran. Each one is its own WithEvents
    ''' field, so a change to one handler leaves the others untouched.
    ''' </summary>
    Friend WithEvents cmdImprimirPresu As System.Windows.Forms.Button
    Friend WithEvents cmdModificacionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdBorrarfacturas As System.Windows.Forms.Button
    Friend WithEvents cmdAlertas As System.Windows.Forms.Button
    Friend WithEvents cmdPresuAAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdReimprimirAlbaran As System.Windows.Forms.Button
    ''' <summary>
    ''' This is the last WithEvents control. Until a Handles clause or an AddHandler call refers to
    ''' it, its Click event is raised with no subscribers and has no effect.
    ''' </summary>
    Friend WithEvents cmdAsistenteIA As System.Windows.Forms.Button
    ''' <summary>
    ''' Both fields start at their defaults, False and Nothing, until code in the class assigns
    ''' them. Anything reading texto must handle Nothing.
    ''' </summary>
    Private bandera As Boolean
    ''' <summary>
    ''' The Visual Basic = operator treats Nothing as equal to an empty string. As a result, texto =
    ''' "" is True both before any assignment and after an empty string is stored, while texto Is
    ''' Nothing is True only in the first case.
    ''' </summary>
    Private texto As String

End Class
