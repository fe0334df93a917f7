''' <summary>
''' The date-range dialog every report button opens before building its listing: the button's text
''' as title, the first and last day, and the options some reports ask for (expense type, terminal,
''' only invoicing above the set amount). After OK the menus read the range under the names each of
''' them uses (desde/hasta, FechaDesde/FechaHasta, fechainicio/fechafin, ...), all the same two days.
''' </summary>
Public Class frmFechas
    Inherits System.Windows.Forms.Form

    Private ReadOnly _bd As ConexionBD.ConexionBD
    Private ReadOnly _ut As Utilidades.Utilidades1

    Friend WithEvents lblTitulo As Label
    Friend WithEvents lblDesde As Label
    Friend WithEvents lblHasta As Label
    Friend WithEvents dtDesde As DateTimePicker
    Friend WithEvents dtHasta As DateTimePicker
    Friend WithEvents lblTipoGasto As Label
    Friend WithEvents cbTipoGasto As ComboBox
    Friend WithEvents lblTerminal As Label
    Friend WithEvents nudTerminal As NumericUpDown
    Friend WithEvents chkFacturacion As CheckBox
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents cmdSalir As Button

    ''' <param name="titulo">The report's name, shown as the dialog's title.</param>
    ''' <param name="mostrarTipoGasto">Shows the expense-type choice (the tax report).</param>
    ''' <param name="accesoCompleto">The menu's own access flag; the dialog shows the same for both values.</param>
    ''' <param name="mostrarTerminal">Shows the terminal choice (cash by payment method per terminal).</param>
    ''' <param name="mostrarFacturacionSuperior">Shows the "only invoicing above" option.</param>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal titulo As String,
                   ByVal mostrarTipoGasto As Boolean, ByVal accesoCompleto As Boolean,
                   ByVal mostrarTerminal As Boolean, ByVal mostrarFacturacionSuperior As Boolean)
        ' The parameters have the same names as the fields and hide them, so Me. is what reaches
        ' the fields. Both are stored before the controls are built.
        Me._bd = _bd
        Me._ut = _ut
        InitializeComponent()
        ' Runs only after InitializeComponent, because the labels and pickers exist only from then
        ' on. The title goes both in the label and in the window's caption.
        lblTitulo.Text = titulo
        Me.Text = titulo
        ' Each optional control is shown or hidden together with its label. A hidden control still
        ' keeps its starting value, so its property reads the same as an untouched one: empty
        ' expense type, terminal -1, box unticked.
        lblTipoGasto.Visible = mostrarTipoGasto
        cbTipoGasto.Visible = mostrarTipoGasto
        lblTerminal.Visible = mostrarTerminal
        nudTerminal.Visible = mostrarTerminal
        chkFacturacion.Visible = mostrarFacturacionSuperior
    End Sub

    Private Sub InitializeComponent()
        Me.lblTitulo = New Label()
        Me.lblDesde = New Label()
        Me.lblHasta = New Label()
        Me.dtDesde = New DateTimePicker()
        Me.dtHasta = New DateTimePicker()
        Me.lblTipoGasto = New Label()
        Me.cbTipoGasto = New ComboBox()
        Me.lblTerminal = New Label()
        Me.nudTerminal = New NumericUpDown()
        Me.chkFacturacion = New CheckBox()
        Me.cmdAceptar = New Button()
        Me.cmdSalir = New Button()
        Me.SuspendLayout()
        Me.lblTitulo.Location = New Point(12, 9)
        Me.lblTitulo.Size = New Size(360, 23)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblDesde.Location = New Point(12, 45)
        Me.lblDesde.Size = New Size(60, 20)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Text = "Desde"
        Me.dtDesde.Location = New Point(80, 42)
        Me.dtDesde.Format = DateTimePickerFormat.Short
        Me.dtDesde.Name = "dtDesde"
        Me.lblHasta.Location = New Point(12, 75)
        Me.lblHasta.Size = New Size(60, 20)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Text = "Hasta"
        Me.dtHasta.Location = New Point(80, 72)
        Me.dtHasta.Format = DateTimePickerFormat.Short
        Me.dtHasta.Name = "dtHasta"
        Me.lblTipoGasto.Location = New Point(12, 105)
        Me.lblTipoGasto.Size = New Size(60, 20)
        Me.lblTipoGasto.Name = "lblTipoGasto"
        Me.lblTipoGasto.Text = "Gasto"
        Me.cbTipoGasto.Location = New Point(80, 102)
        Me.cbTipoGasto.Name = "cbTipoGasto"
        Me.lblTerminal.Location = New Point(12, 135)
        Me.lblTerminal.Size = New Size(60, 20)
        Me.lblTerminal.Name = "lblTerminal"
        Me.lblTerminal.Text = "Terminal"
        Me.nudTerminal.Location = New Point(80, 132)
        Me.nudTerminal.Minimum = -1
        Me.nudTerminal.Maximum = 9999
        Me.nudTerminal.Value = -1
        Me.nudTerminal.Name = "nudTerminal"
        Me.chkFacturacion.Location = New Point(80, 162)
        Me.chkFacturacion.Size = New Size(250, 20)
        Me.chkFacturacion.Name = "chkFacturacion"
        Me.chkFacturacion.Text = "Facturación superior"
        Me.cmdAceptar.Location = New Point(80, 195)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Text = "ACEPTAR"
        Me.cmdSalir.Location = New Point(180, 195)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Text = "volver"
        Me.AcceptButton = Me.cmdAceptar
        Me.CancelButton = Me.cmdSalir
        Me.ClientSize = New Size(384, 235)
        Me.Controls.AddRange(New Control() {Me.lblTitulo, Me.lblDesde, Me.dtDesde, Me.lblHasta, Me.dtHasta, Me.lblTipoGasto,
                                            Me.cbTipoGasto, Me.lblTerminal, Me.nudTerminal, Me.chkFacturacion, Me.cmdAceptar, Me.cmdSalir})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmFechas"
        Me.ResumeLayout(False)
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Setting DialogResult is what ShowDialog returns to the caller. Esc also reaches cmdSalir
        ' through CancelButton, so it returns Cancel the same way.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#Region "La elección, con los nombres que leen los menús"
    ''' <summary>The first day of the range (at 0:00).</summary>
    Public Property desde As Date
        Get
            ' The picker's value carries a time of day. For example, a day picked at 14:35 reads
            ' back at 0:00 here. A timestamp compared as "up to hasta" therefore leaves out that
            ' last day's hours after midnight.
            Return dtDesde.Value.Date
        End Get
        Set(value As Date)
            ' The setter stores the full value and only the getter drops the time. A date outside
            ' the picker's MinDate and MaxDate raises ArgumentOutOfRangeException.
            dtDesde.Value = value
        End Set
    End Property

    ''' <summary>The last day of the range (at 0:00).</summary>
    Public Property hasta As Date
        Get
            Return dtHasta.Value.Date
        End Get
        Set(value As Date)
            dtHasta.Value = value
        End Set
    End Property

    ''' <summary>
    ''' All of these names read desde or hasta, so they cannot disagree. Nothing checks that desde
    ''' is not after hasta.
    ''' </summary>
    Public ReadOnly Property FechaDesde As Date
        Get
            Return desde
        End Get
    End Property
    Public ReadOnly Property FechaHasta As Date
        Get
            Return hasta
        End Get
    End Property
    Public ReadOnly Property fechainicio As Date
        Get
            Return desde
        End Get
    End Property
    Public ReadOnly Property fechafin As Date
        Get
            Return hasta
        End Get
    End Property
    Public ReadOnly Property dtmdesde As Date
        Get
            Return desde
        End Get
    End Property
    Public ReadOnly Property dtmhasta As Date
        Get
            Return hasta
        End Get
    End Property
    Public ReadOnly Property dtpDesde As Date
        Get
            Return desde
        End Get
    End Property
    Public ReadOnly Property dtpHasta As Date
        Get
            Return hasta
        End Get
    End Property
    Public ReadOnly Property mDesde As Date
        Get
            Return desde
        End Get
    End Property
    Public ReadOnly Property mHasta As Date
        Get
            Return hasta
        End Get
    End Property
    Public ReadOnly Property txtdesde As Date
        Get
            Return desde
        End Get
    End Property
    Public ReadOnly Property txthasta As Date
        Get
            Return hasta
        End Get
    End Property

    ''' <summary>True when "only invoicing above" is ticked.</summary>
    Public ReadOnly Property FacturacionSuperior As Boolean
        Get
            Return chkFacturacion.Checked
        End Get
    End Property
    ''' <summary>
    ''' These names read the same checkbox. mCCuenta below does too.
    ''' </summary>
    Public ReadOnly Property Facturacion_Superior As Boolean
        Get
            Return FacturacionSuperior
        End Get
    End Property
    Public ReadOnly Property chkFacturacionSuperior As Boolean
        Get
            Return FacturacionSuperior
        End Get
    End Property
    Public ReadOnly Property chkSuperiorA As Boolean
        Get
            Return FacturacionSuperior
        End Get
    End Property
    Public ReadOnly Property mCCuenta As Boolean
        Get
            Return FacturacionSuperior
        End Get
    End Property

    Public ReadOnly Property TipoGastoSeleccionado As String
        Get
            ' No items are added to this combo here. Its default style lets the user type, so this
            ' returns whatever text is in the box, or "" when nothing is there.
            Return cbTipoGasto.Text
        End Get
    End Property

    ''' <summary>The chosen terminal; -1 for all.</summary>
    Public ReadOnly Property TerminalSeleccionado As Integer
        Get
            ' nudTerminal is limited to -1..9999 and starts at -1. Its whole-number steps make
            ' CInt exact.
            Return CInt(nudTerminal.Value)
        End Get
    End Property
    Public ReadOnly Property NetboxSeleccionado As Integer
        Get
            Return TerminalSeleccionado
        End Get
    End Property

    ''' <summary>The shop the VeriFactu sales listing is limited to: this dialog chooses none.</summary>
    Public ReadOnly Property porMes As String
        Get
            ' This property always returns "", and so does chkperdidas.
            Return ""
        End Get
    End Property
    Public ReadOnly Property chkperdidas As String
        Get
            Return porMes
        End Get
    End Property
#End Region

End Class
