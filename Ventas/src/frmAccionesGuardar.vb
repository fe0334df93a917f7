' Declares the instance state of a Windows Forms form. It holds references to the form's panels,
' buttons, labels, radio buttons, timer, progress bar and touch-panel objects, plus fields for the
' current sale's identifiers, amounts and payment flags. The class is Partial, so these members
' belong to frmAccionesGuardar as a whole and any method of that class can reach them. No logic
' runs here, and each field keeps its type's default until a method of the class assigns it.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports System.ComponentModel
Imports Microsoft.Reporting.WinForms
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports Comprobaciones

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccionesGuardar
    Inherits System.Windows.Forms.Form

    Private conn As ConexionBD.ConexionBD
#Region "Declaraciones"
    ''' <summary>
    ''' Dim at class level declares Private fields, so this block has the same access as the Private
    ''' declarations further down. Long and Double fields start at 0, Boolean fields at False and
    ''' String fields at Nothing.
    ''' </summary>
    Dim IDCliente As Long
    Dim nombreCliente As String
    ''' <summary>
    ''' Single stores whole numbers exactly only up to 16,777,216. Beyond that, neighbouring
    ''' integers round to the same stored value.
    ''' </summary>
    Dim NumFactura As Single
    Dim IDVentaDevolucion As Long
    Dim Importe As Double
    Dim rellamada As String
    ''' <summary>
    ''' Inside this class, the bare name Utilidades in an expression refers to this field and not to
    ''' the imported Utilidades namespace.
    ''' </summary>
    Dim Utilidades As Utilidades.Utilidades1
    Dim puedeImprimir As Boolean
    Dim idvehiculoVenta As Long
    Dim importeSegunda As Double
    Dim Vale As Boolean
    Dim ValeCarnet As Boolean
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each of these control fields is WithEvents, so reassigning one moves its Handles-clause
    ''' handlers from the old instance to the new one. Setting a field to Nothing leaves no handlers
    ''' attached.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblTitulo As Label
    Friend WithEvents cmdImprimir As Button
    Friend WithEvents cmdEnviarEmail As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents frCambiaCliente As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents frImprimirEnviar As Panel
    Friend WithEvents frFactura As Panel
    Friend WithEvents Button4 As Button
    Friend WithEvents cmdCobrar As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents tmrDesplazamiento As Timer
    Friend WithEvents frNumCopias As Panel
    Friend WithEvents cmdSalirAlbaran As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents lblNumCopias As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmd4Copia As Button
    Friend WithEvents cmd3Copia As Button
    Friend WithEvents cmd2Copia As Button
    Friend WithEvents cmd1Copia As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents optListados As RadioButton
    Friend WithEvents optTickets As RadioButton
    Friend WithEvents cmdImprimirAlbaran As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents optMenu As RadioButton
    Friend WithEvents optClientes As RadioButton
    Friend WithEvents frPago As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents frObservacionesVenta As Panel
    Friend WithEvents txtObsVenta As TextBox
    Friend WithEvents lblCaracteresObsVenta As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents frFormasPago As Panel
    Friend WithEvents PictureBox1 As PictureBox
    ''' <summary>
    ''' The touch panel's type comes from the PanelTactil namespace, which is not among the Imports,
    ''' so its name is written fully qualified.
    ''' </summary>
    Friend WithEvents panelFPago As PanelTactil.PanelTactil
    Friend WithEvents Label8 As Label
    Friend WithEvents lblNomFPago As Label
    Friend WithEvents frDatosVenta As Panel
    Friend WithEvents lblNumVenta As Label
    Friend WithEvents lblinfoNumero As Label
    Friend WithEvents lblNomCliente As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblInfoPagoCliente As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdVolver As Button
    Friend WithEvents frOrdenTrabajo As Panel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents rbOrdenTrabajoSeparadas As RadioButton
    Friend WithEvents rbOrdentrabajoTodas As RadioButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Button6 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents btnImprimirOrdenTrabajo As Button
    Friend WithEvents cmdNotaEntrega As Button
    Friend WithEvents cmdNotaEntrega2 As Button
    Friend WithEvents cmdImprimiRecibo As Button
    Friend WithEvents frEnviandoTicketBai As Panel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label21 As Label
    Friend WithEvents cmdContratoConfi As Button
    Friend WithEvents cmdImprimirTicket As Button
    Friend WithEvents frFacturaTalleres As Panel
    Friend WithEvents cmdVolverTaller As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents cmdNoCobrarTalleres As Button
    Friend WithEvents cmdCobrarTalleres As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents cmdCobrarFranquicia As Button
    Friend WithEvents cmdCobrarSeguro As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button

    ''' <summary>
    ''' A Boolean field starts as False when the form instance is created, so it stays False until a
    ''' method of the class sets it.
    ''' </summary>
    Private cargando As Boolean
    Private IDVenta As Long
    ''' <summary>
    ''' Being WithEvents, this touch-panel object can have its events handled by methods of this
    ''' class through Handles clauses, and those handlers follow whatever instance is assigned here.
    ''' </summary>
    Friend WithEvents objpanel_FPago As PanelTactil.ObjetoPanel
    Private IDFormaPago As Long
    ''' <summary>
    ''' Decimal keeps decimal fractions such as 0.10 exact, so adding amounts like 0.10 + 0.20 gives
    ''' exactly 0.30.
    ''' </summary>
    Private importeCobrado As Decimal
    Private IDEmpleado As Long
    Private codigoFormaPago As String
    Private esCargoEnCuenta As Boolean
    Private esNoContabilizado As Boolean
    Private IDTipoVenta As Long
    Private IDFPVenta As Long
    Private IDVehiculo As Long
    Private estadoPago As String
End Class
