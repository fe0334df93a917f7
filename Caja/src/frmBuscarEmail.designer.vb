Partial Class frmBuscarEmail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBuscarEmail))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.Button72 = New System.Windows.Forms.Button()
        Me.Button75 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button73 = New System.Windows.Forms.Button()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.Button76 = New System.Windows.Forms.Button()
        Me.Button77 = New System.Windows.Forms.Button()
        Me.grid_Clientes = New System.Windows.Forms.DataGridView()
        Me.codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.E_mail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomCli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Telefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Movil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Codigo_Postal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Piso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Puerta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Direccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Poblacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Provincia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.picCorreo = New System.Windows.Forms.PictureBox()
        Me.PicTel = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCorreo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.btn_nuevo = New System.Windows.Forms.Button()
        Me.lb_nuevo = New System.Windows.Forms.Label()
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.picCorreo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicTel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(24, 28)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 36)
        Me.Button4.TabIndex = 40
        Me.Button4.Tag = ""
        Me.Button4.Text = ""
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Location = New System.Drawing.Point(68, 72)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(76, 80)
        Me.Button40.TabIndex = 84
        Me.Button40.Tag = "2"
        Me.Button40.Text = "2"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button42.Location = New System.Drawing.Point(112, 116)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(120, 124)
        Me.Button42.TabIndex = 128
        Me.Button42.Tag = "Q"
        Me.Button42.Text = "Q"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button44.Location = New System.Drawing.Point(156, 160)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(164, 168)
        Me.Button44.TabIndex = 172
        Me.Button44.Tag = "F"
        Me.Button44.Text = "F"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button58
        '
        Me.Button58.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button58.Location = New System.Drawing.Point(200, 204)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(208, 212)
        Me.Button58.TabIndex = 216
        Me.Button58.Tag = "R"
        Me.Button58.Text = "R"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'Button62
        '
        Me.Button62.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button62.Location = New System.Drawing.Point(244, 248)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(252, 256)
        Me.Button62.TabIndex = 260
        Me.Button62.Tag = "8"
        Me.Button62.Text = "8"
        Me.Button62.UseVisualStyleBackColor = True
        '
        'Button64
        '
        Me.Button64.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button64.Location = New System.Drawing.Point(288, 292)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(296, 300)
        Me.Button64.TabIndex = 304
        Me.Button64.Tag = "0"
        Me.Button64.Text = "0"
        Me.Button64.UseVisualStyleBackColor = True
        '
        'Button66
        '
        Me.Button66.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button66.Location = New System.Drawing.Point(332, 336)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(340, 344)
        Me.Button66.TabIndex = 348
        Me.Button66.Tag = "I"
        Me.Button66.Text = "I"
        Me.Button66.UseVisualStyleBackColor = True
        '
        'Button69
        '
        Me.Button69.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button69.Location = New System.Drawing.Point(376, 380)
        Me.Button69.Name = "Button69"
        Me.Button69.Size = New System.Drawing.Size(384, 388)
        Me.Button69.TabIndex = 392
        Me.Button69.Tag = "Ñ"
        Me.Button69.Text = "Ñ"
        Me.Button69.UseVisualStyleBackColor = True
        '
        'Button71
        '
        Me.Button71.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button71.Location = New System.Drawing.Point(420, 424)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(428, 432)
        Me.Button71.TabIndex = 436
        Me.Button71.Tag = "ª"
        Me.Button71.Text = "ª"
        Me.Button71.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(464, 468)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(472, 476)
        Me.Button1.TabIndex = 480
        Me.Button1.Tag = "Ç"
        Me.Button1.Text = "Ç"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button46.Location = New System.Drawing.Point(508, 512)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(516, 520)
        Me.Button46.TabIndex = 524
        Me.Button46.Tag = "V"
        Me.Button46.Text = "V"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button48.Location = New System.Drawing.Point(552, 556)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(560, 564)
        Me.Button48.TabIndex = 568
        Me.Button48.Tag = "K"
        Me.Button48.Text = "K"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Button50
        '
        Me.Button50.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button50.Location = New System.Drawing.Point(596, 600)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(604, 608)
        Me.Button50.TabIndex = 612
        Me.Button50.Tag = "M"
        Me.Button50.Text = "M"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button56
        '
        Me.Button56.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button56.Location = New System.Drawing.Point(640, 644)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(648, 652)
        Me.Button56.TabIndex = 656
        Me.Button56.Tag = ":"
        Me.Button56.Text = ":"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button63
        '
        Me.Button63.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button63.Location = New System.Drawing.Point(684, 688)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(692, 696)
        Me.Button63.TabIndex = 700
        Me.Button63.Tag = "9"
        Me.Button63.Text = "9"
        Me.Button63.UseVisualStyleBackColor = True
        '
        'Button65
        '
        Me.Button65.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button65.Location = New System.Drawing.Point(728, 732)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(736, 740)
        Me.Button65.TabIndex = 744
        Me.Button65.Tag = "O"
        Me.Button65.Text = "O"
        Me.Button65.UseVisualStyleBackColor = True
        '
        'Button67
        '
        Me.Button67.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button67.Location = New System.Drawing.Point(772, 776)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(780, 784)
        Me.Button67.TabIndex = 788
        Me.Button67.Tag = "U"
        Me.Button67.Text = "U"
        Me.Button67.UseVisualStyleBackColor = True
        '
        'Button68
        '
        Me.Button68.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button68.Location = New System.Drawing.Point(816, 820)
        Me.Button68.Name = "Button68"
        Me.Button68.Size = New System.Drawing.Size(824, 828)
        Me.Button68.TabIndex = 832
        Me.Button68.Tag = "L"
        Me.Button68.Text = "L"
        Me.Button68.UseVisualStyleBackColor = True
        '
        'Button70
        '
        Me.Button70.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button70.Location = New System.Drawing.Point(860, 864)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(868, 872)
        Me.Button70.TabIndex = 876
        Me.Button70.Tag = "*"
        Me.Button70.Text = "*"
        Me.Button70.UseVisualStyleBackColor = True
        '
        'Button72
        '
        Me.Button72.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button72.Location = New System.Drawing.Point(904, 908)
        Me.Button72.Name = "Button72"
        Me.Button72.Size = New System.Drawing.Size(912, 916)
        Me.Button72.TabIndex = 920
        Me.Button72.Tag = "-"
        Me.Button72.Text = "-"
        Me.Button72.UseVisualStyleBackColor = True
        '
        'Button75
        '
        Me.Button75.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button75.Location = New System.Drawing.Point(948, 952)
        Me.Button75.Name = "Button75"
        Me.Button75.Size = New System.Drawing.Size(956, 960)
        Me.Button75.TabIndex = 964
        Me.Button75.Tag = "+"
        Me.Button75.Text = "+"
        Me.Button75.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(992, 996)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(1000, 1004)
        Me.Button3.TabIndex = 1008
        Me.Button3.Tag = "A"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button37.Image = CType(resources.GetObject("Button37.Image"), System.Drawing.Image)
        Me.Button37.Location = New System.Drawing.Point(1036, 1040)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(1044, 1048)
        Me.Button37.TabIndex = 1052
        Me.Button37.Tag = "N"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button39.Image = CType(resources.GetObject("Button39.Image"), System.Drawing.Image)
        Me.Button39.Location = New System.Drawing.Point(1080, 1084)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(1088, 1092)
        Me.Button39.TabIndex = 1096
        Me.Button39.Tag = "G"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.Image = CType(resources.GetObject("Button41.Image"), System.Drawing.Image)
        Me.Button41.Location = New System.Drawing.Point(1124, 1128)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(1132, 1136)
        Me.Button41.TabIndex = 1140
        Me.Button41.Tag = "C"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.Image = CType(resources.GetObject("Button43.Image"), System.Drawing.Image)
        Me.Button43.Location = New System.Drawing.Point(1168, 1172)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(1176, 1180)
        Me.Button43.TabIndex = 1184
        Me.Button43.Tag = "<"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.Image = CType(resources.GetObject("Button45.Image"), System.Drawing.Image)
        Me.Button45.Location = New System.Drawing.Point(1212, 1216)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(1220, 1224)
        Me.Button45.TabIndex = 1228
        Me.Button45.Tag = "B"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button47.Image = CType(resources.GetObject("Button47.Image"), System.Drawing.Image)
        Me.Button47.Location = New System.Drawing.Point(1256, 1260)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(1264, 1268)
        Me.Button47.TabIndex = 1272
        Me.Button47.Tag = "H"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button49.Image = CType(resources.GetObject("Button49.Image"), System.Drawing.Image)
        Me.Button49.Location = New System.Drawing.Point(1300, 1304)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(1308, 1312)
        Me.Button49.TabIndex = 1316
        Me.Button49.Tag = "E"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button51.Image = CType(resources.GetObject("Button51.Image"), System.Drawing.Image)
        Me.Button51.Location = New System.Drawing.Point(1344, 1348)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(1352, 1356)
        Me.Button51.TabIndex = 1360
        Me.Button51.Tag = "P"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button53.Image = CType(resources.GetObject("Button53.Image"), System.Drawing.Image)
        Me.Button53.Location = New System.Drawing.Point(1388, 1392)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(1396, 1400)
        Me.Button53.TabIndex = 1404
        Me.Button53.Tag = "M"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button55.Location = New System.Drawing.Point(1432, 1436)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(1440, 1444)
        Me.Button55.TabIndex = 1448
        Me.Button55.Tag = ";"
        Me.Button55.Text = ";"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button38.Location = New System.Drawing.Point(1476, 1480)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(1484, 1488)
        Me.Button38.TabIndex = 1492
        Me.Button38.Tag = "º"
        Me.Button38.Text = "º"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button52.Location = New System.Drawing.Point(1520, 1524)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(1528, 1532)
        Me.Button52.TabIndex = 1536
        Me.Button52.Tag = "'"
        Me.Button52.Text = "'"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button54.Location = New System.Drawing.Point(1564, 1568)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(1572, 1576)
        Me.Button54.TabIndex = 1580
        Me.Button54.Tag = "¡"
        Me.Button54.Text = "¡"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button57
        '
        Me.Button57.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button57.Location = New System.Drawing.Point(1608, 1612)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(1616, 1620)
        Me.Button57.TabIndex = 1624
        Me.Button57.Tag = "`"
        Me.Button57.Text = "`"
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button59.Location = New System.Drawing.Point(1652, 1656)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(1660, 1664)
        Me.Button59.TabIndex = 1668
        Me.Button59.Tag = "["
        Me.Button59.Text = "["
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Button60
        '
        Me.Button60.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button60.Location = New System.Drawing.Point(1696, 1700)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(1704, 1708)
        Me.Button60.TabIndex = 1712
        Me.Button60.Tag = "Ç"
        Me.Button60.Text = "Ç"
        Me.Button60.UseVisualStyleBackColor = True
        '
        'Button61
        '
        Me.Button61.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button61.Location = New System.Drawing.Point(1740, 1744)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(1748, 1752)
        Me.Button61.TabIndex = 1756
        Me.Button61.Tag = "]"
        Me.Button61.Text = "]"
        Me.Button61.UseVisualStyleBackColor = True
        '
        'Button73
        '
        Me.Button73.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button73.Location = New System.Drawing.Point(1784, 1788)
        Me.Button73.Name = "Button73"
        Me.Button73.Size = New System.Drawing.Size(1792, 1796)
        Me.Button73.TabIndex = 1800
        Me.Button73.Tag = "~"
        Me.Button73.Text = "~"
        Me.Button73.UseVisualStyleBackColor = True
        '
        'Button74
        '
        Me.Button74.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button74.Location = New System.Drawing.Point(1828, 1832)
        Me.Button74.Name = "Button74"
        Me.Button74.Size = New System.Drawing.Size(1836, 1840)
        Me.Button74.TabIndex = 1844
        Me.Button74.Tag = "…"
        Me.Button74.Text = "…"
        Me.Button74.UseVisualStyleBackColor = True
        '
        'Button76
        '
        Me.Button76.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button76.Location = New System.Drawing.Point(1872, 1876)
        Me.Button76.Name = "Button76"
        Me.Button76.Size = New System.Drawing.Size(1880, 1884)
        Me.Button76.TabIndex = 1888
        Me.Button76.Tag = "?"
        Me.Button76.Text = "?"
        Me.Button76.UseVisualStyleBackColor = True
        '
        'Button77
        '
        Me.Button77.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button77.Location = New System.Drawing.Point(1916, 1920)
        Me.Button77.Name = "Button77"
        Me.Button77.Size = New System.Drawing.Size(1924, 1928)
        Me.Button77.TabIndex = 1932
        Me.Button77.Tag = "'"
        Me.Button77.Text = "'"
        Me.Button77.UseVisualStyleBackColor = True
        '
        'grid_Clientes
        '
        Me.grid_Clientes.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.grid_Clientes.AllowUserToAddRows = False
        Me.grid_Clientes.AllowUserToDeleteRows = False
        Me.grid_Clientes.AllowUserToResizeColumns = False
        Me.grid_Clientes.AllowUserToResizeRows = False
        Me.grid_Clientes.BackgroundColor = System.Drawing.Color.White
        Me.grid_Clientes.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Clientes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grid_Clientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Clientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo, Me.E_mail, Me.nomCli, Me.Telefono, Me.Movil, Me.Codigo_Postal, Me.cif, Me.Numero, Me.Piso, Me.Puerta, Me.Direccion, Me.Poblacion, Me.Provincia})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_Clientes.DefaultCellStyle = DataGridViewCellStyle3
        Me.grid_Clientes.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Clientes.Location = New System.Drawing.Point(2072, 2076)
        Me.grid_Clientes.MultiSelect = False
        Me.grid_Clientes.Name = "grid_Clientes"
        Me.grid_Clientes.ReadOnly = True
        Me.grid_Clientes.RowHeadersVisible = False
        Me.grid_Clientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_Clientes.Size = New System.Drawing.Size(2096, 2100)
        Me.grid_Clientes.TabIndex = 2104
        Me.grid_Clientes.Tag = "PRUEBA PLANTILLA 60X60MM"
        '
        'codigo
        '
        Me.codigo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codigo.DataPropertyName = "codCli"
        Me.codigo.HeaderText = "codCli"
        Me.codigo.Name = "codigo"
        Me.codigo.ReadOnly = True
        Me.codigo.Visible = False
        '
        'E_mail
        '
        Me.E_mail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.E_mail.DataPropertyName = "Email"
        Me.E_mail.FillWeight = 170.0!
        Me.E_mail.HeaderText = "Email"
        Me.E_mail.Name = "E_mail"
        Me.E_mail.ReadOnly = True
        Me.E_mail.Width = 360
        '
        'nomCli
        '
        Me.nomCli.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nomCli.DataPropertyName = "NombreCliente"
        Me.nomCli.FillWeight = 331.0!
        Me.nomCli.HeaderText = "Nombre:"
        Me.nomCli.Name = "nomCli"
        Me.nomCli.ReadOnly = True
        '
        'Telefono
        '
        Me.Telefono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Telefono.DataPropertyName = "Telefono"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Telefono.DefaultCellStyle = DataGridViewCellStyle11
        Me.Telefono.FillWeight = 109.0!
        Me.Telefono.HeaderText = "Telefono"
        Me.Telefono.Name = "Telefono"
        Me.Telefono.ReadOnly = True
        '
        'Movil
        '
        Me.Movil.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Movil.DataPropertyName = "Movil"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "C2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.Movil.DefaultCellStyle = DataGridViewCellStyle12
        Me.Movil.FillWeight = 121.0!
        Me.Movil.HeaderText = "Movil"
        Me.Movil.Name = "Movil"
        Me.Movil.ReadOnly = True
        Me.Movil.Visible = False
        '
        'Codigo_Postal
        '
        Me.Codigo_Postal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Codigo_Postal.DataPropertyName = "Codigo_Postal"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "C2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.Codigo_Postal.DefaultCellStyle = DataGridViewCellStyle13
        Me.Codigo_Postal.FillWeight = 170.0!
        Me.Codigo_Postal.HeaderText = "Codigo_Postal"
        Me.Codigo_Postal.Name = "Codigo_Postal"
        Me.Codigo_Postal.ReadOnly = True
        Me.Codigo_Postal.Visible = False
        '
        'cif
        '
        Me.cif.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cif.DataPropertyName = "cif"
        Me.cif.FillWeight = 120.0!
        Me.cif.HeaderText = "Cif"
        Me.cif.Name = "cif"
        Me.cif.ReadOnly = True
        Me.cif.Visible = False
        '
        'Numero
        '
        Me.Numero.DataPropertyName = "Numero"
        Me.Numero.HeaderText = "Numero"
        Me.Numero.Name = "Numero"
        Me.Numero.ReadOnly = True
        Me.Numero.Visible = False
        '
        'Piso
        '
        Me.Piso.DataPropertyName = "Piso"
        Me.Piso.HeaderText = "Piso"
        Me.Piso.Name = "Piso"
        Me.Piso.ReadOnly = True
        Me.Piso.Visible = False
        '
        'Puerta
        '
        Me.Puerta.DataPropertyName = "Puerta"
        Me.Puerta.HeaderText = "Puerta"
        Me.Puerta.Name = "Puerta"
        Me.Puerta.ReadOnly = True
        Me.Puerta.Visible = False
        '
        'Direccion
        '
        Me.Direccion.DataPropertyName = "Direccion"
        Me.Direccion.HeaderText = "Direccion"
        Me.Direccion.Name = "Direccion"
        Me.Direccion.ReadOnly = True
        Me.Direccion.Visible = False
        '
        'Poblacion
        '
        Me.Poblacion.DataPropertyName = "Poblacion"
        Me.Poblacion.HeaderText = "Poblacion"
        Me.Poblacion.Name = "Poblacion"
        Me.Poblacion.ReadOnly = True
        Me.Poblacion.Visible = False
        '
        'Provincia
        '
        Me.Provincia.DataPropertyName = "Provincia"
        Me.Provincia.HeaderText = "Provincia"
        Me.Provincia.Name = "Provincia"
        Me.Provincia.ReadOnly = True
        Me.Provincia.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Button40)
        Me.Panel2.Controls.Add(Me.Button42)
        Me.Panel2.Controls.Add(Me.Button44)
        Me.Panel2.Controls.Add(Me.Button58)
        Me.Panel2.Controls.Add(Me.Button62)
        Me.Panel2.Controls.Add(Me.Button64)
        Me.Panel2.Controls.Add(Me.Button66)
        Me.Panel2.Controls.Add(Me.Button69)
        Me.Panel2.Controls.Add(Me.Button71)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Button46)
        Me.Panel2.Controls.Add(Me.Button48)
        Me.Panel2.Controls.Add(Me.Button50)
        Me.Panel2.Controls.Add(Me.Button56)
        Me.Panel2.Controls.Add(Me.Button63)
        Me.Panel2.Controls.Add(Me.Button65)
        Me.Panel2.Controls.Add(Me.Button67)
        Me.Panel2.Controls.Add(Me.Button68)
        Me.Panel2.Controls.Add(Me.Button70)
        Me.Panel2.Controls.Add(Me.Button72)
        Me.Panel2.Controls.Add(Me.Button75)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button37)
        Me.Panel2.Controls.Add(Me.Button39)
        Me.Panel2.Controls.Add(Me.Button41)
        Me.Panel2.Controls.Add(Me.Button43)
        Me.Panel2.Controls.Add(Me.Button45)
        Me.Panel2.Controls.Add(Me.Button47)
        Me.Panel2.Controls.Add(Me.Button49)
        Me.Panel2.Controls.Add(Me.Button51)
        Me.Panel2.Controls.Add(Me.Button53)
        Me.Panel2.Controls.Add(Me.Button55)
        Me.Panel2.Controls.Add(Me.Button38)
        Me.Panel2.Controls.Add(Me.Button52)
        Me.Panel2.Controls.Add(Me.Button54)
        Me.Panel2.Controls.Add(Me.Button57)
        Me.Panel2.Controls.Add(Me.Button59)
        Me.Panel2.Controls.Add(Me.Button60)
        Me.Panel2.Controls.Add(Me.Button61)
        Me.Panel2.Controls.Add(Me.Button73)
        Me.Panel2.Controls.Add(Me.Button74)
        Me.Panel2.Controls.Add(Me.Button76)
        Me.Panel2.Controls.Add(Me.Button77)
        Me.Panel2.Location = New System.Drawing.Point(2268, 2272)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(2276, 2280)
        Me.Panel2.TabIndex = 2284
        '
        'btnBuscar
        '
        Me.btnBuscar.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnBuscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBuscar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.Location = New System.Drawing.Point(2308, 2312)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(2316, 2320)
        Me.btnBuscar.TabIndex = 2324
        Me.btnBuscar.Text = "&Nuevo"
        Me.btnBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscar.UseVisualStyleBackColor = False
        '
        'picCorreo
        '
        Me.picCorreo.Image = CType(resources.GetObject("picCorreo.Image"), System.Drawing.Image)
        Me.picCorreo.Location = New System.Drawing.Point(2340, 2344)
        Me.picCorreo.Name = "picCorreo"
        Me.picCorreo.Size = New System.Drawing.Size(2348, 2352)
        Me.picCorreo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCorreo.TabIndex = 2360
        Me.picCorreo.TabStop = False
        Me.picCorreo.Visible = False
        '
        'PicTel
        '
        Me.PicTel.Image = CType(resources.GetObject("PicTel.Image"), System.Drawing.Image)
        Me.PicTel.Location = New System.Drawing.Point(2372, 2376)
        Me.PicTel.Name = "PicTel"
        Me.PicTel.Size = New System.Drawing.Size(2380, 2384)
        Me.PicTel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicTel.TabIndex = 2392
        Me.PicTel.TabStop = False
        Me.PicTel.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(2424, 2428)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(2432, 2436)
        Me.Label6.TabIndex = 2440
        Me.Label6.Text = "EMAIL"
        '
        'txtCorreo
        '
        Me.txtCorreo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCorreo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCorreo.Location = New System.Drawing.Point(2464, 2468)
        Me.txtCorreo.Name = "txtCorreo"
        Me.txtCorreo.Size = New System.Drawing.Size(2472, 2476)
        Me.txtCorreo.TabIndex = 2480
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2500, 2504)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(2508, 2512)
        Me.Label5.TabIndex = 2516
        Me.Label5.Text = "Telefono"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2544, 2548)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(2552, 2556)
        Me.Label2.TabIndex = 2560
        Me.Label2.Text = "Nombre:"
        '
        'txtNombre
        '
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre.Location = New System.Drawing.Point(2584, 2588)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(2592, 2596)
        Me.txtNombre.TabIndex = 2600
        '
        'txtTelefono
        '
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTelefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.Location = New System.Drawing.Point(2624, 2628)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(2632, 2636)
        Me.txtTelefono.TabIndex = 2640
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2664, 2668)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2672, 2676)
        Me.Label1.TabIndex = 2680
        Me.Label1.Text = "Moil"
        '
        'btnAceptar
        '
        Me.btnAceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.Color.Black
        Me.btnAceptar.Image = CType(resources.GetObject("btnAceptar.Image"), System.Drawing.Image)
        Me.btnAceptar.Location = New System.Drawing.Point(2704, 2708)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(2712, 2716)
        Me.btnAceptar.TabIndex = 2720
        Me.btnAceptar.Text = " A&ceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.Location = New System.Drawing.Point(2756, 2760)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(2764, 2768)
        Me.bt_salir.TabIndex = 2772
        Me.bt_salir.Text = "Cance&lar"
        Me.bt_salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'btn_nuevo
        '
        Me.btn_nuevo.BackColor = System.Drawing.Color.NavajoWhite
        Me.btn_nuevo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_nuevo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn_nuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_nuevo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_nuevo.ForeColor = System.Drawing.Color.Black
        Me.btn_nuevo.Image = CType(resources.GetObject("btn_nuevo.Image"), System.Drawing.Image)
        Me.btn_nuevo.Location = New System.Drawing.Point(2808, 2812)
        Me.btn_nuevo.Name = "btn_nuevo"
        Me.btn_nuevo.Size = New System.Drawing.Size(2816, 2820)
        Me.btn_nuevo.TabIndex = 2824
        Me.btn_nuevo.Text = "&Nuevo"
        Me.btn_nuevo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_nuevo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_nuevo.UseVisualStyleBackColor = False
        '
        'lb_nuevo
        '
        Me.lb_nuevo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_nuevo.Location = New System.Drawing.Point(2856, 2860)
        Me.lb_nuevo.Name = "lb_nuevo"
        Me.lb_nuevo.Size = New System.Drawing.Size(2864, 2868)
        Me.lb_nuevo.TabIndex = 2872
        Me.lb_nuevo.Text = "Si esta jugando con el borrador de la plantilla borra la palabra REGISTROS CLIENT" & _
    "ES"
        Me.lb_nuevo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lb_nuevo.Visible = False
        '
        'frmBuscarEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(2884.0!, 2888.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(2896, 2900)
        Me.Controls.Add(Me.lb_nuevo)
        Me.Controls.Add(Me.btn_nuevo)
        Me.Controls.Add(Me.grid_Clientes)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnBuscar)
        Me.Controls.Add(Me.picCorreo)
        Me.Controls.Add(Me.PicTel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCorreo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.txtTelefono)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.bt_salir)
        Me.Name = "frmBuscarEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmBuscarEmail"
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.picCorreo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicTel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
