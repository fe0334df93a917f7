' Declares the application's main window as a Windows Forms form, marked with the
' DesignerGenerated attribute. It pairs the designer's control fields (command buttons, panels,
' labels and picture boxes) with a few private runtime fields: a ConexionBD.ConexionBD object, a
' Utilidades.Utilidades1 object, a Shared reference to a form of this same type, a Boolean flag
' and a company string. No field here is initialised in its declaration, so each one stays at its
' type default (Nothing or False) until some code assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipalSolverTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-instance and private, so each form object has its own ConexionBD reference, which is
    ''' Nothing until assigned; any member that uses it before that assignment will get a
    ''' NullReferenceException.
    ''' </summary>
    Private MiConexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Like MiConexion, this Utilidades1 reference is per-instance and holds Nothing until it is
    ''' assigned.
    ''' </summary>
    Private MisUtilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Because the field is Shared, there is only one slot for the whole type: every
    ''' frmPrincipalSolverTalleres object reads and writes the same reference. Assigning a second
    ''' form here replaces the first, and the field starts as Nothing.
    ''' </summary>
    Private Shared instance As frmPrincipalSolverTalleres

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes each of these fields raise events through any handler declared with a
    ''' Handles clause on it. Assigning a control to the field attaches those handlers, and
    ''' reassigning the field detaches them from the old control and attaches them to the new one. A
    ''' field left at Nothing therefore has no handlers wired.
    ''' </summary>
    Friend WithEvents cmdAlbaranesPagados As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoRemesasAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRemesaAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdDevDineroAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaDevAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaBoleta As System.Windows.Forms.Button
    Friend WithEvents cmdDevBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdRecibos_Albaranes As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionPresupuestos As System.Windows.Forms.Button
    Friend WithEvents cmdCobroFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaFactura As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoRemesas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRemesa As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasPendientes As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasPendientes2 As System.Windows.Forms.Button
    Friend WithEvents cmdRemesas As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesPendientes As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdFacturasPagadas As System.Windows.Forms.Button
    Friend WithEvents cmdVentasDia As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdTarifas As System.Windows.Forms.Button
    Friend WithEvents cmdConvertirFactura As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesPendientes2 As System.Windows.Forms.Button
    Friend WithEvents cmdCobros As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdCaja As System.Windows.Forms.Button
    Friend WithEvents cmdPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucionAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdFactura As System.Windows.Forms.Button
    Friend WithEvents cmdConvertirAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdHistPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdCobroAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoDev As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaDev As System.Windows.Forms.Button
    ''' <summary>
    ''' Panel fields sit in the same WithEvents list as the buttons, so panel events can be handled
    ''' with Handles clauses in the same way.
    ''' </summary>
    Friend WithEvents frFacturas As System.Windows.Forms.Panel
    Friend WithEvents frDevoluciones As System.Windows.Forms.Panel
    Friend WithEvents frCobroFacturas As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents frRemesas As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents frDevolucionAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents frRemesasAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents frReimprimir As System.Windows.Forms.Panel
    Friend WithEvents frBoletas As System.Windows.Forms.Panel
    Friend WithEvents frAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents frCobroAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents frPresupuestos As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents frOrdenesTrabajo As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdConvertirOrdenTrabajo As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoOrdenTrabajo As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaOrdenTrabajo As System.Windows.Forms.Button
    Friend WithEvents cmdRecogidas As System.Windows.Forms.Button
    Friend WithEvents cmdOrdenesTrabajo As System.Windows.Forms.Button
    Friend WithEvents frRecepcion As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmdBorrarRecepcion As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmdHistRecogida As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRecepcion As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' picLogo is a second PictureBox field next to Bandera; both are plain designer controls with
    ''' no image assigned in this declaration.
    ''' </summary>
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lbl_Telefonos As System.Windows.Forms.Label
    Friend WithEvents cmdReimpresionRecepcion As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionOT As System.Windows.Forms.Button
    Friend WithEvents cmdModificacionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdBorrarfacturas As System.Windows.Forms.Button
    Friend WithEvents cmdAlertas As System.Windows.Forms.Button
    Friend WithEvents cmdImprimirPresu As System.Windows.Forms.Button
    Friend WithEvents cmdPresuAAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionAlbaaran As System.Windows.Forms.Button
    ''' <summary>
    ''' Last of the designer-declared controls; the fields below are ordinary private state, not
    ''' controls.
    ''' </summary>
    Friend WithEvents cmdAsistenteIA As System.Windows.Forms.Button

    ''' <summary>
    ''' An uninitialised Boolean field defaults to False, so the flag reads as not set until code
    ''' assigns True.
    ''' </summary>
    Private MostrandoPanelesEnMovimiento As Boolean
    ''' <summary>
    ''' Declared without an initial value, so it holds Nothing rather than text until assigned. Code
    ''' that calls string methods on it before then will throw a NullReferenceException.
    ''' </summary>
    Private Empresa As String

End Class
