' Declares the fields of a main Windows Forms window: a database connection, a utilities object, a
' colouring object, a colour string, one reference shared by the whole class, and the controls
' placed on the form. Panels whose names start with "fr", such as frFacturacion, frDevoluciones
' and frReimprimir, group related buttons and labels. Every control is declared WithEvents, so a
' method can bind to its events with a Handles clause. The DesignerGenerated attribute marks the
' class as written and rewritten by the Windows Forms designer, so hand edits to these
' declarations can be overwritten.
Imports Microsoft.Win32
Imports Utilidades.Utilidades1
Imports Redimensionar.Colorear


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ' [Región] : Declaraciones generales

    Private gMaximizado As Boolean


    ''' <summary>
    ''' Starts as Nothing, so any member call on it before an instance is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Private miconexion As ConexionBD.ConexionBD
    '--- Declaramos el tipo utilidades
    Private miUtilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Dim at class level makes the field Private. It starts as Nothing, not as an empty string, so
    ''' string methods called on it before assignment fail.
    ''' </summary>
    Dim micolores As String
    ''' <summary>
    ''' Like miconexion and miUtilidades, this holds Nothing until an instance is assigned.
    ''' </summary>
    Private miColorear As Redimensionar.Colorear

    ''' <summary>
    ''' Because the field is Shared, a single reference is held for the whole class rather than one
    ''' per form object. It stays Nothing until something assigns it.
    ''' </summary>
    Private Shared _instance As frmPrincipal

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-bound handlers from the old
    ''' control and attaches them to the new one. Assigning Nothing leaves them attached to no
    ''' control.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents frFacturacion As Panel
    Friend WithEvents cmdFacturaFacturacion As Button
    Friend WithEvents cmdPresupuestoFacturacion As Button
    Friend WithEvents cmdCobroFactFacturacion As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents cmdEstadisticas As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents cmdListados As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cmdClientes_facturas As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents cmdSecciones As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdEmpleados As Button
    Friend WithEvents cmdFPago As Button
    Friend WithEvents cmdProveedores As Button
    Friend WithEvents cmdProductos As Button
    Friend WithEvents cmdBancos As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdAgenda As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmdPresupuesto As Button
    Friend WithEvents cmdFactura As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Button15 As Button
    Friend WithEvents cmdCaja As Button
    Friend WithEvents frDevoluciones As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents cmdHistoricoDev As Button
    Friend WithEvents cmdNuevaDev As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents cmdAlbaranes As Button
    Friend WithEvents frPresupuestos As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents cmdConvertirFactura As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents cmdHistPresupuesto As Button
    Friend WithEvents cmdNuevoPresupuesto As Button
    Friend WithEvents frFacturas As Panel
    Friend WithEvents cmdCobroFacturas As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents cmdDevolucionFacturas As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents cmdHistoricoFacturas As Button
    Friend WithEvents cmdNuevaFactura As Button
    Friend WithEvents frAlbaranes As Panel
    Friend WithEvents cmdConvertirAlbaran As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents cmdDevolucionAlbaranes As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents cmdHistoricoAlbaranes As Button
    Friend WithEvents cmdNuevoAlbaran As Button
    Friend WithEvents frBoletas As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents cmdDevBoletas As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents cmdHistoricoBoletas As Button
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
    Friend WithEvents Label24 As Label
    Friend WithEvents cmdBoletas As Button
    Friend WithEvents cmdClientes As Button
    Friend WithEvents cmdCobros As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents frReimprimir As Panel
    Friend WithEvents cmdReimpresionAbonos As Button
    Friend WithEvents cmdReimpresionBoletas As Button
    Friend WithEvents cmdReimpresionFacturas As Button
    Friend WithEvents cmdReimpresionAlbaran As Button
    Friend WithEvents cmdReimpresionPresupuestos As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents cmdNuevaBoleta As Button
    Friend WithEvents frDevolucionAlbaranes As Panel
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents cmdDevDineroAlbaranes As Button
    Friend WithEvents cmdNuevaDevAlbaranes As Button
    Friend WithEvents frRemesasAlbaranes As Panel
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents cmdHistoricoRemesasAlbaranes As Button
    Friend WithEvents cmdNuevaRemesaAlbaran As Button
    Friend WithEvents frCobroAlbaranes As Panel
    Friend WithEvents Label32 As Label
    Friend WithEvents cmdRecibos_Albaranes As Button
    Friend WithEvents Label33 As Label
    Friend WithEvents cmdAlbaranesPagados As Button
    Friend WithEvents cmdAlbaranesPendientes As Button
    Friend WithEvents cmdCobroAlbaranes As Button
    Friend WithEvents cmdVentasDia As Button
    Friend WithEvents PanelGrati As Panel
    Friend WithEvents Label34 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    ''' <summary>
    ''' Visual Basic names are case-insensitive, so the "2" suffix is what keeps this field and
    ''' cmdFActurasPEndientes2 distinct from cmdAlbaranesPendientes and cmdFacturasPendientes. Each
    ''' is a separate Button with its own events.
    ''' </summary>
    Friend WithEvents cmdAlbaranesPendientes2 As Button
    Friend WithEvents cmdFActurasPEndientes2 As Button
    Friend WithEvents cmdModAlbaran As Button
    Friend WithEvents cmdBorrarAlbaran As Button
    Friend WithEvents cmdModificacionFacturas As Button
    Friend WithEvents cmdBorrarfacturas As Button
    Friend WithEvents cmdVerPresu As Button
    Friend WithEvents cmdBorrarPresu As Button
    Friend WithEvents cmdVerAlbaran As Button
    Friend WithEvents cmdTicketsPendientes As Button
    Friend WithEvents cmdAsistenteIA As Button
    ''' <summary>
    ''' Despite its name, this field is typed GroupBox, so code using it gets GroupBox members such
    ''' as the caption Text. Assigning a Panel to it does not compile.
    ''' </summary>
    Friend WithEvents Panel6 As GroupBox

End Class
