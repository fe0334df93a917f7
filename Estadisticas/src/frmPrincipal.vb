' Declares the main statistics form as a partial Windows Forms class that holds a database
' connection and the disco and proc strings given at construction, plus Single running totals and
' flags and texts read from lookup tables. Controls are grouped per area (gastos, facturas,
' albaranes, presupuestos and comparativa), each with a panel, a chart, buttons and a timer. Four
' of these areas also have a selection panel with year and month combo boxes and annual and
' monthly buttons. Field initializers run before the constructor body, so every lookup value is
' loaded before InitializeComponent builds the controls.
Imports ConexionBD
Imports Utilidades
Imports Ventas

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Received from the constructor rather than created here, so the caller supplies the
    ''' connection each form instance works with.
    ''' </summary>
    Dim _bdConnection As ConexionBD.ConexionBD
    ''' <summary>
    ''' Totals are Single, which keeps about seven significant digits: an amount of 12345678.9 is
    ''' stored as 12345679, so large sums lose their cents.
    ''' </summary>
    Dim _totalGastosAmount As Single
    Dim _totalFacturasAmount As Single
    Dim _totalAlbaranesAmount As Single
    ''' <summary>
    ''' A nonzero lookup value gives True and zero gives False. _allowExport, _allowEdit and
    ''' _allowDelete use the same test. Each value is read once per instance, so a later change in
    ''' the lookup is not seen by a form that is already open.
    ''' </summary>
    Dim _allowHelp As Boolean = Lookup.IntConfig.GetValue(14868) <> 0
    Dim _totalPresupuestosAmount As Single
    Dim _totalComparativaAmount As Single
    Dim _allowExport As Boolean = Lookup.IntConfig.GetValue(14872) <> 0
    ''' <summary>
    ''' Public, so other code can read or overwrite it after construction. The looked-up value is
    ''' converted to Long on assignment.
    ''' </summary>
    Public codigo As Long = Lookup.IntConfig.GetValue(14876)
    Dim _userLevel As Integer = Lookup.IntConfig.GetValue(14880)
    Dim _allowEdit As Boolean = Lookup.IntConfig.GetValue(14884) <> 0
    Dim _allowDelete As Boolean = Lookup.IntConfig.GetValue(14888) <> 0
    ''' <summary>
    ''' The string lookup fills the text fields in the same way. _discoName and _procName stay
    ''' Nothing until the constructor assigns them.
    ''' </summary>
    Dim _titleText As String = Lookup.StringConfig.GetValue(21944)
    Dim _discoName As String
    Dim _procName As String
    Dim _footerText As String = Lookup.StringConfig.GetValue(7239)
    Private Shared _instance As frmPrincipal
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers with Handles clauses attach to these controls. Assigning a new
    ''' control to one of these fields moves the handlers to the new instance.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Year and month selectors for the presupuestos area. The same pair is repeated for facturas,
    ''' gastos and albaranes, each within its own selection panel.
    ''' </summary>
    Friend WithEvents cbAnyoPresupuesto As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbMesPresupuesto As System.Windows.Forms.ComboBox
    Friend WithEvents lblMesPresupuesto As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frGastos As System.Windows.Forms.Panel
    Friend WithEvents cmdAmpliarGastos As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frPresupuestos As System.Windows.Forms.Panel
    Friend WithEvents cmdAmpliarPresupuestos As System.Windows.Forms.Button
    Friend WithEvents frFacturas As System.Windows.Forms.Panel
    Friend WithEvents cmdAmpliarFacturas As System.Windows.Forms.Button
    Friend WithEvents frSelPresupuestos As System.Windows.Forms.Panel
    Friend WithEvents cmdAnualPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdMensualPresupuesto As System.Windows.Forms.Button
    ''' <summary>
    ''' Each area has its own timer, so the areas can be scheduled independently of one another.
    ''' </summary>
    Friend WithEvents timerPresupuestos As System.Windows.Forms.Timer
    Friend WithEvents frSelFacturas As System.Windows.Forms.Panel
    Friend WithEvents cbAnyoFactura As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbMesFactura As System.Windows.Forms.ComboBox
    Friend WithEvents lblMesFactura As System.Windows.Forms.Label
    Friend WithEvents cmdAnualFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdMensualFacturas As System.Windows.Forms.Button
    ''' <summary>
    ''' Chart controls from System.Windows.Forms.DataVisualization.Charting. The project must
    ''' reference that assembly to build.
    ''' </summary>
    Friend WithEvents chartFacturas As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chartgastos As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents chartComparativa As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents cmdCambiaPresupuestos As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdCambiaFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdCambiaComparativa As System.Windows.Forms.Button
    Friend WithEvents cmdAmpliarComparativa As System.Windows.Forms.Button
    Friend WithEvents frComparativa As System.Windows.Forms.Panel
    Friend WithEvents timerFacturas As System.Windows.Forms.Timer
    Friend WithEvents frSelGastos As System.Windows.Forms.Panel
    Friend WithEvents cbAnyoGasto As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbMesGastos As System.Windows.Forms.ComboBox
    Friend WithEvents lblMesGastos As System.Windows.Forms.Label
    Friend WithEvents cmdAnualGastos As System.Windows.Forms.Button
    Friend WithEvents cmdMensualGastos As System.Windows.Forms.Button
    Friend WithEvents timerGastos As System.Windows.Forms.Timer
    Friend WithEvents tmrComparativa As System.Windows.Forms.Timer
    Friend WithEvents frTotalFacturas As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalFacturas As System.Windows.Forms.Label
    Friend WithEvents frTotalGastos As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalGastos As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalPresup As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalGast As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalFact As System.Windows.Forms.Label
    Friend WithEvents chartPresupuestos As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents frAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalAlbaran As System.Windows.Forms.Label
    Friend WithEvents cmdCambiaAlbaranes As System.Windows.Forms.Button
    Friend WithEvents chartAlbaranes As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents frSelAlbaranes As System.Windows.Forms.Panel
    Friend WithEvents cbAnyoAlbaran As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbMesAlbaran As System.Windows.Forms.ComboBox
    Friend WithEvents lblMesAlbaran As System.Windows.Forms.Label
    Friend WithEvents cmdAnualAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdMensualAlbaran As System.Windows.Forms.Button
    Friend WithEvents cmdAmpliarAlbaranes As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents timerAlbaranes As System.Windows.Forms.Timer
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button

    ''' <summary>
    ''' The three arguments are stored before InitializeComponent is called. No argument is checked,
    ''' so a Nothing connection or Nothing strings are kept as given.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, disco As String, proc As String)
        _discoName = disco
        _procName = proc
        ' These assignments come before InitializeComponent, so the connection and strings are
        ' already set if that call, or any event it raises, reads them.
        _bdConnection = _bd
        InitializeComponent()
    End Sub

End Class
