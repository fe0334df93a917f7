' Shows daily sales statistics: it holds a database connection, a utilities object and employee
' permissions, along with controls for a date range, a sales grid, a chart and total boxes for
' each document type. Both constructors set those three objects before calling
' InitializeComponent, so they are in place before any designer-created control exists. The shared
' Instance property keeps one form in a static field and returns it on later calls, activating it
' instead of building a new one. Several fields take their starting values from the Lookup
' configuration readers, and the constructors replace some of those values.
Imports Ventas.frmVentas
Imports System.Windows.Forms.DataVisualization.Charting
Imports Redimensionar.Colorear
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVentasDia
    Inherits System.Windows.Forms.Form

#Region "DECLARACIONES"
    ''' <summary>
    ''' Field initializers like these run before the body of either constructor, so the Lookup
    ''' readers are called on every construction, even for a field a constructor later overwrites.
    ''' </summary>
    Private _loadedSettingOne As String = Lookup.StringConfig.GetString(7239)
    ''' <summary>
    ''' This starting value never survives construction: the parameterized constructor replaces it
    ''' with _VieneDeClientes and the parameterless one with a separate configuration read.
    ''' </summary>
    Private _comesFromClients As Boolean = Lookup.IntConfig.GetInt(20436) <> 0
    Private _flagSettingTwo As Boolean = Lookup.IntConfig.GetInt(20440) <> 0
    ''' <summary>
    ''' Document-type names exposed as public constants; the first three have no As clause but take
    ''' the String type of their literal values.
    ''' </summary>
    Public Const tipo_Presupuesto = "PRESUPUESTO", tipo_Albaran = "ALBARAN", tipo_Factura = "FACTURA", tipo_Boleta As String = "BOLETA", tipo_Abono As String = "ABONO", tipo_Ticket As String = "TICKET"
    Private _pendingText As String = ""
    Dim _colorizer As Redimensionar.Colorear
    ''' <summary>
    ''' Shared, so every call to Instance reads and writes this one reference rather than a per-form
    ''' copy.
    ''' </summary>
    Private Shared _cachedInstance As frmVentasDia
    Private _dateFormat As String = Lookup.StringConfig.GetString(7264)
    Private _settingNumber As Integer = Lookup.IntConfig.GetInt(20444)
    Private _flagSettingThree As Boolean = Lookup.IntConfig.GetInt(20448) <> 0
    ''' <summary>
    ''' The integer from GetInt is widened to Long; being public, the selected client code can be
    ''' read or replaced by callers after construction.
    ''' </summary>
    Public Property codClienteSeleccionado As Long = Lookup.IntConfig.GetInt(20452)
#End Region

#Region "PROPIEDADES"
    Private _database As ConexionBD.ConexionBD
    Private _utilities As Utilidades.Utilidades1
    Private _employeePermissions As PermisosEmpleado.PermisosEmpleado
#End Region

#Region "CONTROLES"
    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAceptarFecha As System.Windows.Forms.Button
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmdAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdFactura As System.Windows.Forms.Button
    Friend WithEvents chartEstadisticas As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFacturas As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAlbaranes As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPresupuestos As System.Windows.Forms.TextBox
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numVenta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HoraVenta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Observacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents estado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pasar_Factura As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txt_totalpago As System.Windows.Forms.Label
    Friend WithEvents txt_tarjetaa As System.Windows.Forms.TextBox
    Friend WithEvents lb_tarjetaa As System.Windows.Forms.Label
    Friend WithEvents lb_tarjetac As System.Windows.Forms.Label
    Friend WithEvents txt_tarjetac As System.Windows.Forms.TextBox
    Friend WithEvents lb_bankia As System.Windows.Forms.Label
    Friend WithEvents txt_bankia As System.Windows.Forms.TextBox
    Friend WithEvents lb_santander As System.Windows.Forms.Label
    Friend WithEvents txt_santander As System.Windows.Forms.TextBox
    Friend WithEvents lb_tarjetab As System.Windows.Forms.Label
    Friend WithEvents txt_tarjetab As System.Windows.Forms.TextBox
    Friend WithEvents lb_recibo As System.Windows.Forms.Label
    Friend WithEvents txt_recibo As System.Windows.Forms.TextBox
    Friend WithEvents lb_paypal As System.Windows.Forms.Label
    Friend WithEvents txt_paypal As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdTickets As System.Windows.Forms.Button
    Friend WithEvents lblTickets As System.Windows.Forms.Label
    Friend WithEvents txtTickets As System.Windows.Forms.TextBox
    Friend WithEvents lb_tarjetad As System.Windows.Forms.Label
    Friend WithEvents txt_tarjetad As System.Windows.Forms.TextBox
#End Region

#Region "CONSTRUCTORES"
    ''' <summary>
    ''' Stores the caller's connection, utilities and permissions objects. It also overrides the
    ''' configured "comes from clients" flag with the optional argument, which defaults to False.
    ''' InitializeComponent runs last so these fields are already set when the controls are built.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal _VieneDeClientes As Boolean = False)
        _database = _bd
        _utilities = _ut
        _comesFromClients = _VieneDeClientes
        _employeePermissions = _empAcceso
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Builds its own collaborators instead of receiving them. The connection must be opened first
    ''' because the utilities object is created from _database.conexion. The permissions object
    ''' receives a configured integer converted to text with CStr plus a configured string.
    ''' </summary>
    Public Sub New()
        _database = ConexionBD.ConexionBD.AbrirConexion()
        _comesFromClients = Lookup.IntConfig.GetInt(20476) <> 0
        _utilities = New Utilidades.Utilidades1(_database.conexion, Lookup.StringConfig.GetString(7294), Lookup.StringConfig.GetString(7315), Lookup.StringConfig.GetString(100), Application.StartupPath)
        _employeePermissions = New PermisosEmpleado.PermisosEmpleado(CStr(Lookup.IntConfig.GetInt(20480)), Lookup.StringConfig.GetString(7285))
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A reference comparison chooses the path. When _cachedInstance is the same reference as
    ''' Lookup.VentasDiaFormCache.CachedVentasDiaForm, a new form is built from the arguments and
    ''' stored. Otherwise the stored form is reused, and the arguments given on that call are not
    ''' applied to it.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal _VieneDeClientes As Boolean = False) As frmVentasDia
        Get
            If _cachedInstance Is Lookup.VentasDiaFormCache.CachedVentasDiaForm Then
                _cachedInstance = New frmVentasDia(_bd, _ut, _empAcceso, _VieneDeClientes)
            Else
                ' Brings the already-built form to the front, keeping the connection, utilities,
                ' permissions and flag it was first created with.
                _cachedInstance.Activate()
            End If
            ' Both branches return the same shared reference, so callers receive whichever form
            ' the static field now holds.
            Return _cachedInstance
        End Get
    End Property
#End Region


#Region "AUXILIAR - METODOS FUNCIONALES"

#End Region

#Region "SISTEMA"

#End Region

End Class
