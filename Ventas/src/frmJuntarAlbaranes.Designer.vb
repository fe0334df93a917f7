Partial Class frmJuntarAlbaranes
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJuntarAlbaranes))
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
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdConvertirAlbaran = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMov = New System.Windows.Forms.Label()
        Me.cmdAceptarFecha = New System.Windows.Forms.Button()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblDireccionEmpresa = New System.Windows.Forms.Label()
        Me.lblCifEmpresa = New System.Windows.Forms.Label()
        Me.lblNomEmpresa = New System.Windows.Forms.Label()
        Me.gridTotales = New System.Windows.Forms.DataGridView()
        Me.TotalBruto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalDescuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Neto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IRPF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.REquiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalGeneral = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridDetalles = New System.Windows.Forms.DataGridView()
        Me.numAlbaran = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_Interno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.preciounitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bruto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoItemDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.desc_unitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.F_Albaran = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDirCliente = New System.Windows.Forms.Label()
        Me.lblCifCliente = New System.Windows.Forms.Label()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.gridInfoFactura = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gridVentas = New System.Windows.Forms.DataGridView()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datoscliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomFormaPago = New System.Windows.Forms.DataGridViewImageColumn()
        Me.totalPresupuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.irpfAlbaran = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecEquivAlbaran = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblInfoLista = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblInfoGuardado = New System.Windows.Forms.Label()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.tmrMov = New System.Windows.Forms.Timer(Me.components)
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.tmrInfoGuardado = New System.Windows.Forms.Timer(Me.components)
        Me.tmrFormaPago = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.gridTotales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.gridInfoFactura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(3, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1021, 40)
        Me.Panel1.TabIndex = 1
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(5, 5)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(935, 30)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "LISTADO DE ... "
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.txtCliente)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.lblNomFPago)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.cmdConvertirAlbaran)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblMov)
        Me.Panel2.Controls.Add(Me.cmdAceptarFecha)
        Me.Panel2.Controls.Add(Me.dtpHasta)
        Me.Panel2.Controls.Add(Me.dtpDesde)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.gridVentas)
        Me.Panel2.Controls.Add(Me.lblInfoLista)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(3, 47)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1021, 503)
        Me.Panel2.TabIndex = 34
        '
        'txtCliente
        '
        Me.txtCliente.Location = New System.Drawing.Point(547, 30)
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Size = New System.Drawing.Size(206, 20)
        Me.txtCliente.TabIndex = 68
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(755, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 67
        Me.PictureBox1.TabStop = False
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ForeColor = System.Drawing.Color.Black
        Me.lblNomFPago.Location = New System.Drawing.Point(479, 181)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.Size = New System.Drawing.Size(108, 22)
        Me.lblNomFPago.TabIndex = 53
        Me.lblNomFPago.Text = "sdafsda #"
        Me.lblNomFPago.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNomFPago.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(646, 447)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(304, 51)
        Me.Button1.TabIndex = 50
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdConvertirAlbaran
        '
        Me.cmdConvertirAlbaran.BackColor = System.Drawing.Color.White
        Me.cmdConvertirAlbaran.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdConvertirAlbaran.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConvertirAlbaran.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvertirAlbaran.ForeColor = System.Drawing.Color.Black
        Me.cmdConvertirAlbaran.Image = CType(resources.GetObject("cmdConvertirAlbaran.Image"), System.Drawing.Image)
        Me.cmdConvertirAlbaran.Location = New System.Drawing.Point(3, 447)
        Me.cmdConvertirAlbaran.Name = "cmdConvertirAlbaran"
        Me.cmdConvertirAlbaran.Size = New System.Drawing.Size(304, 51)
        Me.cmdConvertirAlbaran.TabIndex = 84
        Me.cmdConvertirAlbaran.Text = "Conversi&ón"
        Me.cmdConvertirAlbaran.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConvertirAlbaran.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConvertirAlbaran.UseVisualStyleBackColor = False
        Me.cmdConvertirAlbaran.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(507, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 14)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "Cliente"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMov
        '
        Me.lblMov.AutoSize = True
        Me.lblMov.BackColor = System.Drawing.Color.Khaki
        Me.lblMov.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov.Location = New System.Drawing.Point(405, 12)
        Me.lblMov.Name = "lblMov"
        Me.lblMov.Size = New System.Drawing.Size(0, 25)
        Me.lblMov.TabIndex = 31
        Me.lblMov.Text = ":::"
        Me.lblMov.Visible = False
        '
        'cmdAceptarFecha
        '
        Me.cmdAceptarFecha.BackColor = System.Drawing.Color.White
        Me.cmdAceptarFecha.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarFecha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarFecha.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarFecha.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptarFecha.Image = CType(resources.GetObject("cmdAceptarFecha.Image"), System.Drawing.Image)
        Me.cmdAceptarFecha.Location = New System.Drawing.Point(780, 0)
        Me.cmdAceptarFecha.Name = "cmdAceptarFecha"
        Me.cmdAceptarFecha.Size = New System.Drawing.Size(39, 38)
        Me.cmdAceptarFecha.TabIndex = 28
        Me.cmdAceptarFecha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarFecha.UseVisualStyleBackColor = False
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(288, 4)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(114, 20)
        Me.dtpHasta.TabIndex = 27
        '
        'dtpDesde
        '
        Me.dtpDesde.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(82, 4)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(114, 20)
        Me.dtpDesde.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 14)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Desde fecha"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(206, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 14)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Hasta fecha"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.gridTotales)
        Me.Panel4.Controls.Add(Me.gridDetalles)
        Me.Panel4.Controls.Add(Me.picLogo)
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Location = New System.Drawing.Point(717, 536)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(33, 41)
        Me.Panel4.TabIndex = 29
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel6.Controls.Add(Me.lblDireccionEmpresa)
        Me.Panel6.Controls.Add(Me.lblCifEmpresa)
        Me.Panel6.Controls.Add(Me.lblNomEmpresa)
        Me.Panel6.Location = New System.Drawing.Point(144, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(164, 72)
        Me.Panel6.TabIndex = 10
        '
        'lblDireccionEmpresa
        '
        Me.lblDireccionEmpresa.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDireccionEmpresa.ForeColor = System.Drawing.Color.Black
        Me.lblDireccionEmpresa.Location = New System.Drawing.Point(4, 23)
        Me.lblDireccionEmpresa.Name = "lblDireccionEmpresa"
        Me.lblDireccionEmpresa.Size = New System.Drawing.Size(156, 23)
        Me.lblDireccionEmpresa.TabIndex = 2
        Me.lblDireccionEmpresa.Text = "Calle Nueva 15"
        '
        'lblCifEmpresa
        '
        Me.lblCifEmpresa.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCifEmpresa.ForeColor = System.Drawing.Color.Black
        Me.lblCifEmpresa.Location = New System.Drawing.Point(3, 46)
        Me.lblCifEmpresa.Name = "lblCifEmpresa"
        Me.lblCifEmpresa.Size = New System.Drawing.Size(157, 23)
        Me.lblCifEmpresa.TabIndex = 1
        Me.lblCifEmpresa.Text = "33333333E"
        '
        'lblNomEmpresa
        '
        Me.lblNomEmpresa.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomEmpresa.ForeColor = System.Drawing.Color.Black
        Me.lblNomEmpresa.Location = New System.Drawing.Point(4, 0)
        Me.lblNomEmpresa.Name = "lblNomEmpresa"
        Me.lblNomEmpresa.Size = New System.Drawing.Size(156, 23)
        Me.lblNomEmpresa.TabIndex = 0
        Me.lblNomEmpresa.Text = "Nombre Empresa Pruebas"
        '
        'gridTotales
        '
        Me.gridTotales.AllowUserToAddRows = False
        Me.gridTotales.AllowUserToDeleteRows = False
        Me.gridTotales.AllowUserToResizeColumns = False
        Me.gridTotales.AllowUserToResizeRows = False
        Me.gridTotales.BackgroundColor = System.Drawing.Color.White
        Me.gridTotales.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridTotales.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridTotales.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridTotales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridTotales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TotalBruto, Me.TotalDescuento, Me.Neto, Me.IRPF, Me.REquiv, Me.ImpTotal, Me.totalGeneral})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridTotales.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridTotales.GridColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.gridTotales.Location = New System.Drawing.Point(151, 0)
        Me.gridTotales.Name = "gridTotales"
        Me.gridTotales.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridTotales.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gridTotales.RowHeadersVisible = False
        Me.gridTotales.Size = New System.Drawing.Size(33, 41)
        Me.gridTotales.TabIndex = 14
        '
        'TotalBruto
        '
        Me.TotalBruto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle4.Format = "N3"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.TotalBruto.DefaultCellStyle = DataGridViewCellStyle4
        Me.TotalBruto.HeaderText = "Total bruto"
        Me.TotalBruto.Name = "TotalBruto"
        Me.TotalBruto.ReadOnly = True
        '
        'TotalDescuento
        '
        Me.TotalDescuento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.TotalDescuento.DefaultCellStyle = DataGridViewCellStyle5
        Me.TotalDescuento.FillWeight = 1.0!
        Me.TotalDescuento.HeaderText = "Total desc"
        Me.TotalDescuento.Name = "TotalDescuento"
        Me.TotalDescuento.ReadOnly = True
        '
        'Neto
        '
        Me.Neto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle6.Format = "N3"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Neto.DefaultCellStyle = DataGridViewCellStyle6
        Me.Neto.HeaderText = "Neto"
        Me.Neto.Name = "Neto"
        Me.Neto.ReadOnly = True
        '
        'IRPF
        '
        Me.IRPF.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle7.Format = "N3"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.IRPF.DefaultCellStyle = DataGridViewCellStyle7
        Me.IRPF.FillWeight = 1.0!
        Me.IRPF.HeaderText = "IRPF"
        Me.IRPF.Name = "IRPF"
        Me.IRPF.ReadOnly = True
        Me.IRPF.Visible = False
        '
        'REquiv
        '
        Me.REquiv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle8.Format = "N3"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.REquiv.DefaultCellStyle = DataGridViewCellStyle8
        Me.REquiv.HeaderText = "Rec equivalencia"
        Me.REquiv.Name = "REquiv"
        Me.REquiv.ReadOnly = True
        Me.REquiv.Visible = False
        '
        'ImpTotal
        '
        Me.ImpTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle9.Format = "N3"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.ImpTotal.DefaultCellStyle = DataGridViewCellStyle9
        Me.ImpTotal.HeaderText = "Impuesto"
        Me.ImpTotal.Name = "ImpTotal"
        Me.ImpTotal.ReadOnly = True
        '
        'totalGeneral
        '
        Me.totalGeneral.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Format = "N3"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.totalGeneral.DefaultCellStyle = DataGridViewCellStyle10
        Me.totalGeneral.FillWeight = 1.0!
        Me.totalGeneral.HeaderText = "Total general"
        Me.totalGeneral.Name = "totalGeneral"
        Me.totalGeneral.ReadOnly = True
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
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.gridDetalles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDetalles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numAlbaran, Me.codigoBarras, Me.codigo_Interno, Me.Descripcion, Me.cantidad, Me.preciounitario, Me.descuento, Me.bruto, Me.Impuesto, Me.Total, Me.importeImpuesto, Me.TipoItemDetalle, Me.indice, Me.desc_unitario, Me.F_Albaran})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles.DefaultCellStyle = DataGridViewCellStyle12
        Me.gridDetalles.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridDetalles.Location = New System.Drawing.Point(0, 0)
        Me.gridDetalles.Name = "gridDetalles"
        Me.gridDetalles.RowHeadersVisible = False
        Me.gridDetalles.RowTemplate.Height = 40
        Me.gridDetalles.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles.Size = New System.Drawing.Size(33, 41)
        Me.gridDetalles.TabIndex = 13
        '
        'numAlbaran
        '
        Me.numAlbaran.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.numAlbaran.FillWeight = 25.0!
        Me.numAlbaran.HeaderText = "Num. Albarán"
        Me.numAlbaran.Name = "numAlbaran"
        '
        'codigoBarras
        '
        Me.codigoBarras.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codigoBarras.FillWeight = 25.0!
        Me.codigoBarras.HeaderText = "Código"
        Me.codigoBarras.Name = "codigoBarras"
        '
        'codigo_Interno
        '
        Me.codigo_Interno.HeaderText = "codigo_Interno"
        Me.codigo_Interno.Name = "codigo_Interno"
        Me.codigo_Interno.Visible = False
        Me.codigo_Interno.Width = 150
        '
        'Descripcion
        '
        Me.Descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Descripcion.FillWeight = 25.0!
        Me.Descripcion.HeaderText = "Descripcion"
        Me.Descripcion.MaxInputLength = 320
        Me.Descripcion.Name = "Descripcion"
        '
        'cantidad
        '
        Me.cantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cantidad.DefaultCellStyle = DataGridViewCellStyle13
        Me.cantidad.FillWeight = 25.0!
        Me.cantidad.HeaderText = "Cantidad"
        Me.cantidad.Name = "cantidad"
        '
        'preciounitario
        '
        Me.preciounitario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle14.Format = "N3"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.preciounitario.DefaultCellStyle = DataGridViewCellStyle14
        Me.preciounitario.FillWeight = 25.0!
        Me.preciounitario.HeaderText = "Precio unit"
        Me.preciounitario.Name = "preciounitario"
        '
        'descuento
        '
        Me.descuento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle15.Format = "N3"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.descuento.DefaultCellStyle = DataGridViewCellStyle15
        Me.descuento.FillWeight = 25.0!
        Me.descuento.HeaderText = "Desc"
        Me.descuento.Name = "descuento"
        '
        'bruto
        '
        Me.bruto.HeaderText = "Bruto"
        Me.bruto.Name = "bruto"
        Me.bruto.Visible = False
        '
        'Impuesto
        '
        Me.Impuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle16.Format = "N3"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.Impuesto.DefaultCellStyle = DataGridViewCellStyle16
        Me.Impuesto.FillWeight = 25.0!
        Me.Impuesto.HeaderText = "Imp"
        Me.Impuesto.Name = "Impuesto"
        '
        'Total
        '
        Me.Total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle17.Format = "N3"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.Total.DefaultCellStyle = DataGridViewCellStyle17
        Me.Total.FillWeight = 25.0!
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        '
        'importeImpuesto
        '
        Me.importeImpuesto.HeaderText = "ImporteImpuesto"
        Me.importeImpuesto.Name = "importeImpuesto"
        Me.importeImpuesto.Visible = False
        '
        'TipoItemDetalle
        '
        Me.TipoItemDetalle.HeaderText = "TipoItemDetalle"
        Me.TipoItemDetalle.Name = "TipoItemDetalle"
        Me.TipoItemDetalle.Visible = False
        Me.TipoItemDetalle.Width = 80
        '
        'indice
        '
        Me.indice.HeaderText = "indice"
        Me.indice.Name = "indice"
        Me.indice.Visible = False
        Me.indice.Width = 60
        '
        'desc_unitario
        '
        Me.desc_unitario.HeaderText = "desc_unitario"
        Me.desc_unitario.Name = "desc_unitario"
        Me.desc_unitario.Visible = False
        '
        'F_Albaran
        '
        Me.F_Albaran.DataPropertyName = "F_Albaran"
        Me.F_Albaran.HeaderText = "F_Albaran"
        Me.F_Albaran.Name = "F_Albaran"
        Me.F_Albaran.Visible = False
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(0, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(146, 80)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 9
        Me.picLogo.TabStop = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel7.Controls.Add(Me.Label3)
        Me.Panel7.Controls.Add(Me.lblDirCliente)
        Me.Panel7.Controls.Add(Me.lblCifCliente)
        Me.Panel7.Controls.Add(Me.lblNomCliente)
        Me.Panel7.Location = New System.Drawing.Point(481, 6)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(163, 72)
        Me.Panel7.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(3, -4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 23)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "CLIENTE:"
        '
        'lblDirCliente
        '
        Me.lblDirCliente.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirCliente.ForeColor = System.Drawing.Color.Black
        Me.lblDirCliente.Location = New System.Drawing.Point(3, 23)
        Me.lblDirCliente.Name = "lblDirCliente"
        Me.lblDirCliente.Size = New System.Drawing.Size(157, 23)
        Me.lblDirCliente.TabIndex = 2
        Me.lblDirCliente.Text = "Calle Nueva 15"
        '
        'lblCifCliente
        '
        Me.lblCifCliente.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCifCliente.ForeColor = System.Drawing.Color.Black
        Me.lblCifCliente.Location = New System.Drawing.Point(2, 46)
        Me.lblCifCliente.Name = "lblCifCliente"
        Me.lblCifCliente.Size = New System.Drawing.Size(157, 23)
        Me.lblCifCliente.TabIndex = 1
        Me.lblCifCliente.Text = "33333333E"
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ForeColor = System.Drawing.Color.Black
        Me.lblNomCliente.Location = New System.Drawing.Point(4, 0)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(156, 23)
        Me.lblNomCliente.TabIndex = 0
        Me.lblNomCliente.Text = "CLIENTE:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.gridInfoFactura)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Location = New System.Drawing.Point(725, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(206, 74)
        Me.Panel5.TabIndex = 12
        '
        'gridInfoFactura
        '
        Me.gridInfoFactura.AllowUserToAddRows = False
        Me.gridInfoFactura.AllowUserToDeleteRows = False
        Me.gridInfoFactura.AllowUserToResizeColumns = False
        Me.gridInfoFactura.AllowUserToResizeRows = False
        Me.gridInfoFactura.BackgroundColor = System.Drawing.Color.White
        Me.gridInfoFactura.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridInfoFactura.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInfoFactura.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.gridInfoFactura.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridInfoFactura.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInfoFactura.DefaultCellStyle = DataGridViewCellStyle19
        Me.gridInfoFactura.GridColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.gridInfoFactura.Location = New System.Drawing.Point(3, 22)
        Me.gridInfoFactura.Name = "gridInfoFactura"
        Me.gridInfoFactura.ReadOnly = True
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInfoFactura.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.gridInfoFactura.RowHeadersVisible = False
        Me.gridInfoFactura.Size = New System.Drawing.Size(200, 49)
        Me.gridInfoFactura.TabIndex = 14
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle21.Format = "N3"
        DataGridViewCellStyle21.NullValue = Nothing
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn1.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn2.HeaderText = "f venc"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(156, 19)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "f venc"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridVentas
        '
        Me.gridVentas.AllowUserToAddRows = False
        Me.gridVentas.AllowUserToDeleteRows = False
        Me.gridVentas.AllowUserToOrderColumns = False
        Me.gridVentas.AllowUserToResizeColumns = False
        Me.gridVentas.AllowUserToResizeRows = False
        Me.gridVentas.BackgroundColor = System.Drawing.Color.White
        Me.gridVentas.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVentas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.gridVentas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridVentas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numero, Me.fecha, Me.datoscliente, Me.cliente, Me.Estado, Me.nomFormaPago, Me.totalPresupuesto, Me.irpfAlbaran, Me.RecEquivAlbaran})
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Ravie", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVentas.DefaultCellStyle = DataGridViewCellStyle24
        Me.gridVentas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridVentas.Location = New System.Drawing.Point(3, 53)
        Me.gridVentas.Name = "gridVentas"
        Me.gridVentas.ReadOnly = True
        Me.gridVentas.RowHeadersVisible = False
        Me.gridVentas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridVentas.Size = New System.Drawing.Size(947, 387)
        Me.gridVentas.TabIndex = 28
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.numero.DataPropertyName = "numero"
        Me.numero.FillWeight = 10.0!
        Me.numero.HeaderText = "Num. Albarán"
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fecha.DataPropertyName = "fecha"
        DataGridViewCellStyle25.Format = "d"
        DataGridViewCellStyle25.NullValue = Nothing
        Me.fecha.DefaultCellStyle = DataGridViewCellStyle25
        Me.fecha.FillWeight = 10.0!
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        '
        'datoscliente
        '
        Me.datoscliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.datoscliente.DataPropertyName = "datoscliente"
        Me.datoscliente.FillWeight = 10.0!
        Me.datoscliente.HeaderText = "Razón soc."
        Me.datoscliente.Name = "datoscliente"
        Me.datoscliente.ReadOnly = True
        '
        'cliente
        '
        Me.cliente.DataPropertyName = "cliente"
        Me.cliente.HeaderText = "cliente"
        Me.cliente.Name = "cliente"
        Me.cliente.ReadOnly = True
        Me.cliente.Visible = False
        '
        'Estado
        '
        Me.Estado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Estado.DataPropertyName = "Estado"
        Me.Estado.FillWeight = 10.0!
        Me.Estado.HeaderText = "Estado"
        Me.Estado.Name = "Estado"
        Me.Estado.ReadOnly = True
        '
        'nomFormaPago
        '
        Me.nomFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nomFormaPago.FillWeight = 10.0!
        Me.nomFormaPago.HeaderText = "Forma pago"
        Me.nomFormaPago.Image = CType(resources.GetObject("nomFormaPago.Image"), System.Drawing.Image)
        Me.nomFormaPago.Name = "nomFormaPago"
        Me.nomFormaPago.ReadOnly = True
        Me.nomFormaPago.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.nomFormaPago.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'totalPresupuesto
        '
        Me.totalPresupuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.totalPresupuesto.DataPropertyName = "total"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle26.Format = "N3"
        DataGridViewCellStyle26.NullValue = Nothing
        Me.totalPresupuesto.DefaultCellStyle = DataGridViewCellStyle26
        Me.totalPresupuesto.FillWeight = 10.0!
        Me.totalPresupuesto.HeaderText = "Total"
        Me.totalPresupuesto.Name = "totalPresupuesto"
        Me.totalPresupuesto.ReadOnly = True
        '
        'irpfAlbaran
        '
        Me.irpfAlbaran.DataPropertyName = "irpfAlbaran"
        Me.irpfAlbaran.HeaderText = "irpfAlbaran"
        Me.irpfAlbaran.Name = "irpfAlbaran"
        Me.irpfAlbaran.ReadOnly = True
        Me.irpfAlbaran.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.irpfAlbaran.Visible = False
        '
        'RecEquivAlbaran
        '
        Me.RecEquivAlbaran.DataPropertyName = "recargoEquivAlbaran"
        Me.RecEquivAlbaran.HeaderText = "RecEquivAlbaran"
        Me.RecEquivAlbaran.Name = "RecEquivAlbaran"
        Me.RecEquivAlbaran.ReadOnly = True
        Me.RecEquivAlbaran.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.RecEquivAlbaran.Visible = False
        '
        'lblInfoLista
        '
        Me.lblInfoLista.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoLista.ForeColor = System.Drawing.Color.Black
        Me.lblInfoLista.Location = New System.Drawing.Point(78, 35)
        Me.lblInfoLista.Name = "lblInfoLista"
        Me.lblInfoLista.Size = New System.Drawing.Size(59, 13)
        Me.lblInfoLista.TabIndex = 25
        Me.lblInfoLista.Text = "sdzcsc#"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 14)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Cant. Listad:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblInfoGuardado)
        Me.Panel3.Controls.Add(Me.cmdAyuda)
        Me.Panel3.Controls.Add(Me.cmdSalir)
        Me.Panel3.Controls.Add(Me.cmdYoutube)
        Me.Panel3.Location = New System.Drawing.Point(3, 556)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1021, 53)
        Me.Panel3.TabIndex = 0
        '
        'lblInfoGuardado
        '
        Me.lblInfoGuardado.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoGuardado.Location = New System.Drawing.Point(97, 6)
        Me.lblInfoGuardado.Name = "lblInfoGuardado"
        Me.lblInfoGuardado.Size = New System.Drawing.Size(716, 41)
        Me.lblInfoGuardado.TabIndex = 53
        Me.lblInfoGuardado.Text = "sdafsda #"
        Me.lblInfoGuardado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoGuardado.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(542, 2)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(218, 51)
        Me.cmdAyuda.TabIndex = 41
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.Location = New System.Drawing.Point(810, 2)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(206, 51)
        Me.cmdSalir.TabIndex = 5
        Me.cmdSalir.Text = "&Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(3, 0)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(88, 53)
        Me.cmdYoutube.TabIndex = 47
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'tmrMov
        '
        Me.tmrMov.Interval = 300
        '
        'tmrResalto
        '
        Me.tmrResalto.Interval = 10
        '
        'tmrInfoGuardado
        '
        Me.tmrInfoGuardado.Interval = 3000
        '
        'tmrFormaPago
        '
        Me.tmrFormaPago.Interval = 2500
        '
        'frmJuntarAlbaranes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1026, 611)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1042, 650)
        Me.Name = "frmJuntarAlbaranes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LISTADO DE ALBARANES"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.gridTotales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.gridInfoFactura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
