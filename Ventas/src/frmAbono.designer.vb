Partial Class frmAbono
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbono))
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
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frDevolucion = New System.Windows.Forms.Panel()
        Me.frEnviandoTicketBai = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.frVentaPendienteCobro = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblInfoFormaPago = New System.Windows.Forms.Label()
        Me.frFormatoImp = New System.Windows.Forms.GroupBox()
        Me.optTicket = New System.Windows.Forms.RadioButton()
        Me.optFactura = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblFinAbono = New System.Windows.Forms.Label()
        Me.chkEnviar = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.frFormasPago = New System.Windows.Forms.Panel()
        Me.cmdValeDescuento = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panelFPago = New PanelTactil.PanelTactil()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkImprimir = New System.Windows.Forms.CheckBox()
        Me.frUnidades = New System.Windows.Forms.Panel()
        Me.lblNomProducto = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmdCancelarUnidades = New System.Windows.Forms.Button()
        Me.cmdAceptarUnidades = New System.Windows.Forms.Button()
        Me.txtUnidades = New System.Windows.Forms.TextBox()
        Me.lblVendidas = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.gridDetalles_abono = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.codigobarras_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_interno_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descripcion_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantidad_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantDevuelta_dev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.preciounitario_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descuento_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.impuesto_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total_Abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeIVA_Abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoitemdetalle_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indice_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridDetalles = New System.Windows.Forms.DataGridView()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.codigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_Interno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CantDevuelta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.preciounitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bruto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoItemDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.frIrpfREquiv = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtIrpf = New System.Windows.Forms.TextBox()
        Me.txtREquiv = New System.Windows.Forms.TextBox()
        Me.txtNumFactura = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTelefono = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lblCif = New System.Windows.Forms.Label()
        Me.lblNomCif = New System.Windows.Forms.Label()
        Me.lblProvFact = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPobFact = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDirFact = New System.Windows.Forms.Label()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblInfoDevolucion = New System.Windows.Forms.Label()
        Me.txtTotalD = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTotalV = New System.Windows.Forms.TextBox()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frDevolucion.SuspendLayout()
        Me.frEnviandoTicketBai.SuspendLayout()
        Me.frVentaPendienteCobro.SuspendLayout()
        Me.frFormatoImp.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frFormasPago.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frUnidades.SuspendLayout()
        CType(Me.gridDetalles_abono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frIrpfREquiv.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdGuardar)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Location = New System.Drawing.Point(16, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 28)
        Me.Panel2.TabIndex = 32
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(56, 60)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(64, 68)
        Me.cmdYoutube.TabIndex = 72
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardar.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.Location = New System.Drawing.Point(104, 108)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(112, 116)
        Me.cmdGuardar.TabIndex = 120
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdGuardar.UseVisualStyleBackColor = False
        Me.cmdGuardar.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(156, 160)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(164, 168)
        Me.cmdAyuda.TabIndex = 172
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.Location = New System.Drawing.Point(208, 212)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(216, 220)
        Me.cmdSalir.TabIndex = 224
        Me.cmdSalir.Text = "(ESC) Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.dtpFecha)
        Me.Panel1.Controls.Add(Me.lblFecha)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(248, 252)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(256, 260)
        Me.Panel1.TabIndex = 264
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(272, 276)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(280, 284)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 292
        Me.Bandera.TabStop = False
        '
        'dtpFecha
        '
        Me.dtpFecha.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(320, 324)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(328, 332)
        Me.dtpFecha.TabIndex = 336
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblFecha.Location = New System.Drawing.Point(360, 364)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(368, 372)
        Me.lblFecha.TabIndex = 376
        Me.lblFecha.Text = "Fecha"
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(7, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(408, 412)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(416, 420)
        Me.lblTitulo.TabIndex = 424
        Me.lblTitulo.Text = "Abono"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.Controls.Add(Me.frDevolucion)
        Me.Panel3.Controls.Add(Me.frUnidades)
        Me.Panel3.Controls.Add(Me.gridDetalles_abono)
        Me.Panel3.Controls.Add(Me.gridDetalles)
        Me.Panel3.Controls.Add(Me.frIrpfREquiv)
        Me.Panel3.Controls.Add(Me.txtNumFactura)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.lblInfoDevolucion)
        Me.Panel3.Controls.Add(Me.txtTotalD)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.txtTotalV)
        Me.Panel3.Location = New System.Drawing.Point(444, 448)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(452, 456)
        Me.Panel3.TabIndex = 460
        '
        'frDevolucion
        '
        Me.frDevolucion.Controls.Add(Me.frEnviandoTicketBai)
        Me.frDevolucion.Controls.Add(Me.frVentaPendienteCobro)
        Me.frDevolucion.Controls.Add(Me.lblInfoFormaPago)
        Me.frDevolucion.Controls.Add(Me.frFormatoImp)
        Me.frDevolucion.Controls.Add(Me.Label6)
        Me.frDevolucion.Controls.Add(Me.lblFinAbono)
        Me.frDevolucion.Controls.Add(Me.chkEnviar)
        Me.frDevolucion.Controls.Add(Me.Button1)
        Me.frDevolucion.Controls.Add(Me.Panel4)
        Me.frDevolucion.Controls.Add(Me.chkImprimir)
        Me.frDevolucion.Location = New System.Drawing.Point(464, 468)
        Me.frDevolucion.Name = "frDevolucion"
        Me.frDevolucion.Size = New System.Drawing.Size(472, 476)
        Me.frDevolucion.TabIndex = 480
        Me.frDevolucion.Visible = False
        '
        'frEnviandoTicketBai
        '
        Me.frEnviandoTicketBai.Controls.Add(Me.ProgressBar1)
        Me.frEnviandoTicketBai.Controls.Add(Me.Label21)
        Me.frEnviandoTicketBai.Location = New System.Drawing.Point(488, 492)
        Me.frEnviandoTicketBai.Name = "frEnviandoTicketBai"
        Me.frEnviandoTicketBai.Size = New System.Drawing.Size(496, 500)
        Me.frEnviandoTicketBai.TabIndex = 504
        Me.frEnviandoTicketBai.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(512, 516)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(520, 524)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 532
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(552, 556)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(560, 564)
        Me.Label21.TabIndex = 568
        Me.Label21.Text = "Enviando factura a Hacienda espere unos segundos ..."
        '
        'frVentaPendienteCobro
        '
        Me.frVentaPendienteCobro.BackColor = System.Drawing.Color.White
        Me.frVentaPendienteCobro.Controls.Add(Me.Label18)
        Me.frVentaPendienteCobro.Controls.Add(Me.Label17)
        Me.frVentaPendienteCobro.Location = New System.Drawing.Point(572, 576)
        Me.frVentaPendienteCobro.Name = "frVentaPendienteCobro"
        Me.frVentaPendienteCobro.Size = New System.Drawing.Size(580, 584)
        Me.frVentaPendienteCobro.TabIndex = 588
        Me.frVentaPendienteCobro.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(600, 604)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(608, 612)
        Me.Label18.TabIndex = 616
        Me.Label18.Text = "Label18"
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(652, 656)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(660, 664)
        Me.Label17.TabIndex = 668
        Me.Label17.Text = "La devolución no se registrará hasta que no se cobre la factura ó ticket de ventas" &
    " si la forma de pago es en efectivo."
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoFormaPago
        '
        Me.lblInfoFormaPago.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoFormaPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.lblInfoFormaPago.Location = New System.Drawing.Point(704, 708)
        Me.lblInfoFormaPago.Name = "lblInfoFormaPago"
        Me.lblInfoFormaPago.Size = New System.Drawing.Size(712, 716)
        Me.lblInfoFormaPago.TabIndex = 720
        Me.lblInfoFormaPago.Text = "Si el tipo de pago coincide con el abono, no se creará un nuevo cobro." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Si el tipo de" &
    " pago es diferente al pago anterior, se creará un nuevo cobro y pago."
        Me.lblInfoFormaPago.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frFormatoImp
        '
        Me.frFormatoImp.Controls.Add(Me.optTicket)
        Me.frFormatoImp.Controls.Add(Me.optFactura)
        Me.frFormatoImp.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frFormatoImp.Location = New System.Drawing.Point(744, 748)
        Me.frFormatoImp.Name = "frFormatoImp"
        Me.frFormatoImp.Size = New System.Drawing.Size(752, 756)
        Me.frFormatoImp.TabIndex = 760
        Me.frFormatoImp.TabStop = False
        Me.frFormatoImp.Text = "Formato impresión"
        Me.frFormatoImp.Visible = False
        '
        'optTicket
        '
        Me.optTicket.AutoSize = True
        Me.optTicket.Location = New System.Drawing.Point(776, 780)
        Me.optTicket.Name = "optTicket"
        Me.optTicket.Size = New System.Drawing.Size(784, 788)
        Me.optTicket.TabIndex = 792
        Me.optTicket.Text = "Ticket"
        Me.optTicket.UseVisualStyleBackColor = True
        '
        'optFactura
        '
        Me.optFactura.AutoSize = True
        Me.optFactura.Checked = True
        Me.optFactura.Location = New System.Drawing.Point(808, 812)
        Me.optFactura.Name = "optFactura"
        Me.optFactura.Size = New System.Drawing.Size(816, 820)
        Me.optFactura.TabIndex = 824
        Me.optFactura.TabStop = True
        Me.optFactura.Text = "Factura"
        Me.optFactura.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(852, 856)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(860, 864)
        Me.Label6.TabIndex = 868
        Me.Label6.Text = "AB_"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFinAbono
        '
        Me.lblFinAbono.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFinAbono.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinAbono.ForeColor = System.Drawing.Color.Black
        Me.lblFinAbono.Location = New System.Drawing.Point(904, 908)
        Me.lblFinAbono.Name = "lblFinAbono"
        Me.lblFinAbono.Size = New System.Drawing.Size(912, 916)
        Me.lblFinAbono.TabIndex = 920
        Me.lblFinAbono.Text = "La devolución ya se facturó '80/001', ya no se puede modificar más" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " unidades."
        Me.lblFinAbono.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFinAbono.Visible = False
        '
        'chkEnviar
        '
        Me.chkEnviar.AutoSize = True
        Me.chkEnviar.Font = New System.Drawing.Font("Century Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnviar.Location = New System.Drawing.Point(952, 956)
        Me.chkEnviar.Name = "chkEnviar"
        Me.chkEnviar.Size = New System.Drawing.Size(960, 964)
        Me.chkEnviar.TabIndex = 968
        Me.chkEnviar.Text = "Enviar Factura por Email"
        Me.chkEnviar.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(996, 1000)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(1004, 1008)
        Me.Button1.TabIndex = 1012
        Me.Button1.Text = "Guardar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel4.Controls.Add(Me.frFormasPago)
        Me.Panel4.Controls.Add(Me.TextBox1)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Location = New System.Drawing.Point(1040, 1044)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1048, 1052)
        Me.Panel4.TabIndex = 1056
        '
        'frFormasPago
        '
        Me.frFormasPago.Controls.Add(Me.cmdValeDescuento)
        Me.frFormasPago.Controls.Add(Me.PictureBox1)
        Me.frFormasPago.Controls.Add(Me.panelFPago)
        Me.frFormasPago.Controls.Add(Me.Label16)
        Me.frFormasPago.Controls.Add(Me.lblNomFPago)
        Me.frFormasPago.Location = New System.Drawing.Point(1060, 1064)
        Me.frFormasPago.Name = "frFormasPago"
        Me.frFormasPago.Size = New System.Drawing.Size(1068, 1072)
        Me.frFormasPago.TabIndex = 1076
        Me.frFormasPago.Tag = "5"
        '
        'cmdValeDescuento
        '
        Me.cmdValeDescuento.BackColor = System.Drawing.Color.White
        Me.cmdValeDescuento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdValeDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdValeDescuento.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdValeDescuento.ForeColor = System.Drawing.Color.Black
        Me.cmdValeDescuento.Image = CType(resources.GetObject("cmdValeDescuento.Image"), System.Drawing.Image)
        Me.cmdValeDescuento.Location = New System.Drawing.Point(1100, 1104)
        Me.cmdValeDescuento.Name = "cmdValeDescuento"
        Me.cmdValeDescuento.Size = New System.Drawing.Size(1108, 1112)
        Me.cmdValeDescuento.TabIndex = 1116
        Me.cmdValeDescuento.Text = "Vale Descuento"
        Me.cmdValeDescuento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdValeDescuento.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdValeDescuento.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(1136, 1140)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1144, 1148)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1156
        Me.PictureBox1.TabStop = False
        '
        'panelFPago
        '
        Me.panelFPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelFPago.ColorActivado = True
        Me.panelFPago.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelFPago.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.panelFPago.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.panelFPago.ColorVisible = True
        Me.panelFPago.FlechaDerVisible = True
        Me.panelFPago.FlechaIzqVisible = True
        Me.panelFPago.Location = New System.Drawing.Point(1228, 1232)
        Me.panelFPago.MovimientoActivado = True
        Me.panelFPago.MovimientoVisible = True
        Me.panelFPago.Name = "panelFPago"
        Me.panelFPago.NumColumnasPanelInterno = 3
        Me.panelFPago.NumFilasPanelInterno = 3
        Me.panelFPago.Size = New System.Drawing.Size(1252, 1256)
        Me.panelFPago.TabIndex = 1260
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(1288, 1292)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(1296, 1300)
        Me.Label16.TabIndex = 1304
        Me.Label16.Text = "Forma de pago"
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomFPago.Location = New System.Drawing.Point(1328, 1332)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomFPago.Size = New System.Drawing.Size(1340, 1344)
        Me.lblNomFPago.TabIndex = 1348
        Me.lblNomFPago.Tag = "1"
        Me.lblNomFPago.Text = "Efectivo"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("Century Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(1372, 1376)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(1384, 1388)
        Me.TextBox1.TabIndex = 1392
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(1420, 1424)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1428, 1432)
        Me.Label3.TabIndex = 1436
        Me.Label3.Text = "Entregado"
        '
        'chkImprimir
        '
        Me.chkImprimir.AutoSize = True
        Me.chkImprimir.Font = New System.Drawing.Font("Century Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkImprimir.Location = New System.Drawing.Point(1460, 1464)
        Me.chkImprimir.Name = "chkImprimir"
        Me.chkImprimir.Size = New System.Drawing.Size(1468, 1472)
        Me.chkImprimir.TabIndex = 1476
        Me.chkImprimir.Text = "Imprimir resguardo"
        Me.chkImprimir.UseVisualStyleBackColor = True
        '
        'frUnidades
        '
        Me.frUnidades.Controls.Add(Me.lblNomProducto)
        Me.frUnidades.Controls.Add(Me.Label14)
        Me.frUnidades.Controls.Add(Me.cmdCancelarUnidades)
        Me.frUnidades.Controls.Add(Me.cmdAceptarUnidades)
        Me.frUnidades.Controls.Add(Me.txtUnidades)
        Me.frUnidades.Controls.Add(Me.lblVendidas)
        Me.frUnidades.Controls.Add(Me.Label15)
        Me.frUnidades.Location = New System.Drawing.Point(1484, 1488)
        Me.frUnidades.Name = "frUnidades"
        Me.frUnidades.Size = New System.Drawing.Size(1492, 1496)
        Me.frUnidades.TabIndex = 1500
        Me.frUnidades.Visible = False
        '
        'lblNomProducto
        '
        Me.lblNomProducto.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProducto.ForeColor = System.Drawing.Color.DarkRed
        Me.lblNomProducto.Location = New System.Drawing.Point(1524, 1528)
        Me.lblNomProducto.Name = "lblNomProducto"
        Me.lblNomProducto.Size = New System.Drawing.Size(1532, 1536)
        Me.lblNomProducto.TabIndex = 1540
        Me.lblNomProducto.Text = "Cantidad"
        Me.lblNomProducto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(1564, 1568)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(1572, 1576)
        Me.Label14.TabIndex = 1580
        Me.Label14.Text = "Unidades devueltas"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCancelarUnidades
        '
        Me.cmdCancelarUnidades.BackColor = System.Drawing.Color.White
        Me.cmdCancelarUnidades.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarUnidades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarUnidades.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarUnidades.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelarUnidades.Image = CType(resources.GetObject("cmdCancelarUnidades.Image"), System.Drawing.Image)
        Me.cmdCancelarUnidades.Location = New System.Drawing.Point(1608, 1612)
        Me.cmdCancelarUnidades.Name = "cmdCancelarUnidades"
        Me.cmdCancelarUnidades.Size = New System.Drawing.Size(1616, 1620)
        Me.cmdCancelarUnidades.TabIndex = 1624
        Me.cmdCancelarUnidades.Text = "Cancelar"
        Me.cmdCancelarUnidades.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancelarUnidades.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelarUnidades.UseVisualStyleBackColor = False
        '
        'cmdAceptarUnidades
        '
        Me.cmdAceptarUnidades.BackColor = System.Drawing.Color.White
        Me.cmdAceptarUnidades.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarUnidades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarUnidades.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarUnidades.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptarUnidades.Image = CType(resources.GetObject("cmdAceptarUnidades.Image"), System.Drawing.Image)
        Me.cmdAceptarUnidades.Location = New System.Drawing.Point(1660, 1664)
        Me.cmdAceptarUnidades.Name = "cmdAceptarUnidades"
        Me.cmdAceptarUnidades.Size = New System.Drawing.Size(1668, 1672)
        Me.cmdAceptarUnidades.TabIndex = 1676
        Me.cmdAceptarUnidades.Text = "Guardar"
        Me.cmdAceptarUnidades.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAceptarUnidades.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAceptarUnidades.UseVisualStyleBackColor = False
        '
        'txtUnidades
        '
        Me.txtUnidades.Font = New System.Drawing.Font("Century Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidades.Location = New System.Drawing.Point(1708, 1712)
        Me.txtUnidades.Name = "txtUnidades"
        Me.txtUnidades.Size = New System.Drawing.Size(1716, 1720)
        Me.txtUnidades.TabIndex = 1724
        Me.txtUnidades.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVendidas
        '
        Me.lblVendidas.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendidas.ForeColor = System.Drawing.Color.Black
        Me.lblVendidas.Location = New System.Drawing.Point(1748, 1752)
        Me.lblVendidas.Name = "lblVendidas"
        Me.lblVendidas.Size = New System.Drawing.Size(1756, 1760)
        Me.lblVendidas.TabIndex = 1764
        Me.lblVendidas.Text = "20"
        Me.lblVendidas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(1788, 1792)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(1796, 1800)
        Me.Label15.TabIndex = 1804
        Me.Label15.Text = "Cantidad"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridDetalles_abono
        '
        Me.gridDetalles_abono.AllowUserToAddRows = False
        Me.gridDetalles_abono.AllowUserToDeleteRows = False
        Me.gridDetalles_abono.AllowUserToResizeColumns = False
        Me.gridDetalles_abono.AllowUserToResizeRows = False
        Me.gridDetalles_abono.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.gridDetalles_abono.BackgroundColor = System.Drawing.Color.White
        Me.gridDetalles_abono.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles_abono.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridDetalles_abono.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDetalles_abono.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.codigobarras_abono, Me.codigo_interno_abono, Me.descripcion_abono, Me.cantidad_abono, Me.cantDevuelta_dev, Me.preciounitario_abono, Me.descuento_abono, Me.DataGridViewTextBoxColumn7, Me.impuesto_abono, Me.total_Abono, Me.importeIVA_Abono, Me.tipoitemdetalle_abono, Me.indice_abono})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridDetalles_abono.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridDetalles_abono.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridDetalles_abono.Location = New System.Drawing.Point(1948, 1952)
        Me.gridDetalles_abono.Name = "gridDetalles_abono"
        Me.gridDetalles_abono.RowHeadersVisible = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridDetalles_abono.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.gridDetalles_abono.RowTemplate.Height = 38
        Me.gridDetalles_abono.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridDetalles_abono.Size = New System.Drawing.Size(1984, 1988)
        Me.gridDetalles_abono.TabIndex = 1992
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = CType(resources.GetObject("DataGridViewCellStyle4.NullValue"), Object)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewImageColumn1.FillWeight = 256.0!
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "Eliminar_abono"
        '
        'codigobarras_abono
        '
        Me.codigobarras_abono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codigobarras_abono.FillWeight = 256.0!
        Me.codigobarras_abono.HeaderText = "Código de barras"
        Me.codigobarras_abono.Name = "codigobarras_abono"
        '
        'codigo_interno_abono
        '
        Me.codigo_interno_abono.HeaderText = "codigo_Interno"
        Me.codigo_interno_abono.Name = "codigo_interno_abono"
        Me.codigo_interno_abono.Visible = False
        Me.codigo_interno_abono.Width = 64
        '
        'descripcion_abono
        '
        Me.descripcion_abono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.descripcion_abono.FillWeight = 256.0!
        Me.descripcion_abono.HeaderText = "Descripcion"
        Me.descripcion_abono.MaxInputLength = 256
        Me.descripcion_abono.Name = "descripcion_abono"
        '
        'cantidad_abono
        '
        Me.cantidad_abono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cantidad_abono.DefaultCellStyle = DataGridViewCellStyle5
        Me.cantidad_abono.FillWeight = 256.0!
        Me.cantidad_abono.HeaderText = "Cantidad"
        Me.cantidad_abono.Name = "cantidad_abono"
        '
        'cantDevuelta_dev
        '
        Me.cantDevuelta_dev.HeaderText = "cantDevuelta_dev"
        Me.cantDevuelta_dev.Name = "cantDevuelta_dev"
        Me.cantDevuelta_dev.Visible = False
        '
        'preciounitario_abono
        '
        Me.preciounitario_abono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.preciounitario_abono.DefaultCellStyle = DataGridViewCellStyle6
        Me.preciounitario_abono.FillWeight = 256.0!
        Me.preciounitario_abono.HeaderText = "PVP"
        Me.preciounitario_abono.Name = "preciounitario_abono"
        '
        'descuento_abono
        '
        Me.descuento_abono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.descuento_abono.DefaultCellStyle = DataGridViewCellStyle7
        Me.descuento_abono.FillWeight = 256.0!
        Me.descuento_abono.HeaderText = "Dto"
        Me.descuento_abono.Name = "descuento_abono"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Bruto"
        Me.DataGridViewTextBoxColumn7.Name = "bruto"
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'impuesto_abono
        '
        Me.impuesto_abono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.impuesto_abono.DefaultCellStyle = DataGridViewCellStyle8
        Me.impuesto_abono.FillWeight = 256.0!
        Me.impuesto_abono.HeaderText = "%Impuesto"
        Me.impuesto_abono.Name = "impuesto_abono"
        '
        'total_Abono
        '
        Me.total_Abono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.total_Abono.DefaultCellStyle = DataGridViewCellStyle9
        Me.total_Abono.FillWeight = 256.0!
        Me.total_Abono.HeaderText = "Total"
        Me.total_Abono.Name = "total_Abono"
        '
        'importeIVA_Abono
        '
        Me.importeIVA_Abono.HeaderText = "Importe IVA"
        Me.importeIVA_Abono.Name = "importeIVA_Abono"
        Me.importeIVA_Abono.Visible = False
        '
        'tipoitemdetalle_abono
        '
        Me.tipoitemdetalle_abono.HeaderText = "TipoItemDetalle"
        Me.tipoitemdetalle_abono.Name = "tipoitemdetalle_abono"
        Me.tipoitemdetalle_abono.Visible = False
        Me.tipoitemdetalle_abono.Width = 64
        '
        'indice_abono
        '
        Me.indice_abono.HeaderText = "indice"
        Me.indice_abono.Name = "indice_abono"
        Me.indice_abono.Visible = False
        Me.indice_abono.Width = 64
        '
        'gridDetalles
        '
        Me.gridDetalles.AllowUserToAddRows = False
        Me.gridDetalles.AllowUserToDeleteRows = False
        Me.gridDetalles.AllowUserToResizeColumns = False
        Me.gridDetalles.AllowUserToResizeRows = False
        Me.gridDetalles.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.gridDetalles.BackgroundColor = System.Drawing.Color.White
        Me.gridDetalles.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.gridDetalles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDetalles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Eliminar, Me.codigoBarras, Me.codigo_Interno, Me.Descripcion, Me.cantidad, Me.CantDevuelta, Me.preciounitario, Me.descuento, Me.bruto, Me.Impuesto, Me.Total, Me.importeImpuesto, Me.TipoItemDetalle, Me.indice})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridDetalles.DefaultCellStyle = DataGridViewCellStyle11
        Me.gridDetalles.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridDetalles.Location = New System.Drawing.Point(2260, 2264)
        Me.gridDetalles.Name = "gridDetalles"
        Me.gridDetalles.ReadOnly = True
        Me.gridDetalles.RowHeadersVisible = False
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridDetalles.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.gridDetalles.RowTemplate.Height = 38
        Me.gridDetalles.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridDetalles.Size = New System.Drawing.Size(2300, 2304)
        Me.gridDetalles.TabIndex = 2308
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.NullValue = CType(resources.GetObject("DataGridViewCellStyle13.NullValue"), Object)
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.White
        Me.Eliminar.DefaultCellStyle = DataGridViewCellStyle13
        Me.Eliminar.FillWeight = 260.0!
        Me.Eliminar.HeaderText = ""
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.ReadOnly = True
        '
        'codigoBarras
        '
        Me.codigoBarras.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codigoBarras.FillWeight = 260.0!
        Me.codigoBarras.HeaderText = "Código de barras"
        Me.codigoBarras.Name = "codigoBarras"
        Me.codigoBarras.ReadOnly = True
        '
        'codigo_Interno
        '
        Me.codigo_Interno.HeaderText = "codigo_Interno"
        Me.codigo_Interno.Name = "codigo_Interno"
        Me.codigo_Interno.ReadOnly = True
        Me.codigo_Interno.Visible = False
        Me.codigo_Interno.Width = 64
        '
        'Descripcion
        '
        Me.Descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Descripcion.FillWeight = 260.0!
        Me.Descripcion.HeaderText = "Descripcion"
        Me.Descripcion.MaxInputLength = 256
        Me.Descripcion.Name = "Descripcion"
        Me.Descripcion.ReadOnly = True
        '
        'cantidad
        '
        Me.cantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cantidad.DefaultCellStyle = DataGridViewCellStyle14
        Me.cantidad.FillWeight = 260.0!
        Me.cantidad.HeaderText = "Cantidad"
        Me.cantidad.Name = "cantidad"
        Me.cantidad.ReadOnly = True
        '
        'CantDevuelta
        '
        Me.CantDevuelta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CantDevuelta.FillWeight = 260.0!
        Me.CantDevuelta.HeaderText = "Cant. Dev."
        Me.CantDevuelta.Name = "CantDevuelta"
        Me.CantDevuelta.ReadOnly = True
        '
        'preciounitario
        '
        Me.preciounitario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.preciounitario.DefaultCellStyle = DataGridViewCellStyle15
        Me.preciounitario.FillWeight = 260.0!
        Me.preciounitario.HeaderText = "PVP"
        Me.preciounitario.Name = "preciounitario"
        Me.preciounitario.ReadOnly = True
        '
        'descuento
        '
        Me.descuento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.descuento.DefaultCellStyle = DataGridViewCellStyle16
        Me.descuento.FillWeight = 260.0!
        Me.descuento.HeaderText = "Dto"
        Me.descuento.Name = "descuento"
        Me.descuento.ReadOnly = True
        '
        'bruto
        '
        Me.bruto.HeaderText = "Bruto"
        Me.bruto.Name = "bruto"
        Me.bruto.ReadOnly = True
        Me.bruto.Visible = False
        '
        'Impuesto
        '
        Me.Impuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N2"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.Impuesto.DefaultCellStyle = DataGridViewCellStyle17
        Me.Impuesto.FillWeight = 260.0!
        Me.Impuesto.HeaderText = "%Impuesto"
        Me.Impuesto.Name = "Impuesto"
        Me.Impuesto.ReadOnly = True
        '
        'Total
        '
        Me.Total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.Total.DefaultCellStyle = DataGridViewCellStyle18
        Me.Total.FillWeight = 260.0!
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        '
        'importeImpuesto
        '
        Me.importeImpuesto.HeaderText = "Importe IVA"
        Me.importeImpuesto.Name = "importeImpuesto"
        Me.importeImpuesto.ReadOnly = True
        Me.importeImpuesto.Visible = False
        '
        'TipoItemDetalle
        '
        Me.TipoItemDetalle.HeaderText = "TipoItemDetalle"
        Me.TipoItemDetalle.Name = "TipoItemDetalle"
        Me.TipoItemDetalle.ReadOnly = True
        Me.TipoItemDetalle.Visible = False
        Me.TipoItemDetalle.Width = 64
        '
        'indice
        '
        Me.indice.HeaderText = "indice"
        Me.indice.Name = "indice"
        Me.indice.ReadOnly = True
        Me.indice.Visible = False
        Me.indice.Width = 64
        '
        'frIrpfREquiv
        '
        Me.frIrpfREquiv.BackColor = System.Drawing.Color.White
        Me.frIrpfREquiv.Controls.Add(Me.Label13)
        Me.frIrpfREquiv.Controls.Add(Me.Label12)
        Me.frIrpfREquiv.Controls.Add(Me.Label10)
        Me.frIrpfREquiv.Controls.Add(Me.Label9)
        Me.frIrpfREquiv.Controls.Add(Me.txtIrpf)
        Me.frIrpfREquiv.Controls.Add(Me.txtREquiv)
        Me.frIrpfREquiv.Location = New System.Drawing.Point(2500, 2504)
        Me.frIrpfREquiv.Name = "frIrpfREquiv"
        Me.frIrpfREquiv.Size = New System.Drawing.Size(2508, 2512)
        Me.frIrpfREquiv.TabIndex = 2516
        Me.frIrpfREquiv.Visible = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(2540, 2544)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(2548, 2552)
        Me.Label13.TabIndex = 2556
        Me.Label13.Text = "%"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(2576, 2580)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(2584, 2588)
        Me.Label12.TabIndex = 2592
        Me.Label12.Text = "%"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(2612, 2616)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(2620, 2624)
        Me.Label10.TabIndex = 2628
        Me.Label10.Text = "Irpf"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(2648, 2652)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(2656, 2660)
        Me.Label9.TabIndex = 2664
        Me.Label9.Text = "Retención"
        '
        'txtIrpf
        '
        Me.txtIrpf.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIrpf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIrpf.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIrpf.Location = New System.Drawing.Point(2688, 2692)
        Me.txtIrpf.Name = "txtIrpf"
        Me.txtIrpf.Size = New System.Drawing.Size(2696, 2700)
        Me.txtIrpf.TabIndex = 2704
        Me.txtIrpf.Text = "5"
        Me.txtIrpf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtREquiv
        '
        Me.txtREquiv.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtREquiv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtREquiv.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtREquiv.Location = New System.Drawing.Point(2732, 2736)
        Me.txtREquiv.Name = "txtREquiv"
        Me.txtREquiv.Size = New System.Drawing.Size(2740, 2744)
        Me.txtREquiv.TabIndex = 2748
        Me.txtREquiv.Text = "5"
        Me.txtREquiv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNumFactura
        '
        Me.txtNumFactura.BackColor = System.Drawing.Color.White
        Me.txtNumFactura.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumFactura.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumFactura.Location = New System.Drawing.Point(2776, 2780)
        Me.txtNumFactura.Name = "txtNumFactura"
        Me.txtNumFactura.ReadOnly = True
        Me.txtNumFactura.Size = New System.Drawing.Size(2788, 2792)
        Me.txtNumFactura.TabIndex = 2796
        Me.txtNumFactura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(2824, 2828)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(2832, 2836)
        Me.Label5.TabIndex = 2840
        Me.Label5.Text = "Nº ticket"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblEmail)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblTelefono)
        Me.GroupBox1.Controls.Add(Me.lbl6)
        Me.GroupBox1.Controls.Add(Me.lblCif)
        Me.GroupBox1.Controls.Add(Me.lblNomCif)
        Me.GroupBox1.Controls.Add(Me.lblProvFact)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblPobFact)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblDirFact)
        Me.GroupBox1.Controls.Add(Me.lblNomCliente)
        Me.GroupBox1.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2860, 2864)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(2868, 2872)
        Me.GroupBox1.TabIndex = 2876
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos del cliente"
        '
        'lblEmail
        '
        Me.lblEmail.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.Color.Black
        Me.lblEmail.Location = New System.Drawing.Point(2900, 2904)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(2908, 2912)
        Me.lblEmail.TabIndex = 2916
        Me.lblEmail.Text = "Email:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(2940, 2944)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(2948, 2952)
        Me.Label4.TabIndex = 2956
        Me.Label4.Text = "Telefono"
        '
        'lblTelefono
        '
        Me.lblTelefono.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelefono.ForeColor = System.Drawing.Color.Black
        Me.lblTelefono.Location = New System.Drawing.Point(2976, 2980)
        Me.lblTelefono.Name = "lblTelefono"
        Me.lblTelefono.Size = New System.Drawing.Size(2984, 2988)
        Me.lblTelefono.TabIndex = 2992
        Me.lblTelefono.Text = "Telefono"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.ForeColor = System.Drawing.Color.Black
        Me.lbl6.Location = New System.Drawing.Point(3016, 3020)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(3024, 3028)
        Me.lbl6.TabIndex = 3032
        Me.lbl6.Text = "NIF :"
        '
        'lblCif
        '
        Me.lblCif.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCif.ForeColor = System.Drawing.Color.Black
        Me.lblCif.Location = New System.Drawing.Point(3052, 3056)
        Me.lblCif.Name = "lblCif"
        Me.lblCif.Size = New System.Drawing.Size(3060, 3064)
        Me.lblCif.TabIndex = 3068
        Me.lblCif.Text = "Email:"
        '
        'lblNomCif
        '
        Me.lblNomCif.AutoSize = True
        Me.lblNomCif.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCif.ForeColor = System.Drawing.Color.Black
        Me.lblNomCif.Location = New System.Drawing.Point(3092, 3096)
        Me.lblNomCif.Name = "lblNomCif"
        Me.lblNomCif.Size = New System.Drawing.Size(3100, 3104)
        Me.lblNomCif.TabIndex = 3108
        Me.lblNomCif.Text = "Nombre Nif"
        '
        'lblProvFact
        '
        Me.lblProvFact.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvFact.ForeColor = System.Drawing.Color.Black
        Me.lblProvFact.Location = New System.Drawing.Point(3128, 3132)
        Me.lblProvFact.Name = "lblProvFact"
        Me.lblProvFact.Size = New System.Drawing.Size(3136, 3140)
        Me.lblProvFact.TabIndex = 3144
        Me.lblProvFact.Text = "Provincia"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(3168, 3172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(3176, 3180)
        Me.Label7.TabIndex = 3184
        Me.Label7.Text = "Provincia"
        '
        'lblPobFact
        '
        Me.lblPobFact.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPobFact.ForeColor = System.Drawing.Color.Black
        Me.lblPobFact.Location = New System.Drawing.Point(3204, 3208)
        Me.lblPobFact.Name = "lblPobFact"
        Me.lblPobFact.Size = New System.Drawing.Size(3212, 3216)
        Me.lblPobFact.TabIndex = 3220
        Me.lblPobFact.Text = "Poblacion"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Erie", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(3244, 3248)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(3252, 3256)
        Me.Label8.TabIndex = 3260
        Me.Label8.Text = "Dirección:"
        '
        'lblDirFact
        '
        Me.lblDirFact.Font = New System.Drawing.Font("Erie", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirFact.ForeColor = System.Drawing.Color.Black
        Me.lblDirFact.Location = New System.Drawing.Point(3280, 3284)
        Me.lblDirFact.Name = "lblDirFact"
        Me.lblDirFact.Size = New System.Drawing.Size(3288, 3292)
        Me.lblDirFact.TabIndex = 3296
        Me.lblDirFact.Text = "Dirección"
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ForeColor = System.Drawing.Color.Black
        Me.lblNomCliente.Location = New System.Drawing.Point(3316, 3320)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(3324, 3328)
        Me.lblNomCliente.TabIndex = 3332
        Me.lblNomCliente.Text = "Nombre del cliente"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3356, 3360)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(3364, 3368)
        Me.Label2.TabIndex = 3372
        Me.Label2.Text = "Importes:"
        '
        'lblInfoDevolucion
        '
        Me.lblInfoDevolucion.AutoSize = True
        Me.lblInfoDevolucion.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoDevolucion.ForeColor = System.Drawing.Color.Black
        Me.lblInfoDevolucion.Location = New System.Drawing.Point(3396, 3400)
        Me.lblInfoDevolucion.Name = "lblInfoDevolucion"
        Me.lblInfoDevolucion.Size = New System.Drawing.Size(3404, 3408)
        Me.lblInfoDevolucion.TabIndex = 3412
        Me.lblInfoDevolucion.Text = "Tipo factura:"
        '
        'txtTotalD
        '
        Me.txtTotalD.BackColor = System.Drawing.Color.White
        Me.txtTotalD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalD.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalD.Location = New System.Drawing.Point(3436, 3440)
        Me.txtTotalD.Name = "txtTotalD"
        Me.txtTotalD.ReadOnly = True
        Me.txtTotalD.Size = New System.Drawing.Size(3448, 3452)
        Me.txtTotalD.TabIndex = 3456
        Me.txtTotalD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3484, 3488)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(3492, 3496)
        Me.Label1.TabIndex = 3500
        Me.Label1.Text = "Total devolución:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(3524, 3528)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(3532, 3536)
        Me.Label11.TabIndex = 3540
        Me.Label11.Text = "Total"
        '
        'txtTotalV
        '
        Me.txtTotalV.BackColor = System.Drawing.Color.White
        Me.txtTotalV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalV.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalV.Location = New System.Drawing.Point(3564, 3568)
        Me.txtTotalV.Name = "txtTotalV"
        Me.txtTotalV.ReadOnly = True
        Me.txtTotalV.Size = New System.Drawing.Size(3576, 3580)
        Me.txtTotalV.TabIndex = 3584
        Me.txtTotalV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tmrResalto
        '
        Me.tmrResalto.Interval = 3592
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.NullValue = CType(resources.GetObject("DataGridViewCellStyle19.NullValue"), Object)
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewImageColumn2.FillWeight = 3604.0!
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.Name = "Eliminar_dev"
        '
        'frmAbono
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(3608.0!, 3612.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(3620, 3624)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(3628, 3632)
        Me.Name = "frmAbono"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "(1230) Tickets por devolver"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frDevolucion.ResumeLayout(False)
        Me.frDevolucion.PerformLayout()
        Me.frEnviandoTicketBai.ResumeLayout(False)
        Me.frEnviandoTicketBai.PerformLayout()
        Me.frVentaPendienteCobro.ResumeLayout(False)
        Me.frVentaPendienteCobro.PerformLayout()
        Me.frFormatoImp.ResumeLayout(False)
        Me.frFormatoImp.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.frFormasPago.ResumeLayout(False)
        Me.frFormasPago.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frUnidades.ResumeLayout(False)
        Me.frUnidades.PerformLayout()
        CType(Me.gridDetalles_abono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frIrpfREquiv.ResumeLayout(False)
        Me.frIrpfREquiv.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
