<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdCondiciones = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmdRegistro = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frLogoGrati = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.frTPV = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frPanelFechas = New System.Windows.Forms.Panel()
        Me.lblInfoMto = New System.Windows.Forms.Label()
        Me.lblFechaCad = New System.Windows.Forms.Label()
        Me.lblFechaInst = New System.Windows.Forms.Label()
        Me.lblInfoFecha2 = New System.Windows.Forms.Label()
        Me.lblInfoFecha1 = New System.Windows.Forms.Label()
        Me.lblTipoReg = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.frProyectoTPV = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblUltimaActualizacion = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.frLogoTPV = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frLogoGrati.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frTPV.SuspendLayout()
        Me.frPanelFechas.SuspendLayout()
        Me.frProyectoTPV.SuspendLayout()
        Me.frLogoTPV.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 50)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "CM TPV"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdCondiciones)
        Me.Panel2.Controls.Add(Me.cmd_Salir)
        Me.Panel2.Controls.Add(Me.cmd_Ayuda)
        Me.Panel2.Controls.Add(Me.cmdRegistro)
        Me.Panel2.Location = New System.Drawing.Point(0, 505)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(640, 55)
        Me.Panel2.TabIndex = 1
        '
        'cmdCondiciones
        '
        Me.cmdCondiciones.BackColor = System.Drawing.Color.White
        Me.cmdCondiciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCondiciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCondiciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCondiciones.Image = CType(resources.GetObject("cmdCondiciones.Image"), System.Drawing.Image)
        Me.cmdCondiciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCondiciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCondiciones.Location = New System.Drawing.Point(12, 10)
        Me.cmdCondiciones.Name = "cmdCondiciones"
        Me.cmdCondiciones.Size = New System.Drawing.Size(180, 36)
        Me.cmdCondiciones.TabIndex = 0
        Me.cmdCondiciones.Text = "Condiciones de uso"
        Me.cmdCondiciones.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCondiciones.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(528, 10)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(100, 36)
        Me.cmd_Salir.TabIndex = 3
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.White
        Me.cmd_Ayuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(478, 10)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(44, 36)
        Me.cmd_Ayuda.TabIndex = 2
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmdRegistro
        '
        Me.cmdRegistro.BackColor = System.Drawing.Color.White
        Me.cmdRegistro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegistro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegistro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegistro.Image = CType(resources.GetObject("cmdRegistro.Image"), System.Drawing.Image)
        Me.cmdRegistro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegistro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegistro.Location = New System.Drawing.Point(198, 10)
        Me.cmdRegistro.Name = "cmdRegistro"
        Me.cmdRegistro.Size = New System.Drawing.Size(130, 36)
        Me.cmdRegistro.TabIndex = 1
        Me.cmdRegistro.Text = "Registro"
        Me.cmdRegistro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRegistro.UseVisualStyleBackColor = False
        Me.cmdRegistro.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Panel3.Controls.Add(Me.frLogoGrati)
        Me.Panel3.Controls.Add(Me.frTPV)
        Me.Panel3.Controls.Add(Me.frPanelFechas)
        Me.Panel3.Controls.Add(Me.lblTipoReg)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.frProyectoTPV)
        Me.Panel3.Controls.Add(Me.frLogoTPV)
        Me.Panel3.Location = New System.Drawing.Point(0, 55)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(640, 445)
        Me.Panel3.TabIndex = 2
        '
        'frLogoGrati
        '
        Me.frLogoGrati.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.frLogoGrati.Controls.Add(Me.Label5)
        Me.frLogoGrati.Controls.Add(Me.PictureBox1)
        Me.frLogoGrati.Location = New System.Drawing.Point(420, 100)
        Me.frLogoGrati.Name = "frLogoGrati"
        Me.frLogoGrati.Size = New System.Drawing.Size(200, 80)
        Me.frLogoGrati.TabIndex = 6
        Me.frLogoGrati.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(70, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "TPV"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'frTPV
        '
        Me.frTPV.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.frTPV.Controls.Add(Me.Panel9)
        Me.frTPV.Controls.Add(Me.Panel8)
        Me.frTPV.Controls.Add(Me.Panel7)
        Me.frTPV.Controls.Add(Me.Panel6)
        Me.frTPV.Controls.Add(Me.Label28)
        Me.frTPV.Controls.Add(Me.Label29)
        Me.frTPV.Controls.Add(Me.Label20)
        Me.frTPV.Controls.Add(Me.Label21)
        Me.frTPV.Controls.Add(Me.Label18)
        Me.frTPV.Controls.Add(Me.Label19)
        Me.frTPV.Controls.Add(Me.Label16)
        Me.frTPV.Controls.Add(Me.Label17)
        Me.frTPV.Controls.Add(Me.Label10)
        Me.frTPV.Controls.Add(Me.Label11)
        Me.frTPV.Controls.Add(Me.Label12)
        Me.frTPV.Controls.Add(Me.Label13)
        Me.frTPV.Controls.Add(Me.Label14)
        Me.frTPV.Controls.Add(Me.Label15)
        Me.frTPV.Controls.Add(Me.Label8)
        Me.frTPV.Controls.Add(Me.Label9)
        Me.frTPV.Controls.Add(Me.Panel5)
        Me.frTPV.Controls.Add(Me.Label6)
        Me.frTPV.Controls.Add(Me.Label7)
        Me.frTPV.Controls.Add(Me.Label2)
        Me.frTPV.Controls.Add(Me.Label3)
        Me.frTPV.Controls.Add(Me.Label4)
        Me.frTPV.Location = New System.Drawing.Point(12, 195)
        Me.frTPV.Name = "frTPV"
        Me.frTPV.Size = New System.Drawing.Size(616, 240)
        Me.frTPV.TabIndex = 5
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Location = New System.Drawing.Point(10, 170)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(240, 3)
        Me.Panel9.TabIndex = 25
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Location = New System.Drawing.Point(10, 150)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(230, 3)
        Me.Panel8.TabIndex = 24
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Location = New System.Drawing.Point(10, 130)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(220, 3)
        Me.Panel7.TabIndex = 23
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Location = New System.Drawing.Point(10, 110)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(200, 3)
        Me.Panel6.TabIndex = 22
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(310, 15)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(130, 20)
        Me.Label28.TabIndex = 20
        Me.Label28.Text = "Usuarios"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(445, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(160, 20)
        Me.Label29.TabIndex = 21
        Me.Label29.Text = "Control de acceso por usuario"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(310, 38)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(130, 20)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Terminales"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(445, 38)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 20)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Varios puestos en red"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(310, 61)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(130, 20)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Informes"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(445, 61)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(160, 20)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "Listados y estadísticas"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(310, 84)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(130, 20)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Caja"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(445, 84)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(160, 20)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Arqueos y cierres de caja"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(310, 107)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 20)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Almacén"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(445, 107)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 20)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Control de existencias"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(310, 130)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(130, 20)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Clientes"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(445, 130)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(160, 20)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Fichas y cuentas de clientes"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(310, 153)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 20)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Proveedores"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(445, 153)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(160, 20)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Pedidos y compras"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(310, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 20)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Mesas"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(445, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 20)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Gestión de salones y mesas"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Location = New System.Drawing.Point(290, 20)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(3, 100)
        Me.Panel5.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(310, 199)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 20)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Ventas"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(445, 199)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 20)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Tickets y facturas"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(10, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(270, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Bar, Restaurante, Cafetería"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(10, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "TPV RESTAURACION"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(10, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Gestión integral para hostelería"
        '
        'frPanelFechas
        '
        Me.frPanelFechas.Controls.Add(Me.lblInfoMto)
        Me.frPanelFechas.Controls.Add(Me.lblFechaCad)
        Me.frPanelFechas.Controls.Add(Me.lblFechaInst)
        Me.frPanelFechas.Controls.Add(Me.lblInfoFecha2)
        Me.frPanelFechas.Controls.Add(Me.lblInfoFecha1)
        Me.frPanelFechas.Location = New System.Drawing.Point(12, 125)
        Me.frPanelFechas.Name = "frPanelFechas"
        Me.frPanelFechas.Size = New System.Drawing.Size(400, 62)
        Me.frPanelFechas.TabIndex = 4
        '
        'lblInfoMto
        '
        Me.lblInfoMto.AutoSize = True
        Me.lblInfoMto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInfoMto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoMto.Location = New System.Drawing.Point(0, 45)
        Me.lblInfoMto.Name = "lblInfoMto"
        Me.lblInfoMto.Size = New System.Drawing.Size(125, 13)
        Me.lblInfoMto.TabIndex = 4
        Me.lblInfoMto.Text = "Mantenimiento incluido"
        Me.lblInfoMto.Visible = False
        '
        'lblFechaCad
        '
        Me.lblFechaCad.AutoSize = True
        Me.lblFechaCad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFechaCad.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFechaCad.Location = New System.Drawing.Point(150, 25)
        Me.lblFechaCad.Name = "lblFechaCad"
        Me.lblFechaCad.Size = New System.Drawing.Size(71, 13)
        Me.lblFechaCad.TabIndex = 3
        Me.lblFechaCad.Text = "00/00/0000"
        '
        'lblFechaInst
        '
        Me.lblFechaInst.AutoSize = True
        Me.lblFechaInst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFechaInst.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFechaInst.Location = New System.Drawing.Point(150, 5)
        Me.lblFechaInst.Name = "lblFechaInst"
        Me.lblFechaInst.Size = New System.Drawing.Size(71, 13)
        Me.lblFechaInst.TabIndex = 2
        Me.lblFechaInst.Text = "00/00/0000"
        '
        'lblInfoFecha2
        '
        Me.lblInfoFecha2.AutoSize = True
        Me.lblInfoFecha2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInfoFecha2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoFecha2.Location = New System.Drawing.Point(0, 25)
        Me.lblInfoFecha2.Name = "lblInfoFecha2"
        Me.lblInfoFecha2.Size = New System.Drawing.Size(108, 13)
        Me.lblInfoFecha2.TabIndex = 1
        Me.lblInfoFecha2.Text = "Fecha de caducidad:"
        '
        'lblInfoFecha1
        '
        Me.lblInfoFecha1.AutoSize = True
        Me.lblInfoFecha1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInfoFecha1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoFecha1.Location = New System.Drawing.Point(0, 5)
        Me.lblInfoFecha1.Name = "lblInfoFecha1"
        Me.lblInfoFecha1.Size = New System.Drawing.Size(112, 13)
        Me.lblInfoFecha1.TabIndex = 0
        Me.lblInfoFecha1.Text = "Fecha de instalación:"
        '
        'lblTipoReg
        '
        Me.lblTipoReg.AutoSize = True
        Me.lblTipoReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTipoReg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipoReg.Location = New System.Drawing.Point(130, 100)
        Me.lblTipoReg.Name = "lblTipoReg"
        Me.lblTipoReg.Size = New System.Drawing.Size(73, 13)
        Me.lblTipoReg.TabIndex = 3
        Me.lblTipoReg.Text = "Instalación"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(12, 100)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(91, 13)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Tipo de registro:"
        '
        'frProyectoTPV
        '
        Me.frProyectoTPV.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.frProyectoTPV.Controls.Add(Me.Label42)
        Me.frProyectoTPV.Controls.Add(Me.lblUltimaActualizacion)
        Me.frProyectoTPV.Controls.Add(Me.Label44)
        Me.frProyectoTPV.Controls.Add(Me.lblVersion)
        Me.frProyectoTPV.Location = New System.Drawing.Point(220, 10)
        Me.frProyectoTPV.Name = "frProyectoTPV"
        Me.frProyectoTPV.Size = New System.Drawing.Size(408, 80)
        Me.frProyectoTPV.TabIndex = 1
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(10, 8)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(88, 16)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "Proyecto TPV"
        '
        'lblUltimaActualizacion
        '
        Me.lblUltimaActualizacion.AutoSize = True
        Me.lblUltimaActualizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUltimaActualizacion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUltimaActualizacion.Location = New System.Drawing.Point(10, 32)
        Me.lblUltimaActualizacion.Name = "lblUltimaActualizacion"
        Me.lblUltimaActualizacion.Size = New System.Drawing.Size(170, 13)
        Me.lblUltimaActualizacion.TabIndex = 1
        Me.lblUltimaActualizacion.Text = "Última actualización: 00/00/0000"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(10, 54)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(45, 13)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = "Versión:"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVersion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVersion.Location = New System.Drawing.Point(60, 54)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(63, 13)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "CM5-ZP 1.0"
        '
        'frLogoTPV
        '
        Me.frLogoTPV.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.frLogoTPV.Controls.Add(Me.Label41)
        Me.frLogoTPV.Controls.Add(Me.PictureBox2)
        Me.frLogoTPV.Location = New System.Drawing.Point(12, 10)
        Me.frLogoTPV.Name = "frLogoTPV"
        Me.frLogoTPV.Size = New System.Drawing.Size(200, 80)
        Me.frLogoTPV.TabIndex = 0
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(70, 30)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(40, 20)
        Me.Label41.TabIndex = 1
        Me.Label41.Text = "TPV"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(8, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(56, 56)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(640, 560)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(656, 598)
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acerca de"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frLogoGrati.ResumeLayout(False)
        Me.frLogoGrati.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frTPV.ResumeLayout(False)
        Me.frTPV.PerformLayout()
        Me.frPanelFechas.ResumeLayout(False)
        Me.frPanelFechas.PerformLayout()
        Me.frProyectoTPV.ResumeLayout(False)
        Me.frProyectoTPV.PerformLayout()
        Me.frLogoTPV.ResumeLayout(False)
        Me.frLogoTPV.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdCondiciones As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmdRegistro As System.Windows.Forms.Button
    Friend WithEvents lblInfoMto As System.Windows.Forms.Label
    Friend WithEvents lblFechaCad As System.Windows.Forms.Label
    Friend WithEvents lblFechaInst As System.Windows.Forms.Label
    Friend WithEvents lblInfoFecha2 As System.Windows.Forms.Label
    Friend WithEvents lblInfoFecha1 As System.Windows.Forms.Label
    Friend WithEvents lblTipoReg As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents frProyectoTPV As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lblUltimaActualizacion As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents frLogoTPV As System.Windows.Forms.Panel
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents frPanelFechas As System.Windows.Forms.Panel
    Friend WithEvents frTPV As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents frLogoGrati As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
