Partial Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioFacturaVF))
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
        Me.lblEnviado = New System.Windows.Forms.Label()
        Me.txtEmailsSeleccionados = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFactura = New System.Windows.Forms.Button()
        Me.cabecera = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.botones = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.dpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.dpHasta = New System.Windows.Forms.DateTimePicker()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblCuentaEnvios = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.chkMarcarTodos = New System.Windows.Forms.CheckBox()
        Me.btnTicket = New System.Windows.Forms.Button()
        Me.grid_Facturas = New System.Windows.Forms.DataGridView()
        Me.lblPais = New System.Windows.Forms.Label()
        Me.tmrEnvios = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumTicket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numRet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Directorio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RefFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mensaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enviar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AbrirClienteGenerico = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cabecera.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.frEspera.SuspendLayout()
        CType(Me.grid_Facturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEnviado
        '
        Me.lblEnviado.Font = New System.Drawing.Font(My.Resources.tipoletra, 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnviado.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblEnviado.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnviado.Location = New System.Drawing.Point(447, 504)
        Me.lblEnviado.Name = "lblEnviado"
        Me.lblEnviado.Size = New System.Drawing.Size(533, 85)
        Me.lblEnviado.TabIndex = 19
        Me.lblEnviado.Text = "¡ Se han marcado todos los clientes de la lista ! "
        Me.lblEnviado.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblEnviado.Visible = False
        '
        'txtEmailsSeleccionados
        '
        Me.txtEmailsSeleccionados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmailsSeleccionados.Font = New System.Drawing.Font(My.Resources.tipoletra, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailsSeleccionados.Location = New System.Drawing.Point(352, 535)
        Me.txtEmailsSeleccionados.Name = "txtEmailsSeleccionados"
        Me.txtEmailsSeleccionados.ReadOnly = True
        Me.txtEmailsSeleccionados.Size = New System.Drawing.Size(69, 27)
        Me.txtEmailsSeleccionados.TabIndex = 5
        Me.txtEmailsSeleccionados.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEmailsSeleccionados.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 539)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "E-mails seleccionados:"
        Me.Label2.Visible = False
        '
        'txtCantidad
        '
        Me.txtCantidad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCantidad.Font = New System.Drawing.Font(My.Resources.tipoletra, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidad.Location = New System.Drawing.Point(301, 504)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.ReadOnly = True
        Me.txtCantidad.Size = New System.Drawing.Size(69, 27)
        Me.txtCantidad.TabIndex = 3
        Me.txtCantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 509)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(284, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Cantidad de clientes seleccionados: "
        '
        'btnFactura
        '
        Me.btnFactura.BackColor = System.Drawing.Color.White
        Me.btnFactura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnFactura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFactura.Font = New System.Drawing.Font(My.Resources.tipoletra, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFactura.ForeColor = System.Drawing.Color.Black
        Me.btnFactura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFactura.Location = New System.Drawing.Point(10, 3)
        Me.btnFactura.Name = "btnFactura"
        Me.btnFactura.Size = New System.Drawing.Size(998, 29)
        Me.btnFactura.TabIndex = 93
        Me.btnFactura.Text = "FACTURAS CREADAS"
        Me.btnFactura.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFactura.UseVisualStyleBackColor = False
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
        Me.cabecera.Location = New System.Drawing.Point(-14, -6)
        Me.cabecera.Name = "cabecera"
        Me.cabecera.Size = New System.Drawing.Size(1037, 741)
        Me.cabecera.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(965, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(45, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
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
        Me.botones.Controls.Add(Me.BotonAyuda1)
        Me.botones.Controls.Add(Me.cmdEnviarEmail)
        Me.botones.Controls.Add(Me.cmd_Salir)
        Me.botones.Location = New System.Drawing.Point(4, 654)
        Me.botones.Name = "botones"
        Me.botones.Size = New System.Drawing.Size(1024, 70)
        Me.botones.TabIndex = 12
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(26, 6)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(94, 60)
        Me.BotonAyuda1.TabIndex = 5
        Me.BotonAyuda1.Visible = False
        Me.BotonAyuda1.WebAyuda = Nothing
        '
        'cmdEnviarEmail
        '
        Me.cmdEnviarEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdEnviarEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviarEmail.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviarEmail.Image = CType(resources.GetObject("cmdEnviarEmail.Image"), System.Drawing.Image)
        Me.cmdEnviarEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviarEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviarEmail.Location = New System.Drawing.Point(168, 6)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.Size = New System.Drawing.Size(422, 60)
        Me.cmdEnviarEmail.TabIndex = 4
        Me.cmdEnviarEmail.Text = "ENVIO FACTURAS Y TICKETS POR E-MAIL"
        Me.cmdEnviarEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEnviarEmail.UseVisualStyleBackColor = False
        Me.cmdEnviarEmail.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(589, 6)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(400, 60)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "SALIR DE FACTURACIÓN DE ELÉCTRICOS"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font(My.Resources.tipoletra, 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(98, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(649, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "ENVIO DE FACTURAS - TICKETS Y NOTAS DE CREDITO"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Button3)
        Me.frHijo.Controls.Add(Me.Button2)
        Me.frHijo.Controls.Add(Me.Button1)
        Me.frHijo.Controls.Add(Me.Label4)
        Me.frHijo.Controls.Add(Me.Label3)
        Me.frHijo.Controls.Add(Me.Label5)
        Me.frHijo.Controls.Add(Me.GroupBox2)
        Me.frHijo.Controls.Add(Me.frEspera)
        Me.frHijo.Controls.Add(Me.lblEnviado)
        Me.frHijo.Controls.Add(Me.txtEmailsSeleccionados)
        Me.frHijo.Controls.Add(Me.chkMarcarTodos)
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.txtCantidad)
        Me.frHijo.Controls.Add(Me.Label1)
        Me.frHijo.Controls.Add(Me.btnFactura)
        Me.frHijo.Controls.Add(Me.btnTicket)
        Me.frHijo.Controls.Add(Me.grid_Facturas)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1017, 586)
        Me.frHijo.TabIndex = 5
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.LightCyan
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(947, 491)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(41, 18)
        Me.Button3.TabIndex = 142
        Me.Button3.Tag = ""
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightYellow
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(947, 464)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(41, 18)
        Me.Button2.TabIndex = 141
        Me.Button2.Tag = ""
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(947, 435)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(41, 18)
        Me.Button1.TabIndex = 140
        Me.Button1.Tag = ""
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(844, 493)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 139
        Me.Label4.Text = "Con importe:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(844, 464)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 16)
        Me.Label3.TabIndex = 138
        Me.Label3.Text = "Sin descargar:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(844, 435)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 16)
        Me.Label5.TabIndex = 137
        Me.Label5.Text = "Descargado:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.dpDesde)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.dpHasta)
        Me.GroupBox2.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 431)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(529, 66)
        Me.GroupBox2.TabIndex = 135
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Buscar por fecha:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(17, 31)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 16)
        Me.Label26.TabIndex = 123
        Me.Label26.Text = "Desde:"
        '
        'dpDesde
        '
        Me.dpDesde.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpDesde.Location = New System.Drawing.Point(85, 28)
        Me.dpDesde.Name = "dpDesde"
        Me.dpDesde.Size = New System.Drawing.Size(117, 23)
        Me.dpDesde.TabIndex = 124
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.Button10.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(415, 18)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(98, 42)
        Me.Button10.TabIndex = 126
        Me.Button10.Text = "Buscar"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button10.UseVisualStyleBackColor = False
        '
        'dpHasta
        '
        Me.dpHasta.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpHasta.Location = New System.Drawing.Point(281, 28)
        Me.dpHasta.Name = "dpHasta"
        Me.dpHasta.Size = New System.Drawing.Size(117, 23)
        Me.dpHasta.TabIndex = 125
        '
        'frEspera
        '
        Me.frEspera.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.frEspera.Controls.Add(Me.lblCuentaEnvios)
        Me.frEspera.Controls.Add(Me.Label9)
        Me.frEspera.Controls.Add(Me.ProgressBar1)
        Me.frEspera.Location = New System.Drawing.Point(10, 240)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(994, 106)
        Me.frEspera.TabIndex = 18
        Me.frEspera.Visible = False
        '
        'lblCuentaEnvios
        '
        Me.lblCuentaEnvios.AutoSize = True
        Me.lblCuentaEnvios.Font = New System.Drawing.Font(My.Resources.tipoletra, 18.0!, System.Drawing.FontStyle.Bold)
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
        Me.Label9.Font = New System.Drawing.Font(My.Resources.tipoletra, 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(202, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(590, 30)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Enviando Facturas por E-mail: ..."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 60)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(969, 28)
        Me.ProgressBar1.TabIndex = 9
        '
        'chkMarcarTodos
        '
        Me.chkMarcarTodos.AutoSize = True
        Me.chkMarcarTodos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarcarTodos.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarcarTodos.Location = New System.Drawing.Point(19, 563)
        Me.chkMarcarTodos.Name = "chkMarcarTodos"
        Me.chkMarcarTodos.Size = New System.Drawing.Size(115, 20)
        Me.chkMarcarTodos.TabIndex = 8
        Me.chkMarcarTodos.Text = "Marcar todos"
        Me.chkMarcarTodos.UseVisualStyleBackColor = True
        Me.chkMarcarTodos.Visible = False
        '
        'btnTicket
        '
        Me.btnTicket.BackColor = System.Drawing.Color.White
        Me.btnTicket.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTicket.Font = New System.Drawing.Font(My.Resources.tipoletra, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTicket.ForeColor = System.Drawing.Color.Black
        Me.btnTicket.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTicket.Location = New System.Drawing.Point(508, 3)
        Me.btnTicket.Name = "btnTicket"
        Me.btnTicket.Size = New System.Drawing.Size(499, 29)
        Me.btnTicket.TabIndex = 94
        Me.btnTicket.Text = "TICKETS CREADOS"
        Me.btnTicket.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTicket.UseVisualStyleBackColor = False
        Me.btnTicket.Visible = False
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
        DataGridViewCellStyle1.Font = New System.Drawing.Font(My.Resources.tipoletra, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Facturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grid_Facturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Facturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Numero, Me.NumTicket, Me.numRet, Me.Directorio, Me.clave, Me.RefFactura, Me.Mensaje, Me.FechaVenta, Me.Tipo, Me.NomCliente, Me.Impuesto, Me.total, Me.TipoEnvio, Me.Enviar, Me.AbrirClienteGenerico})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font(My.Resources.tipoletra, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_Facturas.DefaultCellStyle = DataGridViewCellStyle2
        Me.grid_Facturas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Facturas.Location = New System.Drawing.Point(7, 31)
        Me.grid_Facturas.Name = "grid_Facturas"
        Me.grid_Facturas.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font(My.Resources.tipoletra, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Facturas.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grid_Facturas.RowHeadersVisible = False
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ControlLight
        Me.grid_Facturas.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grid_Facturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_Facturas.Size = New System.Drawing.Size(1000, 391)
        Me.grid_Facturas.TabIndex = 136
        '
        'lblPais
        '
        Me.lblPais.AutoSize = True
        Me.lblPais.Font = New System.Drawing.Font(My.Resources.tipoletra, 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPais.ForeColor = System.Drawing.Color.White
        Me.lblPais.Location = New System.Drawing.Point(827, 15)
        Me.lblPais.Name = "lblPais"
        Me.lblPais.Size = New System.Drawing.Size(132, 38)
        Me.lblPais.TabIndex = 16
        Me.lblPais.Text = "lblPais"
        Me.lblPais.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrEnvios
        '
        Me.tmrEnvios.Interval = 300000
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 10
        '
        'Numero
        '
        Me.Numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Numero.DataPropertyName = "numero"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Numero.DefaultCellStyle = DataGridViewCellStyle5
        Me.Numero.FillWeight = 15.0!
        Me.Numero.HeaderText = "Nº Factura"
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
        'numRet
        '
        Me.numRet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.numRet.DataPropertyName = "numRet"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.numRet.DefaultCellStyle = DataGridViewCellStyle7
        Me.numRet.FillWeight = 15.0!
        Me.numRet.HeaderText = "Nº Retención"
        Me.numRet.Name = "numRet"
        Me.numRet.ReadOnly = True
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
        Me.clave.HeaderText = "Clave Factura"
        Me.clave.Name = "clave"
        Me.clave.ReadOnly = True
        Me.clave.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'RefFactura
        '
        Me.RefFactura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.RefFactura.DataPropertyName = "RefFactura"
        Me.RefFactura.FillWeight = 15.0!
        Me.RefFactura.HeaderText = "Nº Referencia"
        Me.RefFactura.Name = "RefFactura"
        Me.RefFactura.ReadOnly = True
        Me.RefFactura.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Mensaje
        '
        Me.Mensaje.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Mensaje.DataPropertyName = "FACTMENSAJE"
        Me.Mensaje.FillWeight = 25.0!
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
        Me.FechaVenta.HeaderText = "Fecha venta"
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
        DataGridViewCellStyle10.Format = ""
        DataGridViewCellStyle10.NullValue = Nothing
        Me.total.DefaultCellStyle = DataGridViewCellStyle10
        Me.total.FillWeight = 15.0!
        Me.total.HeaderText = "TOTAL"
        Me.total.Name = "total"
        Me.total.ReadOnly = True
        '
        'TipoEnvio
        '
        Me.TipoEnvio.HeaderText = "TIPO_FLITRAR"
        Me.TipoEnvio.Name = "TipoEnvio"
        Me.TipoEnvio.ReadOnly = True
        Me.TipoEnvio.Visible = False
        '
        'Enviar
        '
        Me.Enviar.HeaderText = "Enviar"
        Me.Enviar.Name = "Enviar"
        Me.Enviar.ReadOnly = True
        Me.Enviar.Visible = False
        '
        'AbrirClienteGenerico
        '
        Me.AbrirClienteGenerico.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AbrirClienteGenerico.FillWeight = 30.0!
        Me.AbrirClienteGenerico.HeaderText = "Descargar"
        Me.AbrirClienteGenerico.Image = CType(resources.GetObject("AbrirClienteGenerico.Image"), System.Drawing.Image)
        Me.AbrirClienteGenerico.Name = "AbrirClienteGenerico"
        Me.AbrirClienteGenerico.ReadOnly = True
        Me.AbrirClienteGenerico.Visible = False
        '
        'frmEnvioFacturaVF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.cabecera)
        Me.Name = "frmEnvioFacturaVF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmEnvioFacturaVF"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cabecera.ResumeLayout(False)
        Me.cabecera.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.botones.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.frEspera.ResumeLayout(False)
        Me.frEspera.PerformLayout()
        CType(Me.grid_Facturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
