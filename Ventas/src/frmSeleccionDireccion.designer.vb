Partial Class frmSeleccionDireccion
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionDireccion))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.frModificacion = New System.Windows.Forms.Panel()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.lblInfoCliente = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.panel_datoscliente = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdDatosEnvio = New System.Windows.Forms.Button()
        Me.cmdDatosFact = New System.Windows.Forms.Button()
        Me.frDatosEntregaCliente = New System.Windows.Forms.Panel()
        Me.txtTelefonoEnt = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtContactoEnt = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbPais_Ent = New System.Windows.Forms.ComboBox()
        Me.txtCPEnt = New System.Windows.Forms.TextBox()
        Me.txtPobEnt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtProvEnt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_puertaEnt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_NumeroEnt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_pisoEnt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDirEnt = New System.Windows.Forms.TextBox()
        Me.txtCif = New System.Windows.Forms.TextBox()
        Me.lb_cif = New System.Windows.Forms.Label()
        Me.lb_movil = New System.Windows.Forms.Label()
        Me.txtTelefono2 = New System.Windows.Forms.TextBox()
        Me.lb_telefono = New System.Windows.Forms.Label()
        Me.txttelefono = New System.Windows.Forms.TextBox()
        Me.lb_mail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lb_apellidos = New System.Windows.Forms.Label()
        Me.txtNomComercial = New System.Windows.Forms.TextBox()
        Me.Lb_nombre = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.frDatosFactCliente = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lb_direccion = New System.Windows.Forms.Label()
        Me.cbPais_Fact = New System.Windows.Forms.ComboBox()
        Me.txtDirFact = New System.Windows.Forms.TextBox()
        Me.txt_pisoFact = New System.Windows.Forms.TextBox()
        Me.lb_piso = New System.Windows.Forms.Label()
        Me.txt_numeroFact = New System.Windows.Forms.TextBox()
        Me.txtCpFact = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPobFact = New System.Windows.Forms.TextBox()
        Me.lb_puerta = New System.Windows.Forms.Label()
        Me.lb_cp = New System.Windows.Forms.Label()
        Me.txt_puertaFact = New System.Windows.Forms.TextBox()
        Me.lb_poblacion = New System.Windows.Forms.Label()
        Me.txtProvFact = New System.Windows.Forms.TextBox()
        Me.lb_Provincia = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frModificacion.SuspendLayout()
        Me.panel_datoscliente.SuspendLayout()
        Me.frDatosEntregaCliente.SuspendLayout()
        Me.frDatosFactCliente.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(58, Byte), Integer))
        Me.Panel1.Controls.Add(Me.fr_SeparacionH2)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH1)
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.frModificacion)
        Me.Panel1.Controls.Add(Me.lblInfoCliente)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Controls.Add(Me.panel_datoscliente)
        Me.Panel1.Controls.Add(Me.cmdImprimir)
        Me.Panel1.Controls.Add(Me.cmdSalir)
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1019, 574)
        Me.Panel1.TabIndex = 0
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(13, 491)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(1000, 1)
        Me.fr_SeparacionH2.TabIndex = 527
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(14, 30)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1000, 1)
        Me.fr_SeparacionH1.TabIndex = 526
        '
        'Bandera
        '
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(942, 526)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(71, 35)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 525
        Me.Bandera.TabStop = False
        '
        'frModificacion
        '
        Me.frModificacion.Controls.Add(Me.cmdCancelar)
        Me.frModificacion.Controls.Add(Me.cmdGuardar)
        Me.frModificacion.Location = New System.Drawing.Point(85, 0)
        Me.frModificacion.Name = "frModificacion"
        Me.frModificacion.Size = New System.Drawing.Size(858, 60)
        Me.frModificacion.TabIndex = 117
        Me.frModificacion.Visible = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.Location = New System.Drawing.Point(690, 14)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(120, 32)
        Me.cmdCancelar.TabIndex = 1
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardar.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGuardar.Location = New System.Drawing.Point(56, 14)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(145, 32)
        Me.cmdGuardar.TabIndex = 0
        Me.cmdGuardar.Text = "&Guardar"
        Me.cmdGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdGuardar.UseVisualStyleBackColor = False
        '
        'lblInfoCliente
        '
        Me.lblInfoCliente.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.lblInfoCliente.Location = New System.Drawing.Point(606, 35)
        Me.lblInfoCliente.Name = "lblInfoCliente"
        Me.lblInfoCliente.Size = New System.Drawing.Size(401, 15)
        Me.lblInfoCliente.TabIndex = 124
        Me.lblInfoCliente.Text = "Puedes cambiar los datos añadiendo la dirección desde la zona de clientes"
        Me.lblInfoCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(12, 36)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(160, 13)
        Me.lblTitulo.TabIndex = 115
        Me.lblTitulo.Text = "Selección Datos Cliente"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panel_datoscliente
        '
        Me.panel_datoscliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.panel_datoscliente.Controls.Add(Me.Label15)
        Me.panel_datoscliente.Controls.Add(Me.txtObservaciones)
        Me.panel_datoscliente.Controls.Add(Me.Label11)
        Me.panel_datoscliente.Controls.Add(Me.Label12)
        Me.panel_datoscliente.Controls.Add(Me.cmdDatosEnvio)
        Me.panel_datoscliente.Controls.Add(Me.cmdDatosFact)
        Me.panel_datoscliente.Controls.Add(Me.frDatosEntregaCliente)
        Me.panel_datoscliente.Controls.Add(Me.txtCif)
        Me.panel_datoscliente.Controls.Add(Me.lb_cif)
        Me.panel_datoscliente.Controls.Add(Me.lb_movil)
        Me.panel_datoscliente.Controls.Add(Me.txtTelefono2)
        Me.panel_datoscliente.Controls.Add(Me.lb_telefono)
        Me.panel_datoscliente.Controls.Add(Me.txttelefono)
        Me.panel_datoscliente.Controls.Add(Me.lb_mail)
        Me.panel_datoscliente.Controls.Add(Me.txtEmail)
        Me.panel_datoscliente.Controls.Add(Me.lb_apellidos)
        Me.panel_datoscliente.Controls.Add(Me.txtNomComercial)
        Me.panel_datoscliente.Controls.Add(Me.Lb_nombre)
        Me.panel_datoscliente.Controls.Add(Me.txtnombre)
        Me.panel_datoscliente.Controls.Add(Me.frDatosFactCliente)
        Me.panel_datoscliente.Location = New System.Drawing.Point(12, 60)
        Me.panel_datoscliente.Margin = New System.Windows.Forms.Padding(0)
        Me.panel_datoscliente.Name = "panel_datoscliente"
        Me.panel_datoscliente.Size = New System.Drawing.Size(994, 418)
        Me.panel_datoscliente.TabIndex = 0
        Me.panel_datoscliente.Tag = ""
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(548, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(443, 13)
        Me.Label11.TabIndex = 113
        Me.Label11.Text = "Información de envío respecto a este pedido:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(6, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(510, 13)
        Me.Label12.TabIndex = 111
        Me.Label12.Text = "Información de facturación:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDatosEnvio
        '
        Me.cmdDatosEnvio.BackColor = System.Drawing.Color.White
        Me.cmdDatosEnvio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDatosEnvio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDatosEnvio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDatosEnvio.Location = New System.Drawing.Point(920, 20)
        Me.cmdDatosEnvio.Name = "cmdDatosEnvio"
        Me.cmdDatosEnvio.Size = New System.Drawing.Size(53, 32)
        Me.cmdDatosEnvio.TabIndex = 1
        Me.cmdDatosEnvio.Text = "Otra"
        Me.cmdDatosEnvio.UseVisualStyleBackColor = False
        '
        'cmdDatosFact
        '
        Me.cmdDatosFact.BackColor = System.Drawing.Color.White
        Me.cmdDatosFact.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDatosFact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDatosFact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDatosFact.Location = New System.Drawing.Point(446, 18)
        Me.cmdDatosFact.Name = "cmdDatosFact"
        Me.cmdDatosFact.Size = New System.Drawing.Size(64, 32)
        Me.cmdDatosFact.TabIndex = 0
        Me.cmdDatosFact.Text = "Editar"
        Me.cmdDatosFact.UseVisualStyleBackColor = False
        '
        'frDatosEntregaCliente
        '
        Me.frDatosEntregaCliente.Controls.Add(Me.txtTelefonoEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label14)
        Me.frDatosEntregaCliente.Controls.Add(Me.txtContactoEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label13)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label9)
        Me.frDatosEntregaCliente.Controls.Add(Me.cbPais_Ent)
        Me.frDatosEntregaCliente.Controls.Add(Me.txtCPEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.txtPobEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label1)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label2)
        Me.frDatosEntregaCliente.Controls.Add(Me.txtProvEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label3)
        Me.frDatosEntregaCliente.Controls.Add(Me.txt_puertaEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label5)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label6)
        Me.frDatosEntregaCliente.Controls.Add(Me.txt_NumeroEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label7)
        Me.frDatosEntregaCliente.Controls.Add(Me.txt_pisoEnt)
        Me.frDatosEntregaCliente.Controls.Add(Me.Label8)
        Me.frDatosEntregaCliente.Controls.Add(Me.txtDirEnt)
        Me.frDatosEntregaCliente.Location = New System.Drawing.Point(508, 48)
        Me.frDatosEntregaCliente.Name = "frDatosEntregaCliente"
        Me.frDatosEntregaCliente.Size = New System.Drawing.Size(476, 231)
        Me.frDatosEntregaCliente.TabIndex = 158
        Me.frDatosEntregaCliente.Visible = False
        '
        'txtTelefonoEnt
        '
        Me.txtTelefonoEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTelefonoEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefonoEnt.ForeColor = System.Drawing.Color.Black
        Me.txtTelefonoEnt.Location = New System.Drawing.Point(319, 134)
        Me.txtTelefonoEnt.MaxLength = 60
        Me.txtTelefonoEnt.Name = "txtTelefonoEnt"
        Me.txtTelefonoEnt.Size = New System.Drawing.Size(139, 18)
        Me.txtTelefonoEnt.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(274, 135)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 147
        Me.Label14.Text = "Teléfono"
        '
        'txtContactoEnt
        '
        Me.txtContactoEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContactoEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactoEnt.ForeColor = System.Drawing.Color.Black
        Me.txtContactoEnt.Location = New System.Drawing.Point(88, 134)
        Me.txtContactoEnt.MaxLength = 60
        Me.txtContactoEnt.Name = "txtContactoEnt"
        Me.txtContactoEnt.Size = New System.Drawing.Size(139, 18)
        Me.txtContactoEnt.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(12, 135)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 145
        Me.Label13.Text = "Contacto (*)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(308, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 143
        Me.Label9.Text = "Provincia"
        '
        'cbPais_Ent
        '
        Me.cbPais_Ent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbPais_Ent.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cbPais_Ent.FormattingEnabled = True
        Me.cbPais_Ent.Location = New System.Drawing.Point(277, 39)
        Me.cbPais_Ent.Name = "cbPais_Ent"
        Me.cbPais_Ent.Size = New System.Drawing.Size(183, 21)
        Me.cbPais_Ent.TabIndex = 2
        '
        'txtCPEnt
        '
        Me.txtCPEnt.BackColor = System.Drawing.Color.White
        Me.txtCPEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCPEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPEnt.ForeColor = System.Drawing.Color.Black
        Me.txtCPEnt.Location = New System.Drawing.Point(11, 85)
        Me.txtCPEnt.MaxLength = 6
        Me.txtCPEnt.Name = "txtCPEnt"
        Me.txtCPEnt.Size = New System.Drawing.Size(54, 18)
        Me.txtCPEnt.TabIndex = 3
        '
        'txtPobEnt
        '
        Me.txtPobEnt.BackColor = System.Drawing.Color.White
        Me.txtPobEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPobEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPobEnt.ForeColor = System.Drawing.Color.Black
        Me.txtPobEnt.Location = New System.Drawing.Point(77, 85)
        Me.txtPobEnt.MaxLength = 200
        Me.txtPobEnt.Name = "txtPobEnt"
        Me.txtPobEnt.Size = New System.Drawing.Size(181, 18)
        Me.txtPobEnt.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(152, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 139
        Me.Label1.Text = "Puerta"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(154, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 137
        Me.Label2.Text = "Piso *"
        '
        'txtProvEnt
        '
        Me.txtProvEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProvEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvEnt.ForeColor = System.Drawing.Color.Black
        Me.txtProvEnt.Location = New System.Drawing.Point(277, 85)
        Me.txtProvEnt.MaxLength = 200
        Me.txtProvEnt.Name = "txtProvEnt"
        Me.txtProvEnt.Size = New System.Drawing.Size(183, 18)
        Me.txtProvEnt.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(374, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 135
        Me.Label3.Text = "CP (*)"
        '
        'txt_puertaEnt
        '
        Me.txt_puertaEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_puertaEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_puertaEnt.ForeColor = System.Drawing.Color.Black
        Me.txt_puertaEnt.Location = New System.Drawing.Point(85, 181)
        Me.txt_puertaEnt.MaxLength = 5
        Me.txt_puertaEnt.Name = "txt_puertaEnt"
        Me.txt_puertaEnt.Size = New System.Drawing.Size(62, 18)
        Me.txt_puertaEnt.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(10, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 131
        Me.Label5.Text = "Puerta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(10, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 129
        Me.Label6.Text = "Población (*)"
        '
        'txt_NumeroEnt
        '
        Me.txt_NumeroEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_NumeroEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NumeroEnt.ForeColor = System.Drawing.Color.Black
        Me.txt_NumeroEnt.Location = New System.Drawing.Point(85, 150)
        Me.txt_NumeroEnt.MaxLength = 5
        Me.txt_NumeroEnt.Name = "txt_NumeroEnt"
        Me.txt_NumeroEnt.Size = New System.Drawing.Size(62, 18)
        Me.txt_NumeroEnt.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(18, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 127
        Me.Label7.Text = "Número"
        '
        'txt_pisoEnt
        '
        Me.txt_pisoEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_pisoEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_pisoEnt.ForeColor = System.Drawing.Color.Black
        Me.txt_pisoEnt.Location = New System.Drawing.Point(195, 150)
        Me.txt_pisoEnt.MaxLength = 4
        Me.txt_pisoEnt.Name = "txt_pisoEnt"
        Me.txt_pisoEnt.Size = New System.Drawing.Size(62, 18)
        Me.txt_pisoEnt.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(12, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 125
        Me.Label8.Text = "Dirección *"
        '
        'txtDirEnt
        '
        Me.txtDirEnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDirEnt.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirEnt.ForeColor = System.Drawing.Color.Black
        Me.txtDirEnt.Location = New System.Drawing.Point(11, 57)
        Me.txtDirEnt.MaxLength = 100
        Me.txtDirEnt.Name = "txtDirEnt"
        Me.txtDirEnt.Size = New System.Drawing.Size(449, 18)
        Me.txtDirEnt.TabIndex = 1
        '
        'txtCif
        '
        Me.txtCif.BackColor = System.Drawing.Color.White
        Me.txtCif.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCif.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCif.ForeColor = System.Drawing.Color.Black
        Me.txtCif.Location = New System.Drawing.Point(77, 173)
        Me.txtCif.MaxLength = 60
        Me.txtCif.Name = "txtCif"
        Me.txtCif.Size = New System.Drawing.Size(119, 18)
        Me.txtCif.TabIndex = 17
        '
        'lb_cif
        '
        Me.lb_cif.AutoSize = True
        Me.lb_cif.BackColor = System.Drawing.Color.Transparent
        Me.lb_cif.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_cif.ForeColor = System.Drawing.Color.Black
        Me.lb_cif.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_cif.Location = New System.Drawing.Point(31, 175)
        Me.lb_cif.Name = "lb_cif"
        Me.lb_cif.Size = New System.Drawing.Size(43, 13)
        Me.lb_cif.TabIndex = 87
        Me.lb_cif.Text = "DNI/CIF"
        '
        'lb_movil
        '
        Me.lb_movil.AutoSize = True
        Me.lb_movil.BackColor = System.Drawing.Color.Transparent
        Me.lb_movil.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_movil.ForeColor = System.Drawing.Color.Black
        Me.lb_movil.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_movil.Location = New System.Drawing.Point(21, 223)
        Me.lb_movil.Name = "lb_movil"
        Me.lb_movil.Size = New System.Drawing.Size(55, 13)
        Me.lb_movil.TabIndex = 85
        Me.lb_movil.Text = "Telefono2"
        '
        'txtTelefono2
        '
        Me.txtTelefono2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTelefono2.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono2.ForeColor = System.Drawing.Color.Black
        Me.txtTelefono2.Location = New System.Drawing.Point(77, 220)
        Me.txtTelefono2.MaxLength = 60
        Me.txtTelefono2.Name = "txtTelefono2"
        Me.txtTelefono2.Size = New System.Drawing.Size(119, 18)
        Me.txtTelefono2.TabIndex = 20
        '
        'lb_telefono
        '
        Me.lb_telefono.AutoSize = True
        Me.lb_telefono.BackColor = System.Drawing.Color.Transparent
        Me.lb_telefono.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_telefono.ForeColor = System.Drawing.Color.Black
        Me.lb_telefono.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_telefono.Location = New System.Drawing.Point(31, 199)
        Me.lb_telefono.Name = "lb_telefono"
        Me.lb_telefono.Size = New System.Drawing.Size(45, 13)
        Me.lb_telefono.TabIndex = 83
        Me.lb_telefono.Text = "Telefono"
        '
        'txttelefono
        '
        Me.txttelefono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txttelefono.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttelefono.ForeColor = System.Drawing.Color.Black
        Me.txttelefono.Location = New System.Drawing.Point(77, 196)
        Me.txttelefono.MaxLength = 60
        Me.txttelefono.Name = "txttelefono"
        Me.txttelefono.Size = New System.Drawing.Size(119, 18)
        Me.txttelefono.TabIndex = 19
        '
        'lb_mail
        '
        Me.lb_mail.AutoSize = True
        Me.lb_mail.BackColor = System.Drawing.Color.Transparent
        Me.lb_mail.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_mail.ForeColor = System.Drawing.Color.Black
        Me.lb_mail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_mail.Location = New System.Drawing.Point(46, 151)
        Me.lb_mail.Name = "lb_mail"
        Me.lb_mail.Size = New System.Drawing.Size(27, 13)
        Me.lb_mail.TabIndex = 81
        Me.lb_mail.Text = "Mail"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.Black
        Me.txtEmail.Location = New System.Drawing.Point(77, 147)
        Me.txtEmail.MaxLength = 60
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(119, 18)
        Me.txtEmail.TabIndex = 18
        '
        'lb_apellidos
        '
        Me.lb_apellidos.AutoSize = True
        Me.lb_apellidos.BackColor = System.Drawing.Color.Transparent
        Me.lb_apellidos.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_apellidos.ForeColor = System.Drawing.Color.Black
        Me.lb_apellidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_apellidos.Location = New System.Drawing.Point(4, 127)
        Me.lb_apellidos.Name = "lb_apellidos"
        Me.lb_apellidos.Size = New System.Drawing.Size(69, 13)
        Me.lb_apellidos.TabIndex = 63
        Me.lb_apellidos.Text = "Nombre cial"
        '
        'txtNomComercial
        '
        Me.txtNomComercial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNomComercial.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomComercial.ForeColor = System.Drawing.Color.Black
        Me.txtNomComercial.Location = New System.Drawing.Point(77, 123)
        Me.txtNomComercial.MaxLength = 60
        Me.txtNomComercial.Name = "txtNomComercial"
        Me.txtNomComercial.Size = New System.Drawing.Size(119, 18)
        Me.txtNomComercial.TabIndex = 16
        '
        'Lb_nombre
        '
        Me.Lb_nombre.AutoSize = True
        Me.Lb_nombre.BackColor = System.Drawing.Color.Transparent
        Me.Lb_nombre.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_nombre.ForeColor = System.Drawing.Color.Black
        Me.Lb_nombre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lb_nombre.Location = New System.Drawing.Point(35, 103)
        Me.Lb_nombre.Name = "Lb_nombre"
        Me.Lb_nombre.Size = New System.Drawing.Size(39, 13)
        Me.Lb_nombre.TabIndex = 61
        Me.Lb_nombre.Text = "Nombre"
        '
        'txtnombre
        '
        Me.txtnombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtnombre.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnombre.ForeColor = System.Drawing.Color.Black
        Me.txtnombre.Location = New System.Drawing.Point(77, 99)
        Me.txtnombre.MaxLength = 60
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Size = New System.Drawing.Size(119, 18)
        Me.txtnombre.TabIndex = 15
        '
        'frDatosFactCliente
        '
        Me.frDatosFactCliente.Controls.Add(Me.Label10)
        Me.frDatosFactCliente.Controls.Add(Me.lb_direccion)
        Me.frDatosFactCliente.Controls.Add(Me.cbPais_Fact)
        Me.frDatosFactCliente.Controls.Add(Me.txtDirFact)
        Me.frDatosFactCliente.Controls.Add(Me.txt_pisoFact)
        Me.frDatosFactCliente.Controls.Add(Me.lb_piso)
        Me.frDatosFactCliente.Controls.Add(Me.txt_numeroFact)
        Me.frDatosFactCliente.Controls.Add(Me.txtCpFact)
        Me.frDatosFactCliente.Controls.Add(Me.Label4)
        Me.frDatosFactCliente.Controls.Add(Me.txtPobFact)
        Me.frDatosFactCliente.Controls.Add(Me.lb_puerta)
        Me.frDatosFactCliente.Controls.Add(Me.lb_cp)
        Me.frDatosFactCliente.Controls.Add(Me.txt_puertaFact)
        Me.frDatosFactCliente.Controls.Add(Me.lb_poblacion)
        Me.frDatosFactCliente.Controls.Add(Me.txtProvFact)
        Me.frDatosFactCliente.Controls.Add(Me.lb_Provincia)
        Me.frDatosFactCliente.Location = New System.Drawing.Point(4, 48)
        Me.frDatosFactCliente.Name = "frDatosFactCliente"
        Me.frDatosFactCliente.Size = New System.Drawing.Size(483, 231)
        Me.frDatosFactCliente.TabIndex = 114
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(308, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 143
        Me.Label10.Text = "Provincia"
        '
        'lb_direccion
        '
        Me.lb_direccion.AutoSize = True
        Me.lb_direccion.BackColor = System.Drawing.Color.Transparent
        Me.lb_direccion.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_direccion.ForeColor = System.Drawing.Color.Black
        Me.lb_direccion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_direccion.Location = New System.Drawing.Point(12, 41)
        Me.lb_direccion.Name = "lb_direccion"
        Me.lb_direccion.Size = New System.Drawing.Size(63, 13)
        Me.lb_direccion.TabIndex = 125
        Me.lb_direccion.Text = "Dirección *"
        '
        'cbPais_Fact
        '
        Me.cbPais_Fact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbPais_Fact.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cbPais_Fact.FormattingEnabled = True
        Me.cbPais_Fact.Location = New System.Drawing.Point(277, 39)
        Me.cbPais_Fact.Name = "cbPais_Fact"
        Me.cbPais_Fact.Size = New System.Drawing.Size(183, 21)
        Me.cbPais_Fact.TabIndex = 2
        '
        'txtDirFact
        '
        Me.txtDirFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDirFact.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirFact.ForeColor = System.Drawing.Color.Black
        Me.txtDirFact.Location = New System.Drawing.Point(11, 57)
        Me.txtDirFact.MaxLength = 100
        Me.txtDirFact.Name = "txtDirFact"
        Me.txtDirFact.ReadOnly = True
        Me.txtDirFact.Size = New System.Drawing.Size(449, 18)
        Me.txtDirFact.TabIndex = 1
        '
        'txt_pisoFact
        '
        Me.txt_pisoFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_pisoFact.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_pisoFact.ForeColor = System.Drawing.Color.Black
        Me.txt_pisoFact.Location = New System.Drawing.Point(195, 150)
        Me.txt_pisoFact.MaxLength = 4
        Me.txt_pisoFact.Name = "txt_pisoFact"
        Me.txt_pisoFact.ReadOnly = True
        Me.txt_pisoFact.Size = New System.Drawing.Size(62, 18)
        Me.txt_pisoFact.TabIndex = 9
        '
        'lb_piso
        '
        Me.lb_piso.AutoSize = True
        Me.lb_piso.BackColor = System.Drawing.Color.Transparent
        Me.lb_piso.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_piso.ForeColor = System.Drawing.Color.Black
        Me.lb_piso.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_piso.Location = New System.Drawing.Point(154, 152)
        Me.lb_piso.Name = "lb_piso"
        Me.lb_piso.Size = New System.Drawing.Size(36, 13)
        Me.lb_piso.TabIndex = 137
        Me.lb_piso.Text = "Piso *"
        '
        'txt_numeroFact
        '
        Me.txt_numeroFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_numeroFact.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_numeroFact.ForeColor = System.Drawing.Color.Black
        Me.txt_numeroFact.Location = New System.Drawing.Point(85, 150)
        Me.txt_numeroFact.MaxLength = 5
        Me.txt_numeroFact.Name = "txt_numeroFact"
        Me.txt_numeroFact.ReadOnly = True
        Me.txt_numeroFact.Size = New System.Drawing.Size(62, 18)
        Me.txt_numeroFact.TabIndex = 8
        '
        'txtCpFact
        '
        Me.txtCpFact.BackColor = System.Drawing.Color.White
        Me.txtCpFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCpFact.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCpFact.ForeColor = System.Drawing.Color.Black
        Me.txtCpFact.Location = New System.Drawing.Point(11, 85)
        Me.txtCpFact.MaxLength = 6
        Me.txtCpFact.Name = "txtCpFact"
        Me.txtCpFact.ReadOnly = True
        Me.txtCpFact.Size = New System.Drawing.Size(54, 18)
        Me.txtCpFact.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(18, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 127
        Me.Label4.Text = "Número"
        '
        'txtPobFact
        '
        Me.txtPobFact.BackColor = System.Drawing.Color.White
        Me.txtPobFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPobFact.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPobFact.ForeColor = System.Drawing.Color.Black
        Me.txtPobFact.Location = New System.Drawing.Point(77, 85)
        Me.txtPobFact.MaxLength = 200
        Me.txtPobFact.Name = "txtPobFact"
        Me.txtPobFact.ReadOnly = True
        Me.txtPobFact.Size = New System.Drawing.Size(181, 18)
        Me.txtPobFact.TabIndex = 4
        '
        'lb_puerta
        '
        Me.lb_puerta.AutoSize = True
        Me.lb_puerta.BackColor = System.Drawing.Color.Transparent
        Me.lb_puerta.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_puerta.ForeColor = System.Drawing.Color.Black
        Me.lb_puerta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_puerta.Location = New System.Drawing.Point(152, 184)
        Me.lb_puerta.Name = "lb_puerta"
        Me.lb_puerta.Size = New System.Drawing.Size(38, 13)
        Me.lb_puerta.TabIndex = 131
        Me.lb_puerta.Text = "Puerta"
        '
        'lb_cp
        '
        Me.lb_cp.AutoSize = True
        Me.lb_cp.BackColor = System.Drawing.Color.Transparent
        Me.lb_cp.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_cp.ForeColor = System.Drawing.Color.Black
        Me.lb_cp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_cp.Location = New System.Drawing.Point(374, 91)
        Me.lb_cp.Name = "lb_cp"
        Me.lb_cp.Size = New System.Drawing.Size(34, 13)
        Me.lb_cp.TabIndex = 135
        Me.lb_cp.Text = "CP (*)"
        '
        'txt_puertaFact
        '
        Me.txt_puertaFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_puertaFact.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_puertaFact.ForeColor = System.Drawing.Color.Black
        Me.txt_puertaFact.Location = New System.Drawing.Point(85, 181)
        Me.txt_puertaFact.MaxLength = 5
        Me.txt_puertaFact.Name = "txt_puertaFact"
        Me.txt_puertaFact.ReadOnly = True
        Me.txt_puertaFact.Size = New System.Drawing.Size(62, 18)
        Me.txt_puertaFact.TabIndex = 10
        '
        'lb_poblacion
        '
        Me.lb_poblacion.AutoSize = True
        Me.lb_poblacion.BackColor = System.Drawing.Color.Transparent
        Me.lb_poblacion.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_poblacion.ForeColor = System.Drawing.Color.Black
        Me.lb_poblacion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_poblacion.Location = New System.Drawing.Point(10, 89)
        Me.lb_poblacion.Name = "lb_poblacion"
        Me.lb_poblacion.Size = New System.Drawing.Size(65, 13)
        Me.lb_poblacion.TabIndex = 129
        Me.lb_poblacion.Text = "Población (*)"
        '
        'txtProvFact
        '
        Me.txtProvFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProvFact.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvFact.ForeColor = System.Drawing.Color.Black
        Me.txtProvFact.Location = New System.Drawing.Point(277, 85)
        Me.txtProvFact.MaxLength = 200
        Me.txtProvFact.Name = "txtProvFact"
        Me.txtProvFact.ReadOnly = True
        Me.txtProvFact.Size = New System.Drawing.Size(183, 18)
        Me.txtProvFact.TabIndex = 5
        '
        'lb_Provincia
        '
        Me.lb_Provincia.AutoSize = True
        Me.lb_Provincia.BackColor = System.Drawing.Color.Transparent
        Me.lb_Provincia.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_Provincia.ForeColor = System.Drawing.Color.Black
        Me.lb_Provincia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_Provincia.Location = New System.Drawing.Point(308, 3)
        Me.lb_Provincia.Name = "lb_Provincia"
        Me.lb_Provincia.Size = New System.Drawing.Size(54, 13)
        Me.lb_Provincia.TabIndex = 143
        Me.lb_Provincia.Text = "Provincia"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.Location = New System.Drawing.Point(840, 530)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(95, 32)
        Me.cmdImprimir.TabIndex = 0
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(939, 530)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(67, 32)
        Me.cmdSalir.TabIndex = 1
        Me.cmdSalir.Text = "&Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'txtObservaciones
        '
        Me.txtObservaciones.BackColor = System.Drawing.Color.White
        Me.txtObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtObservaciones.Location = New System.Drawing.Point(508, 279)
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(471, 123)
        Me.txtObservaciones.TabIndex = 159
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(505, 258)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 13)
        Me.Label15.TabIndex = 163
        Me.Label15.Text = "Observaciones"
        '
        'frmSeleccionDireccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 579)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmSeleccionDireccion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selección Dirección"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frModificacion.ResumeLayout(False)
        Me.panel_datoscliente.ResumeLayout(False)
        Me.panel_datoscliente.PerformLayout()
        Me.frDatosEntregaCliente.ResumeLayout(False)
        Me.frDatosEntregaCliente.PerformLayout()
        Me.frDatosFactCliente.ResumeLayout(False)
        Me.frDatosFactCliente.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
