' Options window for the cash register, opened at a position and size chosen by the caller. The
' constructor first reads several flags from CajaHelpers.Constants. lanzarPrincipal then builds
' the controls, applies the colors, scales the layout to the requested size and places the window.
' Only after that does the constructor store the employee object and copy the title label into the
' window caption, because the label exists only once the controls have been built.
Imports Redimensionar
Imports Utilidades
Imports ConexionBD.Datos
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.ToolTip

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the emp argument given to the constructor; it is assigned only after lanzarPrincipal
    ''' has finished.
    ''' </summary>
    Dim _empleado As CajaHelpers.AppState.CajaInfo

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control declared below is created by InitializeComponent, and declaring it WithEvents
    ''' lets handlers attach to its events through Handles clauses.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucion As System.Windows.Forms.Button
    Friend WithEvents cmdModificacion As System.Windows.Forms.Button
    Friend WithEvents cmdBorrar As System.Windows.Forms.Button
    Friend WithEvents cmdObservaciones As System.Windows.Forms.Button
    Friend WithEvents cmdGastos As System.Windows.Forms.Button
    Friend WithEvents ModoCaja As System.Windows.Forms.GroupBox
    Friend WithEvents optClasica As System.Windows.Forms.RadioButton
    Friend WithEvents optTactil As System.Windows.Forms.RadioButton
    Friend WithEvents frTop As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTopInfoClientes As System.Windows.Forms.Label
    Friend WithEvents lblTopInfoPacks As System.Windows.Forms.Label
    Friend WithEvents lblTopInfoProductos As System.Windows.Forms.Label
    Friend WithEvents gridTops As System.Windows.Forms.DataGridView
    Friend WithEvents unidadesTop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombretop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigotop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdActualizarTop As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dtphastaTop As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdSalirTop As System.Windows.Forms.Button
    Friend WithEvents dtpdesdeTop As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTopInfoServ As System.Windows.Forms.Label
    Friend WithEvents cmd_TopClientes As System.Windows.Forms.Button
    Friend WithEvents cmd_TopProductos As System.Windows.Forms.Button
    Friend WithEvents cmd_TopServicios As System.Windows.Forms.Button
    Friend WithEvents tmrTop As System.Windows.Forms.Timer
    Friend WithEvents tmrTopBaja As System.Windows.Forms.Timer
    Friend WithEvents chkLineaPorUnidad As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCajaInicial As System.Windows.Forms.Button
    Friend WithEvents lblDiasTarjetaRegalo As System.Windows.Forms.Label
    Friend WithEvents lbldiasCad As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents slCadTarjetaRegalo As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents slDiasCad As System.Windows.Forms.TrackBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkPideCantidad As System.Windows.Forms.CheckBox
    Friend WithEvents optCodBarras As System.Windows.Forms.RadioButton
    Friend WithEvents chkBalanza As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Flags are read from CajaHelpers.Constants as integers; any nonzero value becomes True and
    ''' zero becomes False.
    ''' </summary>
    Dim _initialized As Boolean = CajaHelpers.Constants.GetInt(18080) <> 0
    Dim _cajaCodigo As Integer
    Dim _ventaElegida As Integer
    Dim _loadComplete As Boolean
    Dim _suppressEvents As Boolean
    Dim _pendingMessage As String = ""
    ''' <summary>
    ''' These three Long fields take the integer that GetInt returns, widened to Long.
    ''' </summary>
    Dim _lastSavedTicks As Long = CajaHelpers.Constants.GetInt(18092)
    Dim _lastOpenedTicks As Long = CajaHelpers.Constants.GetInt(18096)
    Dim _lastClosedTicks As Long = CajaHelpers.Constants.GetInt(18100)
#Region "Constructor"

    Public Sub New(posicion As Drawing.Point, tamaño As Drawing.Size, emp As Object)
        ' These flags are set before lanzarPrincipal runs, so they already hold their values while
        ' the controls are being built.
        esBoleta = CajaHelpers.Constants.GetInt(18084) <> 0
        CambiaModoPantallaCaja = CajaHelpers.Constants.GetInt(18088) <> 0

        lanzarPrincipal(tamaño, posicion)

        _empleado = emp
        ' lblTitulo is only created inside lanzarPrincipal by InitializeComponent, so this line
        ' has to stay after that call.
        Me.Text = lblTitulo.Text
    End Sub
#End Region
    ''' <summary>
    ''' Builds and lays out the window; it must run before any control is used.
    ''' </summary>
    Public Sub lanzarPrincipal(tamaño As Drawing.Size, posicion As Drawing.Point)
        InitializeComponent()
        CajaHelpers.AppState.ColorSettings.ColorearFormulario(Me)

        ' Me.Width and Me.Height at this point are the size left by InitializeComponent, and they
        ' are passed as the starting size together with the requested target. For example, a form
        ' built at 800x600 and asked for 1024x768 passes both pairs, so this step must follow
        ' InitializeComponent.
        CajaHelpers.AppState.onCambioTamaño.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        ' The position is applied after resizing: Top takes Y and Left takes X.
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

End Class
