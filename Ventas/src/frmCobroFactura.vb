' Declares a Windows Forms form class, with the designer-generated attribute attached through the
' line continuation, that holds the form's child controls and a set of private state fields. Every
' control field is declared WithEvents, so procedures with Handles clauses can receive its events,
' and storing a different control in a field moves those handlers to it. The class is Partial, so
' its members merge with any other declaration of frmCobroFactura in the project into a single
' type. No field here is initialized, so each one starts at its type's default value until some
' code assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCobroFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields declared with Dim at class level are Private, just like the ones declared with
    ''' Private below. The Long codes start at 0 until they are assigned.
    ''' </summary>
    Dim _CodClienteFactura As Long
    ''' <summary>
    ''' _CodFactura is a String, unlike the Long customer codes beside it. It stays Nothing until it
    ''' is assigned, so any comparison or string call made on it before then has to allow for
    ''' Nothing.
    ''' </summary>
    Dim _CodFactura As String
    Dim _CodCliente As Long
    ''' <summary>
    ''' _CBD and UtilidadesVarias only hold references. Nothing creates an instance here, so both
    ''' remain Nothing until they are assigned.
    ''' </summary>
    Dim _CBD As ConexionBD.ConexionBD
    Dim UtilidadesVarias As Utilidades.Utilidades1
    Private NumeroFactura As String
    ''' <summary>
    ''' ExisteACuenta starts False.
    ''' </summary>
    Private ExisteACuenta As Boolean

    ''' <summary>
    ''' components is typed as the IContainer interface and stays Nothing until an instance is
    ''' stored in it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend controls can be reached by any code in the same assembly, while Private controls can
    ''' be reached only from inside this class. The mix of the two below decides which controls
    ''' outside code may read or change.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblAvisoPago As System.Windows.Forms.Label
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Private WithEvents lblTitulo As System.Windows.Forms.Label
    Private WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frDatosPago As System.Windows.Forms.Panel
    Private WithEvents cmdAceptarPago As System.Windows.Forms.Button
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents frFormasPago As System.Windows.Forms.Panel
    Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' panelFPago is declared WithEvents, so its events can be handled through Handles clauses. Its
    ''' type comes from the PanelTactil namespace, not from System.Windows.Forms.
    ''' </summary>
    Private WithEvents panelFPago As PanelTactil.PanelTactil
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblNomFPago As System.Windows.Forms.Label
    Friend WithEvents txtTotalDeuda As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frDatosFactCliente As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents lblEmail As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblTelefono As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents lblProvFact As System.Windows.Forms.Label
    Private WithEvents lbl6 As System.Windows.Forms.Label
    Private WithEvents lblCif As System.Windows.Forms.Label
    Private WithEvents lblPobFact As System.Windows.Forms.Label
    Private WithEvents lblDirFact As System.Windows.Forms.Label
    Private WithEvents lblNomCliente As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtDeuda As System.Windows.Forms.TextBox
    Private WithEvents lblDeuda As System.Windows.Forms.Label
    Friend WithEvents chkEnviar As System.Windows.Forms.CheckBox
    Friend WithEvents chkImprimir As System.Windows.Forms.CheckBox
    Friend WithEvents frFormatoImp As System.Windows.Forms.GroupBox
    Friend WithEvents optTicket As System.Windows.Forms.RadioButton
    Private WithEvents optFactura As System.Windows.Forms.RadioButton
    Friend WithEvents chkRecibo As System.Windows.Forms.CheckBox
    Friend WithEvents dtpFechaCobro As System.Windows.Forms.DateTimePicker
    Private WithEvents txtObsVenta As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents cmdValeDescuento As System.Windows.Forms.Button
    Friend WithEvents frValeDesc As System.Windows.Forms.Panel
    Private WithEvents txtVale As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoNumVale As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frPagos As System.Windows.Forms.Panel
    Private WithEvents frEliminarPago As System.Windows.Forms.Panel
    Private WithEvents frEliminacionFactura As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Private WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Private WithEvents lblInfoSaldo As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    ''' <summary>
    ''' The columns used with gridPagos follow. Two of them, borrar and ModificarFPago, are image
    ''' columns that display pictures in their cells, and the rest are text columns. Declaring a
    ''' column field does not by itself add that column to the grid.
    ''' </summary>
    Private WithEvents gridPagos As System.Windows.Forms.DataGridView
    Friend WithEvents borrar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents NroMovimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechapago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Debe As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Haber As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Saldo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importePago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Devolucion As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Deuda As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents PagoXDevolucion As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Forma_Pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModificarFPago As System.Windows.Forms.DataGridViewImageColumn
    Private WithEvents codFPagoGrid As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Observacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents num_pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents num_Abono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTotalSaldo As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblNumFacturaCobro As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents frDevolucion As System.Windows.Forms.Panel
    Private WithEvents lblInfoFormaPago As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Private WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblFinAbono As System.Windows.Forms.Label
    Private WithEvents cmdAceptarDevolucion As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Private WithEvents cmdValeDevolucion As System.Windows.Forms.Button
    Private WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' panelFPagoDevolucion is a second field of the same PanelTactil type as panelFPago. Each
    ''' field holds its own reference and receives its own events.
    ''' </summary>
    Private WithEvents panelFPagoDevolucion As PanelTactil.PanelTactil
    Private WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents lblNomFPagoDevolucion As System.Windows.Forms.Label
    Private WithEvents TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents cmdTarjetaRegalo As System.Windows.Forms.Button
    Friend WithEvents chkMostrarObsPago As System.Windows.Forms.CheckBox
    Friend WithEvents chkMostrarDesglose As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' From lblCreditos on, types are written without the System.Windows.Forms qualifier. These
    ''' names resolve only through an Imports statement or a project-level import of that namespace,
    ''' and they refer to the same types as the fully qualified names above.
    ''' </summary>
    Friend WithEvents lblCreditos As Label
    Private WithEvents frPagoMixto As Panel
    Friend WithEvents txtMixtoEfectivo As TextBox
    Private WithEvents Label14 As Label
    Friend WithEvents txtMixtoTarjeta As TextBox
    Private WithEvents Label15 As Label
    Private WithEvents cmdPendiente As Button
    Private WithEvents Label10 As Label
    Private WithEvents RadioButton3 As RadioButton
    Friend WithEvents cmdNuevaCompra As Button
    Friend WithEvents cmdRenovacion As Button
    Private WithEvents cmbRepDom As ComboBox
    Private WithEvents cmdBonoDenda As Button

    ''' <summary>
    ''' The fields from here down are plain private state, not controls. Boolean fields start False,
    ''' Long fields start at 0 and Double fields start at 0.0, so any read made before assignment
    ''' returns those values.
    ''' </summary>
    Dim resultadoTactil As Boolean
    Dim codigoFactura As Long
    Dim codigoCliente As Long
    ''' <summary>
    ''' importe and importeDevolucion are Double, so the amounts they hold are binary floating-point
    ''' values, not Decimal.
    ''' </summary>
    Dim importe As Double
    Dim codFPago As Long

    Dim importeDevolucion As Double

    ''' <summary>
    ''' esEntrada and numAbono start at False and 0.
    ''' </summary>
    Dim esEntrada As Boolean
    Dim numAbono As Long

    ''' <summary>
    ''' devolucion_Prov and devolucion_ACuenta are independent Booleans, and both start False.
    ''' Nothing here keeps them from being True at the same time.
    ''' </summary>
    Dim devolucion_Prov As Boolean
    Dim devolucion_ACuenta As Boolean

    Dim esMixto As Boolean

    Private esFactura As Boolean
    ''' <summary>
    ''' objpanel_FPago is WithEvents, so any Handles clause on its events is wired to whichever
    ''' ObjetoPanel is currently stored in it. Assigning Nothing detaches those handlers, and
    ''' assigning another instance moves them to that instance.
    ''' </summary>
    Private WithEvents objpanel_FPago As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' Pagado starts at 0.0 and can be read or changed only from inside this class.
    ''' </summary>
    Private Pagado As Double

End Class
