Partial Class frmCobrar
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCobrar))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.frPago = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Button13 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblFormaPagoAux = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtObsAlbaran = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.frInfoDinDep = New System.Windows.Forms.Panel
        Me.cmdCancelarDinDep = New System.Windows.Forms.Button
        Me.cmdAceptarDinDep = New System.Windows.Forms.Button
        Me.lblNomclienteDindep = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtDinDep = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdDeuda = New System.Windows.Forms.Button
        Me.fr_Venta = New System.Windows.Forms.Panel
        Me.lblSaldo = New System.Windows.Forms.Label
        Me.chkEnviarEmail = New System.Windows.Forms.CheckBox
        Me.frBoletaFactura = New System.Windows.Forms.GroupBox
        Me.optFactura = New System.Windows.Forms.RadioButton
        Me.optBoleta = New System.Windows.Forms.RadioButton
        Me.Button15 = New System.Windows.Forms.Button
        Me.frValeDesc = New System.Windows.Forms.Panel
        Me.txtVale = New System.Windows.Forms.TextBox
        Me.lblInfoNumVale = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtEntrega = New System.Windows.Forms.TextBox
        Me.cmdEntregaTarjetaRegalo = New System.Windows.Forms.Button
        Me.cmdEntregaValeDescuento = New System.Windows.Forms.Button
        Me.panelTipoFactura = New System.Windows.Forms.GroupBox
        Me.chkImprimirTicket = New System.Windows.Forms.RadioButton
        Me.chkFactura = New System.Windows.Forms.RadioButton
        Me.optA5 = New System.Windows.Forms.RadioButton
        Me.chkTicketClienteGenerico = New System.Windows.Forms.CheckBox
        Me.frObservacionesVenta = New System.Windows.Forms.Panel
        Me.txtObsVenta = New System.Windows.Forms.TextBox
        Me.lblCaracteresObsVenta = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblNomCliente = New System.Windows.Forms.Label
        Me.frAbonoInfo = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk_Cajetin = New System.Windows.Forms.CheckBox
        Me.txtCambio = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkImprimirFactura = New System.Windows.Forms.CheckBox
        Me.cmdTerminarVenta = New System.Windows.Forms.Button
        Me.cmdSalirCobrar = New System.Windows.Forms.Button
        Me.frFormasPago = New System.Windows.Forms.Panel
        Me.panelFormasPago = New PanelTactil.PanelTactil
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblNomFPago = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel
        Me.fr_SeparacionV = New System.Windows.Forms.Panel
        Me.tmrFormasPago = New System.Windows.Forms.Timer(Me._components)
        Me.tmrParpadeoTerminarVenta = New System.Windows.Forms.Timer(Me._components)
        Me.Panel1.SuspendLayout()
        Me.frPago.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frInfoDinDep.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.fr_Venta.SuspendLayout()
        Me.frBoletaFactura.SuspendLayout()
        Me.frValeDesc.SuspendLayout()
        Me.panelTipoFactura.SuspendLayout()
        Me.frObservacionesVenta.SuspendLayout()
        Me.frAbonoInfo.SuspendLayout()
        Me.frFormasPago.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.frPago)
        Me.Panel1.Controls.Add(Me.frInfoDinDep)
        Me.Panel1.Controls.Add(Me.cmdDeuda)
        Me.Panel1.Controls.Add(Me.fr_Venta)
        Me.Panel1.Controls.Add(Me.cmdTerminarVenta)
        Me.Panel1.Controls.Add(Me.cmdSalirCobrar)
        Me.Panel1.Controls.Add(Me.frFormasPago)
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH2)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH1)
        Me.Panel1.Controls.Add(Me.fr_SeparacionV)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1016, 577)
        Me.Panel1.TabIndex = 0
        '
        'frPago
        '
        Me.frPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.frPago.Controls.Add(Me.Panel5)
        Me.frPago.Controls.Add(Me.Label16)
        Me.frPago.Location = New System.Drawing.Point(5, 8)
        Me.frPago.Name = "frPago"
        Me.frPago.Size = New System.Drawing.Size(509, 562)
        Me.frPago.TabIndex = 128
        Me.frPago.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Button14)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.Button13)
        Me.Panel5.Controls.Add(Me.Panel4)
        Me.Panel5.Controls.Add(Me.Panel3)
        Me.Panel5.Location = New System.Drawing.Point(3, 4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(503, 556)
        Me.Panel5.TabIndex = 2
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(106, 282)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(155, 189)
        Me.Button14.TabIndex = 10
        Me.Button14.Text = "CONFIRMAR"
        Me.Button14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(212, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 58)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = " ="
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(291, 38)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(155, 189)
        Me.Button13.TabIndex = 7
        Me.Button13.Text = "Total Recibido"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.lblFormaPagoAux)
        Me.Panel4.Location = New System.Drawing.Point(11, 8)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(160, 550)
        Me.Panel4.TabIndex = 26
        Me.Panel4.Tag = "1313"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(7, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(146, 46)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 45
        Me.PictureBox1.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(31, 189)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 26)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = " ="
        '
        'lblFormaPagoAux
        '
        Me.lblFormaPagoAux.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormaPagoAux.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFormaPagoAux.Location = New System.Drawing.Point(38, 285)
        Me.lblFormaPagoAux.Name = "lblFormaPagoAux"
        Me.lblFormaPagoAux.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblFormaPagoAux.Size = New System.Drawing.Size(102, 27)
        Me.lblFormaPagoAux.TabIndex = 41
        Me.lblFormaPagoAux.Tag = "128"
        Me.lblFormaPagoAux.Text = "FORMA PAGO"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtObsAlbaran)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Location = New System.Drawing.Point(179, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(313, 550)
        Me.Panel3.TabIndex = 36
        '
        'txtObsAlbaran
        '
        Me.txtObsAlbaran.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtObsAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObsAlbaran.Location = New System.Drawing.Point(9, 87)
        Me.txtObsAlbaran.MaxLength = 500
        Me.txtObsAlbaran.Multiline = True
        Me.txtObsAlbaran.Name = "txtObsAlbaran"
        Me.txtObsAlbaran.Size = New System.Drawing.Size(297, 149)
        Me.txtObsAlbaran.TabIndex = 34
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(67, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(168, 26)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "NOTAS ALBARAN"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(6, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(302, 26)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "PULSE SELECCIONAR FORMA PAGO"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(258, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(0, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = ""
        Me.Label16.Visible = False
        '
        'frInfoDinDep
        '
        Me.frInfoDinDep.Controls.Add(Me.cmdCancelarDinDep)
        Me.frInfoDinDep.Controls.Add(Me.cmdAceptarDinDep)
        Me.frInfoDinDep.Controls.Add(Me.lblNomclienteDindep)
        Me.frInfoDinDep.Controls.Add(Me.Label6)
        Me.frInfoDinDep.Controls.Add(Me.Panel2)
        Me.frInfoDinDep.Location = New System.Drawing.Point(520, 8)
        Me.frInfoDinDep.Name = "frInfoDinDep"
        Me.frInfoDinDep.Size = New System.Drawing.Size(304, 454)
        Me.frInfoDinDep.TabIndex = 127
        Me.frInfoDinDep.Visible = False
        '
        'cmdCancelarDinDep
        '
        Me.cmdCancelarDinDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.cmdCancelarDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarDinDep.Image = CType(resources.GetObject("cmdCancelarDinDep.Image"), System.Drawing.Image)
        Me.cmdCancelarDinDep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarDinDep.Location = New System.Drawing.Point(17, 312)
        Me.cmdCancelarDinDep.Name = "cmdCancelarDinDep"
        Me.cmdCancelarDinDep.Size = New System.Drawing.Size(269, 127)
        Me.cmdCancelarDinDep.TabIndex = 89
        Me.cmdCancelarDinDep.Text = "CANCELAR"
        Me.cmdCancelarDinDep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarDinDep.UseVisualStyleBackColor = False
        '
        'cmdAceptarDinDep
        '
        Me.cmdAceptarDinDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.cmdAceptarDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarDinDep.Image = CType(resources.GetObject("cmdAceptarDinDep.Image"), System.Drawing.Image)
        Me.cmdAceptarDinDep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarDinDep.Location = New System.Drawing.Point(17, 3)
        Me.cmdAceptarDinDep.Name = "cmdAceptarDinDep"
        Me.cmdAceptarDinDep.Size = New System.Drawing.Size(269, 132)
        Me.cmdAceptarDinDep.TabIndex = 88
        Me.cmdAceptarDinDep.Text = "ACEPTAR"
        Me.cmdAceptarDinDep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarDinDep.UseVisualStyleBackColor = False
        '
        'lblNomclienteDindep
        '
        Me.lblNomclienteDindep.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomclienteDindep.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomclienteDindep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomclienteDindep.Location = New System.Drawing.Point(14, 18)
        Me.lblNomclienteDindep.Name = "lblNomclienteDindep"
        Me.lblNomclienteDindep.Size = New System.Drawing.Size(272, 41)
        Me.lblNomclienteDindep.TabIndex = 87
        Me.lblNomclienteDindep.Text = "CLIENTE"
        Me.lblNomclienteDindep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(10, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(276, 29)
        Me.Label6.TabIndex = 85
        Me.Label6.Text = "ENTREGADO A CUENTA"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel2.Controls.Add(Me.txtDinDep)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(8, 149)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(282, 137)
        Me.Panel2.TabIndex = 81
        '
        'txtDinDep
        '
        Me.txtDinDep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDinDep.Font = New System.Drawing.Font("Arial", 35.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDinDep.Location = New System.Drawing.Point(9, 51)
        Me.txtDinDep.MaxLength = 10
        Me.txtDinDep.Name = "txtDinDep"
        Me.txtDinDep.ReadOnly = True
        Me.txtDinDep.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtDinDep.Size = New System.Drawing.Size(260, 71)
        Me.txtDinDep.TabIndex = 83
        Me.txtDinDep.Text = "0.00 €"
        Me.txtDinDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(1, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(280, 35)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "TOTAL"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDeuda
        '
        Me.cmdDeuda.BackColor = System.Drawing.Color.White
        Me.cmdDeuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDeuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDeuda.Image = CType(resources.GetObject("cmdDeuda.Image"), System.Drawing.Image)
        Me.cmdDeuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDeuda.Location = New System.Drawing.Point(840, 466)
        Me.cmdDeuda.Name = "cmdDeuda"
        Me.cmdDeuda.Size = New System.Drawing.Size(167, 120)
        Me.cmdDeuda.TabIndex = 126
        Me.cmdDeuda.Text = "DEUDA"
        Me.cmdDeuda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDeuda.UseVisualStyleBackColor = False
        Me.cmdDeuda.Visible = False
        '
        'fr_Venta
        '
        Me.fr_Venta.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.fr_Venta.Controls.Add(Me.lblSaldo)
        Me.fr_Venta.Controls.Add(Me.chkEnviarEmail)
        Me.fr_Venta.Controls.Add(Me.frBoletaFactura)
        Me.fr_Venta.Controls.Add(Me.Button15)
        Me.fr_Venta.Controls.Add(Me.frValeDesc)
        Me.fr_Venta.Controls.Add(Me.txtEntrega)
        Me.fr_Venta.Controls.Add(Me.cmdEntregaTarjetaRegalo)
        Me.fr_Venta.Controls.Add(Me.cmdEntregaValeDescuento)
        Me.fr_Venta.Controls.Add(Me.panelTipoFactura)
        Me.fr_Venta.Controls.Add(Me.chkTicketClienteGenerico)
        Me.fr_Venta.Controls.Add(Me.frObservacionesVenta)
        Me.fr_Venta.Controls.Add(Me.lblNomCliente)
        Me.fr_Venta.Controls.Add(Me.frAbonoInfo)
        Me.fr_Venta.Controls.Add(Me.chk_Cajetin)
        Me.fr_Venta.Controls.Add(Me.txtCambio)
        Me.fr_Venta.Controls.Add(Me.Label3)
        Me.fr_Venta.Controls.Add(Me.txtTotal)
        Me.fr_Venta.Controls.Add(Me.Label1)
        Me.fr_Venta.Controls.Add(Me.Label9)
        Me.fr_Venta.Controls.Add(Me.Label7)
        Me.fr_Venta.Controls.Add(Me.Label2)
        Me.fr_Venta.Controls.Add(Me.chkImprimirFactura)
        Me.fr_Venta.Location = New System.Drawing.Point(520, 8)
        Me.fr_Venta.Name = "fr_Venta"
        Me.fr_Venta.Size = New System.Drawing.Size(487, 568)
        Me.fr_Venta.TabIndex = 89
        '
        'lblSaldo
        '
        Me.lblSaldo.AutoSize = True
        Me.lblSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSaldo.Location = New System.Drawing.Point(71, 466)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.Size = New System.Drawing.Size(347, 26)
        Me.lblSaldo.TabIndex = 130
        Me.lblSaldo.Text = "RECIBIDO INSUFICIENTE"
        Me.lblSaldo.Visible = False
        '
        'chkEnviarEmail
        '
        Me.chkEnviarEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEnviarEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEnviarEmail.Location = New System.Drawing.Point(256, 461)
        Me.chkEnviarEmail.Name = "chkEnviarEmail"
        Me.chkEnviarEmail.Size = New System.Drawing.Size(113, 29)
        Me.chkEnviarEmail.TabIndex = 63
        Me.chkEnviarEmail.Text = "dsf"
        Me.chkEnviarEmail.UseVisualStyleBackColor = True
        '
        'frBoletaFactura
        '
        Me.frBoletaFactura.BackColor = System.Drawing.Color.White
        Me.frBoletaFactura.Controls.Add(Me.optFactura)
        Me.frBoletaFactura.Controls.Add(Me.optBoleta)
        Me.frBoletaFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frBoletaFactura.Location = New System.Drawing.Point(182, 281)
        Me.frBoletaFactura.Name = "frBoletaFactura"
        Me.frBoletaFactura.Size = New System.Drawing.Size(213, 114)
        Me.frBoletaFactura.TabIndex = 38
        Me.frBoletaFactura.TabStop = False
        Me.frBoletaFactura.Text = "Generar..."
        Me.frBoletaFactura.Visible = False
        '
        'optFactura
        '
        Me.optFactura.AutoSize = True
        Me.optFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFactura.Location = New System.Drawing.Point(16, 21)
        Me.optFactura.Name = "optFactura"
        Me.optFactura.Size = New System.Drawing.Size(98, 23)
        Me.optFactura.TabIndex = 1
        Me.optFactura.TabStop = True
        Me.optFactura.Text = "Factura"
        Me.optFactura.UseVisualStyleBackColor = True
        '
        'optBoleta
        '
        Me.optBoleta.AutoSize = True
        Me.optBoleta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBoleta.Location = New System.Drawing.Point(16, 56)
        Me.optBoleta.Name = "optBoleta"
        Me.optBoleta.Size = New System.Drawing.Size(81, 23)
        Me.optBoleta.TabIndex = 0
        Me.optBoleta.TabStop = True
        Me.optBoleta.Text = "Boleta"
        Me.optBoleta.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button15.Location = New System.Drawing.Point(400, 484)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(81, 80)
        Me.Button15.TabIndex = 80
        Me.Button15.Text = "CAJETIN"
        Me.Button15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button15.UseVisualStyleBackColor = True
        '
        'frValeDesc
        '
        Me.frValeDesc.BackColor = System.Drawing.Color.Silver
        Me.frValeDesc.Controls.Add(Me.txtVale)
        Me.frValeDesc.Controls.Add(Me.lblInfoNumVale)
        Me.frValeDesc.Controls.Add(Me.Label14)
        Me.frValeDesc.Location = New System.Drawing.Point(105, 401)
        Me.frValeDesc.Name = "frValeDesc"
        Me.frValeDesc.Size = New System.Drawing.Size(376, 54)
        Me.frValeDesc.TabIndex = 78
        Me.frValeDesc.Visible = False
        '
        'txtVale
        '
        Me.txtVale.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.txtVale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVale.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVale.Location = New System.Drawing.Point(271, 10)
        Me.txtVale.Name = "txtVale"
        Me.txtVale.Size = New System.Drawing.Size(104, 32)
        Me.txtVale.TabIndex = 34
        Me.txtVale.Text = "0.00 €"
        Me.txtVale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblInfoNumVale
        '
        Me.lblInfoNumVale.AutoSize = True
        Me.lblInfoNumVale.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoNumVale.Location = New System.Drawing.Point(4, 15)
        Me.lblInfoNumVale.Name = "lblInfoNumVale"
        Me.lblInfoNumVale.Size = New System.Drawing.Size(263, 26)
        Me.lblInfoNumVale.TabIndex = 33
        Me.lblInfoNumVale.Text = "NÚMERO VALE ="
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(278, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 26)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = " 0.00 €"
        '
        'txtEntrega
        '
        Me.txtEntrega.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEntrega.Font = New System.Drawing.Font("Arial", 35.0!, System.Drawing.FontStyle.Regular)
        Me.txtEntrega.Location = New System.Drawing.Point(271, 184)
        Me.txtEntrega.MaxLength = 10
        Me.txtEntrega.Name = "txtEntrega"
        Me.txtEntrega.Size = New System.Drawing.Size(212, 71)
        Me.txtEntrega.TabIndex = 35
        Me.txtEntrega.Text = "0.00 €"
        Me.txtEntrega.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdEntregaTarjetaRegalo
        '
        Me.cmdEntregaTarjetaRegalo.BackColor = System.Drawing.Color.White
        Me.cmdEntregaTarjetaRegalo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEntregaTarjetaRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntregaTarjetaRegalo.Image = CType(resources.GetObject("cmdEntregaTarjetaRegalo.Image"), System.Drawing.Image)
        Me.cmdEntregaTarjetaRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEntregaTarjetaRegalo.Location = New System.Drawing.Point(7, 132)
        Me.cmdEntregaTarjetaRegalo.Name = "cmdEntregaTarjetaRegalo"
        Me.cmdEntregaTarjetaRegalo.Size = New System.Drawing.Size(172, 123)
        Me.cmdEntregaTarjetaRegalo.TabIndex = 16
        Me.cmdEntregaTarjetaRegalo.Text = "T. REGALO"
        Me.cmdEntregaTarjetaRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEntregaTarjetaRegalo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEntregaTarjetaRegalo.UseVisualStyleBackColor = True
        '
        'cmdEntregaValeDescuento
        '
        Me.cmdEntregaValeDescuento.BackColor = System.Drawing.Color.White
        Me.cmdEntregaValeDescuento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEntregaValeDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntregaValeDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntregaValeDescuento.Image = CType(resources.GetObject("cmdEntregaValeDescuento.Image"), System.Drawing.Image)
        Me.cmdEntregaValeDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEntregaValeDescuento.Location = New System.Drawing.Point(7, 7)
        Me.cmdEntregaValeDescuento.Name = "cmdEntregaValeDescuento"
        Me.cmdEntregaValeDescuento.Size = New System.Drawing.Size(172, 119)
        Me.cmdEntregaValeDescuento.TabIndex = 15
        Me.cmdEntregaValeDescuento.Text = "V. DESCUENTO"
        Me.cmdEntregaValeDescuento.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEntregaValeDescuento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEntregaValeDescuento.UseVisualStyleBackColor = True
        '
        'panelTipoFactura
        '
        Me.panelTipoFactura.BackColor = System.Drawing.Color.White
        Me.panelTipoFactura.Controls.Add(Me.chkImprimirTicket)
        Me.panelTipoFactura.Controls.Add(Me.chkFactura)
        Me.panelTipoFactura.Controls.Add(Me.optA5)
        Me.panelTipoFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.panelTipoFactura.Location = New System.Drawing.Point(3, 277)
        Me.panelTipoFactura.Name = "panelTipoFactura"
        Me.panelTipoFactura.Size = New System.Drawing.Size(233, 181)
        Me.panelTipoFactura.TabIndex = 127
        Me.panelTipoFactura.TabStop = False
        Me.panelTipoFactura.Text = "Formato..."
        Me.panelTipoFactura.Visible = False
        '
        'chkImprimirTicket
        '
        Me.chkImprimirTicket.AutoSize = True
        Me.chkImprimirTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.chkImprimirTicket.Location = New System.Drawing.Point(10, 786)
        Me.chkImprimirTicket.Name = "chkImprimirTicket"
        Me.chkImprimirTicket.Size = New System.Drawing.Size(122, 23)
        Me.chkImprimirTicket.TabIndex = 81
        Me.chkImprimirTicket.TabStop = True
        Me.chkImprimirTicket.Text = "Tiket Corto"
        Me.chkImprimirTicket.UseVisualStyleBackColor = True
        Me.chkImprimirTicket.Visible = False
        '
        'chkFactura
        '
        Me.chkFactura.AutoSize = True
        Me.chkFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.chkFactura.Location = New System.Drawing.Point(10, 815)
        Me.chkFactura.Name = "chkFactura"
        Me.chkFactura.Size = New System.Drawing.Size(98, 23)
        Me.chkFactura.TabIndex = 82
        Me.chkFactura.TabStop = True
        Me.chkFactura.Text = "Factura"
        Me.chkFactura.UseVisualStyleBackColor = True
        '
        'optA5
        '
        Me.optA5.AutoSize = True
        Me.optA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.optA5.Location = New System.Drawing.Point(10, 840)
        Me.optA5.Name = "optA5"
        Me.optA5.Size = New System.Drawing.Size(50, 23)
        Me.optA5.TabIndex = 80
        Me.optA5.TabStop = True
        Me.optA5.Text = "A5"
        Me.optA5.UseVisualStyleBackColor = True
        '
        'chkTicketClienteGenerico
        '
        Me.chkTicketClienteGenerico.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTicketClienteGenerico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkTicketClienteGenerico.Location = New System.Drawing.Point(143, 466)
        Me.chkTicketClienteGenerico.Name = "chkTicketClienteGenerico"
        Me.chkTicketClienteGenerico.Size = New System.Drawing.Size(114, 30)
        Me.chkTicketClienteGenerico.TabIndex = 54
        Me.chkTicketClienteGenerico.Text = "cli genérico"
        Me.chkTicketClienteGenerico.UseVisualStyleBackColor = True
        '
        'frObservacionesVenta
        '
        Me.frObservacionesVenta.Controls.Add(Me.txtObsVenta)
        Me.frObservacionesVenta.Controls.Add(Me.lblCaracteresObsVenta)
        Me.frObservacionesVenta.Controls.Add(Me.Label11)
        Me.frObservacionesVenta.Location = New System.Drawing.Point(0, 484)
        Me.frObservacionesVenta.Name = "frObservacionesVenta"
        Me.frObservacionesVenta.Size = New System.Drawing.Size(391, 77)
        Me.frObservacionesVenta.TabIndex = 37
        Me.frObservacionesVenta.Visible = False
        '
        'txtObsVenta
        '
        Me.txtObsVenta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtObsVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObsVenta.Location = New System.Drawing.Point(383, 506)
        Me.txtObsVenta.MaxLength = 150
        Me.txtObsVenta.Multiline = True
        Me.txtObsVenta.Name = "txtObsVenta"
        Me.txtObsVenta.Size = New System.Drawing.Size(243, 48)
        Me.txtObsVenta.TabIndex = 28
        '
        'lblCaracteresObsVenta
        '
        Me.lblCaracteresObsVenta.AutoSize = True
        Me.lblCaracteresObsVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaracteresObsVenta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCaracteresObsVenta.Location = New System.Drawing.Point(532, 572)
        Me.lblCaracteresObsVenta.Name = "lblCaracteresObsVenta"
        Me.lblCaracteresObsVenta.Size = New System.Drawing.Size(77, 26)
        Me.lblCaracteresObsVenta.TabIndex = 31
        Me.lblCaracteresObsVenta.Text = "NOTAS ALBARAN"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(361, 476)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(187, 26)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "PULSE SELECCIONAR FORMA PAGO"
        '
        'lblNomCliente
        '
        Me.lblNomCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.lblNomCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomCliente.Location = New System.Drawing.Point(4, 98)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(479, 35)
        Me.lblNomCliente.TabIndex = 76
        Me.lblNomCliente.Text = "CLIENTE"
        Me.lblNomCliente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNomCliente.Visible = False
        '
        'frAbonoInfo
        '
        Me.frAbonoInfo.Controls.Add(Me.Label4)
        Me.frAbonoInfo.Location = New System.Drawing.Point(487, 32)
        Me.frAbonoInfo.Name = "frAbonoInfo"
        Me.frAbonoInfo.Size = New System.Drawing.Size(20, 19)
        Me.frAbonoInfo.TabIndex = 77
        Me.frAbonoInfo.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(-65521, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(249, 29)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "ENTREGADO A CUENTA"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk_Cajetin
        '
        Me.chk_Cajetin.AutoSize = True
        Me.chk_Cajetin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_Cajetin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.chk_Cajetin.Location = New System.Drawing.Point(415, 0)
        Me.chk_Cajetin.Name = "chk_Cajetin"
        Me.chk_Cajetin.Size = New System.Drawing.Size(72, 26)
        Me.chk_Cajetin.TabIndex = 37
        Me.chk_Cajetin.Text = "Cajetin"
        Me.chk_Cajetin.UseVisualStyleBackColor = True
        '
        'txtCambio
        '
        Me.txtCambio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCambio.Font = New System.Drawing.Font("Arial", 35.0!, System.Drawing.FontStyle.Regular)
        Me.txtCambio.Location = New System.Drawing.Point(271, 402)
        Me.txtCambio.MaxLength = 10
        Me.txtCambio.Name = "txtCambio"
        Me.txtCambio.ReadOnly = True
        Me.txtCambio.Size = New System.Drawing.Size(212, 71)
        Me.txtCambio.TabIndex = 36
        Me.txtCambio.Text = "0.00 €"
        Me.txtCambio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 35.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(85, 402)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 71)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Cambio:"
        '
        'txtTotal
        '
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal.Font = New System.Drawing.Font("Arial", 35.0!, System.Drawing.FontStyle.Regular)
        Me.txtTotal.Location = New System.Drawing.Point(271, 313)
        Me.txtTotal.MaxLength = 10
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtTotal.Size = New System.Drawing.Size(212, 71)
        Me.txtTotal.TabIndex = 34
        Me.txtTotal.Text = "0.00 €"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 35.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(86, 313)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 71)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Total:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(192, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(217, 41)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "SALDO PENDIENTE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(210, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(178, 26)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "CLIENTE Nº="
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(12, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(259, 29)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "ENTREGADO A CUENTA"
        '
        'chkImprimirFactura
        '
        Me.chkImprimirFactura.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkImprimirFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.chkImprimirFactura.Location = New System.Drawing.Point(15, 467)
        Me.chkImprimirFactura.Name = "chkImprimirFactura"
        Me.chkImprimirFactura.Size = New System.Drawing.Size(114, 30)
        Me.chkImprimirFactura.TabIndex = 60
        Me.chkImprimirFactura.Text = "factura"
        Me.chkImprimirFactura.UseVisualStyleBackColor = True
        '
        'cmdTerminarVenta
        '
        Me.cmdTerminarVenta.BackColor = System.Drawing.Color.White
        Me.cmdTerminarVenta.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTerminarVenta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTerminarVenta.Image = CType(resources.GetObject("cmdTerminarVenta.Image"), System.Drawing.Image)
        Me.cmdTerminarVenta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTerminarVenta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTerminarVenta.Location = New System.Drawing.Point(738, 466)
        Me.cmdTerminarVenta.Name = "cmdTerminarVenta"
        Me.cmdTerminarVenta.Size = New System.Drawing.Size(268, 120)
        Me.cmdTerminarVenta.TabIndex = 74
        Me.cmdTerminarVenta.Text = "TERMINAR"
        Me.cmdTerminarVenta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTerminarVenta.UseVisualStyleBackColor = True
        Me.cmdTerminarVenta.Visible = False
        '
        'cmdSalirCobrar
        '
        Me.cmdSalirCobrar.BackColor = System.Drawing.Color.White
        Me.cmdSalirCobrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalirCobrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalirCobrar.Image = CType(resources.GetObject("cmdSalirCobrar.Image"), System.Drawing.Image)
        Me.cmdSalirCobrar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalirCobrar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalirCobrar.Location = New System.Drawing.Point(410, 466)
        Me.cmdSalirCobrar.Name = "cmdSalirCobrar"
        Me.cmdSalirCobrar.Size = New System.Drawing.Size(205, 120)
        Me.cmdSalirCobrar.TabIndex = 75
        Me.cmdSalirCobrar.Text = "SALIR"
        Me.cmdSalirCobrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalirCobrar.UseVisualStyleBackColor = True
        '
        'frFormasPago
        '
        Me.frFormasPago.Controls.Add(Me.panelFormasPago)
        Me.frFormasPago.Controls.Add(Me.Label8)
        Me.frFormasPago.Controls.Add(Me.lblNomFPago)
        Me.frFormasPago.Location = New System.Drawing.Point(0, 466)
        Me.frFormasPago.Name = "frFormasPago"
        Me.frFormasPago.Size = New System.Drawing.Size(404, 109)
        Me.frFormasPago.TabIndex = 67
        Me.frFormasPago.Tag = "1313"
        '
        'panelFormasPago
        '
        Me.panelFormasPago.ColorActivado = True
        Me.panelFormasPago.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.panelFormasPago.ColorPanel_2 = System.Drawing.Color.Yellow
        Me.panelFormasPago.ColorPanel_3 = System.Drawing.Color.Red
        Me.panelFormasPago.ColorVisible = True
        Me.panelFormasPago.FlechaDerVisible = True
        Me.panelFormasPago.FlechaIzqVisible = True
        Me.panelFormasPago.Location = New System.Drawing.Point(3, 2)
        Me.panelFormasPago.MovimientoActivado = True
        Me.panelFormasPago.MovimientoVisible = True
        Me.panelFormasPago.Name = "panelFormasPago"
        Me.panelFormasPago.NumColumnasPanelInterno = 4
        Me.panelFormasPago.NumFilasPanelInterno = 1
        Me.panelFormasPago.Size = New System.Drawing.Size(397, 96)
        Me.panelFormasPago.TabIndex = 90
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(336, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 44)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = " ="
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomFPago.Location = New System.Drawing.Point(62, 25)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNomFPago.Size = New System.Drawing.Size(287, 45)
        Me.lblNomFPago.TabIndex = 41
        Me.lblNomFPago.Tag = "128"
        Me.lblNomFPago.Text = "FORMA PAGO"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button12.Location = New System.Drawing.Point(18, 178)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(121, 129)
        Me.Button12.TabIndex = 44
        Me.Button12.Tag = "1219"
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button9.Location = New System.Drawing.Point(18, 40)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(121, 126)
        Me.Button9.TabIndex = 33
        Me.Button9.Tag = "921"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button10.Location = New System.Drawing.Point(145, 40)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(121, 126)
        Me.Button10.TabIndex = 34
        Me.Button10.Tag = "872"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button11.Location = New System.Drawing.Point(271, 40)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(121, 126)
        Me.Button11.TabIndex = 35
        Me.Button11.Tag = "1264"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button6.Location = New System.Drawing.Point(18, 311)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(121, 129)
        Me.Button6.TabIndex = 43
        Me.Button6.Tag = "970"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button7.Location = New System.Drawing.Point(145, 311)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(121, 129)
        Me.Button7.TabIndex = 39
        Me.Button7.Tag = "1019"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button8.Location = New System.Drawing.Point(271, 311)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(121, 129)
        Me.Button8.TabIndex = 40
        Me.Button8.Tag = "1068"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(18, 177)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(121, 129)
        Me.Button5.TabIndex = 42
        Me.Button5.Tag = "1215"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button4.Location = New System.Drawing.Point(145, 177)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(121, 129)
        Me.Button4.TabIndex = 38
        Me.Button4.Tag = "1166"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(271, 177)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(121, 129)
        Me.Button3.TabIndex = 41
        Me.Button3.Tag = "1117"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(18, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 129)
        Me.Button1.TabIndex = 47
        Me.Button1.Tag = "1333"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(145, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(121, 129)
        Me.Button2.TabIndex = 46
        Me.Button2.Tag = "1313"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button2.UseVisualStyleBackColor = True
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(4, 296)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(507, 15)
        Me.fr_SeparacionH2.TabIndex = 72
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(4, 161)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(507, 15)
        Me.fr_SeparacionH1.TabIndex = 73
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionV.Location = New System.Drawing.Point(129, 0)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(4, 562)
        Me.fr_SeparacionV.TabIndex = 71
        '
        'tmrFormasPago
        '
        Me.tmrFormasPago.Interval = 20
        '
        'tmrParpadeoTerminarVenta
        '
        Me.tmrParpadeoTerminarVenta.Interval = 600
        '
        'frmCobrar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 577)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCobrar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cobrar"
        Me.Panel1.ResumeLayout(False)
        Me.frPago.ResumeLayout(False)
        Me.frPago.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frInfoDinDep.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.fr_Venta.ResumeLayout(False)
        Me.fr_Venta.PerformLayout()
        Me.frBoletaFactura.ResumeLayout(False)
        Me.frBoletaFactura.PerformLayout()
        Me.frValeDesc.ResumeLayout(False)
        Me.frValeDesc.PerformLayout()
        Me.panelTipoFactura.ResumeLayout(False)
        Me.panelTipoFactura.PerformLayout()
        Me.frObservacionesVenta.ResumeLayout(False)
        Me.frObservacionesVenta.PerformLayout()
        Me.frAbonoInfo.ResumeLayout(False)
        Me.frFormasPago.ResumeLayout(False)
        Me.frFormasPago.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
