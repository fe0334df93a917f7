Partial Class frmPagoFactura
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPagoFactura))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.lblAvisoPago = New System.Windows.Forms.Label()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblVermas = New System.Windows.Forms.Label()
        Me.cmdNotificacionWhatsapp = New System.Windows.Forms.Button()
        Me.cmdNotificacionEmail = New System.Windows.Forms.Button()
        Me.cmdNotificacionSms = New System.Windows.Forms.Button()
        Me.frRegistroAlbaranes = New System.Windows.Forms.Panel()
        Me.btnRegresar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gridRegistroAlbaranes = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblInfoPagadas = New System.Windows.Forms.Label()
        Me.cmdRealizarPago = New System.Windows.Forms.Button()
        Me.frPagos = New System.Windows.Forms.Panel()
        Me.frEliminarPago = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.frEliminacionFactura = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.lblInfoSaldo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.gridPagos = New System.Windows.Forms.DataGridView()
        Me.borrar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Historial = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NroMovimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechapago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Debe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Haber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Saldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importePago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Devolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deuda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagoXDevolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Forma_Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codFPagoGrid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_Abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTotalSaldo = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblNumFacturaCobro = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gridVentas = New System.Windows.Forms.DataGridView()
        Me.Pagar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datoscliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalPresupuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObsVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WhatsApp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SMS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.TextBox()
        Me.frInfoPagadas = New System.Windows.Forms.Panel()
        Me.cmdBuscaCliente = New System.Windows.Forms.Button()
        Me.cmdPagadasFecha = New System.Windows.Forms.Button()
        Me.cmdPagadas = New System.Windows.Forms.Button()
        Me.cmdPendientes = New System.Windows.Forms.Button()
        Me.frInfoPagado = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmrAvisoPago = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frRegistroAlbaranes.SuspendLayout()
        CType(Me.gridRegistroAlbaranes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frPagos.SuspendLayout()
        Me.frEliminarPago.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frEliminacionFactura.SuspendLayout()
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frInfoPagadas.SuspendLayout()
        Me.frInfoPagado.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.lblAvisoPago)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Location = New System.Drawing.Point(3, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1566, 94)
        Me.Panel2.TabIndex = 3
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdYoutube.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(1168, 6)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(76, 83)
        Me.cmdYoutube.TabIndex = 8
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'lblAvisoPago
        '
        Me.lblAvisoPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvisoPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(73, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.lblAvisoPago.Location = New System.Drawing.Point(498, 11)
        Me.lblAvisoPago.Name = "lblAvisoPago"
        Me.lblAvisoPago.Size = New System.Drawing.Size(616, 78)
        Me.lblAvisoPago.TabIndex = 6
        Me.lblAvisoPago.Text = "Advertencia Factura Cobrada"
        Me.lblAvisoPago.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAvisoPago.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAyuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(23, 8)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(76, 82)
        Me.cmdAyuda.TabIndex = 7
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.Location = New System.Drawing.Point(1471, 6)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(82, 86)
        Me.cmdSalir.TabIndex = 1
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(3, 106)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1566, 26)
        Me.Panel1.TabIndex = 4
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(9, 4)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(18, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 7
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(40, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(584, 18)
        Me.lblTitulo.TabIndex = 5
        Me.lblTitulo.Text = "Pago Factura"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblVermas)
        Me.Panel3.Controls.Add(Me.cmdNotificacionWhatsapp)
        Me.Panel3.Controls.Add(Me.cmdNotificacionEmail)
        Me.Panel3.Controls.Add(Me.cmdNotificacionSms)
        Me.Panel3.Controls.Add(Me.frRegistroAlbaranes)
        Me.Panel3.Controls.Add(Me.lblInfoPagadas)
        Me.Panel3.Controls.Add(Me.cmdRealizarPago)
        Me.Panel3.Controls.Add(Me.frPagos)
        Me.Panel3.Controls.Add(Me.gridVentas)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.lblTotal)
        Me.Panel3.Controls.Add(Me.frInfoPagadas)
        Me.Panel3.Controls.Add(Me.cmdPagadas)
        Me.Panel3.Controls.Add(Me.cmdPendientes)
        Me.Panel3.Controls.Add(Me.frInfoPagado)
        Me.Panel3.Location = New System.Drawing.Point(3, 139)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1566, 796)
        Me.Panel3.TabIndex = 5
        '
        'lblVermas
        '
        Me.lblVermas.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVermas.ForeColor = System.Drawing.Color.Black
        Me.lblVermas.Location = New System.Drawing.Point(662, 661)
        Me.lblVermas.Name = "lblVermas"
        Me.lblVermas.Size = New System.Drawing.Size(163, 39)
        Me.lblVermas.TabIndex = 45
        Me.lblVermas.Text = "Ver más"
        Me.lblVermas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdNotificacionWhatsapp
        '
        Me.cmdNotificacionWhatsapp.BackColor = System.Drawing.Color.White
        Me.cmdNotificacionWhatsapp.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNotificacionWhatsapp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNotificacionWhatsapp.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNotificacionWhatsapp.ForeColor = System.Drawing.Color.Black
        Me.cmdNotificacionWhatsapp.Image = CType(resources.GetObject("cmdNotificacionWhatsapp.Image"), System.Drawing.Image)
        Me.cmdNotificacionWhatsapp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNotificacionWhatsapp.Location = New System.Drawing.Point(600, 20)
        Me.cmdNotificacionWhatsapp.Name = "cmdNotificacionWhatsapp"
        Me.cmdNotificacionWhatsapp.Size = New System.Drawing.Size(89, 74)
        Me.cmdNotificacionWhatsapp.TabIndex = 44
        Me.cmdNotificacionWhatsapp.Text = "Wp"
        Me.cmdNotificacionWhatsapp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNotificacionWhatsapp.UseVisualStyleBackColor = False
        Me.cmdNotificacionWhatsapp.Visible = False
        '
        'cmdNotificacionEmail
        '
        Me.cmdNotificacionEmail.BackColor = System.Drawing.Color.White
        Me.cmdNotificacionEmail.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNotificacionEmail.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNotificacionEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNotificacionEmail.ForeColor = System.Drawing.Color.Black
        Me.cmdNotificacionEmail.Image = CType(resources.GetObject("cmdNotificacionEmail.Image"), System.Drawing.Image)
        Me.cmdNotificacionEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNotificacionEmail.Location = New System.Drawing.Point(780, 20)
        Me.cmdNotificacionEmail.Name = "cmdNotificacionEmail"
        Me.cmdNotificacionEmail.Size = New System.Drawing.Size(89, 74)
        Me.cmdNotificacionEmail.TabIndex = 43
        Me.cmdNotificacionEmail.Text = "Mail"
        Me.cmdNotificacionEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNotificacionEmail.UseVisualStyleBackColor = False
        Me.cmdNotificacionEmail.Visible = False
        '
        'cmdNotificacionSms
        '
        Me.cmdNotificacionSms.BackColor = System.Drawing.Color.White
        Me.cmdNotificacionSms.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNotificacionSms.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNotificacionSms.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNotificacionSms.ForeColor = System.Drawing.Color.Black
        Me.cmdNotificacionSms.Image = CType(resources.GetObject("cmdNotificacionSms.Image"), System.Drawing.Image)
        Me.cmdNotificacionSms.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNotificacionSms.Location = New System.Drawing.Point(687, 20)
        Me.cmdNotificacionSms.Name = "cmdNotificacionSms"
        Me.cmdNotificacionSms.Size = New System.Drawing.Size(89, 74)
        Me.cmdNotificacionSms.TabIndex = 42
        Me.cmdNotificacionSms.Text = "Sms"
        Me.cmdNotificacionSms.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNotificacionSms.UseVisualStyleBackColor = False
        Me.cmdNotificacionSms.Visible = False
        '
        'frRegistroAlbaranes
        '
        Me.frRegistroAlbaranes.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.frRegistroAlbaranes.Controls.Add(Me.btnRegresar)
        Me.frRegistroAlbaranes.Controls.Add(Me.Label4)
        Me.frRegistroAlbaranes.Controls.Add(Me.gridRegistroAlbaranes)
        Me.frRegistroAlbaranes.Location = New System.Drawing.Point(366, 2)
        Me.frRegistroAlbaranes.Name = "frRegistroAlbaranes"
        Me.frRegistroAlbaranes.Size = New System.Drawing.Size(807, 420)
        Me.frRegistroAlbaranes.TabIndex = 41
        Me.frRegistroAlbaranes.Tag = "registoMovimientos"
        Me.frRegistroAlbaranes.Visible = False
        '
        'btnRegresar
        '
        Me.btnRegresar.BackColor = System.Drawing.Color.White
        Me.btnRegresar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRegresar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRegresar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegresar.ForeColor = System.Drawing.Color.Black
        Me.btnRegresar.Image = CType(resources.GetObject("btnRegresar.Image"), System.Drawing.Image)
        Me.btnRegresar.Location = New System.Drawing.Point(3, 366)
        Me.btnRegresar.Name = "btnRegresar"
        Me.btnRegresar.Size = New System.Drawing.Size(180, 42)
        Me.btnRegresar.TabIndex = 69
        Me.btnRegresar.Text = "Regresar"
        Me.btnRegresar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRegresar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRegresar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(558, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(242, 24)
        Me.Label4.TabIndex = 68
        Me.Label4.Text = "Registro de Albaranes"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridRegistroAlbaranes
        '
        Me.gridRegistroAlbaranes.AllowUserToAddRows = False
        Me.gridRegistroAlbaranes.AllowUserToDeleteRows = False
        Me.gridRegistroAlbaranes.AllowUserToResizeColumns = False
        Me.gridRegistroAlbaranes.AllowUserToResizeRows = False
        Me.gridRegistroAlbaranes.BackgroundColor = System.Drawing.Color.White
        Me.gridRegistroAlbaranes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridRegistroAlbaranes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridRegistroAlbaranes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridRegistroAlbaranes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridRegistroAlbaranes.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridRegistroAlbaranes.GridColor = System.Drawing.Color.Gainsboro
        Me.gridRegistroAlbaranes.Location = New System.Drawing.Point(3, 162)
        Me.gridRegistroAlbaranes.Name = "gridRegistroAlbaranes"
        Me.gridRegistroAlbaranes.ReadOnly = True
        Me.gridRegistroAlbaranes.RowHeadersVisible = False
        Me.gridRegistroAlbaranes.Size = New System.Drawing.Size(803, 197)
        Me.gridRegistroAlbaranes.TabIndex = 67
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.NullValue = CType(resources.GetObject("DataGridViewCellStyle10.NullValue"), Object)
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewImageColumn3.FillWeight = 30.0!
        Me.DataGridViewImageColumn3.HeaderText = ""
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.Name = "borrar2"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "NroMovimiento"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn1.FillWeight = 130.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Id"
        Me.DataGridViewTextBoxColumn1.Name = "NroMovimiento"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "fecha"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.Format = "d"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn2.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn2.Name = "fechapago"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Debe"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn3.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Debe"
        Me.DataGridViewTextBoxColumn3.Name = "Debe"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Haber"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn4.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Haber"
        Me.DataGridViewTextBoxColumn4.Name = "Haber"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Saldo"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.Format = "N2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn5.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Saldo"
        Me.DataGridViewTextBoxColumn5.Name = "Saldo"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "importePago"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn6.FillWeight = 130.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Pago"
        Me.DataGridViewTextBoxColumn6.Name = "Pago"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Pago"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn7.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Pago"
        Me.DataGridViewTextBoxColumn7.Name = "Pag"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Devolucion"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn8.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Devolucion"
        Me.DataGridViewTextBoxColumn8.Name = "Devolucion"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Deuda"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn9.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Deuda"
        Me.DataGridViewTextBoxColumn9.Name = "Deuda"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "PagoXDevolucion"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn10.FillWeight = 130.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "PagoXDevolucion"
        Me.DataGridViewTextBoxColumn10.Name = "PagoXDevolucion"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Forma_Pago"
        Me.DataGridViewTextBoxColumn11.FillWeight = 140.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Forma_Pago"
        Me.DataGridViewTextBoxColumn11.Name = "Forma_Pago"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "codFPagoGrid"
        Me.DataGridViewTextBoxColumn12.HeaderText = "codFPagoGrid"
        Me.DataGridViewTextBoxColumn12.Name = "codFPagoGrid"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Visible = False
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "Observacion"
        Me.DataGridViewTextBoxColumn13.FillWeight = 300.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Observacion"
        Me.DataGridViewTextBoxColumn13.Name = "Observacion"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "Empleado"
        Me.DataGridViewTextBoxColumn14.HeaderText = "Empleado"
        Me.DataGridViewTextBoxColumn14.Name = "Empleado"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "num_pago"
        Me.DataGridViewTextBoxColumn15.HeaderText = "num_pago"
        Me.DataGridViewTextBoxColumn15.Name = "num_pago"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "num_Abono"
        Me.DataGridViewTextBoxColumn16.HeaderText = "num_Abono"
        Me.DataGridViewTextBoxColumn16.Name = "num_Abono"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'lblInfoPagadas
        '
        Me.lblInfoPagadas.AutoSize = True
        Me.lblInfoPagadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoPagadas.ForeColor = System.Drawing.Color.Black
        Me.lblInfoPagadas.Location = New System.Drawing.Point(833, 12)
        Me.lblInfoPagadas.Name = "lblInfoPagadas"
        Me.lblInfoPagadas.Size = New System.Drawing.Size(534, 19)
        Me.lblInfoPagadas.TabIndex = 40
        Me.lblInfoPagadas.Text = "Solo se permite modificar la Forma de Pago, si hay ampliaciones o Abonos."
        '
        'cmdRealizarPago
        '
        Me.cmdRealizarPago.BackColor = System.Drawing.Color.White
        Me.cmdRealizarPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRealizarPago.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRealizarPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRealizarPago.ForeColor = System.Drawing.Color.Black
        Me.cmdRealizarPago.Image = CType(resources.GetObject("cmdRealizarPago.Image"), System.Drawing.Image)
        Me.cmdRealizarPago.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRealizarPago.Location = New System.Drawing.Point(949, 20)
        Me.cmdRealizarPago.Name = "cmdRealizarPago"
        Me.cmdRealizarPago.Size = New System.Drawing.Size(75, 74)
        Me.cmdRealizarPago.TabIndex = 25
        Me.cmdRealizarPago.Text = "¡!"
        Me.cmdRealizarPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRealizarPago.UseVisualStyleBackColor = False
        Me.cmdRealizarPago.Visible = False
        '
        'frPagos
        '
        Me.frPagos.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.frPagos.Controls.Add(Me.frEliminarPago)
        Me.frPagos.Controls.Add(Me.lblInfoSaldo)
        Me.frPagos.Controls.Add(Me.Label3)
        Me.frPagos.Controls.Add(Me.cmdImprimir)
        Me.frPagos.Controls.Add(Me.gridPagos)
        Me.frPagos.Controls.Add(Me.lblTotalSaldo)
        Me.frPagos.Controls.Add(Me.Label12)
        Me.frPagos.Controls.Add(Me.lblNumFacturaCobro)
        Me.frPagos.Controls.Add(Me.Label2)
        Me.frPagos.Location = New System.Drawing.Point(366, 2)
        Me.frPagos.Name = "frPagos"
        Me.frPagos.Size = New System.Drawing.Size(888, 629)
        Me.frPagos.TabIndex = 32
        Me.frPagos.Visible = False
        '
        'frEliminarPago
        '
        Me.frEliminarPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.frEliminarPago.Controls.Add(Me.Panel4)
        Me.frEliminarPago.Location = New System.Drawing.Point(212, 6)
        Me.frEliminarPago.Name = "frEliminarPago"
        Me.frEliminarPago.Size = New System.Drawing.Size(478, 209)
        Me.frEliminarPago.TabIndex = 80
        Me.frEliminarPago.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.Panel4.Controls.Add(Me.frEliminacionFactura)
        Me.Panel4.Controls.Add(Me.lblInfo)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.cmdCancelar)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.cmdEliminar)
        Me.Panel4.Location = New System.Drawing.Point(1, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(477, 201)
        Me.Panel4.TabIndex = 53
        '
        'frEliminacionFactura
        '
        Me.frEliminacionFactura.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.frEliminacionFactura.Controls.Add(Me.Button1)
        Me.frEliminacionFactura.Controls.Add(Me.Label6)
        Me.frEliminacionFactura.Location = New System.Drawing.Point(184, 78)
        Me.frEliminacionFactura.Name = "frEliminacionFactura"
        Me.frEliminacionFactura.Size = New System.Drawing.Size(109, 37)
        Me.frEliminacionFactura.TabIndex = 51
        Me.frEliminacionFactura.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(4, -89)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 123)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "xxxxxxxxxxxxxxxxxxxxxxxxxxxxxx"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(41, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 25)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "0"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(139, 156)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(199, 39)
        Me.lblInfo.TabIndex = 17
        Me.lblInfo.Text = "Label11"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(9, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(468, 39)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Se Eliminará el Pago. La factura de Venta volverá a Estado Pendiente de Cobro. Es" & _
    "tá Ud. Seguro:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(380, 65)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(86, 86)
        Me.cmdCancelar.TabIndex = 15
        Me.cmdCancelar.Text = "No"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(323, 162)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(151, 41)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Salir sin eliminar"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdEliminar
        '
        Me.cmdEliminar.BackColor = System.Drawing.Color.White
        Me.cmdEliminar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminar.ForeColor = System.Drawing.Color.Black
        Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"), System.Drawing.Image)
        Me.cmdEliminar.Location = New System.Drawing.Point(45, 64)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(86, 86)
        Me.cmdEliminar.TabIndex = 14
        Me.cmdEliminar.Text = "Si"
        Me.cmdEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEliminar.UseVisualStyleBackColor = False
        '
        'lblInfoSaldo
        '
        Me.lblInfoSaldo.AutoSize = True
        Me.lblInfoSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoSaldo.Location = New System.Drawing.Point(732, 14)
        Me.lblInfoSaldo.Name = "lblInfoSaldo"
        Me.lblInfoSaldo.Size = New System.Drawing.Size(151, 19)
        Me.lblInfoSaldo.TabIndex = 39
        Me.lblInfoSaldo.Text = "Saldo de la Caja:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(854, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 19)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "€"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(11, 3)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(95, 90)
        Me.cmdImprimir.TabIndex = 30
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'gridPagos
        '
        Me.gridPagos.AllowUserToAddRows = False
        Me.gridPagos.AllowUserToDeleteRows = False
        Me.gridPagos.AllowUserToResizeColumns = False
        Me.gridPagos.AllowUserToResizeRows = False
        Me.gridPagos.BackgroundColor = System.Drawing.Color.White
        Me.gridPagos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPagos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridPagos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.borrar, Me.Historial, Me.NroMovimiento, Me.fechapago, Me.Debe, Me.Haber, Me.Saldo, Me.importePago, Me.Pago, Me.Devolucion, Me.Deuda, Me.PagoXDevolucion, Me.Forma_Pago, Me.codFPagoGrid, Me.Observacion, Me.Empleado, Me.num_pago, Me.num_Abono})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPagos.DefaultCellStyle = DataGridViewCellStyle5
        Me.gridPagos.GridColor = System.Drawing.Color.Gainsboro
        Me.gridPagos.Location = New System.Drawing.Point(10, 100)
        Me.gridPagos.Name = "gridPagos"
        Me.gridPagos.ReadOnly = True
        Me.gridPagos.RowHeadersVisible = False
        Me.gridPagos.Size = New System.Drawing.Size(874, 303)
        Me.gridPagos.TabIndex = 31
        '
        'borrar
        '
        Me.borrar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.NullValue = CType(resources.GetObject("DataGridViewCellStyle6.NullValue"), Object)
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.White
        Me.borrar.DefaultCellStyle = DataGridViewCellStyle6
        Me.borrar.FillWeight = 30.0!
        Me.borrar.HeaderText = ""
        Me.borrar.Image = CType(resources.GetObject("borrar.Image"), System.Drawing.Image)
        Me.borrar.Name = "borrar"
        Me.borrar.ReadOnly = True
        Me.borrar.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.borrar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Historial
        '
        Me.Historial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Historial.FillWeight = 30.0!
        Me.Historial.HeaderText = ""
        Me.Historial.Image = CType(resources.GetObject("Historial.Image"), System.Drawing.Image)
        Me.Historial.Name = "Historial"
        Me.Historial.ReadOnly = True
        Me.Historial.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NroMovimiento
        '
        Me.NroMovimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.NroMovimiento.DataPropertyName = "NroMovimiento"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NroMovimiento.DefaultCellStyle = DataGridViewCellStyle7
        Me.NroMovimiento.FillWeight = 130.0!
        Me.NroMovimiento.HeaderText = "Id"
        Me.NroMovimiento.Name = "NroMovimiento"
        Me.NroMovimiento.ReadOnly = True
        '
        'fechapago
        '
        Me.fechapago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechapago.DataPropertyName = "fecha"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Format = "d"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.fechapago.DefaultCellStyle = DataGridViewCellStyle8
        Me.fechapago.FillWeight = 150.0!
        Me.fechapago.HeaderText = "Fecha"
        Me.fechapago.Name = "fechapago"
        Me.fechapago.ReadOnly = True
        '
        'Debe
        '
        Me.Debe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Debe.DataPropertyName = "Debe"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.Debe.DefaultCellStyle = DataGridViewCellStyle9
        Me.Debe.FillWeight = 150.0!
        Me.Debe.HeaderText = "Debe"
        Me.Debe.Name = "Debe"
        Me.Debe.ReadOnly = True
        '
        'Haber
        '
        Me.Haber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Haber.DataPropertyName = "Haber"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.Haber.DefaultCellStyle = DataGridViewCellStyle20
        Me.Haber.FillWeight = 150.0!
        Me.Haber.HeaderText = "Haber"
        Me.Haber.Name = "Haber"
        Me.Haber.ReadOnly = True
        '
        'Saldo
        '
        Me.Saldo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Saldo.DataPropertyName = "Saldo"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.Format = "N2"
        DataGridViewCellStyle21.NullValue = Nothing
        Me.Saldo.DefaultCellStyle = DataGridViewCellStyle21
        Me.Saldo.FillWeight = 150.0!
        Me.Saldo.HeaderText = "Saldo"
        Me.Saldo.Name = "Saldo"
        Me.Saldo.ReadOnly = True
        '
        'importePago
        '
        Me.importePago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.importePago.DataPropertyName = "importePago"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.Format = "N2"
        DataGridViewCellStyle22.NullValue = Nothing
        Me.importePago.DefaultCellStyle = DataGridViewCellStyle22
        Me.importePago.FillWeight = 130.0!
        Me.importePago.HeaderText = "Pago"
        Me.importePago.Name = "Pago"
        Me.importePago.ReadOnly = True
        Me.importePago.Visible = False
        '
        'Pago
        '
        Me.Pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Pago.DataPropertyName = "Pago"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Pago.DefaultCellStyle = DataGridViewCellStyle23
        Me.Pago.FillWeight = 150.0!
        Me.Pago.HeaderText = "Pago"
        Me.Pago.Name = "Pago"
        Me.Pago.ReadOnly = True
        Me.Pago.Visible = False
        '
        'Devolucion
        '
        Me.Devolucion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Devolucion.DataPropertyName = "Devolucion"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Devolucion.DefaultCellStyle = DataGridViewCellStyle24
        Me.Devolucion.FillWeight = 150.0!
        Me.Devolucion.HeaderText = "Devolucion"
        Me.Devolucion.Name = "Devolucion"
        Me.Devolucion.ReadOnly = True
        Me.Devolucion.Visible = False
        '
        'Deuda
        '
        Me.Deuda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Deuda.DataPropertyName = "Deuda"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Deuda.DefaultCellStyle = DataGridViewCellStyle25
        Me.Deuda.FillWeight = 150.0!
        Me.Deuda.HeaderText = "Deuda"
        Me.Deuda.Name = "Deuda"
        Me.Deuda.ReadOnly = True
        Me.Deuda.Visible = False
        '
        'PagoXDevolucion
        '
        Me.PagoXDevolucion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PagoXDevolucion.DataPropertyName = "PagoXDevolucion"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PagoXDevolucion.DefaultCellStyle = DataGridViewCellStyle26
        Me.PagoXDevolucion.FillWeight = 130.0!
        Me.PagoXDevolucion.HeaderText = "PagoXDevolucion"
        Me.PagoXDevolucion.Name = "PagoXDevolucion"
        Me.PagoXDevolucion.ReadOnly = True
        Me.PagoXDevolucion.Visible = False
        '
        'Forma_Pago
        '
        Me.Forma_Pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Forma_Pago.DataPropertyName = "Forma_Pago"
        Me.Forma_Pago.FillWeight = 140.0!
        Me.Forma_Pago.HeaderText = "Forma_Pago"
        Me.Forma_Pago.Name = "Forma_Pago"
        Me.Forma_Pago.ReadOnly = True
        '
        'codFPagoGrid
        '
        Me.codFPagoGrid.DataPropertyName = "codFPagoGrid"
        Me.codFPagoGrid.HeaderText = "codFPagoGrid"
        Me.codFPagoGrid.Name = "codFPagoGrid"
        Me.codFPagoGrid.ReadOnly = True
        Me.codFPagoGrid.Visible = False
        '
        'Observacion
        '
        Me.Observacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Observacion.DataPropertyName = "Observacion"
        Me.Observacion.FillWeight = 300.0!
        Me.Observacion.HeaderText = "Observacion"
        Me.Observacion.Name = "Observacion"
        Me.Observacion.ReadOnly = True
        '
        'Empleado
        '
        Me.Empleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Empleado.DataPropertyName = "Empleado"
        Me.Empleado.FillWeight = 150.0!
        Me.Empleado.HeaderText = "Empleado"
        Me.Empleado.Name = "Empleado"
        Me.Empleado.ReadOnly = True
        '
        'num_pago
        '
        Me.num_pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.num_pago.DataPropertyName = "num_pago"
        Me.num_pago.HeaderText = "num_pago"
        Me.num_pago.Name = "num_pago"
        Me.num_pago.ReadOnly = True
        Me.num_pago.Visible = False
        '
        'num_Abono
        '
        Me.num_Abono.DataPropertyName = "num_Abono"
        Me.num_Abono.HeaderText = "num_Abono"
        Me.num_Abono.Name = "num_Abono"
        Me.num_Abono.ReadOnly = True
        Me.num_Abono.Visible = False
        '
        'lblTotalSaldo
        '
        Me.lblTotalSaldo.BackColor = System.Drawing.Color.White
        Me.lblTotalSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSaldo.ForeColor = System.Drawing.Color.Black
        Me.lblTotalSaldo.Location = New System.Drawing.Point(713, 47)
        Me.lblTotalSaldo.Name = "lblTotalSaldo"
        Me.lblTotalSaldo.Size = New System.Drawing.Size(136, 31)
        Me.lblTotalSaldo.TabIndex = 36
        Me.lblTotalSaldo.Text = "0"
        Me.lblTotalSaldo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(208, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(162, 25)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Ventas"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNumFacturaCobro
        '
        Me.lblNumFacturaCobro.AutoSize = True
        Me.lblNumFacturaCobro.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumFacturaCobro.Location = New System.Drawing.Point(633, 59)
        Me.lblNumFacturaCobro.Name = "lblNumFacturaCobro"
        Me.lblNumFacturaCobro.Size = New System.Drawing.Size(0, 19)
        Me.lblNumFacturaCobro.TabIndex = 35
        Me.lblNumFacturaCobro.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(503, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 19)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Factura Cobro:"
        '
        'gridVentas
        '
        Me.gridVentas.AllowUserToAddRows = False
        Me.gridVentas.AllowUserToDeleteRows = False
        Me.gridVentas.AllowUserToResizeColumns = False
        Me.gridVentas.AllowUserToResizeRows = False
        Me.gridVentas.BackgroundColor = System.Drawing.Color.White
        Me.gridVentas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVentas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.gridVentas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridVentas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Pagar, Me.numero, Me.fecha, Me.datoscliente, Me.cliente, Me.totalPresupuesto, Me.Estado, Me.FormaPago, Me.ObsVenta, Me.WhatsApp, Me.SMS, Me.Email})
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVentas.DefaultCellStyle = DataGridViewCellStyle28
        Me.gridVentas.GridColor = System.Drawing.Color.Gainsboro
        Me.gridVentas.Location = New System.Drawing.Point(3, 128)
        Me.gridVentas.Name = "gridVentas"
        Me.gridVentas.ReadOnly = True
        Me.gridVentas.RowHeadersVisible = False
        Me.gridVentas.Size = New System.Drawing.Size(1561, 525)
        Me.gridVentas.TabIndex = 19
        '
        'Pagar
        '
        Me.Pagar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Pagar.FillWeight = 30.0!
        Me.Pagar.HeaderText = "Pagar"
        Me.Pagar.Image = CType(resources.GetObject("Pagar.Image"), System.Drawing.Image)
        Me.Pagar.Name = "Pagar"
        Me.Pagar.ReadOnly = True
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.numero.DataPropertyName = "numero"
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.White
        Me.numero.DefaultCellStyle = DataGridViewCellStyle29
        Me.numero.FillWeight = 35.0!
        Me.numero.HeaderText = "Número"
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fecha.DataPropertyName = "fecha"
        DataGridViewCellStyle30.Format = "d"
        DataGridViewCellStyle30.NullValue = Nothing
        Me.fecha.DefaultCellStyle = DataGridViewCellStyle30
        Me.fecha.FillWeight = 60.0!
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        '
        'datoscliente
        '
        Me.datoscliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.datoscliente.DataPropertyName = "datoscliente"
        Me.datoscliente.FillWeight = 70.0!
        Me.datoscliente.HeaderText = "Cliente"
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
        'totalPresupuesto
        '
        Me.totalPresupuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.totalPresupuesto.DataPropertyName = "totalPresupuesto"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N2"
        DataGridViewCellStyle31.NullValue = Nothing
        Me.totalPresupuesto.DefaultCellStyle = DataGridViewCellStyle31
        Me.totalPresupuesto.FillWeight = 70.0!
        Me.totalPresupuesto.HeaderText = "€"
        Me.totalPresupuesto.Name = "totalPresupuesto"
        Me.totalPresupuesto.ReadOnly = True
        '
        'Estado
        '
        Me.Estado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Estado.DataPropertyName = "Estado"
        Me.Estado.FillWeight = 80.0!
        Me.Estado.HeaderText = "Estado"
        Me.Estado.Name = "Estado"
        Me.Estado.ReadOnly = True
        '
        'FormaPago
        '
        Me.FormaPago.DataPropertyName = "FormaPago"
        Me.FormaPago.HeaderText = "Forma Pago"
        Me.FormaPago.Name = "FormaPago"
        Me.FormaPago.ReadOnly = True
        Me.FormaPago.Visible = False
        '
        'ObsVenta
        '
        Me.ObsVenta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ObsVenta.DataPropertyName = "ObsVenta"
        Me.ObsVenta.FillWeight = 300.0!
        Me.ObsVenta.HeaderText = "Observacion"
        Me.ObsVenta.Name = "ObsVenta"
        Me.ObsVenta.ReadOnly = True
        Me.ObsVenta.Visible = False
        '
        'WhatsApp
        '
        Me.WhatsApp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.WhatsApp.DefaultCellStyle = DataGridViewCellStyle32
        Me.WhatsApp.FillWeight = 150.0!
        Me.WhatsApp.HeaderText = "WhatsApp"
        Me.WhatsApp.Name = "WhatsApp"
        Me.WhatsApp.ReadOnly = True
        '
        'SMS
        '
        Me.SMS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.SMS.DefaultCellStyle = DataGridViewCellStyle33
        Me.SMS.FillWeight = 75.0!
        Me.SMS.HeaderText = "SMS"
        Me.SMS.Name = "SMS"
        Me.SMS.ReadOnly = True
        '
        'Email
        '
        Me.Email.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Email.DefaultCellStyle = DataGridViewCellStyle34
        Me.Email.FillWeight = 50.0!
        Me.Email.HeaderText = "Email"
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(1494, 668)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 20)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "€"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.White
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.Location = New System.Drawing.Point(1355, 662)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.ReadOnly = True
        Me.lblTotal.Size = New System.Drawing.Size(136, 30)
        Me.lblTotal.TabIndex = 16
        Me.lblTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frInfoPagadas
        '
        Me.frInfoPagadas.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.frInfoPagadas.Controls.Add(Me.cmdBuscaCliente)
        Me.frInfoPagadas.Controls.Add(Me.cmdPagadasFecha)
        Me.frInfoPagadas.Location = New System.Drawing.Point(1067, 6)
        Me.frInfoPagadas.Name = "frInfoPagadas"
        Me.frInfoPagadas.Size = New System.Drawing.Size(496, 100)
        Me.frInfoPagadas.TabIndex = 30
        '
        'cmdBuscaCliente
        '
        Me.cmdBuscaCliente.BackColor = System.Drawing.Color.White
        Me.cmdBuscaCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscaCliente.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBuscaCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscaCliente.ForeColor = System.Drawing.Color.Black
        Me.cmdBuscaCliente.Image = CType(resources.GetObject("cmdBuscaCliente.Image"), System.Drawing.Image)
        Me.cmdBuscaCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBuscaCliente.Location = New System.Drawing.Point(294, 5)
        Me.cmdBuscaCliente.Name = "cmdBuscaCliente"
        Me.cmdBuscaCliente.Size = New System.Drawing.Size(200, 89)
        Me.cmdBuscaCliente.TabIndex = 22
        Me.cmdBuscaCliente.Text = "Buscar por Cliente"
        Me.cmdBuscaCliente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBuscaCliente.UseVisualStyleBackColor = False
        '
        'cmdPagadasFecha
        '
        Me.cmdPagadasFecha.BackColor = System.Drawing.Color.White
        Me.cmdPagadasFecha.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPagadasFecha.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPagadasFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPagadasFecha.ForeColor = System.Drawing.Color.Black
        Me.cmdPagadasFecha.Image = CType(resources.GetObject("cmdPagadasFecha.Image"), System.Drawing.Image)
        Me.cmdPagadasFecha.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPagadasFecha.Location = New System.Drawing.Point(5, 5)
        Me.cmdPagadasFecha.Name = "cmdPagadasFecha"
        Me.cmdPagadasFecha.Size = New System.Drawing.Size(203, 89)
        Me.cmdPagadasFecha.TabIndex = 20
        Me.cmdPagadasFecha.Text = "Buscar por Fecha"
        Me.cmdPagadasFecha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPagadasFecha.UseVisualStyleBackColor = False
        '
        'cmdPagadas
        '
        Me.cmdPagadas.BackColor = System.Drawing.Color.White
        Me.cmdPagadas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPagadas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPagadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPagadas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPagadas.Location = New System.Drawing.Point(1363, 6)
        Me.cmdPagadas.Name = "cmdPagadas"
        Me.cmdPagadas.Size = New System.Drawing.Size(200, 100)
        Me.cmdPagadas.TabIndex = 18
        Me.cmdPagadas.Text = "Facturas Cobradas"
        Me.cmdPagadas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPagadas.UseVisualStyleBackColor = False
        '
        'cmdPendientes
        '
        Me.cmdPendientes.BackColor = System.Drawing.Color.White
        Me.cmdPendientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPendientes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPendientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPendientes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPendientes.Location = New System.Drawing.Point(1164, 6)
        Me.cmdPendientes.Name = "cmdPendientes"
        Me.cmdPendientes.Size = New System.Drawing.Size(197, 100)
        Me.cmdPendientes.TabIndex = 17
        Me.cmdPendientes.Text = "Facturas Pendientes"
        Me.cmdPendientes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdPendientes.UseVisualStyleBackColor = False
        '
        'frInfoPagado
        '
        Me.frInfoPagado.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.frInfoPagado.Controls.Add(Me.Label1)
        Me.frInfoPagado.Location = New System.Drawing.Point(366, 2)
        Me.frInfoPagado.Name = "frInfoPagado"
        Me.frInfoPagado.Size = New System.Drawing.Size(807, 115)
        Me.frInfoPagado.TabIndex = 42
        Me.frInfoPagado.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(799, 111)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrAvisoPago
        '
        Me.tmrAvisoPago.Interval = 4000
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.NullValue = CType(resources.GetObject("DataGridViewCellStyle35.NullValue"), Object)
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewImageColumn1.FillWeight = 30.0!
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "borrar"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn2.FillWeight = 30.0!
        Me.DataGridViewImageColumn2.HeaderText = "Pagar"
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        '
        'frmPagoFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1573, 938)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1580, 962)
        Me.Name = "frmPagoFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pago Factura"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frRegistroAlbaranes.ResumeLayout(False)
        CType(Me.gridRegistroAlbaranes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frPagos.ResumeLayout(False)
        Me.frPagos.PerformLayout()
        Me.frEliminarPago.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.frEliminacionFactura.ResumeLayout(False)
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frInfoPagadas.ResumeLayout(False)
        Me.frInfoPagado.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
