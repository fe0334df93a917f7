Partial Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpcionesCaja))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frTop = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTopInfoClientes = New System.Windows.Forms.Label()
        Me.lblTopInfoPacks = New System.Windows.Forms.Label()
        Me.lblTopInfoProductos = New System.Windows.Forms.Label()
        Me.gridTops = New System.Windows.Forms.DataGridView()
        Me.unidadesTop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombretop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigotop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdActualizarTop = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dtphastaTop = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdSalirTop = New System.Windows.Forms.Button()
        Me.dtpdesdeTop = New System.Windows.Forms.DateTimePicker()
        Me.lblTopInfoServ = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkBalanza = New System.Windows.Forms.CheckBox()
        Me.chkPideCantidad = New System.Windows.Forms.CheckBox()
        Me.lblDiasTarjetaRegalo = New System.Windows.Forms.Label()
        Me.lbldiasCad = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.slCadTarjetaRegalo = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.slDiasCad = New System.Windows.Forms.TrackBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdCajaInicial = New System.Windows.Forms.Button()
        Me.chkLineaPorUnidad = New System.Windows.Forms.CheckBox()
        Me.cmd_TopClientes = New System.Windows.Forms.Button()
        Me.cmd_TopProductos = New System.Windows.Forms.Button()
        Me.cmd_TopServicios = New System.Windows.Forms.Button()
        Me.ModoCaja = New System.Windows.Forms.GroupBox()
        Me.optCodBarras = New System.Windows.Forms.RadioButton()
        Me.optClasica = New System.Windows.Forms.RadioButton()
        Me.optTactil = New System.Windows.Forms.RadioButton()
        Me.cmdBorrar = New System.Windows.Forms.Button()
        Me.cmdObservaciones = New System.Windows.Forms.Button()
        Me.cmdGastos = New System.Windows.Forms.Button()
        Me.cmdDevolucion = New System.Windows.Forms.Button()
        Me.cmdModificacion = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrTop = New System.Windows.Forms.Timer(Me._components)
        Me.tmrTopBaja = New System.Windows.Forms.Timer(Me._components)
        Me.Panel1.SuspendLayout()
        Me.frTop.SuspendLayout()
        CType(Me.gridTops, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.slCadTarjetaRegalo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.slDiasCad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ModoCaja.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.frTop)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(964, 722)
        Me.Panel1.TabIndex = 2
        '
        'frTop
        '
        Me.frTop.Controls.Add(Me.Label3)
        Me.frTop.Controls.Add(Me.lblTopInfoClientes)
        Me.frTop.Controls.Add(Me.lblTopInfoPacks)
        Me.frTop.Controls.Add(Me.lblTopInfoProductos)
        Me.frTop.Controls.Add(Me.gridTops)
        Me.frTop.Controls.Add(Me.cmdActualizarTop)
        Me.frTop.Controls.Add(Me.Label16)
        Me.frTop.Controls.Add(Me.dtphastaTop)
        Me.frTop.Controls.Add(Me.Label10)
        Me.frTop.Controls.Add(Me.cmdSalirTop)
        Me.frTop.Controls.Add(Me.dtpdesdeTop)
        Me.frTop.Controls.Add(Me.lblTopInfoServ)
        Me.frTop.Location = New System.Drawing.Point(90, 65)
        Me.frTop.Name = "frTop"
        Me.frTop.Size = New System.Drawing.Size(745, 460)
        Me.frTop.TabIndex = 319
        Me.frTop.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular)
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(122, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(494, 48)
        Me.Label3.TabIndex = 343
        Me.Label3.Text = "Top Servicios y Grupos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'lblTopInfoClientes
        '
        Me.lblTopInfoClientes.AutoSize = True
        Me.lblTopInfoClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular)
        Me.lblTopInfoClientes.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTopInfoClientes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTopInfoClientes.Location = New System.Drawing.Point(122, 68)
        Me.lblTopInfoClientes.Name = "lblTopInfoClientes"
        Me.lblTopInfoClientes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTopInfoClientes.Size = New System.Drawing.Size(494, 48)
        Me.lblTopInfoClientes.TabIndex = 342
        Me.lblTopInfoClientes.Text = "Top 20 Clientes"
        Me.lblTopInfoClientes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTopInfoClientes.Visible = False
        '
        'lblTopInfoPacks
        '
        Me.lblTopInfoPacks.AutoSize = True
        Me.lblTopInfoPacks.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular)
        Me.lblTopInfoPacks.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTopInfoPacks.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTopInfoPacks.Location = New System.Drawing.Point(122, 68)
        Me.lblTopInfoPacks.Name = "lblTopInfoPacks"
        Me.lblTopInfoPacks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTopInfoPacks.Size = New System.Drawing.Size(494, 48)
        Me.lblTopInfoPacks.TabIndex = 341
        Me.lblTopInfoPacks.Text = "Top 20 Packs"
        Me.lblTopInfoPacks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTopInfoPacks.Visible = False
        '
        'lblTopInfoProductos
        '
        Me.lblTopInfoProductos.AutoSize = True
        Me.lblTopInfoProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular)
        Me.lblTopInfoProductos.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTopInfoProductos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTopInfoProductos.Location = New System.Drawing.Point(122, 68)
        Me.lblTopInfoProductos.Name = "lblTopInfoProductos"
        Me.lblTopInfoProductos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTopInfoProductos.Size = New System.Drawing.Size(494, 48)
        Me.lblTopInfoProductos.TabIndex = 340
        Me.lblTopInfoProductos.Text = "Top 20 Productos"
        Me.lblTopInfoProductos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTopInfoProductos.Visible = False
        '
        'gridTops
        '
        Me.gridTops.AllowUserToAddRows = False
        Me.gridTops.AllowUserToDeleteRows = False
        Me.gridTops.AllowUserToOrderColumns = True
        Me.gridTops.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial Narrow", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridTops.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.gridTops.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridTops.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.unidadesTop, Me.nombretop, Me.codigotop})
        Me.gridTops.Location = New System.Drawing.Point(34, 165)
        Me.gridTops.Name = "gridTops"
        Me.gridTops.ReadOnly = True
        Me.gridTops.RowHeadersVisible = False
        Me.gridTops.Size = New System.Drawing.Size(671, 295)
        Me.gridTops.TabIndex = 11
        '
        'unidadesTop
        '
        Me.unidadesTop.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.unidadesTop.DataPropertyName = "total"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.unidadesTop.DefaultCellStyle = DataGridViewCellStyle7
        Me.unidadesTop.FillWeight = 80.0!
        Me.unidadesTop.HeaderText = "TOTAL"
        Me.unidadesTop.Name = "unidadesTop"
        Me.unidadesTop.ReadOnly = True
        '
        'nombretop
        '
        Me.nombretop.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nombretop.DataPropertyName = "nombre"
        Me.nombretop.FillWeight = 400.0!
        Me.nombretop.HeaderText = "DESCRIPCIÓN"
        Me.nombretop.Name = "nombretop"
        Me.nombretop.ReadOnly = True
        '
        'codigotop
        '
        Me.codigotop.DataPropertyName = "id"
        Me.codigotop.HeaderText = "id"
        Me.codigotop.Name = "codigotop"
        Me.codigotop.ReadOnly = True
        Me.codigotop.Visible = False
        '
        'cmdActualizarTop
        '
        Me.cmdActualizarTop.BackColor = System.Drawing.Color.White
        Me.cmdActualizarTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdActualizarTop.Image = CType(resources.GetObject("cmdActualizarTop.Image"), System.Drawing.Image)
        Me.cmdActualizarTop.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdActualizarTop.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdActualizarTop.Location = New System.Drawing.Point(549, 104)
        Me.cmdActualizarTop.Name = "cmdActualizarTop"
        Me.cmdActualizarTop.Size = New System.Drawing.Size(156, 42)
        Me.cmdActualizarTop.TabIndex = 7
        Me.cmdActualizarTop.Text = "Actualizar Datos"
        Me.cmdActualizarTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdActualizarTop.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.Label16.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(415, 103)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 30)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "hasta"
        '
        'dtphastaTop
        '
        Me.dtphastaTop.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.dtphastaTop.CustomFormat = "dd/MM/yy"
        Me.dtphastaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.0!)
        Me.dtphastaTop.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtphastaTop.Location = New System.Drawing.Point(466, 105)
        Me.dtphastaTop.Name = "dtphastaTop"
        Me.dtphastaTop.Size = New System.Drawing.Size(81, 38)
        Me.dtphastaTop.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(244, 103)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 30)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "desde"
        '
        'cmdSalirTop
        '
        Me.cmdSalirTop.BackColor = System.Drawing.Color.White
        Me.cmdSalirTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalirTop.Image = CType(resources.GetObject("cmdSalirTop.Image"), System.Drawing.Image)
        Me.cmdSalirTop.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalirTop.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalirTop.Location = New System.Drawing.Point(32, 378)
        Me.cmdSalirTop.Name = "cmdSalirTop"
        Me.cmdSalirTop.Size = New System.Drawing.Size(146, 65)
        Me.cmdSalirTop.TabIndex = 3
        Me.cmdSalirTop.Text = "Salir"
        Me.cmdSalirTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalirTop.UseVisualStyleBackColor = False
        '
        'dtpdesdeTop
        '
        Me.dtpdesdeTop.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.dtpdesdeTop.CustomFormat = "dd/MM/yy"
        Me.dtpdesdeTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.0!)
        Me.dtpdesdeTop.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpdesdeTop.Location = New System.Drawing.Point(304, 103)
        Me.dtpdesdeTop.Name = "dtpdesdeTop"
        Me.dtpdesdeTop.Size = New System.Drawing.Size(105, 38)
        Me.dtpdesdeTop.TabIndex = 5
        '
        'lblTopInfoServ
        '
        Me.lblTopInfoServ.AutoSize = True
        Me.lblTopInfoServ.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular)
        Me.lblTopInfoServ.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTopInfoServ.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTopInfoServ.Location = New System.Drawing.Point(122, 68)
        Me.lblTopInfoServ.Name = "lblTopInfoServ"
        Me.lblTopInfoServ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTopInfoServ.Size = New System.Drawing.Size(494, 48)
        Me.lblTopInfoServ.TabIndex = 341
        Me.lblTopInfoServ.Text = "Top Servicios y Grupos"
        Me.lblTopInfoServ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTopInfoServ.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(796, 72)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(136, 81)
        Me.cmd_Salir.TabIndex = 2
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkBalanza)
        Me.Panel2.Controls.Add(Me.chkPideCantidad)
        Me.Panel2.Controls.Add(Me.lblDiasTarjetaRegalo)
        Me.Panel2.Controls.Add(Me.lbldiasCad)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.slCadTarjetaRegalo)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.slDiasCad)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.cmdCajaInicial)
        Me.Panel2.Controls.Add(Me.chkLineaPorUnidad)
        Me.Panel2.Controls.Add(Me.cmd_TopClientes)
        Me.Panel2.Controls.Add(Me.cmd_TopProductos)
        Me.Panel2.Controls.Add(Me.cmd_TopServicios)
        Me.Panel2.Controls.Add(Me.ModoCaja)
        Me.Panel2.Controls.Add(Me.cmdBorrar)
        Me.Panel2.Controls.Add(Me.cmdObservaciones)
        Me.Panel2.Controls.Add(Me.cmdGastos)
        Me.Panel2.Controls.Add(Me.cmdDevolucion)
        Me.Panel2.Controls.Add(Me.cmdModificacion)
        Me.Panel2.Location = New System.Drawing.Point(12, 72)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(725, 534)
        Me.Panel2.TabIndex = 1
        '
        'chkBalanza
        '
        Me.chkBalanza.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBalanza.Location = New System.Drawing.Point(68, 391)
        Me.chkBalanza.Name = "chkBalanza"
        Me.chkBalanza.Size = New System.Drawing.Size(480, 56)
        Me.chkBalanza.TabIndex = 327
        Me.chkBalanza.Text = "Modificar Peso con Báscula de Cocina"
        Me.chkBalanza.UseVisualStyleBackColor = True
        '
        'chkPideCantidad
        '
        Me.chkPideCantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPideCantidad.Location = New System.Drawing.Point(68, 333)
        Me.chkPideCantidad.Name = "chkPideCantidad"
        Me.chkPideCantidad.Size = New System.Drawing.Size(476, 56)
        Me.chkPideCantidad.TabIndex = 326
        Me.chkPideCantidad.Text = "Pedir Cantidad en Productos"
        Me.chkPideCantidad.UseVisualStyleBackColor = True
        '
        'lblDiasTarjetaRegalo
        '
        Me.lblDiasTarjetaRegalo.Location = New System.Drawing.Point(487, 273)
        Me.lblDiasTarjetaRegalo.Name = "lblDiasTarjetaRegalo"
        Me.lblDiasTarjetaRegalo.Size = New System.Drawing.Size(222, 32)
        Me.lblDiasTarjetaRegalo.TabIndex = 325
        Me.lblDiasTarjetaRegalo.Text = "días"
        Me.lblDiasTarjetaRegalo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldiasCad
        '
        Me.lbldiasCad.Location = New System.Drawing.Point(487, 156)
        Me.lbldiasCad.Name = "lbldiasCad"
        Me.lbldiasCad.Size = New System.Drawing.Size(222, 32)
        Me.lbldiasCad.TabIndex = 319
        Me.lbldiasCad.Text = "días"
        Me.lbldiasCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 272)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(573, 32)
        Me.Label1.TabIndex = 324
        Me.Label1.Text = "Días Desde Venta para Canjear Tarjeta Regalo"
        '
        'slCadTarjetaRegalo
        '
        Me.slCadTarjetaRegalo.Location = New System.Drawing.Point(6, 306)
        Me.slCadTarjetaRegalo.Maximum = 90
        Me.slCadTarjetaRegalo.Minimum = 15
        Me.slCadTarjetaRegalo.Name = "slCadTarjetaRegalo"
        Me.slCadTarjetaRegalo.Size = New System.Drawing.Size(703, 45)
        Me.slCadTarjetaRegalo.TabIndex = 323
        Me.slCadTarjetaRegalo.Value = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(476, 32)
        Me.Label2.TabIndex = 322
        Me.Label2.Text = "Días de Pago de Tickets Anteriores"
        '
        'slDiasCad
        '
        Me.slDiasCad.Location = New System.Drawing.Point(6, 189)
        Me.slDiasCad.Maximum = 90
        Me.slDiasCad.Minimum = 15
        Me.slDiasCad.Name = "slDiasCad"
        Me.slDiasCad.Size = New System.Drawing.Size(703, 45)
        Me.slDiasCad.TabIndex = 321
        Me.slDiasCad.Value = 90
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(12, 72)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 65)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Salir"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdCajaInicial
        '
        Me.cmdCajaInicial.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmdCajaInicial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCajaInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCajaInicial.Image = CType(resources.GetObject("cmdCajaInicial.Image"), System.Drawing.Image)
        Me.cmdCajaInicial.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCajaInicial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCajaInicial.Location = New System.Drawing.Point(14, 72)
        Me.cmdCajaInicial.Name = "cmdCajaInicial"
        Me.cmdCajaInicial.Size = New System.Drawing.Size(114, 65)
        Me.cmdCajaInicial.TabIndex = 320
        Me.cmdCajaInicial.Text = "Salir"
        Me.cmdCajaInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCajaInicial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCajaInicial.UseVisualStyleBackColor = False
        '
        'chkLineaPorUnidad
        '
        Me.chkLineaPorUnidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLineaPorUnidad.Location = New System.Drawing.Point(8, 219)
        Me.chkLineaPorUnidad.Name = "chkLineaPorUnidad"
        Me.chkLineaPorUnidad.Size = New System.Drawing.Size(695, 39)
        Me.chkLineaPorUnidad.TabIndex = 318
        Me.chkLineaPorUnidad.Text = "Linea por Unidad en Tickets"
        Me.chkLineaPorUnidad.UseVisualStyleBackColor = True
        '
        'cmd_TopClientes
        '
        Me.cmd_TopClientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmd_TopClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_TopClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!)
        Me.cmd_TopClientes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_TopClientes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_TopClientes.Location = New System.Drawing.Point(502, 261)
        Me.cmd_TopClientes.Name = "cmd_TopClientes"
        Me.cmd_TopClientes.Size = New System.Drawing.Size(202, 64)
        Me.cmd_TopClientes.TabIndex = 16
        Me.cmd_TopClientes.Text = "Top Clientes"
        Me.cmd_TopClientes.UseVisualStyleBackColor = False
        '
        'cmd_TopProductos
        '
        Me.cmd_TopProductos.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmd_TopProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_TopProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!)
        Me.cmd_TopProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_TopProductos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_TopProductos.Location = New System.Drawing.Point(256, 261)
        Me.cmd_TopProductos.Name = "cmd_TopProductos"
        Me.cmd_TopProductos.Size = New System.Drawing.Size(202, 64)
        Me.cmd_TopProductos.TabIndex = 15
        Me.cmd_TopProductos.Text = "Top Grupos"
        Me.cmd_TopProductos.UseVisualStyleBackColor = False
        '
        'cmd_TopServicios
        '
        Me.cmd_TopServicios.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmd_TopServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_TopServicios.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!)
        Me.cmd_TopServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_TopServicios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_TopServicios.Location = New System.Drawing.Point(9, 261)
        Me.cmd_TopServicios.Name = "cmd_TopServicios"
        Me.cmd_TopServicios.Size = New System.Drawing.Size(202, 64)
        Me.cmd_TopServicios.TabIndex = 14
        Me.cmd_TopServicios.Text = "Top Servicios"
        Me.cmd_TopServicios.UseVisualStyleBackColor = False
        '
        'ModoCaja
        '
        Me.ModoCaja.Controls.Add(Me.optCodBarras)
        Me.ModoCaja.Controls.Add(Me.optClasica)
        Me.ModoCaja.Controls.Add(Me.optTactil)
        Me.ModoCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModoCaja.Location = New System.Drawing.Point(48, 450)
        Me.ModoCaja.Name = "ModoCaja"
        Me.ModoCaja.Size = New System.Drawing.Size(656, 69)
        Me.ModoCaja.TabIndex = 9
        Me.ModoCaja.TabStop = False
        Me.ModoCaja.Text = "Modo de Caja"
        '
        'optCodBarras
        '
        Me.optCodBarras.AutoSize = True
        Me.optCodBarras.Location = New System.Drawing.Point(460, 29)
        Me.optCodBarras.Name = "optCodBarras"
        Me.optCodBarras.Size = New System.Drawing.Size(171, 35)
        Me.optCodBarras.TabIndex = 2
        Me.optCodBarras.TabStop = True
        Me.optCodBarras.Text = "Código/Barras"
        Me.optCodBarras.UseVisualStyleBackColor = True
        '
        'optClasica
        '
        Me.optClasica.AutoSize = True
        Me.optClasica.Location = New System.Drawing.Point(246, 29)
        Me.optClasica.Name = "optClasica"
        Me.optClasica.Size = New System.Drawing.Size(115, 35)
        Me.optClasica.TabIndex = 1
        Me.optClasica.TabStop = True
        Me.optClasica.Text = "Clásica"
        Me.optClasica.UseVisualStyleBackColor = True
        '
        'optTactil
        '
        Me.optTactil.AutoSize = True
        Me.optTactil.Location = New System.Drawing.Point(29, 29)
        Me.optTactil.Name = "optTactil"
        Me.optTactil.Size = New System.Drawing.Size(103, 35)
        Me.optTactil.TabIndex = 0
        Me.optTactil.TabStop = True
        Me.optTactil.Text = "Táctil"
        Me.optTactil.UseVisualStyleBackColor = True
        '
        'cmdBorrar
        '
        Me.cmdBorrar.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmdBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBorrar.Image = CType(resources.GetObject("cmdBorrar.Image"), System.Drawing.Image)
        Me.cmdBorrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBorrar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBorrar.Location = New System.Drawing.Point(414, 9)
        Me.cmdBorrar.Name = "cmdBorrar"
        Me.cmdBorrar.Size = New System.Drawing.Size(133, 52)
        Me.cmdBorrar.TabIndex = 2
        Me.cmdBorrar.Text = "Borrar"
        Me.cmdBorrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBorrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBorrar.UseVisualStyleBackColor = False
        '
        'cmdObservaciones
        '
        Me.cmdObservaciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmdObservaciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdObservaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdObservaciones.Image = CType(resources.GetObject("cmdObservaciones.Image"), System.Drawing.Image)
        Me.cmdObservaciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdObservaciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdObservaciones.Location = New System.Drawing.Point(216, 12)
        Me.cmdObservaciones.Name = "cmdObservaciones"
        Me.cmdObservaciones.Size = New System.Drawing.Size(189, 52)
        Me.cmdObservaciones.TabIndex = 8
        Me.cmdObservaciones.Text = "Denegar"
        Me.cmdObservaciones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObservaciones.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdObservaciones.UseVisualStyleBackColor = False
        Me.cmdObservaciones.Visible = False
        '
        'cmdGastos
        '
        Me.cmdGastos.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmdGastos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastos.Image = CType(resources.GetObject("cmdGastos.Image"), System.Drawing.Image)
        Me.cmdGastos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGastos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGastos.Location = New System.Drawing.Point(414, 72)
        Me.cmdGastos.Name = "cmdGastos"
        Me.cmdGastos.Size = New System.Drawing.Size(133, 56)
        Me.cmdGastos.TabIndex = 11
        Me.cmdGastos.Text = "Gastos"
        Me.cmdGastos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGastos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGastos.UseVisualStyleBackColor = False
        '
        'cmdDevolucion
        '
        Me.cmdDevolucion.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmdDevolucion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevolucion.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevolucion.Image = CType(resources.GetObject("cmdDevolucion.Image"), System.Drawing.Image)
        Me.cmdDevolucion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevolucion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevolucion.Location = New System.Drawing.Point(216, 72)
        Me.cmdDevolucion.Name = "cmdDevolucion"
        Me.cmdDevolucion.Size = New System.Drawing.Size(189, 56)
        Me.cmdDevolucion.TabIndex = 10
        Me.cmdDevolucion.Text = "Devolución"
        Me.cmdDevolucion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevolucion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDevolucion.UseVisualStyleBackColor = False
        '
        'cmdModificacion
        '
        Me.cmdModificacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.cmdModificacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModificacion.Image = CType(resources.GetObject("cmdModificacion.Image"), System.Drawing.Image)
        Me.cmdModificacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModificacion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdModificacion.Location = New System.Drawing.Point(14, 10)
        Me.cmdModificacion.Name = "cmdModificacion"
        Me.cmdModificacion.Size = New System.Drawing.Size(189, 55)
        Me.cmdModificacion.TabIndex = 10
        Me.cmdModificacion.Text = "Modificación"
        Me.cmdModificacion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModificacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdModificacion.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(12, 13)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(920, 56)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Opciones de la Caja"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrTop
        '
        Me.tmrTop.Interval = 380
        '
        'tmrTopBaja
        '
        Me.tmrTopBaja.Interval = 500
        '
        'frmOpcionesCaja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 722)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOpcionesCaja"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.frTop.ResumeLayout(False)
        Me.frTop.PerformLayout()
        CType(Me.gridTops, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.slCadTarjetaRegalo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.slDiasCad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ModoCaja.ResumeLayout(False)
        Me.ModoCaja.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
