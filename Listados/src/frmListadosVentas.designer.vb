Partial Class frmListadosVentas
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadosVentas))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdTopVentasClientes = New System.Windows.Forms.Button()
        Me.cmdTopVentasProductos = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdOcupacionXHoras = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdEstadisticaXProducto = New System.Windows.Forms.Button()
        Me.cmdVentasAnuales = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.cmdTopVentasServicios = New System.Windows.Forms.Button()
        Me.lblCerrar = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblVentasRD = New System.Windows.Forms.Button()
        Me.lblReimpresionBoletas = New System.Windows.Forms.Button()
        Me.cmdVentasRD = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lblFacturasXFormasPago = New System.Windows.Forms.Button()
        Me.lblEstadoFacturas = New System.Windows.Forms.Button()
        Me.lblFacturasDetallados = New System.Windows.Forms.Button()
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
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.frNoHayDatos = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmrNoHayDatos = New System.Windows.Forms.Timer(Me.components)
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmd_historicoalbaranes = New System.Windows.Forms.Button()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.lblAlbaranesXFormasPago = New System.Windows.Forms.Button()
        Me.lblEstadoAlbaranes = New System.Windows.Forms.Button()
        Me.lblAlbaranesDetallados = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdReimpresionAlbaran = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.cmdAlbaranesXFormasPago = New System.Windows.Forms.Button()
        Me.cmdEstadoAlbaranes = New System.Windows.Forms.Button()
        Me.cmdAlbaranesDetallados = New System.Windows.Forms.Button()
        Me.cmd_historicopresupuestos = New System.Windows.Forms.Button()
        Me.cmdReimpresionPresupuestos = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdPresupuestosDetallados = New System.Windows.Forms.Button()
        Me.cmdPresupuestos = New System.Windows.Forms.Button()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.lblPresupuestosDetallados = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.bt_sto = New System.Windows.Forms.Button()
        Me.PanelGrati = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frGarravio = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdCajaDiariaGeneral = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.cmdHistVentasXEmpleado = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frReimprimir = New System.Windows.Forms.Panel()
        Me.cmdReimpresion = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.cmdClientesPerdidos = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.cmdRankingVisitas = New System.Windows.Forms.Button()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.frNoHayDatos.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.PanelGrati.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frGarravio.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frReimprimir.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(310, 18)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = "ESTADISTICAS"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdTopVentasClientes
        '
        Me.cmdTopVentasClientes.BackColor = System.Drawing.Color.White
        Me.cmdTopVentasClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTopVentasClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTopVentasClientes.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTopVentasClientes.ForeColor = System.Drawing.Color.Black
        Me.cmdTopVentasClientes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTopVentasClientes.Location = New System.Drawing.Point(39, 32)
        Me.cmdTopVentasClientes.Name = "cmdTopVentasClientes"
        Me.cmdTopVentasClientes.Size = New System.Drawing.Size(277, 46)
        Me.cmdTopVentasClientes.TabIndex = 50
        Me.cmdTopVentasClientes.Text = "Top Ventas por Clientes"
        Me.cmdTopVentasClientes.UseVisualStyleBackColor = False
        '
        'cmdTopVentasProductos
        '
        Me.cmdTopVentasProductos.BackColor = System.Drawing.Color.White
        Me.cmdTopVentasProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTopVentasProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTopVentasProductos.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTopVentasProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdTopVentasProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTopVentasProductos.Location = New System.Drawing.Point(39, 77)
        Me.cmdTopVentasProductos.Name = "cmdTopVentasProductos"
        Me.cmdTopVentasProductos.Size = New System.Drawing.Size(277, 46)
        Me.cmdTopVentasProductos.TabIndex = 52
        Me.cmdTopVentasProductos.Text = "Top Ventas por Productos"
        Me.cmdTopVentasProductos.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Button19)
        Me.Panel7.Controls.Add(Me.cmdRankingVisitas)
        Me.Panel7.Controls.Add(Me.Button13)
        Me.Panel7.Controls.Add(Me.cmdClientesPerdidos)
        Me.Panel7.Controls.Add(Me.Button4)
        Me.Panel7.Controls.Add(Me.cmdOcupacionXHoras)
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.Button3)
        Me.Panel7.Controls.Add(Me.cmdEstadisticaXProducto)
        Me.Panel7.Controls.Add(Me.cmdVentasAnuales)
        Me.Panel7.Controls.Add(Me.Button24)
        Me.Panel7.Controls.Add(Me.Button25)
        Me.Panel7.Controls.Add(Me.Button26)
        Me.Panel7.Controls.Add(Me.Label10)
        Me.Panel7.Controls.Add(Me.cmdTopVentasClientes)
        Me.Panel7.Controls.Add(Me.cmdTopVentasProductos)
        Me.Panel7.Controls.Add(Me.cmdTopVentasServicios)
        Me.Panel7.Location = New System.Drawing.Point(686, 185)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(324, 396)
        Me.Panel7.TabIndex = 61
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(6, 257)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(36, 46)
        Me.Button4.TabIndex = 176
        Me.Button4.Text = "G"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmdOcupacionXHoras
        '
        Me.cmdOcupacionXHoras.BackColor = System.Drawing.Color.White
        Me.cmdOcupacionXHoras.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdOcupacionXHoras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOcupacionXHoras.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOcupacionXHoras.ForeColor = System.Drawing.Color.Black
        Me.cmdOcupacionXHoras.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOcupacionXHoras.Location = New System.Drawing.Point(39, 257)
        Me.cmdOcupacionXHoras.Name = "cmdOcupacionXHoras"
        Me.cmdOcupacionXHoras.Size = New System.Drawing.Size(277, 46)
        Me.cmdOcupacionXHoras.TabIndex = 175
        Me.cmdOcupacionXHoras.Text = "Ocupación por Horas"
        Me.cmdOcupacionXHoras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOcupacionXHoras.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(6, 212)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(36, 46)
        Me.Button2.TabIndex = 174
        Me.Button2.Text = "E"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(6, 167)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(36, 46)
        Me.Button3.TabIndex = 173
        Me.Button3.Text = "A"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'cmdEstadisticaXProducto
        '
        Me.cmdEstadisticaXProducto.BackColor = System.Drawing.Color.White
        Me.cmdEstadisticaXProducto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEstadisticaXProducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEstadisticaXProducto.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEstadisticaXProducto.ForeColor = System.Drawing.Color.Black
        Me.cmdEstadisticaXProducto.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEstadisticaXProducto.Location = New System.Drawing.Point(39, 212)
        Me.cmdEstadisticaXProducto.Name = "cmdEstadisticaXProducto"
        Me.cmdEstadisticaXProducto.Size = New System.Drawing.Size(277, 46)
        Me.cmdEstadisticaXProducto.TabIndex = 172
        Me.cmdEstadisticaXProducto.Text = "Estadística por Productos"
        Me.cmdEstadisticaXProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEstadisticaXProducto.UseVisualStyleBackColor = False
        '
        'cmdVentasAnuales
        '
        Me.cmdVentasAnuales.BackColor = System.Drawing.Color.White
        Me.cmdVentasAnuales.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVentasAnuales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasAnuales.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentasAnuales.ForeColor = System.Drawing.Color.Black
        Me.cmdVentasAnuales.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVentasAnuales.Location = New System.Drawing.Point(39, 167)
        Me.cmdVentasAnuales.Name = "cmdVentasAnuales"
        Me.cmdVentasAnuales.Size = New System.Drawing.Size(277, 46)
        Me.cmdVentasAnuales.TabIndex = 171
        Me.cmdVentasAnuales.Text = "Estadística de Ventas Anuales"
        Me.cmdVentasAnuales.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdVentasAnuales.UseVisualStyleBackColor = False
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.Color.White
        Me.Button24.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button24.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.ForeColor = System.Drawing.Color.Black
        Me.Button24.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button24.Location = New System.Drawing.Point(6, 122)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(36, 46)
        Me.Button24.TabIndex = 87
        Me.Button24.Text = "N"
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button25
        '
        Me.Button25.BackColor = System.Drawing.Color.White
        Me.Button25.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button25.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.ForeColor = System.Drawing.Color.Black
        Me.Button25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button25.Location = New System.Drawing.Point(6, 77)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(36, 46)
        Me.Button25.TabIndex = 86
        Me.Button25.Text = "O"
        Me.Button25.UseVisualStyleBackColor = False
        '
        'Button26
        '
        Me.Button26.BackColor = System.Drawing.Color.White
        Me.Button26.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button26.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.ForeColor = System.Drawing.Color.Black
        Me.Button26.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button26.Location = New System.Drawing.Point(6, 32)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(36, 46)
        Me.Button26.TabIndex = 85
        Me.Button26.Text = "F"
        Me.Button26.UseVisualStyleBackColor = False
        '
        'cmdTopVentasServicios
        '
        Me.cmdTopVentasServicios.BackColor = System.Drawing.Color.White
        Me.cmdTopVentasServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTopVentasServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTopVentasServicios.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTopVentasServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdTopVentasServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTopVentasServicios.Location = New System.Drawing.Point(39, 122)
        Me.cmdTopVentasServicios.Name = "cmdTopVentasServicios"
        Me.cmdTopVentasServicios.Size = New System.Drawing.Size(277, 46)
        Me.cmdTopVentasServicios.TabIndex = 51
        Me.cmdTopVentasServicios.Text = "Top Ventas por Servicios"
        Me.cmdTopVentasServicios.UseVisualStyleBackColor = False
        '
        'lblCerrar
        '
        Me.lblCerrar.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCerrar.Location = New System.Drawing.Point(149, 1)
        Me.lblCerrar.Name = "lblCerrar"
        Me.lblCerrar.Size = New System.Drawing.Size(148, 23)
        Me.lblCerrar.TabIndex = 65
        Me.lblCerrar.Text = "[ F3 ] Cerrar"
        Me.lblCerrar.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lblVentasRD)
        Me.Panel6.Controls.Add(Me.lblReimpresionBoletas)
        Me.Panel6.Controls.Add(Me.cmdVentasRD)
        Me.Panel6.Controls.Add(Me.Button12)
        Me.Panel6.Controls.Add(Me.Button11)
        Me.Panel6.Controls.Add(Me.Button9)
        Me.Panel6.Controls.Add(Me.Button8)
        Me.Panel6.Controls.Add(Me.Button7)
        Me.Panel6.Controls.Add(Me.Button6)
        Me.Panel6.Controls.Add(Me.Button5)
        Me.Panel6.Controls.Add(Me.lblFacturasXFormasPago)
        Me.Panel6.Controls.Add(Me.lblEstadoFacturas)
        Me.Panel6.Controls.Add(Me.lblFacturasDetallados)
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
        Me.Panel6.Location = New System.Drawing.Point(351, 20)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(329, 559)
        Me.Panel6.TabIndex = 60
        '
        'lblVentasRD
        '
        Me.lblVentasRD.BackColor = System.Drawing.Color.White
        Me.lblVentasRD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblVentasRD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVentasRD.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVentasRD.ForeColor = System.Drawing.Color.Black
        Me.lblVentasRD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVentasRD.Location = New System.Drawing.Point(10, 511)
        Me.lblVentasRD.Name = "lblVentasRD"
        Me.lblVentasRD.Size = New System.Drawing.Size(40, 46)
        Me.lblVentasRD.TabIndex = 92
        Me.lblVentasRD.Text = "H"
        Me.lblVentasRD.UseVisualStyleBackColor = False
        Me.lblVentasRD.Visible = False
        '
        'lblReimpresionBoletas
        '
        Me.lblReimpresionBoletas.BackColor = System.Drawing.Color.White
        Me.lblReimpresionBoletas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblReimpresionBoletas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReimpresionBoletas.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReimpresionBoletas.ForeColor = System.Drawing.Color.Black
        Me.lblReimpresionBoletas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblReimpresionBoletas.Location = New System.Drawing.Point(10, 466)
        Me.lblReimpresionBoletas.Name = "lblReimpresionBoletas"
        Me.lblReimpresionBoletas.Size = New System.Drawing.Size(40, 46)
        Me.lblReimpresionBoletas.TabIndex = 89
        Me.lblReimpresionBoletas.Text = "H"
        Me.lblReimpresionBoletas.UseVisualStyleBackColor = False
        Me.lblReimpresionBoletas.Visible = False
        '
        'cmdVentasRD
        '
        Me.cmdVentasRD.BackColor = System.Drawing.Color.White
        Me.cmdVentasRD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVentasRD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasRD.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentasRD.ForeColor = System.Drawing.Color.Black
        Me.cmdVentasRD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVentasRD.Location = New System.Drawing.Point(45, 511)
        Me.cmdVentasRD.Name = "cmdVentasRD"
        Me.cmdVentasRD.Size = New System.Drawing.Size(277, 46)
        Me.cmdVentasRD.TabIndex = 91
        Me.cmdVentasRD.Text = "Ventas RD"
        Me.cmdVentasRD.UseVisualStyleBackColor = False
        Me.cmdVentasRD.Visible = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.Location = New System.Drawing.Point(10, 423)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(40, 46)
        Me.Button12.TabIndex = 88
        Me.Button12.Text = "S"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(10, 378)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 46)
        Me.Button11.TabIndex = 87
        Me.Button11.Text = "R"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(10, 333)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(40, 46)
        Me.Button9.TabIndex = 86
        Me.Button9.Text = "Q"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(10, 289)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(40, 46)
        Me.Button8.TabIndex = 85
        Me.Button8.Text = "Ç"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(10, 246)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(40, 46)
        Me.Button7.TabIndex = 84
        Me.Button7.Text = "G"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(10, 201)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 46)
        Me.Button6.TabIndex = 83
        Me.Button6.Text = "E"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(10, 158)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 46)
        Me.Button5.TabIndex = 82
        Me.Button5.Text = "A"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'lblFacturasXFormasPago
        '
        Me.lblFacturasXFormasPago.BackColor = System.Drawing.Color.White
        Me.lblFacturasXFormasPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblFacturasXFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFacturasXFormasPago.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacturasXFormasPago.ForeColor = System.Drawing.Color.Black
        Me.lblFacturasXFormasPago.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFacturasXFormasPago.Location = New System.Drawing.Point(10, 113)
        Me.lblFacturasXFormasPago.Name = "lblFacturasXFormasPago"
        Me.lblFacturasXFormasPago.Size = New System.Drawing.Size(40, 46)
        Me.lblFacturasXFormasPago.TabIndex = 81
        Me.lblFacturasXFormasPago.Text = "N"
        Me.lblFacturasXFormasPago.UseVisualStyleBackColor = False
        '
        'lblEstadoFacturas
        '
        Me.lblEstadoFacturas.BackColor = System.Drawing.Color.White
        Me.lblEstadoFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblEstadoFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEstadoFacturas.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstadoFacturas.ForeColor = System.Drawing.Color.Black
        Me.lblEstadoFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEstadoFacturas.Location = New System.Drawing.Point(10, 68)
        Me.lblEstadoFacturas.Name = "lblEstadoFacturas"
        Me.lblEstadoFacturas.Size = New System.Drawing.Size(40, 46)
        Me.lblEstadoFacturas.TabIndex = 80
        Me.lblEstadoFacturas.Text = "O"
        Me.lblEstadoFacturas.UseVisualStyleBackColor = False
        '
        'lblFacturasDetallados
        '
        Me.lblFacturasDetallados.BackColor = System.Drawing.Color.White
        Me.lblFacturasDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblFacturasDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFacturasDetallados.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacturasDetallados.ForeColor = System.Drawing.Color.Black
        Me.lblFacturasDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFacturasDetallados.Location = New System.Drawing.Point(10, 23)
        Me.lblFacturasDetallados.Name = "lblFacturasDetallados"
        Me.lblFacturasDetallados.Size = New System.Drawing.Size(40, 46)
        Me.lblFacturasDetallados.TabIndex = 79
        Me.lblFacturasDetallados.Text = "F"
        Me.lblFacturasDetallados.UseVisualStyleBackColor = False
        '
        'cmdFacturasXSubSecciones
        '
        Me.cmdFacturasXSubSecciones.BackColor = System.Drawing.Color.White
        Me.cmdFacturasXSubSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasXSubSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasXSubSecciones.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasXSubSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasXSubSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasXSubSecciones.Location = New System.Drawing.Point(45, 201)
        Me.cmdFacturasXSubSecciones.Name = "cmdFacturasXSubSecciones"
        Me.cmdFacturasXSubSecciones.Size = New System.Drawing.Size(277, 46)
        Me.cmdFacturasXSubSecciones.TabIndex = 74
        Me.cmdFacturasXSubSecciones.Text = "Fras. por Subsecciones"
        Me.cmdFacturasXSubSecciones.UseVisualStyleBackColor = False
        '
        'cmdReimpresionBoletas
        '
        Me.cmdReimpresionBoletas.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionBoletas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionBoletas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionBoletas.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionBoletas.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionBoletas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReimpresionBoletas.Location = New System.Drawing.Point(45, 466)
        Me.cmdReimpresionBoletas.Name = "cmdReimpresionBoletas"
        Me.cmdReimpresionBoletas.Size = New System.Drawing.Size(277, 46)
        Me.cmdReimpresionBoletas.TabIndex = 64
        Me.cmdReimpresionBoletas.Text = "Reimprimir Boletas"
        Me.cmdReimpresionBoletas.UseVisualStyleBackColor = False
        Me.cmdReimpresionBoletas.Visible = False
        '
        'cmd_historicofacturas
        '
        Me.cmd_historicofacturas.BackColor = System.Drawing.Color.White
        Me.cmd_historicofacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_historicofacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_historicofacturas.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_historicofacturas.ForeColor = System.Drawing.Color.Black
        Me.cmd_historicofacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_historicofacturas.Location = New System.Drawing.Point(45, 333)
        Me.cmd_historicofacturas.Name = "cmd_historicofacturas"
        Me.cmd_historicofacturas.Size = New System.Drawing.Size(277, 46)
        Me.cmd_historicofacturas.TabIndex = 73
        Me.cmd_historicofacturas.Text = "Hist. Fras. por Clientes"
        Me.cmd_historicofacturas.UseVisualStyleBackColor = False
        '
        'cmdCajaGeneralXEmpleados
        '
        Me.cmdCajaGeneralXEmpleados.BackColor = System.Drawing.Color.White
        Me.cmdCajaGeneralXEmpleados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCajaGeneralXEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCajaGeneralXEmpleados.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCajaGeneralXEmpleados.ForeColor = System.Drawing.Color.Black
        Me.cmdCajaGeneralXEmpleados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCajaGeneralXEmpleados.Location = New System.Drawing.Point(45, 289)
        Me.cmdCajaGeneralXEmpleados.Name = "cmdCajaGeneralXEmpleados"
        Me.cmdCajaGeneralXEmpleados.Size = New System.Drawing.Size(277, 46)
        Me.cmdCajaGeneralXEmpleados.TabIndex = 68
        Me.cmdCajaGeneralXEmpleados.Text = "Caja Diaria por Empleados"
        Me.cmdCajaGeneralXEmpleados.UseVisualStyleBackColor = False
        '
        'cmdReimpresionAbonos
        '
        Me.cmdReimpresionAbonos.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionAbonos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionAbonos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionAbonos.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionAbonos.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionAbonos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReimpresionAbonos.Location = New System.Drawing.Point(45, 423)
        Me.cmdReimpresionAbonos.Name = "cmdReimpresionAbonos"
        Me.cmdReimpresionAbonos.Size = New System.Drawing.Size(277, 46)
        Me.cmdReimpresionAbonos.TabIndex = 52
        Me.cmdReimpresionAbonos.Text = "Reimprimir Abonos"
        Me.cmdReimpresionAbonos.UseVisualStyleBackColor = False
        '
        'cmdAbonos
        '
        Me.cmdAbonos.BackColor = System.Drawing.Color.White
        Me.cmdAbonos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAbonos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAbonos.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAbonos.ForeColor = System.Drawing.Color.Black
        Me.cmdAbonos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAbonos.Location = New System.Drawing.Point(45, 246)
        Me.cmdAbonos.Name = "cmdAbonos"
        Me.cmdAbonos.Size = New System.Drawing.Size(277, 46)
        Me.cmdAbonos.TabIndex = 64
        Me.cmdAbonos.Text = "Abonos"
        Me.cmdAbonos.UseVisualStyleBackColor = False
        '
        'cmdReimpresionFacturas
        '
        Me.cmdReimpresionFacturas.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionFacturas.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReimpresionFacturas.Location = New System.Drawing.Point(45, 378)
        Me.cmdReimpresionFacturas.Name = "cmdReimpresionFacturas"
        Me.cmdReimpresionFacturas.Size = New System.Drawing.Size(277, 46)
        Me.cmdReimpresionFacturas.TabIndex = 51
        Me.cmdReimpresionFacturas.Text = "Reimprimir Facturas"
        Me.cmdReimpresionFacturas.UseVisualStyleBackColor = False
        '
        'cmdEstadoFacturas
        '
        Me.cmdEstadoFacturas.BackColor = System.Drawing.Color.White
        Me.cmdEstadoFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEstadoFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEstadoFacturas.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEstadoFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdEstadoFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEstadoFacturas.Location = New System.Drawing.Point(45, 68)
        Me.cmdEstadoFacturas.Name = "cmdEstadoFacturas"
        Me.cmdEstadoFacturas.Size = New System.Drawing.Size(277, 46)
        Me.cmdEstadoFacturas.TabIndex = 63
        Me.cmdEstadoFacturas.Text = "Estado Facturas"
        Me.cmdEstadoFacturas.UseVisualStyleBackColor = False
        '
        'cmdFacturasXSecciones
        '
        Me.cmdFacturasXSecciones.BackColor = System.Drawing.Color.White
        Me.cmdFacturasXSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasXSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasXSecciones.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasXSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasXSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasXSecciones.Location = New System.Drawing.Point(45, 158)
        Me.cmdFacturasXSecciones.Name = "cmdFacturasXSecciones"
        Me.cmdFacturasXSecciones.Size = New System.Drawing.Size(277, 46)
        Me.cmdFacturasXSecciones.TabIndex = 62
        Me.cmdFacturasXSecciones.Text = "Fras. por Secciones"
        Me.cmdFacturasXSecciones.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(311, 18)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "FACTURAS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdFacturasDetallados
        '
        Me.cmdFacturasDetallados.BackColor = System.Drawing.Color.White
        Me.cmdFacturasDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasDetallados.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasDetallados.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasDetallados.Location = New System.Drawing.Point(45, 23)
        Me.cmdFacturasDetallados.Name = "cmdFacturasDetallados"
        Me.cmdFacturasDetallados.Size = New System.Drawing.Size(277, 46)
        Me.cmdFacturasDetallados.TabIndex = 47
        Me.cmdFacturasDetallados.Text = "Facturas Detalladas"
        Me.cmdFacturasDetallados.UseVisualStyleBackColor = False
        '
        'cmdFacturasXFormasPago
        '
        Me.cmdFacturasXFormasPago.BackColor = System.Drawing.Color.White
        Me.cmdFacturasXFormasPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturasXFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturasXFormasPago.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFacturasXFormasPago.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturasXFormasPago.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturasXFormasPago.Location = New System.Drawing.Point(45, 113)
        Me.cmdFacturasXFormasPago.Name = "cmdFacturasXFormasPago"
        Me.cmdFacturasXFormasPago.Size = New System.Drawing.Size(277, 46)
        Me.cmdFacturasXFormasPago.TabIndex = 58
        Me.cmdFacturasXFormasPago.Text = "Fras. Por formas de pago"
        Me.cmdFacturasXFormasPago.UseVisualStyleBackColor = False
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Button15)
        Me.Panel13.Controls.Add(Me.frNoHayDatos)
        Me.Panel13.Location = New System.Drawing.Point(-6, 672)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1053, 96)
        Me.Panel13.TabIndex = 6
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
        Me.Button15.Text = "Varios"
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
        Me.Label3.Font = New System.Drawing.Font("Open Sans", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(674, 43)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "¡ No hay datos que mostrar !"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrNoHayDatos
        '
        Me.tmrNoHayDatos.Interval = 3000
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(283, 18)
        Me.Label15.TabIndex = 62
        Me.Label15.Text = "ALBARANES"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmd_historicoalbaranes
        '
        Me.cmd_historicoalbaranes.BackColor = System.Drawing.Color.White
        Me.cmd_historicoalbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_historicoalbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_historicoalbaranes.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_historicoalbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmd_historicoalbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_historicoalbaranes.Location = New System.Drawing.Point(37, 159)
        Me.cmd_historicoalbaranes.Name = "cmd_historicoalbaranes"
        Me.cmd_historicoalbaranes.Size = New System.Drawing.Size(277, 46)
        Me.cmd_historicoalbaranes.TabIndex = 75
        Me.cmd_historicoalbaranes.Text = "Historico por clientes"
        Me.cmd_historicoalbaranes.UseVisualStyleBackColor = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Transparent
        Me.Panel11.Controls.Add(Me.Button14)
        Me.Panel11.Controls.Add(Me.Button16)
        Me.Panel11.Controls.Add(Me.Button17)
        Me.Panel11.Controls.Add(Me.lblAlbaranesXFormasPago)
        Me.Panel11.Controls.Add(Me.lblEstadoAlbaranes)
        Me.Panel11.Controls.Add(Me.lblAlbaranesDetallados)
        Me.Panel11.Controls.Add(Me.cmd_historicoalbaranes)
        Me.Panel11.Controls.Add(Me.Label18)
        Me.Panel11.Controls.Add(Me.cmdReimpresionAlbaran)
        Me.Panel11.Controls.Add(Me.Button10)
        Me.Panel11.Controls.Add(Me.cmdAlbaranesXFormasPago)
        Me.Panel11.Controls.Add(Me.cmdEstadoAlbaranes)
        Me.Panel11.Controls.Add(Me.cmdAlbaranesDetallados)
        Me.Panel11.Location = New System.Drawing.Point(18, 239)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(327, 342)
        Me.Panel11.TabIndex = 75
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.Location = New System.Drawing.Point(5, 249)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(36, 46)
        Me.Button14.TabIndex = 90
        Me.Button14.Text = "G"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.White
        Me.Button16.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button16.Location = New System.Drawing.Point(5, 204)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(36, 46)
        Me.Button16.TabIndex = 89
        Me.Button16.Text = "E"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.Location = New System.Drawing.Point(5, 159)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(36, 46)
        Me.Button17.TabIndex = 88
        Me.Button17.Text = "A"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'lblAlbaranesXFormasPago
        '
        Me.lblAlbaranesXFormasPago.BackColor = System.Drawing.Color.White
        Me.lblAlbaranesXFormasPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblAlbaranesXFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlbaranesXFormasPago.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlbaranesXFormasPago.ForeColor = System.Drawing.Color.Black
        Me.lblAlbaranesXFormasPago.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlbaranesXFormasPago.Location = New System.Drawing.Point(5, 114)
        Me.lblAlbaranesXFormasPago.Name = "lblAlbaranesXFormasPago"
        Me.lblAlbaranesXFormasPago.Size = New System.Drawing.Size(36, 46)
        Me.lblAlbaranesXFormasPago.TabIndex = 87
        Me.lblAlbaranesXFormasPago.Text = "N"
        Me.lblAlbaranesXFormasPago.UseVisualStyleBackColor = False
        '
        'lblEstadoAlbaranes
        '
        Me.lblEstadoAlbaranes.BackColor = System.Drawing.Color.White
        Me.lblEstadoAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblEstadoAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEstadoAlbaranes.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstadoAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.lblEstadoAlbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEstadoAlbaranes.Location = New System.Drawing.Point(5, 69)
        Me.lblEstadoAlbaranes.Name = "lblEstadoAlbaranes"
        Me.lblEstadoAlbaranes.Size = New System.Drawing.Size(36, 46)
        Me.lblEstadoAlbaranes.TabIndex = 86
        Me.lblEstadoAlbaranes.Text = "O"
        Me.lblEstadoAlbaranes.UseVisualStyleBackColor = False
        '
        'lblAlbaranesDetallados
        '
        Me.lblAlbaranesDetallados.BackColor = System.Drawing.Color.White
        Me.lblAlbaranesDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblAlbaranesDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlbaranesDetallados.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlbaranesDetallados.ForeColor = System.Drawing.Color.Black
        Me.lblAlbaranesDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlbaranesDetallados.Location = New System.Drawing.Point(5, 24)
        Me.lblAlbaranesDetallados.Name = "lblAlbaranesDetallados"
        Me.lblAlbaranesDetallados.Size = New System.Drawing.Size(36, 46)
        Me.lblAlbaranesDetallados.TabIndex = 85
        Me.lblAlbaranesDetallados.Text = "F"
        Me.lblAlbaranesDetallados.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(309, 18)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "HISTÓRICO DE ALBARANES"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdReimpresionAlbaran
        '
        Me.cmdReimpresionAlbaran.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionAlbaran.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionAlbaran.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionAlbaran.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionAlbaran.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionAlbaran.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdReimpresionAlbaran.Location = New System.Drawing.Point(37, 249)
        Me.cmdReimpresionAlbaran.Name = "cmdReimpresionAlbaran"
        Me.cmdReimpresionAlbaran.Size = New System.Drawing.Size(277, 46)
        Me.cmdReimpresionAlbaran.TabIndex = 63
        Me.cmdReimpresionAlbaran.Text = "Reimpresión Albaranes"
        Me.cmdReimpresionAlbaran.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.Location = New System.Drawing.Point(37, 204)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(277, 46)
        Me.Button10.TabIndex = 72
        Me.Button10.Text = "Hist. Alb. por Clientes Detallados"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'cmdAlbaranesXFormasPago
        '
        Me.cmdAlbaranesXFormasPago.BackColor = System.Drawing.Color.White
        Me.cmdAlbaranesXFormasPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAlbaranesXFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAlbaranesXFormasPago.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlbaranesXFormasPago.ForeColor = System.Drawing.Color.Black
        Me.cmdAlbaranesXFormasPago.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlbaranesXFormasPago.Location = New System.Drawing.Point(37, 114)
        Me.cmdAlbaranesXFormasPago.Name = "cmdAlbaranesXFormasPago"
        Me.cmdAlbaranesXFormasPago.Size = New System.Drawing.Size(277, 46)
        Me.cmdAlbaranesXFormasPago.TabIndex = 70
        Me.cmdAlbaranesXFormasPago.Text = "Alb. por Formas de pago"
        Me.cmdAlbaranesXFormasPago.UseVisualStyleBackColor = False
        '
        'cmdEstadoAlbaranes
        '
        Me.cmdEstadoAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdEstadoAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEstadoAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEstadoAlbaranes.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEstadoAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmdEstadoAlbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEstadoAlbaranes.Location = New System.Drawing.Point(37, 69)
        Me.cmdEstadoAlbaranes.Name = "cmdEstadoAlbaranes"
        Me.cmdEstadoAlbaranes.Size = New System.Drawing.Size(277, 46)
        Me.cmdEstadoAlbaranes.TabIndex = 69
        Me.cmdEstadoAlbaranes.Text = "Estado Albaranes"
        Me.cmdEstadoAlbaranes.UseVisualStyleBackColor = False
        '
        'cmdAlbaranesDetallados
        '
        Me.cmdAlbaranesDetallados.BackColor = System.Drawing.Color.White
        Me.cmdAlbaranesDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAlbaranesDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAlbaranesDetallados.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlbaranesDetallados.ForeColor = System.Drawing.Color.Black
        Me.cmdAlbaranesDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlbaranesDetallados.Location = New System.Drawing.Point(37, 24)
        Me.cmdAlbaranesDetallados.Name = "cmdAlbaranesDetallados"
        Me.cmdAlbaranesDetallados.Size = New System.Drawing.Size(277, 46)
        Me.cmdAlbaranesDetallados.TabIndex = 68
        Me.cmdAlbaranesDetallados.Text = "Albaranes Detallados"
        Me.cmdAlbaranesDetallados.UseVisualStyleBackColor = False
        '
        'cmd_historicopresupuestos
        '
        Me.cmd_historicopresupuestos.BackColor = System.Drawing.Color.White
        Me.cmd_historicopresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_historicopresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_historicopresupuestos.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_historicopresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmd_historicopresupuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_historicopresupuestos.Location = New System.Drawing.Point(37, 113)
        Me.cmd_historicopresupuestos.Name = "cmd_historicopresupuestos"
        Me.cmd_historicopresupuestos.Size = New System.Drawing.Size(277, 46)
        Me.cmd_historicopresupuestos.TabIndex = 75
        Me.cmd_historicopresupuestos.Text = "Histórico por Clientes"
        Me.cmd_historicopresupuestos.UseVisualStyleBackColor = False
        '
        'cmdReimpresionPresupuestos
        '
        Me.cmdReimpresionPresupuestos.BackColor = System.Drawing.Color.White
        Me.cmdReimpresionPresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresionPresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresionPresupuestos.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresionPresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresionPresupuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdReimpresionPresupuestos.Location = New System.Drawing.Point(37, 158)
        Me.cmdReimpresionPresupuestos.Name = "cmdReimpresionPresupuestos"
        Me.cmdReimpresionPresupuestos.Size = New System.Drawing.Size(277, 46)
        Me.cmdReimpresionPresupuestos.TabIndex = 50
        Me.cmdReimpresionPresupuestos.Text = "Reimprimir Presupuestos"
        Me.cmdReimpresionPresupuestos.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(306, 18)
        Me.Label19.TabIndex = 74
        Me.Label19.Text = "PRESUPUESTOS"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdPresupuestosDetallados
        '
        Me.cmdPresupuestosDetallados.BackColor = System.Drawing.Color.White
        Me.cmdPresupuestosDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPresupuestosDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPresupuestosDetallados.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPresupuestosDetallados.ForeColor = System.Drawing.Color.Black
        Me.cmdPresupuestosDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPresupuestosDetallados.Location = New System.Drawing.Point(37, 68)
        Me.cmdPresupuestosDetallados.Name = "cmdPresupuestosDetallados"
        Me.cmdPresupuestosDetallados.Size = New System.Drawing.Size(277, 46)
        Me.cmdPresupuestosDetallados.TabIndex = 67
        Me.cmdPresupuestosDetallados.Text = "Presupuestos Detallados"
        Me.cmdPresupuestosDetallados.UseVisualStyleBackColor = False
        '
        'cmdPresupuestos
        '
        Me.cmdPresupuestos.BackColor = System.Drawing.Color.White
        Me.cmdPresupuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPresupuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPresupuestos.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPresupuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdPresupuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPresupuestos.Location = New System.Drawing.Point(37, 23)
        Me.cmdPresupuestos.Name = "cmdPresupuestos"
        Me.cmdPresupuestos.Size = New System.Drawing.Size(277, 46)
        Me.cmdPresupuestos.TabIndex = 2
        Me.cmdPresupuestos.Text = "PRESUPUESTOS"
        Me.cmdPresupuestos.UseVisualStyleBackColor = False
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Button27)
        Me.Panel12.Controls.Add(Me.Button28)
        Me.Panel12.Controls.Add(Me.lblPresupuestosDetallados)
        Me.Panel12.Controls.Add(Me.Button30)
        Me.Panel12.Controls.Add(Me.cmd_historicopresupuestos)
        Me.Panel12.Controls.Add(Me.cmdReimpresionPresupuestos)
        Me.Panel12.Controls.Add(Me.Label19)
        Me.Panel12.Controls.Add(Me.cmdPresupuestosDetallados)
        Me.Panel12.Controls.Add(Me.cmdPresupuestos)
        Me.Panel12.Location = New System.Drawing.Point(18, 20)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(327, 213)
        Me.Panel12.TabIndex = 76
        '
        'Button27
        '
        Me.Button27.BackColor = System.Drawing.Color.White
        Me.Button27.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button27.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.ForeColor = System.Drawing.Color.Black
        Me.Button27.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button27.Location = New System.Drawing.Point(5, 158)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(36, 46)
        Me.Button27.TabIndex = 86
        Me.Button27.Text = "A"
        Me.Button27.UseVisualStyleBackColor = False
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.Color.White
        Me.Button28.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button28.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button28.ForeColor = System.Drawing.Color.Black
        Me.Button28.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button28.Location = New System.Drawing.Point(5, 113)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(36, 46)
        Me.Button28.TabIndex = 85
        Me.Button28.Text = "N"
        Me.Button28.UseVisualStyleBackColor = False
        '
        'lblPresupuestosDetallados
        '
        Me.lblPresupuestosDetallados.BackColor = System.Drawing.Color.White
        Me.lblPresupuestosDetallados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblPresupuestosDetallados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPresupuestosDetallados.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPresupuestosDetallados.ForeColor = System.Drawing.Color.Black
        Me.lblPresupuestosDetallados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPresupuestosDetallados.Location = New System.Drawing.Point(5, 68)
        Me.lblPresupuestosDetallados.Name = "lblPresupuestosDetallados"
        Me.lblPresupuestosDetallados.Size = New System.Drawing.Size(36, 46)
        Me.lblPresupuestosDetallados.TabIndex = 84
        Me.lblPresupuestosDetallados.Text = "O"
        Me.lblPresupuestosDetallados.UseVisualStyleBackColor = False
        '
        'Button30
        '
        Me.Button30.BackColor = System.Drawing.Color.White
        Me.Button30.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button30.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button30.ForeColor = System.Drawing.Color.Black
        Me.Button30.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button30.Location = New System.Drawing.Point(5, 23)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(36, 46)
        Me.Button30.TabIndex = 83
        Me.Button30.Text = "F"
        Me.Button30.UseVisualStyleBackColor = False
        '
        'bt_sto
        '
        Me.bt_sto.Location = New System.Drawing.Point(331, 1)
        Me.bt_sto.Name = "bt_sto"
        Me.bt_sto.Size = New System.Drawing.Size(81, 18)
        Me.bt_sto.TabIndex = 78
        Me.bt_sto.Text = "Stopwatch"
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
        Me.Label20.Text = "www.gestion.example"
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
        Me.Label21.Text = "Software Gestión"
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
        Me.Label22.Text = "info@gestion.example"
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
        Me.Label23.Text = "Facturación Zaldador"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.bt_sto)
        Me.Panel3.Controls.Add(Me.PanelGrati)
        Me.Panel3.Controls.Add(Me.Panel12)
        Me.Panel3.Controls.Add(Me.Panel11)
        Me.Panel3.Controls.Add(Me.frGarravio)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.frReimprimir)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Location = New System.Drawing.Point(-6, 79)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1053, 592)
        Me.Panel3.TabIndex = 5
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
        Me.Label11.Text = "www.gestion.example"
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
        Me.Label12.Text = "Servicio de Garravio"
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
        Me.Label13.Text = "900 000 001   -    600 000 001"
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
        Me.Label14.Text = "¿Le podemos ayudar?"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Button23)
        Me.Panel10.Controls.Add(Me.Button22)
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.Button1)
        Me.Panel10.Controls.Add(Me.cmdCajaDiariaGeneral)
        Me.Panel10.Controls.Add(Me.Button21)
        Me.Panel10.Controls.Add(Me.cmdHistVentasXEmpleado)
        Me.Panel10.Location = New System.Drawing.Point(686, 20)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(324, 161)
        Me.Panel10.TabIndex = 68
        '
        'Button23
        '
        Me.Button23.BackColor = System.Drawing.Color.White
        Me.Button23.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button23.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.ForeColor = System.Drawing.Color.Black
        Me.Button23.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button23.Location = New System.Drawing.Point(6, 23)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(36, 46)
        Me.Button23.TabIndex = 82
        Me.Button23.Text = "F"
        Me.Button23.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.BackColor = System.Drawing.Color.White
        Me.Button22.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button22.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.ForeColor = System.Drawing.Color.Black
        Me.Button22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button22.Location = New System.Drawing.Point(6, 68)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(36, 46)
        Me.Button22.TabIndex = 83
        Me.Button22.Text = "O"
        Me.Button22.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(306, 18)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "CAJA"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(40, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(277, 46)
        Me.Button1.TabIndex = 67
        Me.Button1.Text = "Hist. Arqueos de Caja Detallados"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdCajaDiariaGeneral
        '
        Me.cmdCajaDiariaGeneral.BackColor = System.Drawing.Color.White
        Me.cmdCajaDiariaGeneral.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCajaDiariaGeneral.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCajaDiariaGeneral.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCajaDiariaGeneral.ForeColor = System.Drawing.Color.Black
        Me.cmdCajaDiariaGeneral.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCajaDiariaGeneral.Location = New System.Drawing.Point(40, 68)
        Me.cmdCajaDiariaGeneral.Name = "cmdCajaDiariaGeneral"
        Me.cmdCajaDiariaGeneral.Size = New System.Drawing.Size(277, 46)
        Me.cmdCajaDiariaGeneral.TabIndex = 66
        Me.cmdCajaDiariaGeneral.Text = "Historial Arqueos de Caja"
        Me.cmdCajaDiariaGeneral.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.Color.White
        Me.Button21.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button21.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.ForeColor = System.Drawing.Color.Black
        Me.Button21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button21.Location = New System.Drawing.Point(6, 113)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(36, 46)
        Me.Button21.TabIndex = 84
        Me.Button21.Text = "N"
        Me.Button21.UseVisualStyleBackColor = False
        '
        'cmdHistVentasXEmpleado
        '
        Me.cmdHistVentasXEmpleado.BackColor = System.Drawing.Color.White
        Me.cmdHistVentasXEmpleado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistVentasXEmpleado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistVentasXEmpleado.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistVentasXEmpleado.ForeColor = System.Drawing.Color.Black
        Me.cmdHistVentasXEmpleado.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHistVentasXEmpleado.Location = New System.Drawing.Point(40, 113)
        Me.cmdHistVentasXEmpleado.Name = "cmdHistVentasXEmpleado"
        Me.cmdHistVentasXEmpleado.Size = New System.Drawing.Size(277, 46)
        Me.cmdHistVentasXEmpleado.TabIndex = 53
        Me.cmdHistVentasXEmpleado.Text = "Hist. Ventas por Empleados"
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
        Me.Label5.Text = "www.gestion.example"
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
        Me.Label7.Text = "Software de gestión "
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
        Me.Label8.Text = "info@gestion.example"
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
        Me.Label6.Text = "Modulo de facturación para Profesionales"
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
        Me.cmdReimpresion.Text = "Reimpresión"
        Me.cmdReimpresion.UseVisualStyleBackColor = False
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
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(-6, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 77)
        Me.Panel1.TabIndex = 4
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(6, 302)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(36, 46)
        Me.Button13.TabIndex = 178
        Me.Button13.Text = "Ç"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'cmdClientesPerdidos
        '
        Me.cmdClientesPerdidos.BackColor = System.Drawing.Color.White
        Me.cmdClientesPerdidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClientesPerdidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClientesPerdidos.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClientesPerdidos.ForeColor = System.Drawing.Color.Black
        Me.cmdClientesPerdidos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClientesPerdidos.Location = New System.Drawing.Point(39, 302)
        Me.cmdClientesPerdidos.Name = "cmdClientesPerdidos"
        Me.cmdClientesPerdidos.Size = New System.Drawing.Size(277, 46)
        Me.cmdClientesPerdidos.TabIndex = 177
        Me.cmdClientesPerdidos.Text = "Clientes Perdidos"
        Me.cmdClientesPerdidos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClientesPerdidos.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.White
        Me.Button19.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button19.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.ForeColor = System.Drawing.Color.Black
        Me.Button19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button19.Location = New System.Drawing.Point(6, 347)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(36, 46)
        Me.Button19.TabIndex = 180
        Me.Button19.Text = "Q"
        Me.Button19.UseVisualStyleBackColor = False
        '
        'cmdRankingVisitas
        '
        Me.cmdRankingVisitas.BackColor = System.Drawing.Color.White
        Me.cmdRankingVisitas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRankingVisitas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRankingVisitas.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRankingVisitas.ForeColor = System.Drawing.Color.Black
        Me.cmdRankingVisitas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRankingVisitas.Location = New System.Drawing.Point(39, 347)
        Me.cmdRankingVisitas.Name = "cmdRankingVisitas"
        Me.cmdRankingVisitas.Size = New System.Drawing.Size(277, 46)
        Me.cmdRankingVisitas.TabIndex = 179
        Me.cmdRankingVisitas.Text = "Ranking de Visitas Semanales"
        Me.cmdRankingVisitas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRankingVisitas.UseVisualStyleBackColor = False
        '
        'frmListadosVentas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmListadosVentas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmListadosVentas"
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.frNoHayDatos.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.PanelGrati.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.frGarravio.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frReimprimir.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
