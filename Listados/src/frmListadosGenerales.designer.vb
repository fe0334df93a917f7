Partial Class frmListadosGenerales
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadosGenerales))
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.frNoHayDatos = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmrNoHayDatos = New System.Windows.Forms.Timer(Me.components)
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdProveedores = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.cmdTarifas = New System.Windows.Forms.Button()
        Me.cmdClientes = New System.Windows.Forms.Button()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.bt_sto = New System.Windows.Forms.Button()
        Me.PanelGrati = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdControlHorario = New System.Windows.Forms.Button()
        Me.cmdCronologia = New System.Windows.Forms.Button()
        Me.cmdventaseliminadas = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.cmdCierreApertura = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.cmdInventarios = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdRegularizaciones = New System.Windows.Forms.Button()
        Me.cmdVentas = New System.Windows.Forms.Button()
        Me.cmdDevProv = New System.Windows.Forms.Button()
        Me.cmdDevVentas = New System.Windows.Forms.Button()
        Me.cmdEntrada = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel13.SuspendLayout()
        Me.frNoHayDatos.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelGrati.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Button15)
        Me.Panel13.Controls.Add(Me.frNoHayDatos)
        Me.Panel13.Location = New System.Drawing.Point(-1, 672)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1053, 96)
        Me.Panel13.TabIndex = 6
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button15.Location = New System.Drawing.Point(715, 5)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(283, 62)
        Me.Button15.TabIndex = 43
        Me.Button15.Text = "Enviar informe email"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'frNoHayDatos
        '
        Me.frNoHayDatos.Controls.Add(Me.Label3)
        Me.frNoHayDatos.Location = New System.Drawing.Point(19, 2)
        Me.frNoHayDatos.Name = "frNoHayDatos"
        Me.frNoHayDatos.Size = New System.Drawing.Size(679, 62)
        Me.frNoHayDatos.TabIndex = 79
        Me.frNoHayDatos.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(674, 43)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "No se encontraron registros !"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrNoHayDatos
        '
        Me.tmrNoHayDatos.Interval = 3000
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Button10)
        Me.Panel4.Controls.Add(Me.Button11)
        Me.Panel4.Controls.Add(Me.Button12)
        Me.Panel4.Controls.Add(Me.Button13)
        Me.Panel4.Controls.Add(Me.Button14)
        Me.Panel4.Controls.Add(Me.Button16)
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.cmdProveedores)
        Me.Panel4.Controls.Add(Me.cmdProductos)
        Me.Panel4.Controls.Add(Me.cmdTarifas)
        Me.Panel4.Controls.Add(Me.cmdClientes)
        Me.Panel4.Controls.Add(Me.cmdServicios)
        Me.Panel4.Location = New System.Drawing.Point(59, 26)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(438, 337)
        Me.Panel4.TabIndex = 56
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.Location = New System.Drawing.Point(14, 34)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(45, 46)
        Me.Button10.TabIndex = 95
        Me.Button10.Text = "->"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button11.Location = New System.Drawing.Point(14, 79)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(45, 46)
        Me.Button11.TabIndex = 94
        Me.Button11.Text = "RE"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button12.Location = New System.Drawing.Point(14, 124)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(45, 46)
        Me.Button12.TabIndex = 93
        Me.Button12.Text = "CC"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.Location = New System.Drawing.Point(14, 169)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(45, 46)
        Me.Button13.TabIndex = 92
        Me.Button13.Text = "GR"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14.Location = New System.Drawing.Point(14, 214)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(45, 46)
        Me.Button14.TabIndex = 91
        Me.Button14.Text = "N"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.White
        Me.Button16.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button16.Location = New System.Drawing.Point(14, 259)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(45, 46)
        Me.Button16.TabIndex = 90
        Me.Button16.Text = "F"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(58, 214)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(357, 46)
        Me.Button2.TabIndex = 63
        Me.Button2.Text = "Mantenimiento de Facturas"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(401, 18)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Tablas entrada/salida"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdProveedores
        '
        Me.cmdProveedores.BackColor = System.Drawing.Color.White
        Me.cmdProveedores.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProveedores.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProveedores.ForeColor = System.Drawing.Color.Black
        Me.cmdProveedores.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProveedores.Location = New System.Drawing.Point(58, 169)
        Me.cmdProveedores.Name = "cmdProveedores"
        Me.cmdProveedores.Size = New System.Drawing.Size(357, 46)
        Me.cmdProveedores.TabIndex = 56
        Me.cmdProveedores.Text = "Proveedores"
        Me.cmdProveedores.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProductos.Location = New System.Drawing.Point(58, 79)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(357, 46)
        Me.cmdProductos.TabIndex = 55
        Me.cmdProductos.Text = "Productos y Servicios"
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'cmdTarifas
        '
        Me.cmdTarifas.BackColor = System.Drawing.Color.White
        Me.cmdTarifas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTarifas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTarifas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTarifas.ForeColor = System.Drawing.Color.Black
        Me.cmdTarifas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTarifas.Location = New System.Drawing.Point(58, 259)
        Me.cmdTarifas.Name = "cmdTarifas"
        Me.cmdTarifas.Size = New System.Drawing.Size(357, 46)
        Me.cmdTarifas.TabIndex = 58
        Me.cmdTarifas.Text = "Tarifas de Venta"
        Me.cmdTarifas.UseVisualStyleBackColor = False
        '
        'cmdClientes
        '
        Me.cmdClientes.BackColor = System.Drawing.Color.White
        Me.cmdClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClientes.ForeColor = System.Drawing.Color.Black
        Me.cmdClientes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClientes.Location = New System.Drawing.Point(58, 124)
        Me.cmdClientes.Name = "cmdClientes"
        Me.cmdClientes.Size = New System.Drawing.Size(357, 46)
        Me.cmdClientes.TabIndex = 54
        Me.cmdClientes.Text = "Clientes"
        Me.cmdClientes.UseVisualStyleBackColor = False
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.White
        Me.cmdServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServicios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdServicios.Location = New System.Drawing.Point(58, 34)
        Me.cmdServicios.Name = "cmdServicios"
        Me.cmdServicios.Size = New System.Drawing.Size(357, 46)
        Me.cmdServicios.TabIndex = 53
        Me.cmdServicios.Text = "Servicios Ofertados"
        Me.cmdServicios.UseVisualStyleBackColor = False
        '
        'bt_sto
        '
        Me.bt_sto.Location = New System.Drawing.Point(331, 1)
        Me.bt_sto.Name = "bt_sto"
        Me.bt_sto.Size = New System.Drawing.Size(81, 18)
        Me.bt_sto.TabIndex = 78
        Me.bt_sto.Text = "Sugerencia t.o"
        Me.bt_sto.UseVisualStyleBackColor = True
        Me.bt_sto.Visible = False
        '
        'PanelGrati
        '
        Me.PanelGrati.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.PanelGrati.Controls.Add(Me.Label20)
        Me.PanelGrati.Controls.Add(Me.PictureBox2)
        Me.PanelGrati.Controls.Add(Me.Label21)
        Me.PanelGrati.Controls.Add(Me.Label22)
        Me.PanelGrati.Controls.Add(Me.Label23)
        Me.PanelGrati.Location = New System.Drawing.Point(330, -214)
        Me.PanelGrati.Name = "PanelGrati"
        Me.PanelGrati.Size = New System.Drawing.Size(364, 220)
        Me.PanelGrati.TabIndex = 77
        Me.PanelGrati.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(123, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 16)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "www.dradaFen.com"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(127, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(120, 120)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(86, 172)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(189, 16)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Software para la gestión de negocios"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(104, 186)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(152, 16)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Teléfono: 952 561 365"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(28, 120)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(301, 52)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "ZenviTia Dalmedor 2017, 1.0.0.1"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdControlHorario
        '
        Me.cmdControlHorario.BackColor = System.Drawing.Color.White
        Me.cmdControlHorario.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdControlHorario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdControlHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdControlHorario.ForeColor = System.Drawing.Color.Black
        Me.cmdControlHorario.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdControlHorario.Location = New System.Drawing.Point(58, 79)
        Me.cmdControlHorario.Name = "cmdControlHorario"
        Me.cmdControlHorario.Size = New System.Drawing.Size(357, 46)
        Me.cmdControlHorario.TabIndex = 76
        Me.cmdControlHorario.Text = "Control Horario"
        Me.cmdControlHorario.UseVisualStyleBackColor = False
        '
        'cmdCronologia
        '
        Me.cmdCronologia.BackColor = System.Drawing.Color.White
        Me.cmdCronologia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCronologia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCronologia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCronologia.ForeColor = System.Drawing.Color.Black
        Me.cmdCronologia.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCronologia.Location = New System.Drawing.Point(58, 34)
        Me.cmdCronologia.Name = "cmdCronologia"
        Me.cmdCronologia.Size = New System.Drawing.Size(357, 46)
        Me.cmdCronologia.TabIndex = 77
        Me.cmdCronologia.Text = "Cronología"
        Me.cmdCronologia.UseVisualStyleBackColor = False
        '
        'cmdventaseliminadas
        '
        Me.cmdventaseliminadas.BackColor = System.Drawing.Color.White
        Me.cmdventaseliminadas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdventaseliminadas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdventaseliminadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdventaseliminadas.ForeColor = System.Drawing.Color.Black
        Me.cmdventaseliminadas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdventaseliminadas.Location = New System.Drawing.Point(58, 124)
        Me.cmdventaseliminadas.Name = "cmdventaseliminadas"
        Me.cmdventaseliminadas.Size = New System.Drawing.Size(357, 46)
        Me.cmdventaseliminadas.TabIndex = 75
        Me.cmdventaseliminadas.Text = "Ventas eliminadas"
        Me.cmdventaseliminadas.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button18)
        Me.Panel2.Controls.Add(Me.cmdCierreApertura)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.cmdventaseliminadas)
        Me.Panel2.Controls.Add(Me.cmdControlHorario)
        Me.Panel2.Controls.Add(Me.cmdCronologia)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Location = New System.Drawing.Point(59, 374)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(438, 215)
        Me.Panel2.TabIndex = 80
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.White
        Me.Button18.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.ForeColor = System.Drawing.Color.Black
        Me.Button18.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button18.Location = New System.Drawing.Point(14, 165)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(45, 46)
        Me.Button18.TabIndex = 100
        Me.Button18.Text = "GR"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'cmdCierreApertura
        '
        Me.cmdCierreApertura.BackColor = System.Drawing.Color.White
        Me.cmdCierreApertura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCierreApertura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCierreApertura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCierreApertura.ForeColor = System.Drawing.Color.Black
        Me.cmdCierreApertura.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCierreApertura.Location = New System.Drawing.Point(58, 165)
        Me.cmdCierreApertura.Name = "cmdCierreApertura"
        Me.cmdCierreApertura.Size = New System.Drawing.Size(357, 46)
        Me.cmdCierreApertura.TabIndex = 99
        Me.cmdCierreApertura.Text = "Cierre de cajas"
        Me.cmdCierreApertura.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(14, 34)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(45, 46)
        Me.Button1.TabIndex = 98
        Me.Button1.Text = "->"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(14, 79)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(45, 46)
        Me.Button3.TabIndex = 97
        Me.Button3.Text = "RE"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.Location = New System.Drawing.Point(14, 124)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(45, 46)
        Me.Button4.TabIndex = 96
        Me.Button4.Text = "CC"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(14, 15)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(401, 18)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "Cajas y arqueos"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.bt_sto)
        Me.Panel3.Controls.Add(Me.PanelGrati)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(-1, 79)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1053, 592)
        Me.Panel3.TabIndex = 5
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button5)
        Me.Panel6.Controls.Add(Me.Button6)
        Me.Panel6.Controls.Add(Me.Button7)
        Me.Panel6.Controls.Add(Me.Button8)
        Me.Panel6.Controls.Add(Me.Button9)
        Me.Panel6.Controls.Add(Me.Button17)
        Me.Panel6.Controls.Add(Me.cmdInventarios)
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Controls.Add(Me.cmdRegularizaciones)
        Me.Panel6.Controls.Add(Me.cmdVentas)
        Me.Panel6.Controls.Add(Me.cmdDevProv)
        Me.Panel6.Controls.Add(Me.cmdDevVentas)
        Me.Panel6.Controls.Add(Me.cmdEntrada)
        Me.Panel6.Location = New System.Drawing.Point(522, 26)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(438, 337)
        Me.Panel6.TabIndex = 81
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(14, 34)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(45, 46)
        Me.Button5.TabIndex = 95
        Me.Button5.Text = "->"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.Location = New System.Drawing.Point(14, 79)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(45, 46)
        Me.Button6.TabIndex = 94
        Me.Button6.Text = "RE"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button7.Location = New System.Drawing.Point(14, 124)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(45, 46)
        Me.Button7.TabIndex = 93
        Me.Button7.Text = "CC"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.Location = New System.Drawing.Point(14, 169)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(45, 46)
        Me.Button8.TabIndex = 92
        Me.Button8.Text = "GR"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button9.Location = New System.Drawing.Point(14, 214)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(45, 46)
        Me.Button9.TabIndex = 91
        Me.Button9.Text = "N"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button17.Location = New System.Drawing.Point(14, 259)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(45, 46)
        Me.Button17.TabIndex = 90
        Me.Button17.Text = "F"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'cmdInventarios
        '
        Me.cmdInventarios.BackColor = System.Drawing.Color.White
        Me.cmdInventarios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdInventarios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInventarios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInventarios.ForeColor = System.Drawing.Color.Black
        Me.cmdInventarios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdInventarios.Location = New System.Drawing.Point(58, 214)
        Me.cmdInventarios.Name = "cmdInventarios"
        Me.cmdInventarios.Size = New System.Drawing.Size(357, 46)
        Me.cmdInventarios.TabIndex = 63
        Me.cmdInventarios.Text = "Histórico de inventarios"
        Me.cmdInventarios.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(401, 18)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Albaranes y Facturas"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdRegularizaciones
        '
        Me.cmdRegularizaciones.BackColor = System.Drawing.Color.White
        Me.cmdRegularizaciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegularizaciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegularizaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegularizaciones.ForeColor = System.Drawing.Color.Black
        Me.cmdRegularizaciones.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRegularizaciones.Location = New System.Drawing.Point(58, 169)
        Me.cmdRegularizaciones.Name = "cmdRegularizaciones"
        Me.cmdRegularizaciones.Size = New System.Drawing.Size(357, 46)
        Me.cmdRegularizaciones.TabIndex = 56
        Me.cmdRegularizaciones.Text = "Regularizaciones"
        Me.cmdRegularizaciones.UseVisualStyleBackColor = False
        '
        'cmdVentas
        '
        Me.cmdVentas.BackColor = System.Drawing.Color.White
        Me.cmdVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentas.ForeColor = System.Drawing.Color.Black
        Me.cmdVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVentas.Location = New System.Drawing.Point(58, 79)
        Me.cmdVentas.Name = "cmdVentas"
        Me.cmdVentas.Size = New System.Drawing.Size(357, 46)
        Me.cmdVentas.TabIndex = 55
        Me.cmdVentas.Text = "Ventas"
        Me.cmdVentas.UseVisualStyleBackColor = False
        '
        'cmdDevProv
        '
        Me.cmdDevProv.BackColor = System.Drawing.Color.White
        Me.cmdDevProv.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevProv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevProv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevProv.ForeColor = System.Drawing.Color.Black
        Me.cmdDevProv.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevProv.Location = New System.Drawing.Point(58, 259)
        Me.cmdDevProv.Name = "cmdDevProv"
        Me.cmdDevProv.Size = New System.Drawing.Size(357, 46)
        Me.cmdDevProv.TabIndex = 58
        Me.cmdDevProv.Text = "Devoluciones a proveedores"
        Me.cmdDevProv.UseVisualStyleBackColor = False
        '
        'cmdDevVentas
        '
        Me.cmdDevVentas.BackColor = System.Drawing.Color.White
        Me.cmdDevVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevVentas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevVentas.ForeColor = System.Drawing.Color.Black
        Me.cmdDevVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevVentas.Location = New System.Drawing.Point(58, 124)
        Me.cmdDevVentas.Name = "cmdDevVentas"
        Me.cmdDevVentas.Size = New System.Drawing.Size(357, 46)
        Me.cmdDevVentas.TabIndex = 54
        Me.cmdDevVentas.Text = "Devoluciones de ventas"
        Me.cmdDevVentas.UseVisualStyleBackColor = False
        '
        'cmdEntrada
        '
        Me.cmdEntrada.BackColor = System.Drawing.Color.White
        Me.cmdEntrada.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEntrada.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntrada.ForeColor = System.Drawing.Color.Black
        Me.cmdEntrada.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEntrada.Location = New System.Drawing.Point(58, 34)
        Me.cmdEntrada.Name = "cmdEntrada"
        Me.cmdEntrada.Size = New System.Drawing.Size(357, 46)
        Me.cmdEntrada.TabIndex = 53
        Me.cmdEntrada.Text = "Entrada de Compras"
        Me.cmdEntrada.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(562, -214)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(364, 220)
        Me.Panel5.TabIndex = 45
        Me.Panel5.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(123, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "www.dradaFen.com"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(105, -6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(151, 131)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(86, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(189, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Software para la gestión de negocios"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(104, 186)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 16)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Teléfono: 952 561 365"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(28, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(301, 52)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "ZenviTia Dalmedor 2017, 1.0.0.1"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(988, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(25, 22)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 30
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(449, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Listados"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(-1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 77)
        Me.Panel1.TabIndex = 4
        '
        'frmListadosGenerales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmListadosGenerales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmListadosGenerales"
        Me.Panel13.ResumeLayout(False)
        Me.frNoHayDatos.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.PanelGrati.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdProveedores As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents cmdTarifas As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents bt_sto As System.Windows.Forms.Button
    Friend WithEvents PanelGrati As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdControlHorario As System.Windows.Forms.Button
    Friend WithEvents cmdCronologia As System.Windows.Forms.Button
    Friend WithEvents cmdventaseliminadas As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents cmdCierreApertura As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents cmdInventarios As System.Windows.Forms.Button
    Friend WithEvents cmdRegularizaciones As System.Windows.Forms.Button
    Friend WithEvents cmdVentas As System.Windows.Forms.Button
    Friend WithEvents cmdDevProv As System.Windows.Forms.Button
    Friend WithEvents cmdDevVentas As System.Windows.Forms.Button
    Friend WithEvents cmdEntrada As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
