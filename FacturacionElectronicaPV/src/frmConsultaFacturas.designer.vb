Partial Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPais As Label
    Friend WithEvents tmrEnvios As Timer
    Friend WithEvents tmrEspera As Timer
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents botones As Panel
    Friend WithEvents cmdEnviarEmail As Button
    Friend WithEvents cabecera As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents frEspera As Panel
    Friend WithEvents lblCuentaEnvios As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents progreso As ProgressBar
    Friend WithEvents grid_Facturas As DataGridView
    Friend WithEvents btnFactura As Button
    Friend WithEvents btnTicket As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label26 As Label
    Friend WithEvents dpDesde As DateTimePicker
    Friend WithEvents Label27 As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents dpHasta As DateTimePicker
    Friend WithEvents btnFiltroTodos As Button
    Friend WithEvents btnFiltroRecibidos As Button
    Friend WithEvents btnFiltroRechazados As Button
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblTotalImpuestos As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnAnuladas As Button
    Friend WithEvents btnRectificados As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents btnComprobar As Button
    Friend WithEvents LblRehacer As Label
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents Numero As DataGridViewTextBoxColumn
    Friend WithEvents NumTicket As DataGridViewTextBoxColumn
    Friend WithEvents numAbono As DataGridViewTextBoxColumn
    Friend WithEvents Directorio As DataGridViewTextBoxColumn
    Friend WithEvents clave As DataGridViewTextBoxColumn
    Friend WithEvents RefFactura As DataGridViewTextBoxColumn

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultaFacturas))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblCuentaEnvios = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.progreso = New System.Windows.Forms.ProgressBar()
        Me.grid_Facturas = New System.Windows.Forms.DataGridView()
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumTicket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numAbono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Directorio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RefFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mensaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Reenviar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.dpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.dpHasta = New System.Windows.Forms.DateTimePicker()
        Me.btnFactura = New System.Windows.Forms.Button()
        Me.btnTicket = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnComprobar = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblPais = New System.Windows.Forms.Label()
        Me.tmrEnvios = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.botones = New System.Windows.Forms.Panel()
        Me.LblRehacer = New System.Windows.Forms.Label()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.cabecera = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnRectificados = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnAnuladas = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblTotalImpuestos = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnFiltroTodos = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnFiltroRecibidos = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnFiltroRechazados = New System.Windows.Forms.Button()
        Me.frEspera.SuspendLayout()
        CType(Me.grid_Facturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.botones.SuspendLayout()
        Me.cabecera.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(793, 428)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 16)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Total Factura:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "INTRODUCE NÚMERO TICKET"
        '
        'frEspera
        '
        Me.frEspera.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.frEspera.Controls.Add(Me.lblCuentaEnvios)
        Me.frEspera.Controls.Add(Me.Label9)
        Me.frEspera.Controls.Add(Me.progreso)
        Me.frEspera.Location = New System.Drawing.Point(10, 240)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(994, 106)
        Me.frEspera.TabIndex = 18
        Me.frEspera.Visible = False
        '
        'lblCuentaEnvios
        '
        Me.lblCuentaEnvios.AutoSize = True
        Me.lblCuentaEnvios.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblCuentaEnvios.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCuentaEnvios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCuentaEnvios.Location = New System.Drawing.Point(750, 19)
        Me.lblCuentaEnvios.Name = "lblCuentaEnvios"
        Me.lblCuentaEnvios.Size = New System.Drawing.Size(0, 29)
        Me.lblCuentaEnvios.TabIndex = 11
        Me.lblCuentaEnvios.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(202, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(590, 30)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Realizando envio"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'progreso
        '
        Me.progreso.Location = New System.Drawing.Point(12, 60)
        Me.progreso.Name = "progreso"
        Me.progreso.Size = New System.Drawing.Size(969, 28)
        Me.progreso.TabIndex = 9
        '
        'grid_Facturas
        '
        Me.grid_Facturas.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.grid_Facturas.AllowUserToAddRows = False
        Me.grid_Facturas.AllowUserToDeleteRows = False
        Me.grid_Facturas.AllowUserToResizeColumns = False
        Me.grid_Facturas.AllowUserToResizeRows = False
        Me.grid_Facturas.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Facturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grid_Facturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Facturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Numero, Me.NumTicket, Me.numAbono, Me.Directorio, Me.clave, Me.RefFactura, Me.Mensaje, Me.FechaVenta, Me.Tipo, Me.NomCliente, Me.Descuento, Me.Impuesto, Me.total, Me.TipoEnvio, Me.Reenviar})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_Facturas.DefaultCellStyle = DataGridViewCellStyle2
        Me.grid_Facturas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Facturas.Location = New System.Drawing.Point(7, 30)
        Me.grid_Facturas.Name = "grid_Facturas"
        Me.grid_Facturas.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Facturas.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grid_Facturas.RowHeadersVisible = False
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        Me.grid_Facturas.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grid_Facturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grid_Facturas.Size = New System.Drawing.Size(1000, 388)
        Me.grid_Facturas.TabIndex = 1
        '
        'Numero
        '
        Me.Numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Numero.DataPropertyName = "Numero"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Numero.DefaultCellStyle = DataGridViewCellStyle5
        Me.Numero.FillWeight = 15.0!
        Me.Numero.HeaderText = "Nº Serie"
        Me.Numero.Name = "Numero"
        Me.Numero.ReadOnly = True
        Me.Numero.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NumTicket
        '
        Me.NumTicket.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.NumTicket.DefaultCellStyle = DataGridViewCellStyle6
        Me.NumTicket.FillWeight = 15.0!
        Me.NumTicket.HeaderText = "Nº Ticket"
        Me.NumTicket.Name = "NumTicket"
        Me.NumTicket.ReadOnly = True
        Me.NumTicket.Visible = False
        '
        'numAbono
        '
        Me.numAbono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.numAbono.DefaultCellStyle = DataGridViewCellStyle7
        Me.numAbono.FillWeight = 15.0!
        Me.numAbono.HeaderText = "Nº Factura"
        Me.numAbono.Name = "numAbono"
        Me.numAbono.ReadOnly = True
        '
        'Directorio
        '
        Me.Directorio.DataPropertyName = "Directorio"
        Me.Directorio.HeaderText = "Directorio"
        Me.Directorio.Name = "Directorio"
        Me.Directorio.ReadOnly = True
        Me.Directorio.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Directorio.Visible = False
        '
        'clave
        '
        Me.clave.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clave.DataPropertyName = "clave"
        Me.clave.FillWeight = 25.0!
        Me.clave.HeaderText = "clave"
        Me.clave.Name = "clave"
        Me.clave.ReadOnly = True
        Me.clave.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clave.Visible = False
        '
        'RefFactura
        '
        Me.RefFactura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.RefFactura.DataPropertyName = "RefFactura"
        Me.RefFactura.FillWeight = 30.0!
        Me.RefFactura.HeaderText = "Clave"
        Me.RefFactura.Name = "RefFactura"
        Me.RefFactura.ReadOnly = True
        Me.RefFactura.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Mensaje
        '
        Me.Mensaje.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Mensaje.DataPropertyName = "Mensaje"
        Me.Mensaje.FillWeight = 15.0!
        Me.Mensaje.HeaderText = "Mensaje"
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.ReadOnly = True
        '
        'FechaVenta
        '
        Me.FechaVenta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FechaVenta.DataPropertyName = "FechaVenta"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.FechaVenta.DefaultCellStyle = DataGridViewCellStyle8
        Me.FechaVenta.FillWeight = 15.0!
        Me.FechaVenta.HeaderText = "Fecha"
        Me.FechaVenta.Name = "FechaVenta"
        Me.FechaVenta.ReadOnly = True
        Me.FechaVenta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Tipo
        '
        Me.Tipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Tipo.DataPropertyName = "Tipo"
        Me.Tipo.FillWeight = 15.0!
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.ReadOnly = True
        Me.Tipo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Tipo.Visible = False
        '
        'NomCliente
        '
        Me.NomCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomCliente.DataPropertyName = "NomCliente"
        Me.NomCliente.FillWeight = 25.0!
        Me.NomCliente.HeaderText = "Cliente"
        Me.NomCliente.Name = "NomCliente"
        Me.NomCliente.ReadOnly = True
        Me.NomCliente.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Descuento
        '
        Me.Descuento.DataPropertyName = "Descuento"
        Me.Descuento.HeaderText = "Descuento"
        Me.Descuento.Name = "Descuento"
        Me.Descuento.ReadOnly = True
        Me.Descuento.Visible = False
        '
        'Impuesto
        '
        Me.Impuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Impuesto.DataPropertyName = "Impuesto"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Impuesto.DefaultCellStyle = DataGridViewCellStyle9
        Me.Impuesto.FillWeight = 15.0!
        Me.Impuesto.HeaderText = "Impuesto"
        Me.Impuesto.Name = "Impuesto"
        Me.Impuesto.ReadOnly = True
        Me.Impuesto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'total
        '
        Me.total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.total.DataPropertyName = "total"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.total.DefaultCellStyle = DataGridViewCellStyle10
        Me.total.FillWeight = 15.0!
        Me.total.HeaderText = "Total"
        Me.total.Name = "total"
        Me.total.ReadOnly = True
        '
        'TipoEnvio
        '
        Me.TipoEnvio.HeaderText = "TipoEnvio"
        Me.TipoEnvio.Name = "TipoEnvio"
        Me.TipoEnvio.ReadOnly = True
        Me.TipoEnvio.Visible = False
        '
        'Reenviar
        '
        Me.Reenviar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Reenviar.FillWeight = 15.0!
        Me.Reenviar.HeaderText = "Acciones"
        Me.Reenviar.Image = CType(resources.GetObject("Reenviar.Image"), System.Drawing.Image)
        Me.Reenviar.Name = "Reenviar"
        Me.Reenviar.ReadOnly = True
        Me.Reenviar.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdAceptar)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.dpDesde)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.dpHasta)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(39, 468)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(735, 115)
        Me.GroupBox2.TabIndex = 136
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Busqueda facturas por fechas:"
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(513, 8)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(196, 45)
        Me.cmdAceptar.TabIndex = 309
        Me.cmdAceptar.Text = "Salir"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptar.UseVisualStyleBackColor = False
        Me.cmdAceptar.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(17, 31)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 16)
        Me.Label26.TabIndex = 123
        Me.Label26.Text = "Desde:"
        '
        'dpDesde
        '
        Me.dpDesde.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpDesde.Location = New System.Drawing.Point(85, 28)
        Me.dpDesde.Name = "dpDesde"
        Me.dpDesde.Size = New System.Drawing.Size(117, 23)
        Me.dpDesde.TabIndex = 124
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(215, 31)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(50, 16)
        Me.Label27.TabIndex = 122
        Me.Label27.Text = "Hasta:"
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(409, 13)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(98, 42)
        Me.Button10.TabIndex = 126
        Me.Button10.Text = "Enviar"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button10.UseVisualStyleBackColor = False
        '
        'dpHasta
        '
        Me.dpHasta.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpHasta.Location = New System.Drawing.Point(281, 28)
        Me.dpHasta.Name = "dpHasta"
        Me.dpHasta.Size = New System.Drawing.Size(117, 23)
        Me.dpHasta.TabIndex = 125
        '
        'btnFactura
        '
        Me.btnFactura.BackColor = System.Drawing.Color.White
        Me.btnFactura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnFactura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFactura.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFactura.ForeColor = System.Drawing.Color.Black
        Me.btnFactura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFactura.Location = New System.Drawing.Point(7, 3)
        Me.btnFactura.Name = "btnFactura"
        Me.btnFactura.Size = New System.Drawing.Size(1000, 29)
        Me.btnFactura.TabIndex = 95
        Me.btnFactura.Text = "Facturas"
        Me.btnFactura.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFactura.UseVisualStyleBackColor = False
        '
        'btnTicket
        '
        Me.btnTicket.BackColor = System.Drawing.Color.White
        Me.btnTicket.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTicket.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTicket.ForeColor = System.Drawing.Color.Black
        Me.btnTicket.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTicket.Location = New System.Drawing.Point(505, 3)
        Me.btnTicket.Name = "btnTicket"
        Me.btnTicket.Size = New System.Drawing.Size(499, 29)
        Me.btnTicket.TabIndex = 96
        Me.btnTicket.Text = "Facturas asociadas a Ticket"
        Me.btnTicket.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTicket.UseVisualStyleBackColor = False
        Me.btnTicket.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnComprobar)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(39, 421)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(721, 46)
        Me.Panel1.TabIndex = 145
        Me.Panel1.Visible = False
        '
        'btnComprobar
        '
        Me.btnComprobar.BackColor = System.Drawing.Color.White
        Me.btnComprobar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnComprobar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnComprobar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComprobar.ForeColor = System.Drawing.Color.Black
        Me.btnComprobar.Location = New System.Drawing.Point(556, 1)
        Me.btnComprobar.Name = "btnComprobar"
        Me.btnComprobar.Size = New System.Drawing.Size(162, 42)
        Me.btnComprobar.TabIndex = 127
        Me.btnComprobar.Text = "Ver Factura"
        Me.btnComprobar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnComprobar.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(174, 10)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(376, 22)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPais
        '
        Me.lblPais.AutoSize = True
        Me.lblPais.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPais.ForeColor = System.Drawing.Color.White
        Me.lblPais.Location = New System.Drawing.Point(816, 20)
        Me.lblPais.Name = "lblPais"
        Me.lblPais.Size = New System.Drawing.Size(132, 38)
        Me.lblPais.TabIndex = 16
        Me.lblPais.Text = "France"
        Me.lblPais.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrEnvios
        '
        Me.tmrEnvios.Interval = 300000
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 10
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(620, 6)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(369, 60)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(7, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 13
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'botones
        '
        Me.botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.botones.Controls.Add(Me.LblRehacer)
        Me.botones.Controls.Add(Me.BotonAyuda1)
        Me.botones.Controls.Add(Me.cmdEnviarEmail)
        Me.botones.Controls.Add(Me.cmd_Salir)
        Me.botones.Location = New System.Drawing.Point(4, 654)
        Me.botones.Name = "botones"
        Me.botones.Size = New System.Drawing.Size(1024, 70)
        Me.botones.TabIndex = 12
        '
        'LblRehacer
        '
        Me.LblRehacer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRehacer.Location = New System.Drawing.Point(1, 50)
        Me.LblRehacer.Name = "LblRehacer"
        Me.LblRehacer.Size = New System.Drawing.Size(16, 16)
        Me.LblRehacer.TabIndex = 143
        Me.LblRehacer.Text = "¤"
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(20, 6)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(94, 60)
        Me.BotonAyuda1.TabIndex = 5
        Me.BotonAyuda1.Visible = False
        Me.BotonAyuda1.WebAyuda = "www.ayuda.example"
        '
        'cmdEnviarEmail
        '
        Me.cmdEnviarEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdEnviarEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviarEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviarEmail.Image = CType(resources.GetObject("cmdEnviarEmail.Image"), System.Drawing.Image)
        Me.cmdEnviarEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviarEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviarEmail.Location = New System.Drawing.Point(120, 6)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.Size = New System.Drawing.Size(485, 60)
        Me.cmdEnviarEmail.TabIndex = 4
        Me.cmdEnviarEmail.Text = "Comprobar Facturación Electrónica"
        Me.cmdEnviarEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEnviarEmail.UseVisualStyleBackColor = False
        '
        'cabecera
        '
        Me.cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.cabecera.Controls.Add(Me.PictureBox1)
        Me.cabecera.Controls.Add(Me.ImagenTitulo)
        Me.cabecera.Controls.Add(Me.botones)
        Me.cabecera.Controls.Add(Me.lblTitulo)
        Me.cabecera.Controls.Add(Me.frHijo)
        Me.cabecera.Controls.Add(Me.lblPais)
        Me.cabecera.Location = New System.Drawing.Point(-2, 1)
        Me.cabecera.Name = "cabecera"
        Me.cabecera.Size = New System.Drawing.Size(1037, 741)
        Me.cabecera.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(953, 31)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(45, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(550, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "VENTA FORMATO FACTURA ELECTRÓNICA"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Button5)
        Me.frHijo.Controls.Add(Me.btnRectificados)
        Me.frHijo.Controls.Add(Me.Button4)
        Me.frHijo.Controls.Add(Me.btnAnuladas)
        Me.frHijo.Controls.Add(Me.Label5)
        Me.frHijo.Controls.Add(Me.lblTotal)
        Me.frHijo.Controls.Add(Me.Button3)
        Me.frHijo.Controls.Add(Me.lblTotalImpuestos)
        Me.frHijo.Controls.Add(Me.Button2)
        Me.frHijo.Controls.Add(Me.Label1)
        Me.frHijo.Controls.Add(Me.Button1)
        Me.frHijo.Controls.Add(Me.btnFiltroTodos)
        Me.frHijo.Controls.Add(Me.Label4)
        Me.frHijo.Controls.Add(Me.btnFiltroRecibidos)
        Me.frHijo.Controls.Add(Me.Label3)
        Me.frHijo.Controls.Add(Me.btnFiltroRechazados)
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.GroupBox2)
        Me.frHijo.Controls.Add(Me.frEspera)
        Me.frHijo.Controls.Add(Me.grid_Facturas)
        Me.frHijo.Controls.Add(Me.btnFactura)
        Me.frHijo.Controls.Add(Me.btnTicket)
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1017, 586)
        Me.frHijo.TabIndex = 5
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(946, 510)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(41, 18)
        Me.Button5.TabIndex = 135
        Me.Button5.Tag = "LINKKIT"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'btnRectificados
        '
        Me.btnRectificados.BackColor = System.Drawing.Color.White
        Me.btnRectificados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRectificados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRectificados.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRectificados.ForeColor = System.Drawing.Color.Black
        Me.btnRectificados.Image = CType(resources.GetObject("btnRectificados.Image"), System.Drawing.Image)
        Me.btnRectificados.Location = New System.Drawing.Point(478, 527)
        Me.btnRectificados.Name = "btnRectificados"
        Me.btnRectificados.Size = New System.Drawing.Size(138, 42)
        Me.btnRectificados.TabIndex = 144
        Me.btnRectificados.Text = "Rectificados"
        Me.btnRectificados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRectificados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRectificados.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.LightSalmon
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(896, 509)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(41, 18)
        Me.Button4.TabIndex = 134
        Me.Button4.Tag = "LINKKIT"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'btnAnuladas
        '
        Me.btnAnuladas.BackColor = System.Drawing.Color.White
        Me.btnAnuladas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAnuladas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnuladas.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnuladas.ForeColor = System.Drawing.Color.Black
        Me.btnAnuladas.Image = CType(resources.GetObject("btnAnuladas.Image"), System.Drawing.Image)
        Me.btnAnuladas.Location = New System.Drawing.Point(334, 527)
        Me.btnAnuladas.Name = "btnAnuladas"
        Me.btnAnuladas.Size = New System.Drawing.Size(138, 42)
        Me.btnAnuladas.TabIndex = 143
        Me.btnAnuladas.Text = "Anuladas / Rectif."
        Me.btnAnuladas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAnuladas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAnuladas.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(793, 512)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 16)
        Me.Label5.TabIndex = 133
        Me.Label5.Text = "Filtros Consulta:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(932, 562)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(16, 16)
        Me.lblTotal.TabIndex = 142
        Me.lblTotal.Text = "¤"
        Me.lblTotal.Visible = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.LightCyan
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(896, 484)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(41, 18)
        Me.Button3.TabIndex = 132
        Me.Button3.Tag = "LINKKIT"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'lblTotalImpuestos
        '
        Me.lblTotalImpuestos.AutoSize = True
        Me.lblTotalImpuestos.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalImpuestos.Location = New System.Drawing.Point(865, 562)
        Me.lblTotalImpuestos.Name = "lblTotalImpuestos"
        Me.lblTotalImpuestos.Size = New System.Drawing.Size(16, 16)
        Me.lblTotalImpuestos.TabIndex = 141
        Me.lblTotalImpuestos.Text = "¤"
        Me.lblTotalImpuestos.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightYellow
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(896, 457)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(41, 18)
        Me.Button2.TabIndex = 131
        Me.Button2.Tag = "LINKKIT"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(798, 562)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "Facturas"
        Me.Label1.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(896, 428)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(41, 18)
        Me.Button1.TabIndex = 130
        Me.Button1.Tag = "LINKKIT"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnFiltroTodos
        '
        Me.btnFiltroTodos.BackColor = System.Drawing.Color.White
        Me.btnFiltroTodos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnFiltroTodos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltroTodos.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltroTodos.ForeColor = System.Drawing.Color.Black
        Me.btnFiltroTodos.Image = CType(resources.GetObject("btnFiltroTodos.Image"), System.Drawing.Image)
        Me.btnFiltroTodos.Location = New System.Drawing.Point(622, 527)
        Me.btnFiltroTodos.Name = "btnFiltroTodos"
        Me.btnFiltroTodos.Size = New System.Drawing.Size(138, 42)
        Me.btnFiltroTodos.TabIndex = 139
        Me.btnFiltroTodos.Text = "Todos"
        Me.btnFiltroTodos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFiltroTodos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFiltroTodos.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(793, 486)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 129
        Me.Label4.Text = "Total impuestos:"
        '
        'btnFiltroRecibidos
        '
        Me.btnFiltroRecibidos.BackColor = System.Drawing.Color.White
        Me.btnFiltroRecibidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnFiltroRecibidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltroRecibidos.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltroRecibidos.ForeColor = System.Drawing.Color.Black
        Me.btnFiltroRecibidos.Image = CType(resources.GetObject("btnFiltroRecibidos.Image"), System.Drawing.Image)
        Me.btnFiltroRecibidos.Location = New System.Drawing.Point(190, 527)
        Me.btnFiltroRecibidos.Name = "btnFiltroRecibidos"
        Me.btnFiltroRecibidos.Size = New System.Drawing.Size(138, 42)
        Me.btnFiltroRecibidos.TabIndex = 138
        Me.btnFiltroRecibidos.Text = "Aceptados"
        Me.btnFiltroRecibidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFiltroRecibidos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFiltroRecibidos.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(793, 457)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 16)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "Total Impuestos:"
        '
        'btnFiltroRechazados
        '
        Me.btnFiltroRechazados.BackColor = System.Drawing.Color.White
        Me.btnFiltroRechazados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnFiltroRechazados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltroRechazados.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltroRechazados.ForeColor = System.Drawing.Color.Black
        Me.btnFiltroRechazados.Image = CType(resources.GetObject("btnFiltroRechazados.Image"), System.Drawing.Image)
        Me.btnFiltroRechazados.Location = New System.Drawing.Point(46, 527)
        Me.btnFiltroRechazados.Name = "btnFiltroRechazados"
        Me.btnFiltroRechazados.Size = New System.Drawing.Size(138, 42)
        Me.btnFiltroRechazados.TabIndex = 137
        Me.btnFiltroRechazados.Text = "Rechazadas"
        Me.btnFiltroRechazados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFiltroRechazados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFiltroRechazados.UseVisualStyleBackColor = False
        '
        'frmConsultaFacturas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.cabecera)
        Me.Name = "frmConsultaFacturas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FORMULARIO DE FACTURAS ELECTRÓNICAS..."
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.frEspera.ResumeLayout(False)
        Me.frEspera.PerformLayout()
        CType(Me.grid_Facturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.botones.ResumeLayout(False)
        Me.cabecera.ResumeLayout(False)
        Me.cabecera.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
