Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.cmdReimpresion = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdventaseliminadas = New System.Windows.Forms.Button()
        Me.cmdControlHorario = New System.Windows.Forms.Button()
        Me.cmdCronologia = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.bt_sto = New System.Windows.Forms.Button()
        Me.PanelGrati = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.cmd_historicopresupuestos = New System.Windows.Forms.Button()
        Me.cmdReimpresionPresupuestos = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdPresupuestosDetallados = New System.Windows.Forms.Button()
        Me.cmdPresupuestos = New System.Windows.Forms.Button()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.cmd_historicoalbaranes = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdReimpresionAlbaran = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.cmdAlbaranesXFormasPago = New System.Windows.Forms.Button()
        Me.cmdEstadoAlbaranes = New System.Windows.Forms.Button()
        Me.cmdAlbaranesDetallados = New System.Windows.Forms.Button()
        Me.frGarravio = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdCajaDiariaGeneral = New System.Windows.Forms.Button()
        Me.cmdHistVentasXEmpleado = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frReimprimir = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblCerrar = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.cmdVentasXZonas = New System.Windows.Forms.Button()
        Me.cmdVentasXSecciones = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.cmdProductosNoVendidos = New System.Windows.Forms.Button()
        Me.cmdClientesXImporte = New System.Windows.Forms.Button()
        Me.cmdValesDescuento = New System.Windows.Forms.Button()
        Me.cmdHistVentasXCliente = New System.Windows.Forms.Button()
        Me.cmdTarjetasRegalo = New System.Windows.Forms.Button()
        Me.cmdHistCliente_Productos = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cmdRecargoEquiv = New System.Windows.Forms.Button()
        Me.cmdResumenAlbaranes = New System.Windows.Forms.Button()
        Me.cmdBeneficiosXServicios = New System.Windows.Forms.Button()
        Me.cmdResumenFacturasDiarias = New System.Windows.Forms.Button()
        Me.cmdResumenIRPF = New System.Windows.Forms.Button()
        Me.cmdResumenFacturasResumido = New System.Windows.Forms.Button()
        Me.cmdResumenAlbaranesResumido = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdResumenImpuestos = New System.Windows.Forms.Button()
        Me.cmdBeneficiosXProductos = New System.Windows.Forms.Button()
        Me.cmdBeneficios = New System.Windows.Forms.Button()
        Me.cmdGastos = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdTopVentasClientes = New System.Windows.Forms.Button()
        Me.cmdTopVentasProductos = New System.Windows.Forms.Button()
        Me.cmdTopVentasServicios = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.cmdFacturasXSubSecciones = New System.Windows.Forms.Button()
        Me.cmdReimpresionBoletas = New System.Windows.Forms.Button()
        Me.cmd_historicofacturas = New System.Windows.Forms.Button()
        Me.cmdCajaGeneralXEmpleados = New System.Windows.Forms.Button()
        Me.cmdReimpresionAbonos = New System.Windows.Forms.Button()
        Me.cmdAbonos = New System.Windows.Forms.Button()
        Me.cmdReimpresionFacturas = New System.Windows.Forms.Button()
        Me.cmdEstadoFacturas = New System.Windows.Forms.Button()
        Me.cmdFacturasXSecciones = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdFacturasDetallados = New System.Windows.Forms.Button()
        Me.cmdFacturasXFormasPago = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdProveedores = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.cmdTarifas = New System.Windows.Forms.Button()
        Me.cmdClientes = New System.Windows.Forms.Button()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.frNoHayDatos = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmrNoHayDatos = New System.Windows.Forms.Timer(Me.components)
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.cmdUnProducto = New System.Windows.Forms.Button()
        Me.cmdUnServicio = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelGrati.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.frGarravio.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frReimprimir.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frNoHayDatos.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 77)
        Me.Panel1.TabIndex = 0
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
        Me.Label1.Font = New System.Drawing.Font("Open Sans", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(449, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Listados"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(41, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(283, 25)
        Me.Button1.TabIndex = 67
        Me.Button1.Text = "Ventas Agrupadas por Articulos"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button15.Location = New System.Drawing.Point(715, 5)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(283, 62)
        Me.Button15.TabIndex = 43
        Me.Button15.Text = "Cerrar"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'cmdReimpresion
        '
        Me.cmdReimpresion.BackColor = System.Drawing.Color.White
        Me.cmdReimpresion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresion.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresion.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresion.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdReimpresion.Location = New System.Drawing.Point(15, 53)
        Me.cmdReimpresion.Name = "cmdReimpresion"
        Me.cmdReimpresion.Size = New System.Drawing.Size(283, 25)
        Me.cmdReimpresion.TabIndex = 48
        Me.cmdReimpresion.Text = "Reimpresión de Facturas Simplificadas"
        Me.cmdReimpresion.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.bt_sto)
        Me.Panel3.Controls.Add(Me.PanelGrati)
        Me.Panel3.Controls.Add(Me.Panel12)
        Me.Panel3.Controls.Add(Me.Panel11)
        Me.Panel3.Controls.Add(Me.frGarravio)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.frReimprimir)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(0, 77)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1053, 598)
        Me.Panel3.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdventaseliminadas)
        Me.Panel2.Controls.Add(Me.cmdControlHorario)
        Me.Panel2.Controls.Add(Me.cmdCronologia)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Location = New System.Drawing.Point(330, 462)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(364, 135)
        Me.Panel2.TabIndex = 80
        '
        'cmdventaseliminadas
        '
        Me.cmdventaseliminadas.BackColor = System.Drawing.Color.White
        Me.cmdventaseliminadas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdventaseliminadas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdventaseliminadas.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdventaseliminadas.ForeColor = System.Drawing.Color.Black
        Me.cmdventaseliminadas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdventaseliminadas.Location = New System.Drawing.Point(41, 82)
        Me.cmdventaseliminadas.Name = "cmdventaseliminadas"
        Me.cmdventaseliminadas.Size = New System.Drawing.Size(283, 25)
        Me.cmdventaseliminadas.TabIndex = 75
        Me.cmdventaseliminadas.Text = "Listado de ventas eliminadas"
        Me.cmdventaseliminadas.UseVisualStyleBackColor = False
        '
        'cmdControlHorario
        '
        Me.cmdControlHorario.BackColor = System.Drawing.Color.White
        Me.cmdControlHorario.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdControlHorario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdControlHorario.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdControlHorario.ForeColor = System.Drawing.Color.Black
        Me.cmdControlHorario.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdControlHorario.Location = New System.Drawing.Point(41, 58)
        Me.cmdControlHorario.Name = "cmdControlHorario"
        Me.cmdControlHorario.Size = New System.Drawing.Size(283, 25)
        Me.cmdControlHorario.TabIndex = 76
        Me.cmdControlHorario.Text = "Horarios Empleados"
        Me.cmdControlHorario.UseVisualStyleBackColor = False
        '
        'cmdCronologia
        '
        Me.cmdCronologia.BackColor = System.Drawing.Color.White
        Me.cmdCronologia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCronologia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCronologia.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCronologia.ForeColor = System.Drawing.Color.Black
        Me.cmdCronologia.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCronologia.Location = New System.Drawing.Point(41, 34)
        Me.cmdCronologia.Name = "cmdCronologia"
        Me.cmdCronologia.Size = New System.Drawing.Size(283, 25)
        Me.cmdCronologia.TabIndex = 77
        Me.cmdCronologia.Text = "Cronología de Ventas"
        Me.cmdCronologia.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(37, 3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(283, 18)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "Control Ventas"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bt_sto
        '
        Me.bt_sto.Location = New System.Drawing.Point(331, 1)
        Me.bt_sto.Name = "bt_sto"
        Me.bt_sto.Size = New System.Drawing.Size(81, 18)
        Me.bt_sto.TabIndex = 78
        Me.bt_sto.Text = "STOCK"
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
        Me.Label20.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(123, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 16)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "www.garravio.example"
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
        Me.Label21.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(86, 172)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(189, 16)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "C/Calle Ejemplo 1"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(104, 186)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(152, 16)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Telf: 900000000"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(28, 120)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(301, 52)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "GarraVio S.L."
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.cmd_historicopresupuestos)
        Me.Panel12.Controls.Add(Me.cmdReimpresionPresupuestos)
        Me.Panel12.Controls.Add(Me.Label19)
        Me.Panel12.Controls.Add(Me.cmdPresupuestosDetallados)
        Me.Panel12.Controls.Add(Me.cmdPresupuestos)
        Me.Panel12.Location = New System.Drawing.Point(0, 479)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(329, 118)
        Me.Panel12.TabIndex = 76
        '
        'cmd_historicopresupuestos
        '
        Me.cmd_historicopresupuestos.BackColor = System.Drawing.Color.White
        Me.cmd_historicopresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_historicopresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_historicopresupuestos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_historicopresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmd_historicopresupuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_historicopresupuestos.Location = New System.Drawing.Point(24, 65)
        Me.cmd_historicopresupuestos.Name = "cmd_historicopresupuestos"
        Me.cmd_historicopresupuestos.Size = New System.Drawing.Size(283, 25)
        Me.cmd_historicopresupuestos.TabIndex = 75
        Me.cmd_historicopresupuestos.Text = "Histórico Presupuestos"
        Me.cmd_historicopresupuestos.UseVisualStyleBackColor = False
        '
        'cmdReimpresionPresupuestos
        '
        Me.cmdReimpresionPresupuestos.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionPresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionPresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionPresupuestos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionPresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionPresupuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdReimpresionPresupuestos.Location = New System.Drawing.Point(24, 87)
        Me.cmdReimpresionPresupuestos.Name = "cmdReimpresionPresupuestos"
        Me.cmdReimpresionPresupuestos.Size = New System.Drawing.Size(283, 25)
        Me.cmdReimpresionPresupuestos.TabIndex = 50
        Me.cmdReimpresionPresupuestos.Text = "Reimpresión de Presupuestos"
        Me.cmdReimpresionPresupuestos.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(20, 2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(283, 18)
        Me.Label19.TabIndex = 74
        Me.Label19.Text = "Presupuestos"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdPresupuestosDetallados
        '
        Me.cmdPresupuestosDetallados.BackColor = System.Drawing.Color.White
        Me.cmdPresupuestosDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPresupuestosDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPresupuestosDetallados.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPresupuestosDetallados.ForeColor = System.Drawing.Color.Black
        Me.cmdPresupuestosDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPresupuestosDetallados.Location = New System.Drawing.Point(24, 44)
        Me.cmdPresupuestosDetallados.Name = "cmdPresupuestosDetallados"
        Me.cmdPresupuestosDetallados.Size = New System.Drawing.Size(283, 25)
        Me.cmdPresupuestosDetallados.TabIndex = 67
        Me.cmdPresupuestosDetallados.Text = "Presupuestos Detallados"
        Me.cmdPresupuestosDetallados.UseVisualStyleBackColor = False
        '
        'cmdPresupuestos
        '
        Me.cmdPresupuestos.BackColor = System.Drawing.Color.White
        Me.cmdPresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPresupuestos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdPresupuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPresupuestos.Location = New System.Drawing.Point(24, 23)
        Me.cmdPresupuestos.Name = "cmdPresupuestos"
        Me.cmdPresupuestos.Size = New System.Drawing.Size(283, 25)
        Me.cmdPresupuestos.TabIndex = 2
        Me.cmdPresupuestos.Text = "Presupuestos"
        Me.cmdPresupuestos.UseVisualStyleBackColor = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Transparent
        Me.Panel11.Controls.Add(Me.cmd_historicoalbaranes)
        Me.Panel11.Controls.Add(Me.Label18)
        Me.Panel11.Controls.Add(Me.cmdReimpresionAlbaran)
        Me.Panel11.Controls.Add(Me.Button10)
        Me.Panel11.Controls.Add(Me.cmdAlbaranesXFormasPago)
        Me.Panel11.Controls.Add(Me.cmdEstadoAlbaranes)
        Me.Panel11.Controls.Add(Me.cmdAlbaranesDetallados)
        Me.Panel11.Location = New System.Drawing.Point(0, 292)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(329, 187)
        Me.Panel11.TabIndex = 75
        '
        'cmd_historicoalbaranes
        '
        Me.cmd_historicoalbaranes.BackColor = System.Drawing.Color.White
        Me.cmd_historicoalbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_historicoalbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_historicoalbaranes.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_historicoalbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmd_historicoalbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_historicoalbaranes.Location = New System.Drawing.Point(24, 100)
        Me.cmd_historicoalbaranes.Name = "cmd_historicoalbaranes"
        Me.cmd_historicoalbaranes.Size = New System.Drawing.Size(283, 30)
        Me.cmd_historicoalbaranes.TabIndex = 75
        Me.cmd_historicoalbaranes.Text = "Histórico Albaranes"
        Me.cmd_historicoalbaranes.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(20, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(283, 18)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "Albaranes"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdReimpresionAlbaran
        '
        Me.cmdReimpresionAlbaran.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionAlbaran.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionAlbaran.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionAlbaran.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionAlbaran.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionAlbaran.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdReimpresionAlbaran.Location = New System.Drawing.Point(24, 152)
        Me.cmdReimpresionAlbaran.Name = "cmdReimpresionAlbaran"
        Me.cmdReimpresionAlbaran.Size = New System.Drawing.Size(283, 25)
        Me.cmdReimpresionAlbaran.TabIndex = 63
        Me.cmdReimpresionAlbaran.Text = "Reimpresión de Albaranes"
        Me.cmdReimpresionAlbaran.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.Location = New System.Drawing.Point(24, 128)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(283, 25)
        Me.Button10.TabIndex = 72
        Me.Button10.Text = "Ventas por Zonas"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'cmdAlbaranesXFormasPago
        '
        Me.cmdAlbaranesXFormasPago.BackColor = System.Drawing.Color.White
        Me.cmdAlbaranesXFormasPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAlbaranesXFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAlbaranesXFormasPago.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlbaranesXFormasPago.ForeColor = System.Drawing.Color.Black
        Me.cmdAlbaranesXFormasPago.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlbaranesXFormasPago.Location = New System.Drawing.Point(24, 73)
        Me.cmdAlbaranesXFormasPago.Name = "cmdAlbaranesXFormasPago"
        Me.cmdAlbaranesXFormasPago.Size = New System.Drawing.Size(283, 30)
        Me.cmdAlbaranesXFormasPago.TabIndex = 70
        Me.cmdAlbaranesXFormasPago.Text = "Albaranes totalmente pagados"
        Me.cmdAlbaranesXFormasPago.UseVisualStyleBackColor = False
        '
        'cmdEstadoAlbaranes
        '
        Me.cmdEstadoAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdEstadoAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEstadoAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEstadoAlbaranes.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEstadoAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmdEstadoAlbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEstadoAlbaranes.Location = New System.Drawing.Point(24, 46)
        Me.cmdEstadoAlbaranes.Name = "cmdEstadoAlbaranes"
        Me.cmdEstadoAlbaranes.Size = New System.Drawing.Size(283, 30)
        Me.cmdEstadoAlbaranes.TabIndex = 69
        Me.cmdEstadoAlbaranes.Text = "Albaranes pendientes de facturar"
        Me.cmdEstadoAlbaranes.UseVisualStyleBackColor = False
        '
        'cmdAlbaranesDetallados
        '
        Me.cmdAlbaranesDetallados.BackColor = System.Drawing.Color.White
        Me.cmdAlbaranesDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAlbaranesDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAlbaranesDetallados.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlbaranesDetallados.ForeColor = System.Drawing.Color.Black
        Me.cmdAlbaranesDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlbaranesDetallados.Location = New System.Drawing.Point(24, 22)
        Me.cmdAlbaranesDetallados.Name = "cmdAlbaranesDetallados"
        Me.cmdAlbaranesDetallados.Size = New System.Drawing.Size(283, 25)
        Me.cmdAlbaranesDetallados.TabIndex = 68
        Me.cmdAlbaranesDetallados.Text = "Albaranes Detallados"
        Me.cmdAlbaranesDetallados.UseVisualStyleBackColor = False
        '
        'frGarravio
        '
        Me.frGarravio.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frGarravio.Controls.Add(Me.picLogo)
        Me.frGarravio.Controls.Add(Me.Label11)
        Me.frGarravio.Controls.Add(Me.Label12)
        Me.frGarravio.Controls.Add(Me.Label13)
        Me.frGarravio.Controls.Add(Me.Label14)
        Me.frGarravio.Location = New System.Drawing.Point(343, -204)
        Me.frGarravio.Name = "frGarravio"
        Me.frGarravio.Size = New System.Drawing.Size(364, 220)
        Me.frGarravio.TabIndex = 62
        Me.frGarravio.Visible = False
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLogo.Location = New System.Drawing.Point(129, 15)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(84, 82)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 28
        Me.picLogo.TabStop = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Open Sans", 9.75!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(117, 186)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "www.garravio.example"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Open Sans", 9.75!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(57, 149)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(231, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "C/Calle Ejemplo 1, bajo-B"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Open Sans", 9.75!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(65, 169)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(214, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "00000 Ciudad - Tel.: 900000000"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(22, 98)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(301, 49)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Garravio S.L." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Web Design"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.Button1)
        Me.Panel10.Controls.Add(Me.cmdCajaDiariaGeneral)
        Me.Panel10.Controls.Add(Me.cmdHistVentasXEmpleado)
        Me.Panel10.Location = New System.Drawing.Point(330, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(364, 113)
        Me.Panel10.TabIndex = 68
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(37, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(283, 18)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "Agrupaciones"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdCajaDiariaGeneral
        '
        Me.cmdCajaDiariaGeneral.BackColor = System.Drawing.Color.White
        Me.cmdCajaDiariaGeneral.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCajaDiariaGeneral.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCajaDiariaGeneral.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCajaDiariaGeneral.ForeColor = System.Drawing.Color.Black
        Me.cmdCajaDiariaGeneral.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCajaDiariaGeneral.Location = New System.Drawing.Point(41, 52)
        Me.cmdCajaDiariaGeneral.Name = "cmdCajaDiariaGeneral"
        Me.cmdCajaDiariaGeneral.Size = New System.Drawing.Size(283, 25)
        Me.cmdCajaDiariaGeneral.TabIndex = 66
        Me.cmdCajaDiariaGeneral.Text = "Ventas Agrupadas Diariamente"
        Me.cmdCajaDiariaGeneral.UseVisualStyleBackColor = False
        '
        'cmdHistVentasXEmpleado
        '
        Me.cmdHistVentasXEmpleado.BackColor = System.Drawing.Color.White
        Me.cmdHistVentasXEmpleado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistVentasXEmpleado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistVentasXEmpleado.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistVentasXEmpleado.ForeColor = System.Drawing.Color.Black
        Me.cmdHistVentasXEmpleado.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHistVentasXEmpleado.Location = New System.Drawing.Point(41, 76)
        Me.cmdHistVentasXEmpleado.Name = "cmdHistVentasXEmpleado"
        Me.cmdHistVentasXEmpleado.Size = New System.Drawing.Size(283, 30)
        Me.cmdHistVentasXEmpleado.TabIndex = 53
        Me.cmdHistVentasXEmpleado.Text = "Ventas Agrupadas Totales"
        Me.cmdHistVentasXEmpleado.UseVisualStyleBackColor = False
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
        Me.Label5.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(123, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "www.garravio.example"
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
        Me.Label7.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(86, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(189, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "C/Calle Ejemplo 1"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(104, 186)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 16)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Telf: 900000000"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(28, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(301, 52)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "GarraVio S.L."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frReimprimir
        '
        Me.frReimprimir.Controls.Add(Me.Label15)
        Me.frReimprimir.Controls.Add(Me.lblCerrar)
        Me.frReimprimir.Controls.Add(Me.cmdReimpresion)
        Me.frReimprimir.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frReimprimir.Location = New System.Drawing.Point(943, 566)
        Me.frReimprimir.Name = "frReimprimir"
        Me.frReimprimir.Size = New System.Drawing.Size(301, 128)
        Me.frReimprimir.TabIndex = 63
        Me.frReimprimir.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(283, 18)
        Me.Label15.TabIndex = 62
        Me.Label15.Text = "Reimpresiones"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCerrar
        '
        Me.lblCerrar.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCerrar.Location = New System.Drawing.Point(149, 1)
        Me.lblCerrar.Name = "lblCerrar"
        Me.lblCerrar.Size = New System.Drawing.Size(148, 23)
        Me.lblCerrar.TabIndex = 65
        Me.lblCerrar.Text = "x"
        Me.lblCerrar.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.cmdUnServicio)
        Me.Panel9.Controls.Add(Me.cmdUnProducto)
        Me.Panel9.Controls.Add(Me.cmdVentasXZonas)
        Me.Panel9.Controls.Add(Me.cmdVentasXSecciones)
        Me.Panel9.Controls.Add(Me.Label2)
        Me.Panel9.Controls.Add(Me.Button5)
        Me.Panel9.Controls.Add(Me.Button6)
        Me.Panel9.Controls.Add(Me.cmdProductosNoVendidos)
        Me.Panel9.Controls.Add(Me.cmdClientesXImporte)
        Me.Panel9.Controls.Add(Me.cmdValesDescuento)
        Me.Panel9.Controls.Add(Me.cmdHistVentasXCliente)
        Me.Panel9.Controls.Add(Me.cmdTarjetasRegalo)
        Me.Panel9.Controls.Add(Me.cmdHistCliente_Productos)
        Me.Panel9.Location = New System.Drawing.Point(695, 282)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(328, 315)
        Me.Panel9.TabIndex = 64
        '
        'cmdVentasXZonas
        '
        Me.cmdVentasXZonas.BackColor = System.Drawing.Color.White
        Me.cmdVentasXZonas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVentasXZonas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasXZonas.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentasXZonas.ForeColor = System.Drawing.Color.Black
        Me.cmdVentasXZonas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVentasXZonas.Location = New System.Drawing.Point(21, 252)
        Me.cmdVentasXZonas.Name = "cmdVentasXZonas"
        Me.cmdVentasXZonas.Size = New System.Drawing.Size(283, 25)
        Me.cmdVentasXZonas.TabIndex = 76
        Me.cmdVentasXZonas.Text = "Ventas por grupos"
        Me.cmdVentasXZonas.UseVisualStyleBackColor = False
        '
        'cmdVentasXSecciones
        '
        Me.cmdVentasXSecciones.BackColor = System.Drawing.Color.White
        Me.cmdVentasXSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVentasXSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasXSecciones.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentasXSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdVentasXSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVentasXSecciones.Location = New System.Drawing.Point(21, 228)
        Me.cmdVentasXSecciones.Name = "cmdVentasXSecciones"
        Me.cmdVentasXSecciones.Size = New System.Drawing.Size(283, 25)
        Me.cmdVentasXSecciones.TabIndex = 75
        Me.cmdVentasXSecciones.Text = "Ventas por Secciones"
        Me.cmdVentasXSecciones.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(283, 18)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Clientes"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(20, 204)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(283, 25)
        Me.Button5.TabIndex = 73
        Me.Button5.Text = "Ventas por Centros"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.Location = New System.Drawing.Point(20, 180)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(283, 25)
        Me.Button6.TabIndex = 74
        Me.Button6.Text = "Ventas por Sub-Grupos"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'cmdProductosNoVendidos
        '
        Me.cmdProductosNoVendidos.BackColor = System.Drawing.Color.White
        Me.cmdProductosNoVendidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductosNoVendidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductosNoVendidos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductosNoVendidos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductosNoVendidos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProductosNoVendidos.Location = New System.Drawing.Point(20, 36)
        Me.cmdProductosNoVendidos.Name = "cmdProductosNoVendidos"
        Me.cmdProductosNoVendidos.Size = New System.Drawing.Size(283, 25)
        Me.cmdProductosNoVendidos.TabIndex = 50
        Me.cmdProductosNoVendidos.Text = "Productos No Vendidos"
        Me.cmdProductosNoVendidos.UseVisualStyleBackColor = False
        '
        'cmdClientesXImporte
        '
        Me.cmdClientesXImporte.BackColor = System.Drawing.Color.White
        Me.cmdClientesXImporte.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClientesXImporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClientesXImporte.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClientesXImporte.ForeColor = System.Drawing.Color.Black
        Me.cmdClientesXImporte.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClientesXImporte.Location = New System.Drawing.Point(20, 60)
        Me.cmdClientesXImporte.Name = "cmdClientesXImporte"
        Me.cmdClientesXImporte.Size = New System.Drawing.Size(283, 25)
        Me.cmdClientesXImporte.TabIndex = 55
        Me.cmdClientesXImporte.Text = "Clientes VIP"
        Me.cmdClientesXImporte.UseVisualStyleBackColor = False
        '
        'cmdValesDescuento
        '
        Me.cmdValesDescuento.BackColor = System.Drawing.Color.White
        Me.cmdValesDescuento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdValesDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdValesDescuento.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdValesDescuento.ForeColor = System.Drawing.Color.Black
        Me.cmdValesDescuento.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdValesDescuento.Location = New System.Drawing.Point(20, 156)
        Me.cmdValesDescuento.Name = "cmdValesDescuento"
        Me.cmdValesDescuento.Size = New System.Drawing.Size(283, 25)
        Me.cmdValesDescuento.TabIndex = 56
        Me.cmdValesDescuento.Text = "Vales Descuento"
        Me.cmdValesDescuento.UseVisualStyleBackColor = False
        '
        'cmdHistVentasXCliente
        '
        Me.cmdHistVentasXCliente.BackColor = System.Drawing.Color.White
        Me.cmdHistVentasXCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistVentasXCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistVentasXCliente.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistVentasXCliente.ForeColor = System.Drawing.Color.Black
        Me.cmdHistVentasXCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHistVentasXCliente.Location = New System.Drawing.Point(20, 84)
        Me.cmdHistVentasXCliente.Name = "cmdHistVentasXCliente"
        Me.cmdHistVentasXCliente.Size = New System.Drawing.Size(283, 25)
        Me.cmdHistVentasXCliente.TabIndex = 52
        Me.cmdHistVentasXCliente.Text = "Historico de Ventas por Clientes"
        Me.cmdHistVentasXCliente.UseVisualStyleBackColor = False
        '
        'cmdTarjetasRegalo
        '
        Me.cmdTarjetasRegalo.BackColor = System.Drawing.Color.White
        Me.cmdTarjetasRegalo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTarjetasRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTarjetasRegalo.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTarjetasRegalo.ForeColor = System.Drawing.Color.Black
        Me.cmdTarjetasRegalo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTarjetasRegalo.Location = New System.Drawing.Point(20, 132)
        Me.cmdTarjetasRegalo.Name = "cmdTarjetasRegalo"
        Me.cmdTarjetasRegalo.Size = New System.Drawing.Size(283, 25)
        Me.cmdTarjetasRegalo.TabIndex = 57
        Me.cmdTarjetasRegalo.Text = "Vales Regalo"
        Me.cmdTarjetasRegalo.UseVisualStyleBackColor = False
        '
        'cmdHistCliente_Productos
        '
        Me.cmdHistCliente_Productos.BackColor = System.Drawing.Color.White
        Me.cmdHistCliente_Productos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistCliente_Productos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistCliente_Productos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistCliente_Productos.ForeColor = System.Drawing.Color.Black
        Me.cmdHistCliente_Productos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHistCliente_Productos.Location = New System.Drawing.Point(20, 108)
        Me.cmdHistCliente_Productos.Name = "cmdHistCliente_Productos"
        Me.cmdHistCliente_Productos.Size = New System.Drawing.Size(283, 25)
        Me.cmdHistCliente_Productos.TabIndex = 54
        Me.cmdHistCliente_Productos.Text = "Productos Vendidos por Cliente"
        Me.cmdHistCliente_Productos.UseVisualStyleBackColor = False
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cmdRecargoEquiv)
        Me.Panel8.Controls.Add(Me.cmdResumenAlbaranes)
        Me.Panel8.Controls.Add(Me.cmdBeneficiosXServicios)
        Me.Panel8.Controls.Add(Me.cmdResumenFacturasDiarias)
        Me.Panel8.Controls.Add(Me.cmdResumenIRPF)
        Me.Panel8.Controls.Add(Me.cmdResumenFacturasResumido)
        Me.Panel8.Controls.Add(Me.cmdResumenAlbaranesResumido)
        Me.Panel8.Controls.Add(Me.Label16)
        Me.Panel8.Controls.Add(Me.Button4)
        Me.Panel8.Controls.Add(Me.Button3)
        Me.Panel8.Controls.Add(Me.cmdResumenImpuestos)
        Me.Panel8.Controls.Add(Me.cmdBeneficiosXProductos)
        Me.Panel8.Controls.Add(Me.cmdBeneficios)
        Me.Panel8.Controls.Add(Me.cmdGastos)
        Me.Panel8.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel8.Location = New System.Drawing.Point(330, 114)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(364, 347)
        Me.Panel8.TabIndex = 63
        '
        'cmdRecargoEquiv
        '
        Me.cmdRecargoEquiv.BackColor = System.Drawing.Color.White
        Me.cmdRecargoEquiv.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRecargoEquiv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRecargoEquiv.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecargoEquiv.ForeColor = System.Drawing.Color.Black
        Me.cmdRecargoEquiv.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRecargoEquiv.Location = New System.Drawing.Point(41, 312)
        Me.cmdRecargoEquiv.Name = "cmdRecargoEquiv"
        Me.cmdRecargoEquiv.Size = New System.Drawing.Size(283, 25)
        Me.cmdRecargoEquiv.TabIndex = 83
        Me.cmdRecargoEquiv.Text = "Resumen Recargo Equiv."
        Me.cmdRecargoEquiv.UseVisualStyleBackColor = False
        Me.cmdRecargoEquiv.Visible = False
        '
        'cmdResumenAlbaranes
        '
        Me.cmdResumenAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdResumenAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenAlbaranes.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenAlbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenAlbaranes.Location = New System.Drawing.Point(41, 264)
        Me.cmdResumenAlbaranes.Name = "cmdResumenAlbaranes"
        Me.cmdResumenAlbaranes.Size = New System.Drawing.Size(283, 25)
        Me.cmdResumenAlbaranes.TabIndex = 82
        Me.cmdResumenAlbaranes.Text = "Resumen de Albaranes Fecha"
        Me.cmdResumenAlbaranes.UseVisualStyleBackColor = False
        '
        'cmdBeneficiosXServicios
        '
        Me.cmdBeneficiosXServicios.BackColor = System.Drawing.Color.White
        Me.cmdBeneficiosXServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBeneficiosXServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBeneficiosXServicios.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBeneficiosXServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdBeneficiosXServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBeneficiosXServicios.Location = New System.Drawing.Point(41, 216)
        Me.cmdBeneficiosXServicios.Name = "cmdBeneficiosXServicios"
        Me.cmdBeneficiosXServicios.Size = New System.Drawing.Size(283, 25)
        Me.cmdBeneficiosXServicios.TabIndex = 81
        Me.cmdBeneficiosXServicios.Text = "Beneficio por Servicios"
        Me.cmdBeneficiosXServicios.UseVisualStyleBackColor = False
        '
        'cmdResumenFacturasDiarias
        '
        Me.cmdResumenFacturasDiarias.BackColor = System.Drawing.Color.White
        Me.cmdResumenFacturasDiarias.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenFacturasDiarias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenFacturasDiarias.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenFacturasDiarias.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenFacturasDiarias.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenFacturasDiarias.Location = New System.Drawing.Point(41, 288)
        Me.cmdResumenFacturasDiarias.Name = "cmdResumenFacturasDiarias"
        Me.cmdResumenFacturasDiarias.Size = New System.Drawing.Size(283, 25)
        Me.cmdResumenFacturasDiarias.TabIndex = 80
        Me.cmdResumenFacturasDiarias.Text = "Resumenes de Facturas Diario"
        Me.cmdResumenFacturasDiarias.UseVisualStyleBackColor = False
        '
        'cmdResumenIRPF
        '
        Me.cmdResumenIRPF.BackColor = System.Drawing.Color.White
        Me.cmdResumenIRPF.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenIRPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenIRPF.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenIRPF.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenIRPF.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenIRPF.Location = New System.Drawing.Point(41, 120)
        Me.cmdResumenIRPF.Name = "cmdResumenIRPF"
        Me.cmdResumenIRPF.Size = New System.Drawing.Size(283, 25)
        Me.cmdResumenIRPF.TabIndex = 76
        Me.cmdResumenIRPF.Text = "Resumenes de IRPF Diarios"
        Me.cmdResumenIRPF.UseVisualStyleBackColor = False
        '
        'cmdResumenFacturasResumido
        '
        Me.cmdResumenFacturasResumido.BackColor = System.Drawing.Color.White
        Me.cmdResumenFacturasResumido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenFacturasResumido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenFacturasResumido.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenFacturasResumido.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenFacturasResumido.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenFacturasResumido.Location = New System.Drawing.Point(41, 73)
        Me.cmdResumenFacturasResumido.Name = "cmdResumenFacturasResumido"
        Me.cmdResumenFacturasResumido.Size = New System.Drawing.Size(283, 25)
        Me.cmdResumenFacturasResumido.TabIndex = 75
        Me.cmdResumenFacturasResumido.Text = "Resumenes de Facturas Totales"
        Me.cmdResumenFacturasResumido.UseVisualStyleBackColor = False
        '
        'cmdResumenAlbaranesResumido
        '
        Me.cmdResumenAlbaranesResumido.BackColor = System.Drawing.Color.White
        Me.cmdResumenAlbaranesResumido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenAlbaranesResumido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenAlbaranesResumido.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenAlbaranesResumido.Location = New System.Drawing.Point(41, 27)
        Me.cmdResumenAlbaranesResumido.Name = "cmdResumenAlbaranesResumido"
        Me.cmdResumenAlbaranesResumido.Size = New System.Drawing.Size(283, 25)
        Me.cmdResumenAlbaranesResumido.TabIndex = 74
        Me.cmdResumenAlbaranesResumido.Text = "Resumen de Albaranes"
        Me.cmdResumenAlbaranesResumido.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(37, 2)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(283, 18)
        Me.Label16.TabIndex = 73
        Me.Label16.Text = "Resumenes de Facturas"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.Location = New System.Drawing.Point(41, 97)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(283, 25)
        Me.Button4.TabIndex = 72
        Me.Button4.Text = "Resumenes de Facturas Complejo"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(41, 51)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(283, 25)
        Me.Button3.TabIndex = 71
        Me.Button3.Text = "Resumen Anual de Impuestos"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'cmdResumenImpuestos
        '
        Me.cmdResumenImpuestos.BackColor = System.Drawing.Color.White
        Me.cmdResumenImpuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenImpuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenImpuestos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenImpuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenImpuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenImpuestos.Location = New System.Drawing.Point(41, 240)
        Me.cmdResumenImpuestos.Name = "cmdResumenImpuestos"
        Me.cmdResumenImpuestos.Size = New System.Drawing.Size(283, 25)
        Me.cmdResumenImpuestos.TabIndex = 59
        Me.cmdResumenImpuestos.Text = "Listado de Impuestos por facturas"
        Me.cmdResumenImpuestos.UseVisualStyleBackColor = False
        '
        'cmdBeneficiosXProductos
        '
        Me.cmdBeneficiosXProductos.BackColor = System.Drawing.Color.White
        Me.cmdBeneficiosXProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBeneficiosXProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBeneficiosXProductos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBeneficiosXProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdBeneficiosXProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBeneficiosXProductos.Location = New System.Drawing.Point(41, 192)
        Me.cmdBeneficiosXProductos.Name = "cmdBeneficiosXProductos"
        Me.cmdBeneficiosXProductos.Size = New System.Drawing.Size(283, 25)
        Me.cmdBeneficiosXProductos.TabIndex = 65
        Me.cmdBeneficiosXProductos.Text = "Beneficio por Artículo"
        Me.cmdBeneficiosXProductos.UseVisualStyleBackColor = False
        '
        'cmdBeneficios
        '
        Me.cmdBeneficios.BackColor = System.Drawing.Color.White
        Me.cmdBeneficios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBeneficios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBeneficios.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBeneficios.ForeColor = System.Drawing.Color.Black
        Me.cmdBeneficios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBeneficios.Location = New System.Drawing.Point(41, 168)
        Me.cmdBeneficios.Name = "cmdBeneficios"
        Me.cmdBeneficios.Size = New System.Drawing.Size(283, 25)
        Me.cmdBeneficios.TabIndex = 57
        Me.cmdBeneficios.Text = "Resumen Beneficios"
        Me.cmdBeneficios.UseVisualStyleBackColor = False
        '
        'cmdGastos
        '
        Me.cmdGastos.BackColor = System.Drawing.Color.White
        Me.cmdGastos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGastos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastos.ForeColor = System.Drawing.Color.Black
        Me.cmdGastos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGastos.Location = New System.Drawing.Point(41, 144)
        Me.cmdGastos.Name = "cmdGastos"
        Me.cmdGastos.Size = New System.Drawing.Size(283, 25)
        Me.cmdGastos.TabIndex = 46
        Me.cmdGastos.Text = "Resumen de Gastos"
        Me.cmdGastos.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label10)
        Me.Panel7.Controls.Add(Me.cmdTopVentasClientes)
        Me.Panel7.Controls.Add(Me.cmdTopVentasProductos)
        Me.Panel7.Controls.Add(Me.cmdTopVentasServicios)
        Me.Panel7.Location = New System.Drawing.Point(695, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(328, 113)
        Me.Panel7.TabIndex = 61
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(281, 18)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = "Top Ventas"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdTopVentasClientes
        '
        Me.cmdTopVentasClientes.BackColor = System.Drawing.Color.White
        Me.cmdTopVentasClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTopVentasClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTopVentasClientes.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTopVentasClientes.ForeColor = System.Drawing.Color.Black
        Me.cmdTopVentasClientes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTopVentasClientes.Location = New System.Drawing.Point(19, 32)
        Me.cmdTopVentasClientes.Name = "cmdTopVentasClientes"
        Me.cmdTopVentasClientes.Size = New System.Drawing.Size(283, 25)
        Me.cmdTopVentasClientes.TabIndex = 50
        Me.cmdTopVentasClientes.Text = "Clientes con más Compras"
        Me.cmdTopVentasClientes.UseVisualStyleBackColor = False
        '
        'cmdTopVentasProductos
        '
        Me.cmdTopVentasProductos.BackColor = System.Drawing.Color.White
        Me.cmdTopVentasProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTopVentasProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTopVentasProductos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTopVentasProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdTopVentasProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTopVentasProductos.Location = New System.Drawing.Point(19, 56)
        Me.cmdTopVentasProductos.Name = "cmdTopVentasProductos"
        Me.cmdTopVentasProductos.Size = New System.Drawing.Size(283, 25)
        Me.cmdTopVentasProductos.TabIndex = 52
        Me.cmdTopVentasProductos.Text = "Productos Más Vendidos"
        Me.cmdTopVentasProductos.UseVisualStyleBackColor = False
        '
        'cmdTopVentasServicios
        '
        Me.cmdTopVentasServicios.BackColor = System.Drawing.Color.White
        Me.cmdTopVentasServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTopVentasServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTopVentasServicios.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTopVentasServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdTopVentasServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTopVentasServicios.Location = New System.Drawing.Point(19, 80)
        Me.cmdTopVentasServicios.Name = "cmdTopVentasServicios"
        Me.cmdTopVentasServicios.Size = New System.Drawing.Size(283, 25)
        Me.cmdTopVentasServicios.TabIndex = 51
        Me.cmdTopVentasServicios.Text = "Servicios Más Vendidos"
        Me.cmdTopVentasServicios.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.cmdFacturasXSubSecciones)
        Me.Panel6.Controls.Add(Me.cmdReimpresionBoletas)
        Me.Panel6.Controls.Add(Me.cmd_historicofacturas)
        Me.Panel6.Controls.Add(Me.cmdCajaGeneralXEmpleados)
        Me.Panel6.Controls.Add(Me.cmdReimpresionAbonos)
        Me.Panel6.Controls.Add(Me.cmdAbonos)
        Me.Panel6.Controls.Add(Me.cmdReimpresionFacturas)
        Me.Panel6.Controls.Add(Me.cmdEstadoFacturas)
        Me.Panel6.Controls.Add(Me.cmdFacturasXSecciones)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Controls.Add(Me.cmdFacturasDetallados)
        Me.Panel6.Controls.Add(Me.cmdFacturasXFormasPago)
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(329, 291)
        Me.Panel6.TabIndex = 60
        '
        'cmdFacturasXSubSecciones
        '
        Me.cmdFacturasXSubSecciones.BackColor = System.Drawing.Color.White
        Me.cmdFacturasXSubSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasXSubSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasXSubSecciones.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasXSubSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasXSubSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasXSubSecciones.Location = New System.Drawing.Point(22, 117)
        Me.cmdFacturasXSubSecciones.Name = "cmdFacturasXSubSecciones"
        Me.cmdFacturasXSubSecciones.Size = New System.Drawing.Size(283, 25)
        Me.cmdFacturasXSubSecciones.TabIndex = 74
        Me.cmdFacturasXSubSecciones.Text = "Facturas por SubSecciones"
        Me.cmdFacturasXSubSecciones.UseVisualStyleBackColor = False
        '
        'cmdReimpresionBoletas
        '
        Me.cmdReimpresionBoletas.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionBoletas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionBoletas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionBoletas.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionBoletas.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionBoletas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReimpresionBoletas.Location = New System.Drawing.Point(22, 257)
        Me.cmdReimpresionBoletas.Name = "cmdReimpresionBoletas"
        Me.cmdReimpresionBoletas.Size = New System.Drawing.Size(283, 25)
        Me.cmdReimpresionBoletas.TabIndex = 64
        Me.cmdReimpresionBoletas.Text = "Reimpresión Boletas"
        Me.cmdReimpresionBoletas.UseVisualStyleBackColor = False
        Me.cmdReimpresionBoletas.Visible = False
        '
        'cmd_historicofacturas
        '
        Me.cmd_historicofacturas.BackColor = System.Drawing.Color.White
        Me.cmd_historicofacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_historicofacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_historicofacturas.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_historicofacturas.ForeColor = System.Drawing.Color.Black
        Me.cmd_historicofacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_historicofacturas.Location = New System.Drawing.Point(22, 188)
        Me.cmd_historicofacturas.Name = "cmd_historicofacturas"
        Me.cmd_historicofacturas.Size = New System.Drawing.Size(283, 25)
        Me.cmd_historicofacturas.TabIndex = 73
        Me.cmd_historicofacturas.Text = "Retapado Facturas"
        Me.cmd_historicofacturas.UseVisualStyleBackColor = False
        '
        'cmdCajaGeneralXEmpleados
        '
        Me.cmdCajaGeneralXEmpleados.BackColor = System.Drawing.Color.White
        Me.cmdCajaGeneralXEmpleados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCajaGeneralXEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCajaGeneralXEmpleados.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCajaGeneralXEmpleados.ForeColor = System.Drawing.Color.Black
        Me.cmdCajaGeneralXEmpleados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCajaGeneralXEmpleados.Location = New System.Drawing.Point(22, 165)
        Me.cmdCajaGeneralXEmpleados.Name = "cmdCajaGeneralXEmpleados"
        Me.cmdCajaGeneralXEmpleados.Size = New System.Drawing.Size(283, 25)
        Me.cmdCajaGeneralXEmpleados.TabIndex = 68
        Me.cmdCajaGeneralXEmpleados.Text = "Caja General por Empleados"
        Me.cmdCajaGeneralXEmpleados.UseVisualStyleBackColor = False
        '
        'cmdReimpresionAbonos
        '
        Me.cmdReimpresionAbonos.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionAbonos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionAbonos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionAbonos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionAbonos.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionAbonos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReimpresionAbonos.Location = New System.Drawing.Point(22, 235)
        Me.cmdReimpresionAbonos.Name = "cmdReimpresionAbonos"
        Me.cmdReimpresionAbonos.Size = New System.Drawing.Size(283, 25)
        Me.cmdReimpresionAbonos.TabIndex = 52
        Me.cmdReimpresionAbonos.Text = "Reimpresión Abonos"
        Me.cmdReimpresionAbonos.UseVisualStyleBackColor = False
        '
        'cmdAbonos
        '
        Me.cmdAbonos.BackColor = System.Drawing.Color.White
        Me.cmdAbonos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAbonos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAbonos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAbonos.ForeColor = System.Drawing.Color.Black
        Me.cmdAbonos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAbonos.Location = New System.Drawing.Point(22, 141)
        Me.cmdAbonos.Name = "cmdAbonos"
        Me.cmdAbonos.Size = New System.Drawing.Size(283, 25)
        Me.cmdAbonos.TabIndex = 64
        Me.cmdAbonos.Text = "Abonos"
        Me.cmdAbonos.UseVisualStyleBackColor = False
        '
        'cmdReimpresionFacturas
        '
        Me.cmdReimpresionFacturas.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionFacturas.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReimpresionFacturas.Location = New System.Drawing.Point(22, 212)
        Me.cmdReimpresionFacturas.Name = "cmdReimpresionFacturas"
        Me.cmdReimpresionFacturas.Size = New System.Drawing.Size(283, 25)
        Me.cmdReimpresionFacturas.TabIndex = 51
        Me.cmdReimpresionFacturas.Text = "Reimpresión de Facturas"
        Me.cmdReimpresionFacturas.UseVisualStyleBackColor = False
        '
        'cmdEstadoFacturas
        '
        Me.cmdEstadoFacturas.BackColor = System.Drawing.Color.White
        Me.cmdEstadoFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEstadoFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEstadoFacturas.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEstadoFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdEstadoFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEstadoFacturas.Location = New System.Drawing.Point(22, 47)
        Me.cmdEstadoFacturas.Name = "cmdEstadoFacturas"
        Me.cmdEstadoFacturas.Size = New System.Drawing.Size(283, 25)
        Me.cmdEstadoFacturas.TabIndex = 63
        Me.cmdEstadoFacturas.Text = "Facturas Totalmente Pagadas"
        Me.cmdEstadoFacturas.UseVisualStyleBackColor = False
        '
        'cmdFacturasXSecciones
        '
        Me.cmdFacturasXSecciones.BackColor = System.Drawing.Color.White
        Me.cmdFacturasXSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasXSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasXSecciones.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasXSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasXSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasXSecciones.Location = New System.Drawing.Point(22, 93)
        Me.cmdFacturasXSecciones.Name = "cmdFacturasXSecciones"
        Me.cmdFacturasXSecciones.Size = New System.Drawing.Size(283, 25)
        Me.cmdFacturasXSecciones.TabIndex = 62
        Me.cmdFacturasXSecciones.Text = "Facturas por Secciones"
        Me.cmdFacturasXSecciones.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(283, 18)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "Facturas de Usuarios"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdFacturasDetallados
        '
        Me.cmdFacturasDetallados.BackColor = System.Drawing.Color.White
        Me.cmdFacturasDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasDetallados.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasDetallados.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasDetallados.Location = New System.Drawing.Point(22, 24)
        Me.cmdFacturasDetallados.Name = "cmdFacturasDetallados"
        Me.cmdFacturasDetallados.Size = New System.Drawing.Size(283, 25)
        Me.cmdFacturasDetallados.TabIndex = 47
        Me.cmdFacturasDetallados.Text = "Facturas Detalladas"
        Me.cmdFacturasDetallados.UseVisualStyleBackColor = False
        '
        'cmdFacturasXFormasPago
        '
        Me.cmdFacturasXFormasPago.BackColor = System.Drawing.Color.White
        Me.cmdFacturasXFormasPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasXFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasXFormasPago.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasXFormasPago.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasXFormasPago.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasXFormasPago.Location = New System.Drawing.Point(22, 70)
        Me.cmdFacturasXFormasPago.Name = "cmdFacturasXFormasPago"
        Me.cmdFacturasXFormasPago.Size = New System.Drawing.Size(283, 25)
        Me.cmdFacturasXFormasPago.TabIndex = 58
        Me.cmdFacturasXFormasPago.Text = "Facturas Pagadas"
        Me.cmdFacturasXFormasPago.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.cmdProveedores)
        Me.Panel4.Controls.Add(Me.cmdProductos)
        Me.Panel4.Controls.Add(Me.cmdTarifas)
        Me.Panel4.Controls.Add(Me.cmdClientes)
        Me.Panel4.Controls.Add(Me.cmdServicios)
        Me.Panel4.Location = New System.Drawing.Point(695, 114)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(328, 168)
        Me.Panel4.TabIndex = 56
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(20, 117)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(283, 25)
        Me.Button2.TabIndex = 63
        Me.Button2.Text = "Tarifas Detalladas"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(17, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(283, 18)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Listados de Tarifas"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdProveedores
        '
        Me.cmdProveedores.BackColor = System.Drawing.Color.White
        Me.cmdProveedores.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProveedores.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProveedores.ForeColor = System.Drawing.Color.Black
        Me.cmdProveedores.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProveedores.Location = New System.Drawing.Point(20, 93)
        Me.cmdProveedores.Name = "cmdProveedores"
        Me.cmdProveedores.Size = New System.Drawing.Size(283, 25)
        Me.cmdProveedores.TabIndex = 56
        Me.cmdProveedores.Text = "Proveedores"
        Me.cmdProveedores.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductos.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProductos.Location = New System.Drawing.Point(20, 45)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(283, 25)
        Me.cmdProductos.TabIndex = 55
        Me.cmdProductos.Text = "Artículos"
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'cmdTarifas
        '
        Me.cmdTarifas.BackColor = System.Drawing.Color.White
        Me.cmdTarifas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTarifas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTarifas.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTarifas.ForeColor = System.Drawing.Color.Black
        Me.cmdTarifas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTarifas.Location = New System.Drawing.Point(20, 141)
        Me.cmdTarifas.Name = "cmdTarifas"
        Me.cmdTarifas.Size = New System.Drawing.Size(283, 25)
        Me.cmdTarifas.TabIndex = 58
        Me.cmdTarifas.Text = "Tarifas"
        Me.cmdTarifas.UseVisualStyleBackColor = False
        '
        'cmdClientes
        '
        Me.cmdClientes.BackColor = System.Drawing.Color.White
        Me.cmdClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClientes.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClientes.ForeColor = System.Drawing.Color.Black
        Me.cmdClientes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClientes.Location = New System.Drawing.Point(20, 69)
        Me.cmdClientes.Name = "cmdClientes"
        Me.cmdClientes.Size = New System.Drawing.Size(283, 25)
        Me.cmdClientes.TabIndex = 54
        Me.cmdClientes.Text = "Clientes"
        Me.cmdClientes.UseVisualStyleBackColor = False
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.White
        Me.cmdServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServicios.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdServicios.Location = New System.Drawing.Point(20, 24)
        Me.cmdServicios.Name = "cmdServicios"
        Me.cmdServicios.Size = New System.Drawing.Size(283, 25)
        Me.cmdServicios.TabIndex = 53
        Me.cmdServicios.Text = "Servicios"
        Me.cmdServicios.UseVisualStyleBackColor = False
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
        Me.Label3.Font = New System.Drawing.Font("Open Sans", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(674, 43)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "No hay Datos para la consulta realizada  "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrNoHayDatos
        '
        Me.tmrNoHayDatos.Interval = 3000
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Button15)
        Me.Panel13.Controls.Add(Me.frNoHayDatos)
        Me.Panel13.Location = New System.Drawing.Point(0, 672)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1053, 96)
        Me.Panel13.TabIndex = 3
        '
        'cmdUnProducto
        '
        Me.cmdUnProducto.BackColor = System.Drawing.Color.White
        Me.cmdUnProducto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdUnProducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUnProducto.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnProducto.ForeColor = System.Drawing.Color.Black
        Me.cmdUnProducto.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdUnProducto.Location = New System.Drawing.Point(21, 276)
        Me.cmdUnProducto.Name = "cmdUnProducto"
        Me.cmdUnProducto.Size = New System.Drawing.Size(283, 25)
        Me.cmdUnProducto.TabIndex = 77
        Me.cmdUnProducto.Text = "Ventas por Referencia"
        Me.cmdUnProducto.UseVisualStyleBackColor = False
        '
        'cmdUnServicio
        '
        Me.cmdUnServicio.BackColor = System.Drawing.Color.White
        Me.cmdUnServicio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdUnServicio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUnServicio.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnServicio.ForeColor = System.Drawing.Color.Black
        Me.cmdUnServicio.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdUnServicio.Location = New System.Drawing.Point(23, 299)
        Me.cmdUnServicio.Name = "cmdUnServicio"
        Me.cmdUnServicio.Size = New System.Drawing.Size(283, 25)
        Me.cmdUnServicio.TabIndex = 78
        Me.cmdUnServicio.Text = "Ventas por Servicio"
        Me.cmdUnServicio.UseVisualStyleBackColor = False
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Listados"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PanelGrati.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.frGarravio.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frReimprimir.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.frNoHayDatos.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
