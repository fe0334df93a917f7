' Declares the state of a Windows Forms form: a database connection object, a utilities object, a
' shared slot typed as the form itself, a component container, and the buttons, labels, panels and
' picture boxes the form shows. Every control field is declared WithEvents, so event handlers in
' the class can attach to it with Handles clauses, and that attachment follows whatever control is
' assigned to the field. None of these fields is given a value here, so each starts as Nothing, or
' False for the flag, until something assigns it.
Imports System.ComponentModel
Imports ConexionBD

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as Nothing, so any member call on it before an instance is assigned raises a
    ''' NullReferenceException.
    ''' </summary>
    Private objConexion As ConexionBD.ConexionBD
    Private objUtilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Shared, so the whole class has one slot rather than one per form. Any instance stored here
    ''' is reachable from every instance and from shared members, and storing a second instance
    ''' replaces the first.
    ''' </summary>
    Private Shared customerForm As frmPrincipalTalmeLin
    ''' <summary>
    ''' Holds an IContainer, the type Windows Forms uses to group components so that disposing the
    ''' container disposes each of them.
    ''' </summary>
    Private components As IContainer

    ''' <summary>
    ''' Friend makes the control reachable from anywhere in the assembly. WithEvents means that
    ''' reassigning the field detaches Handles-bound handlers from the old control and attaches them
    ''' to the new one.
    ''' </summary>
    Friend WithEvents cmdVerPresu As Button
    Friend WithEvents cmdBorrarPresu As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents cmdConvertirFactura As Button
    Friend WithEvents cmdHistPresupuesto As Button
    ''' <summary>
    ''' A Panel is a container, so controls added to its Controls collection move, hide and show
    ''' together with it.
    ''' </summary>
    Friend WithEvents frPresupuestos As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents cmdNuevoPresupuesto As Button
    Friend WithEvents frCobroAlbaranes As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdRecibos_Albaranes As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdAlbaranesPagados As Button
    Friend WithEvents cmdAlbaranesPendientes As Button
    Friend WithEvents cmdConvertirAlbaran As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents cmdDevolucionAlbaranes As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cmdCobroAlbaranes As Button
    Friend WithEvents cmdHistoricoAlbaranes As Button
    Friend WithEvents cmdNuevoAlbaran As Button
    Friend WithEvents cmdAlbaranesPendientes2 As Button
    Friend WithEvents cmdModAlbaran As Button
    Friend WithEvents cmdBorrarAlbaran As Button
    Friend WithEvents cmdVerAlbaran As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents frFacturas As Panel
    Friend WithEvents frDevoluciones As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents cmdHistoricoDev As Button
    Friend WithEvents cmdNuevaDev As Button
    Friend WithEvents frCobroFacturas As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents cmdRemesas As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents cmdFacturasPagadas As Button
    Friend WithEvents cmdFacturasPendientes As Button
    Friend WithEvents frRemesas As Panel
    Friend WithEvents Label23 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents cmdHistoricoRemesas As Button
    Friend WithEvents cmdNuevaRemesa As Button
    Friend WithEvents cmdCobroFacturas As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents cmdDevolucionFacturas As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents cmdHistoricoFacturas As Button
    Friend WithEvents cmdNuevaFactura As Button
    Friend WithEvents cmdFacturasPendientes2 As Button
    Friend WithEvents cmdModificacionFacturas As Button
    Friend WithEvents cmdBorrarfacturas As Button
    Friend WithEvents frReimprimir As Panel
    Friend WithEvents Label27 As Label
    Friend WithEvents cmdReimpresionAbonos As Button
    Friend WithEvents cmdReimpresionBoletas As Button
    Friend WithEvents cmdReimpresionFacturas As Button
    Friend WithEvents cmdReimpresionAlbaran As Button
    Friend WithEvents cmdReimpresionPresupuestos As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents frBoletas As Panel
    Friend WithEvents cmdNuevaBoleta As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents cmdDevBoletas As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents cmdHistoricoBoletas As Button
    Friend WithEvents frAlbaranes As Panel
    Friend WithEvents frDevolucionAlbaranes As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents cmdDevDineroAlbaranes As Button
    Friend WithEvents cmdNuevaDevAlbaranes As Button
    Friend WithEvents frRemesasAlbaranes As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents cmdHistoricoRemesasAlbaranes As Button
    Friend WithEvents cmdNuevaRemesaAlbaran As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents cmdMantVentas As Button
    Friend WithEvents cmdClientes As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents cmdAlbaranes As Button
    Friend WithEvents cmdPresupuesto As Button
    Friend WithEvents cmdFactura As Button
    Friend WithEvents fr_SeparacionH3 As Panel
    Friend WithEvents fr_SeparacionH2 As Panel
    Friend WithEvents fr_SeparacionV As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lbl_Telefonos As Label
    Friend WithEvents Button15 As Button
    Friend WithEvents Bandera As PictureBox

    ''' <summary>
    ''' An instance Boolean, so it starts False for each new form and each form keeps its own value,
    ''' unlike the shared customerForm.
    ''' </summary>
    Private TodoCargado As Boolean

End Class
