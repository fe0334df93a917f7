<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    Private conexion As ConexionBD.ConexionBD


    Private utilidades As Utilidades.Utilidades1
    Private Shared instancia As frmPrincipalSolver

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Telefonos As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents frReimprimir As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmdReimpresionAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdReimpresionPresupuestos As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents frBoletas As System.Windows.Forms.Panel
    Friend WithEvents cmdNuevaBoleta As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdDevBoletas As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoBoletas As System.Windows.Forms.Button
    Friend WithEvents frAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents cmdConvertirAlbaran As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmdDevolucionAlbaranes As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoAlbaran As System.Windows.Forms.Button
    Friend WithEvents frFacturas As System.Windows.Forms.Panel
    Friend WithEvents frDevoluciones As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoDev As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaDev As System.Windows.Forms.Button
    Friend WithEvents frCobroFacturas As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmdRemesas As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdFacturasPagadas As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasPendientes As System.Windows.Forms.Button
    Friend WithEvents frRemesas As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoRemesas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRemesa As System.Windows.Forms.Button
    Friend WithEvents cmdCobroFacturas As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdDevolucionFacturas As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaFactura As System.Windows.Forms.Button
    Friend WithEvents frPresupuestos As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdConvertirFactura As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdHistPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoPresupuesto As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdCobros As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdBoletas As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdCaja As System.Windows.Forms.Button
    Friend WithEvents cmdPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdFactura As System.Windows.Forms.Button
    Friend WithEvents cmdCobroAlbaranes As System.Windows.Forms.Button
    Friend WithEvents frCobroAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdRecibos_Albaranes As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAlbaranesPagados As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesPendientes As System.Windows.Forms.Button
    Friend WithEvents frRemesasAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdHistoricoRemesasAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaRemesaAlbaran As System.Windows.Forms.Button
    Friend WithEvents frDevolucionAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdDevDineroAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaDevAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdVentasDia As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents cmdFacturasPendientes2 As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranesPendientes2 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdModificacionFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdBorrarfacturas As System.Windows.Forms.Button
    Friend WithEvents cmdModAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdBorrarAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdVerPresu As System.Windows.Forms.Button
    Friend WithEvents cmdBorrarPresu As System.Windows.Forms.Button
    Friend WithEvents cmdVerAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdTicketsPendientes As System.Windows.Forms.Button
    Friend WithEvents cmdAsistenteIA As System.Windows.Forms.Button

    Private formularioCargado As Boolean
End Class
