' Declares the state of a Windows Forms payment form: its controls, panels, buttons and
' DataGridView columns, plus a few private working fields. No methods appear here. No field has an
' initializer, so Booleans start False, numbers start at zero, and object and String references
' start as Nothing until something assigns them. The WithEvents fields let Handles clauses bind
' event handlers to whichever control instance each field holds at the moment. The
' DesignerGenerated attribute and the Partial modifier let these members merge with any other
' declaration of frmPagoFactura into a single type.
Imports ConexionBD
Imports Utilidades
Imports System.Data.SqlClient
Imports Servicio
Imports Servicio.Modelo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPagoFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A class-level Dim is Private, so this flag is visible only inside frmPagoFactura and starts
    ''' False on each new instance.
    ''' </summary>
    Dim activadoCampos As Boolean
    ''' <summary>
    ''' This field is fully qualified even though Utilidades is imported. It holds Nothing until
    ''' assigned, so calling a member on it before then throws NullReferenceException.
    ''' </summary>
    Dim band As Utilidades.Utilidades1
    Dim mostrarPagadas As Boolean
    ''' <summary>
    ''' This field starts as Nothing, not "". A VB = comparison with "" still returns True for
    ''' Nothing, but calling .Length or .Trim on it before assignment throws.
    ''' </summary>
    Dim textoFiltro As String
    ''' <summary>
    ''' Shared gives all instances of the form one slot. While this slot holds a form, that instance
    ''' stays reachable until the field is cleared.
    ''' </summary>
    Shared objeto As frmPagoFactura

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a different control to a WithEvents field unhooks the Handles-bound handlers from
    ''' the old control and hooks them to the new one. Setting the field to Nothing only unhooks
    ''' them.
    ''' </summary>
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents frInfoPagado As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblAvisoPago As Label
    Friend WithEvents tmrAvisoPago As Timer
    Friend WithEvents frPagos As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents frEliminarPago As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents gridPagos As DataGridView
    Friend WithEvents lblNumFacturaCobro As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents gridVentas As DataGridView
    Friend WithEvents Label13 As Label
    Friend WithEvents lblTotal As TextBox
    Friend WithEvents frInfoPagadas As Panel
    Friend WithEvents lblInfoPagadas As Label
    Friend WithEvents cmdPagadasFecha As Button
    Friend WithEvents cmdPagadas As Button
    Friend WithEvents cmdPendientes As Button
    Friend WithEvents lblTotalSaldo As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents lblInfo As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents frEliminacionFactura As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents cmdRealizarPago As Button
    ''' <summary>
    ''' Column fields like these let code reach a grid column through a typed reference, instead of
    ''' looking it up by index or name string.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents cmdImprimir As Button
    Friend WithEvents lblInfoSaldo As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdBuscaCliente As Button
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents frRegistroAlbaranes As Panel
    Friend WithEvents btnRegresar As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents gridRegistroAlbaranes As DataGridView
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Image columns such as this one show a picture in every row. Clicks on them arrive through
    ''' the grid's cell events, not as separate button events.
    ''' </summary>
    Friend WithEvents borrar As DataGridViewImageColumn
    Friend WithEvents Historial As DataGridViewImageColumn
    Friend WithEvents NroMovimiento As DataGridViewTextBoxColumn
    Friend WithEvents fechapago As DataGridViewTextBoxColumn
    Friend WithEvents Debe As DataGridViewTextBoxColumn
    Friend WithEvents Haber As DataGridViewTextBoxColumn
    Friend WithEvents Saldo As DataGridViewTextBoxColumn
    Friend WithEvents importePago As DataGridViewTextBoxColumn
    Friend WithEvents Pago As DataGridViewTextBoxColumn
    Friend WithEvents Devolucion As DataGridViewTextBoxColumn
    Friend WithEvents Deuda As DataGridViewTextBoxColumn
    Friend WithEvents PagoXDevolucion As DataGridViewTextBoxColumn
    Friend WithEvents Forma_Pago As DataGridViewTextBoxColumn
    Friend WithEvents codFPagoGrid As DataGridViewTextBoxColumn
    Friend WithEvents Observacion As DataGridViewTextBoxColumn
    Friend WithEvents Empleado As DataGridViewTextBoxColumn
    Friend WithEvents num_pago As DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As DataGridViewTextBoxColumn
    Friend WithEvents cmdNotificacionWhatsapp As Button
    Friend WithEvents cmdNotificacionEmail As Button
    Friend WithEvents cmdNotificacionSms As Button
    Friend WithEvents Pagar As DataGridViewImageColumn
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As DataGridViewTextBoxColumn
    Friend WithEvents cliente As DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As DataGridViewTextBoxColumn
    Friend WithEvents Estado As DataGridViewTextBoxColumn
    Friend WithEvents FormaPago As DataGridViewTextBoxColumn
    Friend WithEvents ObsVenta As DataGridViewTextBoxColumn
    Friend WithEvents WhatsApp As DataGridViewTextBoxColumn
    Friend WithEvents SMS As DataGridViewTextBoxColumn
    Friend WithEvents Email As DataGridViewTextBoxColumn
    Friend WithEvents lblVermas As Label

    ''' <summary>
    ''' This flag starts False for each new instance, like the other class-level flags.
    ''' </summary>
    Dim carga As Boolean
    ''' <summary>
    ''' The type is written as ConexionBD.ConexionBD because the imported namespace and the class
    ''' share the name. The field stays Nothing until assigned.
    ''' </summary>
    Dim cnn As ConexionBD.ConexionBD
    ''' <summary>
    ''' Long is a 64-bit integer. This field and the Long fields after it start at 0, so 0 is what
    ''' they read before any assignment.
    ''' </summary>
    Dim idFacturaCobro As Long
    Dim numero_Comprobar As Long
    Dim codVenta As Long
    ''' <summary>
    ''' This number-like value is stored as a String, unlike its Long neighbours. Turning it into a
    ''' number therefore needs an explicit conversion, which can fail on non-numeric text.
    ''' </summary>
    Dim numfactVentas As String
    Dim idLinea As Long
    ''' <summary>
    ''' This field is a Double while its neighbours are Long. Copying it into a Long with CLng or an
    ''' implicit narrowing rounds to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Dim numero_Pago As Double
    ''' <summary>
    ''' A WithEvents field of type PanelTactil.ObjetoPanel. Handles clauses can bind to its events
    ''' just as they do for the Windows Forms controls above.
    ''' </summary>
    Friend WithEvents objpanel_FPago As PanelTactil.ObjetoPanel
End Class
