Namespace Inicio
Partial Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipalTalmeLin))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblComprados = New System.Windows.Forms.Label()
        Me.cmdComprarPromo = New System.Windows.Forms.Button()
        Me.lblHoras = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDescuento = New System.Windows.Forms.Label()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.frPromocion_1 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.bt_controlhorario = New System.Windows.Forms.Button()
        Me.cmdActivarLicencia = New System.Windows.Forms.Button()
        Me.cmdStock = New System.Windows.Forms.Button()
        Me.cmdVentas = New System.Windows.Forms.Button()
        Me.cmdCompras = New System.Windows.Forms.Button()
        Me.cmdMantenimiento = New System.Windows.Forms.Button()
        Me.lblBanner = New System.Windows.Forms.Label()
        Me.cmdComprar = New System.Windows.Forms.Button()
        Me.cmdRegistrar = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.frDescuento = New System.Windows.Forms.Panel()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.picDescuento30 = New System.Windows.Forms.PictureBox()
        Me.picDescuento50 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picFacebook = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lbl_Telefonos = New System.Windows.Forms.Label()
        Me.lblIDAzure = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ct_SolverFacturas = New System.Windows.Forms.TextBox()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.cmdNivelesAcceso = New System.Windows.Forms.Button()
        Me.lblNomUsuario = New System.Windows.Forms.Label()
        Me.lblInfoLicencia = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrMovInfo = New System.Windows.Forms.Timer(Me.components)
        Me.tmrExtras = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Reloj = New System.Windows.Forms.Timer(Me.components)
        Me.tmrActiva180 = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Promo_1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Promo_Mov = New System.Windows.Forms.Timer(Me.components)
        Me.tmrInfo = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.imgQrSolver = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.cmd_Ayuda = New System.Windows.Forms.Panel()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.cmd_Hora = New System.Windows.Forms.Panel()
        Me.lblUsuario = New System.Windows.Forms.Label()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.cmd_usuario = New System.Windows.Forms.Panel()
        Me.cmdTipoRegistro = New System.Windows.Forms.Panel()
        Me.lblTipoReg = New System.Windows.Forms.Label()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.frMarquesina = New System.Windows.Forms.Panel()
        Me.cmd_Terminal = New System.Windows.Forms.Panel()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblSerieReloj = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblPrograma = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSalirHora = New System.Windows.Forms.Button()
        Me.lbl_Reloj = New System.Windows.Forms.Label()
        Me.fr_Reloj = New System.Windows.Forms.Panel()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.frExtras = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdIncidencias = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.cmdHora = New System.Windows.Forms.Button()
        Me.cmdActivar = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.BotonAyuda = New BotonAyuda.BotonAyuda()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.fr_SeparacionH3 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
        Me.fr_menu = New System.Windows.Forms.Panel()
        Me.cmdConfiguracion = New System.Windows.Forms.Button()
        Me.cmdListados = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.lblTerminal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdFacturaE = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TmrBanner = New System.Windows.Forms.Timer(Me.components)
        Me.frEspera.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frPromocion_1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.frDescuento.SuspendLayout()
        CType(Me.picDescuento30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDescuento50, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgQrSolver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmd_Ayuda.SuspendLayout()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmd_Hora.SuspendLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmd_usuario.SuspendLayout()
        Me.cmdTipoRegistro.SuspendLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frMarquesina.SuspendLayout()
        Me.cmd_Terminal.SuspendLayout()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_Reloj.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frExtras.SuspendLayout()
        Me.fr_menu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(50, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 15)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "ANTES: "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblComprados
        '
        Me.lblComprados.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblComprados.ForeColor = System.Drawing.Color.White
        Me.lblComprados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblComprados.Location = New System.Drawing.Point(3, 146)
        Me.lblComprados.Name = "lblComprados"
        Me.lblComprados.Size = New System.Drawing.Size(267, 26)
        Me.lblComprados.TabIndex = 33
        Me.lblComprados.Text = "COMPRADOS"
        Me.lblComprados.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdComprarPromo
        '
        Me.cmdComprarPromo.BackColor = System.Drawing.Color.LimeGreen
        Me.cmdComprarPromo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprarPromo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprarPromo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprarPromo.Location = New System.Drawing.Point(6, 119)
        Me.cmdComprarPromo.Name = "cmdComprarPromo"
        Me.cmdComprarPromo.Size = New System.Drawing.Size(261, 23)
        Me.cmdComprarPromo.TabIndex = 32
        Me.cmdComprarPromo.Tag = "amarillo"
        Me.cmdComprarPromo.Text = "COMPRAR"
        Me.cmdComprarPromo.UseVisualStyleBackColor = False
        '
        'lblHoras
        '
        Me.lblHoras.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblHoras.ForeColor = System.Drawing.Color.White
        Me.lblHoras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHoras.Location = New System.Drawing.Point(112, 90)
        Me.lblHoras.Name = "lblHoras"
        Me.lblHoras.Size = New System.Drawing.Size(114, 26)
        Me.lblHoras.TabIndex = 10
        Me.lblHoras.Text = "COMPRADOS"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(2, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(268, 15)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Hoy ahorrarás"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(3, 55)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(267, 19)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "SE HAN COMPRADO LAS SIGUIENTES HORAS"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDescuento
        '
        Me.lblDescuento.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold)
        Me.lblDescuento.ForeColor = System.Drawing.Color.White
        Me.lblDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescuento.Location = New System.Drawing.Point(3, 22)
        Me.lblDescuento.Name = "lblDescuento"
        Me.lblDescuento.Size = New System.Drawing.Size(267, 33)
        Me.lblDescuento.TabIndex = 7
        Me.lblDescuento.Text = "20 HORAS"
        Me.lblDescuento.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frEspera
        '
        Me.frEspera.Controls.Add(Me.lblinfo)
        Me.frEspera.Controls.Add(Me.lblFin)
        Me.frEspera.Location = New System.Drawing.Point(21, 450)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(659, 53)
        Me.frEspera.TabIndex = 86
        Me.frEspera.Visible = False
        '
        'lblinfo
        '
        Me.lblinfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblinfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblinfo.Location = New System.Drawing.Point(43, 28)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(613, 20)
        Me.lblinfo.TabIndex = 4
        Me.lblinfo.Text = "Obtiene la versión idónea para el terminal."
        Me.lblinfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFin
        '
        Me.lblFin.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblFin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFin.Location = New System.Drawing.Point(18, 4)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(619, 32)
        Me.lblFin.TabIndex = 3
        Me.lblFin.Text = "Actualización finalizada."
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox5.Location = New System.Drawing.Point(28, 93)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 35
        Me.PictureBox5.TabStop = False
        '
        'frPromocion_1
        '
        Me.frPromocion_1.Controls.Add(Me.PictureBox5)
        Me.frPromocion_1.Controls.Add(Me.Label3)
        Me.frPromocion_1.Controls.Add(Me.lblComprados)
        Me.frPromocion_1.Controls.Add(Me.cmdComprarPromo)
        Me.frPromocion_1.Controls.Add(Me.lblHoras)
        Me.frPromocion_1.Controls.Add(Me.Label11)
        Me.frPromocion_1.Controls.Add(Me.Label13)
        Me.frPromocion_1.Controls.Add(Me.Label14)
        Me.frPromocion_1.Controls.Add(Me.lblDescuento)
        Me.frPromocion_1.Location = New System.Drawing.Point(14, 249)
        Me.frPromocion_1.Name = "frPromocion_1"
        Me.frPromocion_1.Size = New System.Drawing.Size(273, 175)
        Me.frPromocion_1.TabIndex = 71
        Me.frPromocion_1.Visible = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(3, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(267, 16)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "¡ÚLTIMOS DÍAS!"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bt_controlhorario
        '
        Me.bt_controlhorario.BackColor = System.Drawing.Color.White
        Me.bt_controlhorario.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.bt_controlhorario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_controlhorario.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_controlhorario.ForeColor = System.Drawing.Color.Black
        Me.bt_controlhorario.Image = CType(resources.GetObject("bt_controlhorario.Image"), System.Drawing.Image)
        Me.bt_controlhorario.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_controlhorario.Location = New System.Drawing.Point(362, 238)
        Me.bt_controlhorario.Name = "bt_controlhorario"
        Me.bt_controlhorario.Size = New System.Drawing.Size(305, 50)
        Me.bt_controlhorario.TabIndex = 77
        Me.bt_controlhorario.Text = "CONTROL HORARIO"
        Me.bt_controlhorario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_controlhorario.UseVisualStyleBackColor = False
        '
        'cmdActivarLicencia
        '
        Me.cmdActivarLicencia.BackColor = System.Drawing.Color.White
        Me.cmdActivarLicencia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdActivarLicencia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdActivarLicencia.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActivarLicencia.ForeColor = System.Drawing.Color.Black
        Me.cmdActivarLicencia.Image = CType(resources.GetObject("cmdActivarLicencia.Image"), System.Drawing.Image)
        Me.cmdActivarLicencia.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdActivarLicencia.Location = New System.Drawing.Point(29, 449)
        Me.cmdActivarLicencia.Name = "cmdActivarLicencia"
        Me.cmdActivarLicencia.Size = New System.Drawing.Size(639, 52)
        Me.cmdActivarLicencia.TabIndex = 54
        Me.cmdActivarLicencia.Text = "REACTIVAR LICENCIA"
        Me.cmdActivarLicencia.UseVisualStyleBackColor = False
        Me.cmdActivarLicencia.Visible = False
        '
        'cmdStock
        '
        Me.cmdStock.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.cmdStock.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStock.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdStock.ForeColor = System.Drawing.Color.Black
        Me.cmdStock.Image = CType(resources.GetObject("cmdStock.Image"), System.Drawing.Image)
        Me.cmdStock.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdStock.Location = New System.Drawing.Point(29, 238)
        Me.cmdStock.Name = "cmdStock"
        Me.cmdStock.Size = New System.Drawing.Size(305, 50)
        Me.cmdStock.TabIndex = 52
        Me.cmdStock.Text = "STOCK"
        Me.cmdStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdStock.UseVisualStyleBackColor = False
        '
        'cmdVentas
        '
        Me.cmdVentas.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.cmdVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentas.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdVentas.ForeColor = System.Drawing.Color.Black
        Me.cmdVentas.Image = CType(resources.GetObject("cmdVentas.Image"), System.Drawing.Image)
        Me.cmdVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVentas.Location = New System.Drawing.Point(29, 122)
        Me.cmdVentas.Name = "cmdVentas"
        Me.cmdVentas.Size = New System.Drawing.Size(305, 50)
        Me.cmdVentas.TabIndex = 51
        Me.cmdVentas.Text = "VENTAS"
        Me.cmdVentas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVentas.UseVisualStyleBackColor = False
        '
        'cmdCompras
        '
        Me.cmdCompras.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.cmdCompras.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCompras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCompras.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdCompras.ForeColor = System.Drawing.Color.Black
        Me.cmdCompras.Image = CType(resources.GetObject("cmdCompras.Image"), System.Drawing.Image)
        Me.cmdCompras.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCompras.Location = New System.Drawing.Point(29, 180)
        Me.cmdCompras.Name = "cmdCompras"
        Me.cmdCompras.Size = New System.Drawing.Size(305, 50)
        Me.cmdCompras.TabIndex = 46
        Me.cmdCompras.Text = "COMPRAS"
        Me.cmdCompras.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCompras.UseVisualStyleBackColor = False
        '
        'cmdMantenimiento
        '
        Me.cmdMantenimiento.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.cmdMantenimiento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMantenimiento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMantenimiento.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdMantenimiento.ForeColor = System.Drawing.Color.Black
        Me.cmdMantenimiento.Image = CType(resources.GetObject("cmdMantenimiento.Image"), System.Drawing.Image)
        Me.cmdMantenimiento.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMantenimiento.Location = New System.Drawing.Point(29, 64)
        Me.cmdMantenimiento.Name = "cmdMantenimiento"
        Me.cmdMantenimiento.Size = New System.Drawing.Size(305, 50)
        Me.cmdMantenimiento.TabIndex = 2
        Me.cmdMantenimiento.Text = "CLIENTES"
        Me.cmdMantenimiento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMantenimiento.UseVisualStyleBackColor = False
        '
        'lblBanner
        '
        Me.lblBanner.BackColor = System.Drawing.Color.Transparent
        Me.lblBanner.Location = New System.Drawing.Point(3, 3)
        Me.lblBanner.Name = "lblBanner"
        Me.lblBanner.Size = New System.Drawing.Size(299, 10)
        Me.lblBanner.TabIndex = 74
        Me.lblBanner.Tag = "amarillo"
        Me.lblBanner.Text = "50H 15€"
        Me.lblBanner.Visible = False
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprar.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdComprar.Image = CType(resources.GetObject("cmdComprar.Image"), System.Drawing.Image)
        Me.cmdComprar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprar.Location = New System.Drawing.Point(4, 524)
        Me.cmdComprar.Name = "cmdComprar"
        Me.cmdComprar.Size = New System.Drawing.Size(157, 59)
        Me.cmdComprar.TabIndex = 61
        Me.cmdComprar.Text = "COMPRAR"
        Me.cmdComprar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComprar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComprar.UseVisualStyleBackColor = False
        Me.cmdComprar.Visible = False
        '
        'cmdRegistrar
        '
        Me.cmdRegistrar.BackColor = System.Drawing.Color.White
        Me.cmdRegistrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegistrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegistrar.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdRegistrar.Image = CType(resources.GetObject("cmdRegistrar.Image"), System.Drawing.Image)
        Me.cmdRegistrar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegistrar.Location = New System.Drawing.Point(160, 524)
        Me.cmdRegistrar.Name = "cmdRegistrar"
        Me.cmdRegistrar.Size = New System.Drawing.Size(157, 59)
        Me.cmdRegistrar.TabIndex = 60
        Me.cmdRegistrar.Text = "REGISTRAR"
        Me.cmdRegistrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRegistrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRegistrar.UseVisualStyleBackColor = False
        Me.cmdRegistrar.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(406, 524)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(579, 59)
        Me.cmd_Salir.TabIndex = 57
        Me.cmd_Salir.Text = "SALIR"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblBanner)
        Me.Panel2.Controls.Add(Me.frPromocion_1)
        Me.Panel2.Controls.Add(Me.frDescuento)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Location = New System.Drawing.Point(2, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(305, 511)
        Me.Panel2.TabIndex = 53
        '
        'frDescuento
        '
        Me.frDescuento.Controls.Add(Me.lblDesc)
        Me.frDescuento.Controls.Add(Me.Label8)
        Me.frDescuento.Controls.Add(Me.picDescuento30)
        Me.frDescuento.Controls.Add(Me.picDescuento50)
        Me.frDescuento.Controls.Add(Me.Label7)
        Me.frDescuento.Location = New System.Drawing.Point(14, 368)
        Me.frDescuento.Name = "frDescuento"
        Me.frDescuento.Size = New System.Drawing.Size(276, 45)
        Me.frDescuento.TabIndex = 70
        Me.frDescuento.Tag = "dispsiempre"
        Me.frDescuento.Visible = False
        '
        'lblDesc
        '
        Me.lblDesc.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.ForeColor = System.Drawing.Color.Red
        Me.lblDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDesc.Location = New System.Drawing.Point(79, 6)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(87, 29)
        Me.lblDesc.TabIndex = 13
        Me.lblDesc.Tag = "dispsiempre"
        Me.lblDesc.Text = "3 HORAS"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(166, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(132, 21)
        Me.Label8.TabIndex = 12
        Me.Label8.Tag = "dispsiempre"
        Me.Label8.Text = "GRATIS 1 ó 2 HORAS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picDescuento30
        '
        Me.picDescuento30.Image = CType(resources.GetObject("picDescuento30.Image"), System.Drawing.Image)
        Me.picDescuento30.Location = New System.Drawing.Point(238, 12)
        Me.picDescuento30.Name = "picDescuento30"
        Me.picDescuento30.Size = New System.Drawing.Size(60, 30)
        Me.picDescuento30.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDescuento30.TabIndex = 11
        Me.picDescuento30.TabStop = False
        Me.picDescuento30.Tag = "dispsiempre"
        Me.picDescuento30.Visible = False
        '
        'picDescuento50
        '
        Me.picDescuento50.Image = CType(resources.GetObject("picDescuento50.Image"), System.Drawing.Image)
        Me.picDescuento50.Location = New System.Drawing.Point(228, 15)
        Me.picDescuento50.Name = "picDescuento50"
        Me.picDescuento50.Size = New System.Drawing.Size(60, 30)
        Me.picDescuento50.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDescuento50.TabIndex = 7
        Me.picDescuento50.TabStop = False
        Me.picDescuento50.Tag = "dispsiempre"
        Me.picDescuento50.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(-3, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 21)
        Me.Label7.TabIndex = 9
        Me.Label7.Tag = "dispsiempre"
        Me.Label7.Text = "ENTRE 1 Y 10€"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Controls.Add(Me.PictureBox4)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.picFacebook)
        Me.Panel3.Location = New System.Drawing.Point(14, 203)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(276, 40)
        Me.Panel3.TabIndex = 69
        Me.Panel3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(193, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(41, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(139, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(41, 35)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(85, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(41, 35)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'picFacebook
        '
        Me.picFacebook.Image = CType(resources.GetObject("picFacebook.Image"), System.Drawing.Image)
        Me.picFacebook.Location = New System.Drawing.Point(29, 3)
        Me.picFacebook.Name = "picFacebook"
        Me.picFacebook.Size = New System.Drawing.Size(41, 36)
        Me.picFacebook.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFacebook.TabIndex = 0
        Me.picFacebook.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.picLogo)
        Me.Panel4.Controls.Add(Me.lbl_Telefonos)
        Me.Panel4.Location = New System.Drawing.Point(11, 16)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(280, 182)
        Me.Panel4.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(28, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(216, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "@TiendaEjemplo"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(48, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(178, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "www.empresa.example"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(64, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(138, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "SOLVER 2020"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLogo.Location = New System.Drawing.Point(94, 18)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(84, 82)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 4
        Me.picLogo.TabStop = False
        '
        'lbl_Telefonos
        '
        Me.lbl_Telefonos.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lbl_Telefonos.ForeColor = System.Drawing.Color.Black
        Me.lbl_Telefonos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Telefonos.Location = New System.Drawing.Point(28, 155)
        Me.lbl_Telefonos.Name = "lbl_Telefonos"
        Me.lbl_Telefonos.Size = New System.Drawing.Size(216, 16)
        Me.lbl_Telefonos.TabIndex = 3
        Me.lbl_Telefonos.Text = "telf.: 900 000 000"
        Me.lbl_Telefonos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIDAzure
        '
        Me.lblIDAzure.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDAzure.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblIDAzure.Location = New System.Drawing.Point(518, -1)
        Me.lblIDAzure.Name = "lblIDAzure"
        Me.lblIDAzure.Size = New System.Drawing.Size(178, 14)
        Me.lblIDAzure.TabIndex = 71
        Me.lblIDAzure.Text = "ID DE AZURE"
        Me.lblIDAzure.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.ct_SolverFacturas)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.GroupBox1.Location = New System.Drawing.Point(428, 631)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(187, 48)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Facturas"
        Me.GroupBox1.Visible = False
        '
        'ct_SolverFacturas
        '
        Me.ct_SolverFacturas.Location = New System.Drawing.Point(6, 19)
        Me.ct_SolverFacturas.Name = "ct_SolverFacturas"
        Me.ct_SolverFacturas.ReadOnly = True
        Me.ct_SolverFacturas.Size = New System.Drawing.Size(164, 23)
        Me.ct_SolverFacturas.TabIndex = 0
        Me.ct_SolverFacturas.Text = "B00000000"
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(989, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(25, 22)
        Me.Bandera.TabIndex = 29
        Me.Bandera.TabStop = False
        '
        'cmdNivelesAcceso
        '
        Me.cmdNivelesAcceso.BackColor = System.Drawing.Color.White
        Me.cmdNivelesAcceso.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNivelesAcceso.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNivelesAcceso.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNivelesAcceso.ForeColor = System.Drawing.Color.Black
        Me.cmdNivelesAcceso.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNivelesAcceso.Location = New System.Drawing.Point(943, 29)
        Me.cmdNivelesAcceso.Name = "cmdNivelesAcceso"
        Me.cmdNivelesAcceso.Size = New System.Drawing.Size(71, 23)
        Me.cmdNivelesAcceso.TabIndex = 28
        Me.cmdNivelesAcceso.Text = "Estándar"
        Me.cmdNivelesAcceso.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdNivelesAcceso.UseVisualStyleBackColor = False
        Me.cmdNivelesAcceso.Visible = False
        '
        'lblNomUsuario
        '
        Me.lblNomUsuario.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomUsuario.ForeColor = System.Drawing.Color.Black
        Me.lblNomUsuario.Location = New System.Drawing.Point(724, 35)
        Me.lblNomUsuario.Name = "lblNomUsuario"
        Me.lblNomUsuario.Size = New System.Drawing.Size(217, 14)
        Me.lblNomUsuario.TabIndex = 27
        Me.lblNomUsuario.Text = "Nombre Usuario"
        Me.lblNomUsuario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfoLicencia
        '
        Me.lblInfoLicencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoLicencia.ForeColor = System.Drawing.Color.Black
        Me.lblInfoLicencia.Location = New System.Drawing.Point(797, 52)
        Me.lblInfoLicencia.Name = "lblInfoLicencia"
        Me.lblInfoLicencia.Size = New System.Drawing.Size(217, 14)
        Me.lblInfoLicencia.TabIndex = 26
        Me.lblInfoLicencia.Text = "Válida hasta:"
        Me.lblInfoLicencia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.Location = New System.Drawing.Point(27, 3)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(204, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "SOLVER 2017"
        '
        'tmrMovInfo
        '
        Me.tmrMovInfo.Interval = 40
        '
        'tmrExtras
        '
        Me.tmrExtras.Interval = 10
        '
        'tmr_Reloj
        '
        Me.tmr_Reloj.Enabled = True
        '
        'tmrActiva180
        '
        Me.tmrActiva180.Interval = 700
        '
        'tmr_Promo_1
        '
        Me.tmr_Promo_1.Interval = 1000
        '
        'tmr_Promo_Mov
        '
        Me.tmr_Promo_Mov.Interval = 50
        '
        'tmrInfo
        '
        Me.tmrInfo.Interval = 3000
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 10000
        '
        'imgQrSolver
        '
        Me.imgQrSolver.BackColor = System.Drawing.Color.White
        Me.imgQrSolver.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.imgQrSolver.Location = New System.Drawing.Point(346, 524)
        Me.imgQrSolver.Name = "imgQrSolver"
        Me.imgQrSolver.Size = New System.Drawing.Size(59, 59)
        Me.imgQrSolver.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgQrSolver.TabIndex = 381
        Me.imgQrSolver.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(31, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 22)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "LISTO PARA EMPEZAR"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label18.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(48, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 16)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "AYUDA"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox18.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(38, 36)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox18.TabIndex = 0
        Me.PictureBox18.TabStop = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.Controls.Add(Me.Label18)
        Me.cmd_Ayuda.Controls.Add(Me.PictureBox18)
        Me.cmd_Ayuda.Location = New System.Drawing.Point(0, 56)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(147, 42)
        Me.cmd_Ayuda.TabIndex = 10
        Me.cmd_Ayuda.Visible = False
        '
        'lblHora
        '
        Me.lblHora.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblHora.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHora.Location = New System.Drawing.Point(45, 13)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(99, 16)
        Me.lblHora.TabIndex = 6
        Me.lblHora.Text = "lblHora"
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox19.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(38, 36)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox19.TabIndex = 0
        Me.PictureBox19.TabStop = False
        '
        'cmd_Hora
        '
        Me.cmd_Hora.Controls.Add(Me.lblHora)
        Me.cmd_Hora.Controls.Add(Me.PictureBox19)
        Me.cmd_Hora.Location = New System.Drawing.Point(307, 9)
        Me.cmd_Hora.Name = "cmd_Hora"
        Me.cmd_Hora.Size = New System.Drawing.Size(147, 42)
        Me.cmd_Hora.TabIndex = 11
        '
        'lblUsuario
        '
        Me.lblUsuario.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblUsuario.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblUsuario.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUsuario.Location = New System.Drawing.Point(45, 13)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(99, 16)
        Me.lblUsuario.TabIndex = 6
        Me.lblUsuario.Text = "Usuario123"
        Me.lblUsuario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox20
        '
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox20.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(38, 36)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox20.TabIndex = 0
        Me.PictureBox20.TabStop = False
        '
        'cmd_usuario
        '
        Me.cmd_usuario.Controls.Add(Me.lblUsuario)
        Me.cmd_usuario.Controls.Add(Me.PictureBox20)
        Me.cmd_usuario.Location = New System.Drawing.Point(153, 55)
        Me.cmd_usuario.Name = "cmd_usuario"
        Me.cmd_usuario.Size = New System.Drawing.Size(147, 42)
        Me.cmd_usuario.TabIndex = 12
        '
        'cmdTipoRegistro
        '
        Me.cmdTipoRegistro.Controls.Add(Me.lblTipoReg)
        Me.cmdTipoRegistro.Controls.Add(Me.PictureBox17)
        Me.cmdTipoRegistro.Location = New System.Drawing.Point(0, 0)
        Me.cmdTipoRegistro.Name = "cmdTipoRegistro"
        Me.cmdTipoRegistro.Size = New System.Drawing.Size(147, 42)
        Me.cmdTipoRegistro.TabIndex = 9
        '
        'lblTipoReg
        '
        Me.lblTipoReg.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblTipoReg.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTipoReg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipoReg.Location = New System.Drawing.Point(45, 2)
        Me.lblTipoReg.Name = "lblTipoReg"
        Me.lblTipoReg.Size = New System.Drawing.Size(99, 35)
        Me.lblTipoReg.TabIndex = 6
        Me.lblTipoReg.Text = "Habitual"
        Me.lblTipoReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox17.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(38, 36)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox17.TabIndex = 0
        Me.PictureBox17.TabStop = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label21.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(45, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(99, 32)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "TERMINAL"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frMarquesina
        '
        Me.frMarquesina.Controls.Add(Me.cmd_Terminal)
        Me.frMarquesina.Controls.Add(Me.cmd_usuario)
        Me.frMarquesina.Controls.Add(Me.cmd_Hora)
        Me.frMarquesina.Controls.Add(Me.cmd_Ayuda)
        Me.frMarquesina.Controls.Add(Me.cmdTipoRegistro)
        Me.frMarquesina.Location = New System.Drawing.Point(101, 668)
        Me.frMarquesina.Name = "frMarquesina"
        Me.frMarquesina.Size = New System.Drawing.Size(653, 107)
        Me.frMarquesina.TabIndex = 60
        Me.frMarquesina.Visible = False
        '
        'cmd_Terminal
        '
        Me.cmd_Terminal.Controls.Add(Me.Label21)
        Me.cmd_Terminal.Controls.Add(Me.PictureBox21)
        Me.cmd_Terminal.Location = New System.Drawing.Point(153, 9)
        Me.cmd_Terminal.Name = "cmd_Terminal"
        Me.cmd_Terminal.Size = New System.Drawing.Size(147, 42)
        Me.cmd_Terminal.TabIndex = 13
        '
        'PictureBox21
        '
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox21.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(38, 36)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox21.TabIndex = 0
        Me.PictureBox21.TabStop = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(4, 591)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(313, 26)
        Me.Button2.TabIndex = 68
        Me.Button2.Text = "RENOVAR LICENCIA"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'lblSerieReloj
        '
        Me.lblSerieReloj.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Bold)
        Me.lblSerieReloj.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSerieReloj.Location = New System.Drawing.Point(29, 438)
        Me.lblSerieReloj.Name = "lblSerieReloj"
        Me.lblSerieReloj.Size = New System.Drawing.Size(656, 75)
        Me.lblSerieReloj.TabIndex = 5
        Me.lblSerieReloj.Text = "ID DE AZURE"
        Me.lblSerieReloj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVersion.Location = New System.Drawing.Point(29, 367)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(656, 75)
        Me.lblVersion.TabIndex = 4
        Me.lblVersion.Text = "X.X.X.X"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPrograma
        '
        Me.lblPrograma.Font = New System.Drawing.Font("Segoe UI", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrograma.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrograma.Location = New System.Drawing.Point(29, 293)
        Me.lblPrograma.Name = "lblPrograma"
        Me.lblPrograma.Size = New System.Drawing.Size(656, 75)
        Me.lblPrograma.TabIndex = 3
        Me.lblPrograma.Text = "Solver 2017"
        Me.lblPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 30.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(23, 196)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(656, 116)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Bienvenido"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'cmdSalirHora
        '
        Me.cmdSalirHora.BackColor = System.Drawing.Color.White
        Me.cmdSalirHora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalirHora.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdSalirHora.Image = CType(resources.GetObject("cmdSalirHora.Image"), System.Drawing.Image)
        Me.cmdSalirHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalirHora.Location = New System.Drawing.Point(14, 519)
        Me.cmdSalirHora.Name = "cmdSalirHora"
        Me.cmdSalirHora.Size = New System.Drawing.Size(675, 50)
        Me.cmdSalirHora.TabIndex = 1
        Me.cmdSalirHora.Text = "SALIR"
        Me.cmdSalirHora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalirHora.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalirHora.UseVisualStyleBackColor = False
        '
        'lbl_Reloj
        '
        Me.lbl_Reloj.Font = New System.Drawing.Font("Segoe UI", 84.75!, System.Drawing.FontStyle.Bold)
        Me.lbl_Reloj.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Reloj.Location = New System.Drawing.Point(23, 35)
        Me.lbl_Reloj.Name = "lbl_Reloj"
        Me.lbl_Reloj.Size = New System.Drawing.Size(656, 116)
        Me.lbl_Reloj.TabIndex = 0
        Me.lbl_Reloj.Text = "00:00:00"
        Me.lbl_Reloj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fr_Reloj
        '
        Me.fr_Reloj.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Reloj.Controls.Add(Me.lblSerieReloj)
        Me.fr_Reloj.Controls.Add(Me.lblVersion)
        Me.fr_Reloj.Controls.Add(Me.lblPrograma)
        Me.fr_Reloj.Controls.Add(Me.Label1)
        Me.fr_Reloj.Controls.Add(Me.cmdSalirHora)
        Me.fr_Reloj.Controls.Add(Me.lbl_Reloj)
        Me.fr_Reloj.Location = New System.Drawing.Point(970, 0)
        Me.fr_Reloj.Name = "fr_Reloj"
        Me.fr_Reloj.Size = New System.Drawing.Size(702, 591)
        Me.fr_Reloj.TabIndex = 67
        Me.fr_Reloj.Visible = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.Lavender
        Me.frHijo.Controls.Add(Me.fr_Reloj)
        Me.frHijo.Controls.Add(Me.Button2)
        Me.frHijo.Controls.Add(Me.frMarquesina)
        Me.frHijo.Controls.Add(Me.frExtras)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH3)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH2)
        Me.frHijo.Controls.Add(Me.fr_SeparacionV)
        Me.frHijo.Controls.Add(Me.fr_menu)
        Me.frHijo.Controls.Add(Me.GroupBox1)
        Me.frHijo.Controls.Add(Me.cmdComprar)
        Me.frHijo.Controls.Add(Me.cmdRegistrar)
        Me.frHijo.Controls.Add(Me.cmd_Salir)
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Controls.Add(Me.imgQrSolver)
        Me.frHijo.Location = New System.Drawing.Point(-1, 67)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1020, 674)
        Me.frHijo.TabIndex = 3
        '
        'frExtras
        '
        Me.frExtras.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.frExtras.Controls.Add(Me.Button1)
        Me.frExtras.Controls.Add(Me.cmdIncidencias)
        Me.frExtras.Controls.Add(Me.Button8)
        Me.frExtras.Controls.Add(Me.cmdHora)
        Me.frExtras.Controls.Add(Me.cmdActivar)
        Me.frExtras.Controls.Add(Me.Button5)
        Me.frExtras.Controls.Add(Me.Button4)
        Me.frExtras.Controls.Add(Me.BotonAyuda)
        Me.frExtras.Controls.Add(Me.Button3)
        Me.frExtras.Location = New System.Drawing.Point(2, 626)
        Me.frExtras.Name = "frExtras"
        Me.frExtras.Size = New System.Drawing.Size(1013, 48)
        Me.frExtras.TabIndex = 61
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(120, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 45)
        Me.Button1.TabIndex = 76
        Me.Button1.Text = "COMISIONES"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdIncidencias
        '
        Me.cmdIncidencias.BackColor = System.Drawing.Color.White
        Me.cmdIncidencias.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdIncidencias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIncidencias.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdIncidencias.Image = CType(resources.GetObject("cmdIncidencias.Image"), System.Drawing.Image)
        Me.cmdIncidencias.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdIncidencias.Location = New System.Drawing.Point(885, 2)
        Me.cmdIncidencias.Name = "cmdIncidencias"
        Me.cmdIncidencias.Size = New System.Drawing.Size(125, 45)
        Me.cmdIncidencias.TabIndex = 73
        Me.cmdIncidencias.Text = "INCIDENCIAS"
        Me.cmdIncidencias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdIncidencias.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdIncidencias.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button8.Location = New System.Drawing.Point(631, 2)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(139, 45)
        Me.Button8.TabIndex = 74
        Me.Button8.Text = "FICHAJE"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button8.UseVisualStyleBackColor = False
        '
        'cmdHora
        '
        Me.cmdHora.BackColor = System.Drawing.Color.White
        Me.cmdHora.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHora.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdHora.Image = CType(resources.GetObject("cmdHora.Image"), System.Drawing.Image)
        Me.cmdHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHora.Location = New System.Drawing.Point(769, 2)
        Me.cmdHora.Name = "cmdHora"
        Me.cmdHora.Size = New System.Drawing.Size(117, 45)
        Me.cmdHora.TabIndex = 72
        Me.cmdHora.Text = "RELOJ"
        Me.cmdHora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHora.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHora.UseVisualStyleBackColor = False
        '
        'cmdActivar
        '
        Me.cmdActivar.BackColor = System.Drawing.Color.White
        Me.cmdActivar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdActivar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdActivar.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdActivar.Image = CType(resources.GetObject("cmdActivar.Image"), System.Drawing.Image)
        Me.cmdActivar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdActivar.Location = New System.Drawing.Point(368, 2)
        Me.cmdActivar.Name = "cmdActivar"
        Me.cmdActivar.Size = New System.Drawing.Size(125, 45)
        Me.cmdActivar.TabIndex = 75
        Me.cmdActivar.Text = "PRÓXIMOS"
        Me.cmdActivar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdActivar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdActivar.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(493, 2)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(139, 45)
        Me.Button5.TabIndex = 71
        Me.Button5.Text = "TRABAJADOS"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button4.Location = New System.Drawing.Point(252, 2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(117, 45)
        Me.Button4.TabIndex = 70
        Me.Button4.Text = "COMPRAR"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'BotonAyuda
        '
        Me.BotonAyuda.Location = New System.Drawing.Point(0, 2)
        Me.BotonAyuda.Name = "BotonAyuda"
        Me.BotonAyuda.Size = New System.Drawing.Size(96, 45)
        Me.BotonAyuda.TabIndex = 384
        Me.BotonAyuda.Visible = False
        Me.BotonAyuda.WebAyuda = ""
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(3, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(95, 45)
        Me.Button3.TabIndex = 69
        Me.Button3.Text = "AYUDA"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'fr_SeparacionH3
        '
        Me.fr_SeparacionH3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH3.Location = New System.Drawing.Point(2, 513)
        Me.fr_SeparacionH3.Name = "fr_SeparacionH3"
        Me.fr_SeparacionH3.Size = New System.Drawing.Size(306, 1)
        Me.fr_SeparacionH3.TabIndex = 66
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(307, 1)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(711, 1)
        Me.fr_SeparacionH2.TabIndex = 65
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionV.Location = New System.Drawing.Point(307, 1)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(1, 512)
        Me.fr_SeparacionV.TabIndex = 64
        '
        'fr_menu
        '
        Me.fr_menu.Controls.Add(Me.frEspera)
        Me.fr_menu.Controls.Add(Me.bt_controlhorario)
        Me.fr_menu.Controls.Add(Me.lblIDAzure)
        Me.fr_menu.Controls.Add(Me.cmdActivarLicencia)
        Me.fr_menu.Controls.Add(Me.cmdStock)
        Me.fr_menu.Controls.Add(Me.cmdVentas)
        Me.fr_menu.Controls.Add(Me.cmdCompras)
        Me.fr_menu.Controls.Add(Me.cmdMantenimiento)
        Me.fr_menu.Controls.Add(Me.cmdConfiguracion)
        Me.fr_menu.Controls.Add(Me.cmdListados)
        Me.fr_menu.Controls.Add(Me.Button13)
        Me.fr_menu.Controls.Add(Me.lblTerminal)
        Me.fr_menu.Controls.Add(Me.Label2)
        Me.fr_menu.Controls.Add(Me.cmdFacturaE)
        Me.fr_menu.Location = New System.Drawing.Point(317, 11)
        Me.fr_menu.Name = "fr_menu"
        Me.fr_menu.Size = New System.Drawing.Size(700, 512)
        Me.fr_menu.TabIndex = 63
        '
        'cmdConfiguracion
        '
        Me.cmdConfiguracion.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.cmdConfiguracion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdConfiguracion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConfiguracion.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdConfiguracion.ForeColor = System.Drawing.Color.Black
        Me.cmdConfiguracion.Image = CType(resources.GetObject("cmdConfiguracion.Image"), System.Drawing.Image)
        Me.cmdConfiguracion.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConfiguracion.Location = New System.Drawing.Point(362, 64)
        Me.cmdConfiguracion.Name = "cmdConfiguracion"
        Me.cmdConfiguracion.Size = New System.Drawing.Size(305, 50)
        Me.cmdConfiguracion.TabIndex = 6
        Me.cmdConfiguracion.Text = "CONFIGURACION"
        Me.cmdConfiguracion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConfiguracion.UseVisualStyleBackColor = False
        '
        'cmdListados
        '
        Me.cmdListados.BackColor = System.Drawing.Color.White
        Me.cmdListados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdListados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdListados.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdListados.ForeColor = System.Drawing.Color.Black
        Me.cmdListados.Image = CType(resources.GetObject("cmdListados.Image"), System.Drawing.Image)
        Me.cmdListados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdListados.Location = New System.Drawing.Point(362, 122)
        Me.cmdListados.Name = "cmdListados"
        Me.cmdListados.Size = New System.Drawing.Size(305, 50)
        Me.cmdListados.TabIndex = 7
        Me.cmdListados.Text = "LISTADOS Y ESTADISTICAS"
        Me.cmdListados.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdListados.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.Location = New System.Drawing.Point(362, 180)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(305, 50)
        Me.Button13.TabIndex = 41
        Me.Button13.Text = "AGENDA"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.UseVisualStyleBackColor = False
        '
        'lblTerminal
        '
        Me.lblTerminal.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblTerminal.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTerminal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTerminal.Location = New System.Drawing.Point(507, 13)
        Me.lblTerminal.Name = "lblTerminal"
        Me.lblTerminal.Size = New System.Drawing.Size(189, 16)
        Me.lblTerminal.TabIndex = 45
        Me.lblTerminal.Text = "TERMINAL ACTUAL"
        Me.lblTerminal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTerminal.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(48, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(599, 31)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "MENU"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdFacturaE
        '
        Me.cmdFacturaE.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.cmdFacturaE.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturaE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturaE.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmdFacturaE.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturaE.Image = CType(resources.GetObject("cmdFacturaE.Image"), System.Drawing.Image)
        Me.cmdFacturaE.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFacturaE.Location = New System.Drawing.Point(361, 449)
        Me.cmdFacturaE.Name = "cmdFacturaE"
        Me.cmdFacturaE.Size = New System.Drawing.Size(305, 45)
        Me.cmdFacturaE.TabIndex = 72
        Me.cmdFacturaE.Text = "FACTURA ELECTRONICA"
        Me.cmdFacturaE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturaE.UseVisualStyleBackColor = False
        Me.cmdFacturaE.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Panel1.Controls.Add(Me.frHijo)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.cmdNivelesAcceso)
        Me.Panel1.Controls.Add(Me.lblNomUsuario)
        Me.Panel1.Controls.Add(Me.lblInfoLicencia)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1016, 741)
        Me.Panel1.TabIndex = 2
        '
        'TmrBanner
        '
        Me.TmrBanner.Interval = 120
        '
        'frmPrincipalTalmeLin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmPrincipalTalmeLin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SOLVER"
        Me.frEspera.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frPromocion_1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.frDescuento.ResumeLayout(False)
        CType(Me.picDescuento30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDescuento50, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgQrSolver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmd_Ayuda.ResumeLayout(False)
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmd_Hora.ResumeLayout(False)
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmd_usuario.ResumeLayout(False)
        Me.cmdTipoRegistro.ResumeLayout(False)
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frMarquesina.ResumeLayout(False)
        Me.cmd_Terminal.ResumeLayout(False)
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_Reloj.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.frExtras.ResumeLayout(False)
        Me.fr_menu.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
