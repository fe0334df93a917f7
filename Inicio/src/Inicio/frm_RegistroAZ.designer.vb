Namespace Inicio
Partial Class frm_RegistroAZ
    Inherits System.Windows.Forms.Form

    'REQUERIDO POR EL DISEÑADOR DE WINDOWS FORMS
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_RegistroAZ))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdRecuperacion = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.cmdRegistrar = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdCondiciones = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAvisoHora = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSolicitar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.frInsertarRegistro = New System.Windows.Forms.Panel()
        Me.frConfirmacion = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_cabecera.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frInsertarRegistro.SuspendLayout()
        Me.frConfirmacion.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(750, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 18)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "Planes"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'cmdRecuperacion
        '
        Me.cmdRecuperacion.BackColor = System.Drawing.Color.White
        Me.cmdRecuperacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRecuperacion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRecuperacion.Image = CType(resources.GetObject("cmdRecuperacion.Image"), System.Drawing.Image)
        Me.cmdRecuperacion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRecuperacion.Location = New System.Drawing.Point(652, 28)
        Me.cmdRecuperacion.Name = "cmdRecuperacion"
        Me.cmdRecuperacion.Size = New System.Drawing.Size(92, 18)
        Me.cmdRecuperacion.TabIndex = 18
        Me.cmdRecuperacion.Text = "Recuperación"
        Me.cmdRecuperacion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRecuperacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRecuperacion.UseVisualStyleBackColor = False
        Me.cmdRecuperacion.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyuda.Location = New System.Drawing.Point(736, 52)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(94, 18)
        Me.cmdAyuda.TabIndex = 22
        Me.cmdAyuda.Text = "Es Automático"
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.UseVisualStyleBackColor = False
        '
        'txt5
        '
        Me.txt5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txt5.Location = New System.Drawing.Point(268, 212)
        Me.txt5.MaxLength = 20
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(204, 24)
        Me.txt5.TabIndex = 4
        Me.txt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt4
        '
        Me.txt4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txt4.Location = New System.Drawing.Point(268, 165)
        Me.txt4.MaxLength = 20
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(204, 24)
        Me.txt4.TabIndex = 3
        Me.txt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt3
        '
        Me.txt3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txt3.Location = New System.Drawing.Point(268, 118)
        Me.txt3.MaxLength = 20
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(204, 24)
        Me.txt3.TabIndex = 2
        Me.txt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt2
        '
        Me.txt2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txt2.Location = New System.Drawing.Point(268, 71)
        Me.txt2.MaxLength = 20
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(204, 24)
        Me.txt2.TabIndex = 1
        Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt1
        '
        Me.txt1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txt1.Location = New System.Drawing.Point(268, 24)
        Me.txt1.MaxLength = 20
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(204, 24)
        Me.txt1.TabIndex = 0
        Me.txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(54, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(208, 23)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "Nombre Comercial"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(69, 212)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(193, 24)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Teléfono Movil:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(42, 118)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(220, 23)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Direccion del Negocio"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.White
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox4.Location = New System.Drawing.Point(35, 437)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(8, 5)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 7
        Me.PictureBox4.TabStop = False
        '
        'cmdRegistrar
        '
        Me.cmdRegistrar.BackColor = System.Drawing.Color.White
        Me.cmdRegistrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegistrar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRegistrar.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.cmdRegistrar.Image = CType(resources.GetObject("cmdRegistrar.Image"), System.Drawing.Image)
        Me.cmdRegistrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegistrar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegistrar.Location = New System.Drawing.Point(235, 306)
        Me.cmdRegistrar.Name = "cmdRegistrar"
        Me.cmdRegistrar.Size = New System.Drawing.Size(151, 40)
        Me.cmdRegistrar.TabIndex = 5
        Me.cmdRegistrar.Text = "Registrar"
        Me.cmdRegistrar.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.Button1)
        Me.fr_botones.Controls.Add(Me.cmdRecuperacion)
        Me.fr_botones.Controls.Add(Me.cmdCondiciones)
        Me.fr_botones.Controls.Add(Me.cmdAyuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdYoutube)
        Me.fr_botones.Location = New System.Drawing.Point(824, 3)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(867, 74)
        Me.fr_botones.TabIndex = 29
        '
        'cmdCondiciones
        '
        Me.cmdCondiciones.BackColor = System.Drawing.Color.White
        Me.cmdCondiciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCondiciones.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCondiciones.Image = CType(resources.GetObject("cmdCondiciones.Image"), System.Drawing.Image)
        Me.cmdCondiciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCondiciones.Location = New System.Drawing.Point(706, 4)
        Me.cmdCondiciones.Name = "cmdCondiciones"
        Me.cmdCondiciones.Size = New System.Drawing.Size(124, 18)
        Me.cmdCondiciones.TabIndex = 2
        Me.cmdCondiciones.Text = "Aviso Legal"
        Me.cmdCondiciones.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCondiciones.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCondiciones.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(739, 376)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(91, 18)
        Me.cmd_Salir.TabIndex = 28
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdYoutube.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdYoutube.Location = New System.Drawing.Point(754, 8)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(76, 46)
        Me.cmdYoutube.TabIndex = 29
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(12, 6)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(69, 67)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 4
        Me.Bandera.TabStop = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LimeGreen
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(-6, 477)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 13)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "Prueba"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(171, 447)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(494, 24)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "www.AZsistemas.example"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(328, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(427, 23)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Asistencia por Correo electronico:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(-23, 465)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 23)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Look & feel"
        '
        'lblAvisoHora
        '
        Me.lblAvisoHora.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lblAvisoHora.ForeColor = System.Drawing.Color.Black
        Me.lblAvisoHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAvisoHora.Location = New System.Drawing.Point(602, 122)
        Me.lblAvisoHora.Name = "lblAvisoHora"
        Me.lblAvisoHora.Size = New System.Drawing.Size(114, 24)
        Me.lblAvisoHora.TabIndex = 19
        Me.lblAvisoHora.Text = "u Llámenos"
        Me.lblAvisoHora.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAvisoHora.Visible = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(737, 341)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(4, 23)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(725, 321)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(4, 23)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "."
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(102, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(655, 34)
        Me.lblTitulo.TabIndex = 27
        Me.lblTitulo.Text = "Registro para Nuevos Clientes"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(915, 221)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(4, 23)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(-1, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1691, 77)
        Me.fr_cabecera.TabIndex = 28
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(87, 10)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(670, 53)
        Me.ImagenTitulo.TabIndex = 31
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(915, 201)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(4, 23)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(169, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(226, 34)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "(ANOTE SU CLAVE DE ACCESO)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(427, 165)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(227, 34)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "(SOLO cuando se le comunique por SMS)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSolicitar
        '
        Me.cmdSolicitar.BackColor = System.Drawing.Color.LimeGreen
        Me.cmdSolicitar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSolicitar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSolicitar.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.cmdSolicitar.Image = CType(resources.GetObject("cmdSolicitar.Image"), System.Drawing.Image)
        Me.cmdSolicitar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSolicitar.Location = New System.Drawing.Point(-8, 471)
        Me.cmdSolicitar.Name = "cmdSolicitar"
        Me.cmdSolicitar.Size = New System.Drawing.Size(43, 22)
        Me.cmdSolicitar.TabIndex = 14
        Me.cmdSolicitar.Text = "Solicitar"
        Me.cmdSolicitar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSolicitar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSolicitar.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(1370, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(244, 34)
        Me.Label3.TabIndex = 29
        Me.Label3.Tag = ""
        Me.Label3.Text = "WELSANIA sistemas les ha enviado un SMS con sus claves de acceso"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(11, -8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 34)
        Me.Label1.TabIndex = 28
        Me.Label1.Tag = ""
        Me.Label1.Text = "Instrucciones"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(49, 226)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1, 1)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(49, 31)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1, 1)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'frInsertarRegistro
        '
        Me.frInsertarRegistro.Controls.Add(Me.txt5)
        Me.frInsertarRegistro.Controls.Add(Me.txt4)
        Me.frInsertarRegistro.Controls.Add(Me.txt3)
        Me.frInsertarRegistro.Controls.Add(Me.txt2)
        Me.frInsertarRegistro.Controls.Add(Me.txt1)
        Me.frInsertarRegistro.Controls.Add(Me.Label9)
        Me.frInsertarRegistro.Controls.Add(Me.Label11)
        Me.frInsertarRegistro.Controls.Add(Me.Label12)
        Me.frInsertarRegistro.Controls.Add(Me.PictureBox4)
        Me.frInsertarRegistro.Controls.Add(Me.cmdRegistrar)
        Me.frInsertarRegistro.Controls.Add(Me.Label8)
        Me.frInsertarRegistro.Controls.Add(Me.Label7)
        Me.frInsertarRegistro.Controls.Add(Me.Label4)
        Me.frInsertarRegistro.Controls.Add(Me.lblAvisoHora)
        Me.frInsertarRegistro.Controls.Add(Me.Label10)
        Me.frInsertarRegistro.Controls.Add(Me.Label13)
        Me.frInsertarRegistro.Controls.Add(Me.Label14)
        Me.frInsertarRegistro.Controls.Add(Me.Label15)
        Me.frInsertarRegistro.Location = New System.Drawing.Point(1, 102)
        Me.frInsertarRegistro.Name = "frInsertarRegistro"
        Me.frInsertarRegistro.Size = New System.Drawing.Size(621, 336)
        Me.frInsertarRegistro.TabIndex = 21
        Me.frInsertarRegistro.Visible = False
        '
        'frConfirmacion
        '
        Me.frConfirmacion.Controls.Add(Me.Panel2)
        Me.frConfirmacion.Controls.Add(Me.Panel1)
        Me.frConfirmacion.Controls.Add(Me.frInsertarRegistro)
        Me.frConfirmacion.Controls.Add(Me.cmdSolicitar)
        Me.frConfirmacion.Controls.Add(Me.Label2)
        Me.frConfirmacion.Controls.Add(Me.Button2)
        Me.frConfirmacion.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.frConfirmacion.Location = New System.Drawing.Point(527, 87)
        Me.frConfirmacion.Name = "frConfirmacion"
        Me.frConfirmacion.Size = New System.Drawing.Size(622, 544)
        Me.frConfirmacion.TabIndex = 22
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Location = New System.Drawing.Point(628, 97)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(619, 232)
        Me.Panel2.TabIndex = 31
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(2, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(620, 101)
        Me.Panel1.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(35, 409)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(485, 17)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "(El campo es de 20 caracteres, rrellene exactamente 6 caracteres.)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.frHijo.Controls.Add(Me.frConfirmacion)
        Me.frHijo.Location = New System.Drawing.Point(320, 152)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1024, 822)
        Me.frHijo.TabIndex = 30
        '
        'frm_RegistroAZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1689, 1004)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.frHijo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_RegistroAZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registro WELSANIA Sistemas"
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frInsertarRegistro.ResumeLayout(False)
        Me.frInsertarRegistro.PerformLayout()
        Me.frConfirmacion.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
