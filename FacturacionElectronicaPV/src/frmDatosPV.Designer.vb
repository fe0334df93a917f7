Partial Class frmDatosPV
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatosPV))
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtClaveCert = New System.Windows.Forms.TextBox()
        Me.btnSelCertificado = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtNomCertificado = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.frEpigrafe = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtEpigrafe = New System.Windows.Forms.TextBox()
        Me.lblEpigrafe = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.ComboBox()
        Me.txtCiudadOrigen = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.frEmpresa = New System.Windows.Forms.GroupBox()
        Me.rbAutonomo = New System.Windows.Forms.RadioButton()
        Me.rbEmpresa = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtUsuarioHacienda = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtPassHacienda = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbSerie = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdCiudad = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.cmdTlf = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmdEmpresa = New System.Windows.Forms.Button()
        Me.cmdNombre = New System.Windows.Forms.Button()
        Me.cmdUbicacion = New System.Windows.Forms.Button()
        Me.cmdDni = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.cmdLocal = New System.Windows.Forms.Button()
        Me.cmdClaveCert = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.cmdIva = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.cmdNomCert = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtNumeroId = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.cmdDatosCertificado = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.frOkCancel.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frEpigrafe.SuspendLayout()
        Me.frEmpresa.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(335, 278)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(176, 20)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Número de Lote a Facturar:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.Location = New System.Drawing.Point(595, 3)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(208, 56)
        Me.cmdCancelar.TabIndex = 81
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardar.Location = New System.Drawing.Point(801, 3)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(208, 56)
        Me.cmdGuardar.TabIndex = 80
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardar.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel2.Controls.Add(Me.frOkCancel)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.cmd_Salir)
        Me.Panel2.Controls.Add(Me.BotonAyuda1)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.cmdDatosCertificado)
        Me.Panel2.Location = New System.Drawing.Point(0, 635)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1020, 109)
        Me.Panel2.TabIndex = 10
        '
        'frOkCancel
        '
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.frOkCancel.Location = New System.Drawing.Point(3, 1)
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Size = New System.Drawing.Size(1019, 62)
        Me.frOkCancel.TabIndex = 107
        Me.frOkCancel.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(12, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(208, 56)
        Me.Button1.TabIndex = 108
        Me.Button1.Text = "Certificados"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(826, 2)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(160, 60)
        Me.cmd_Salir.TabIndex = 132
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(434, 6)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(94, 56)
        Me.BotonAyuda1.TabIndex = 109
        Me.BotonAyuda1.WebAyuda = "https://ayudas.example/CRM/DOCS/Movil/Modulos/Farmacia/FacturacionElectronicaVen" &
    "taANegocio_.html"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.Location = New System.Drawing.Point(222, 6)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(208, 56)
        Me.Button6.TabIndex = 137
        Me.Button6.Text = "SMTP"
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button6.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(17, 29)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 14
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(110, 42)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(549, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Facturación de Clientes"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Location = New System.Drawing.Point(-1, 111)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1020, 523)
        Me.Panel3.TabIndex = 11
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Location = New System.Drawing.Point(599, 92)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(300, 85)
        Me.Panel4.TabIndex = 136
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(2, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(292, 55)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Para activar el servidor de correo, crear un correo electrónico que vaya a utiliz" &
    "ar para enviar los emails. Luego entrar al Webmail de Google o entrar en la conf" &
    "iguración del servidor de su dominio."
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(5, 4)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(292, 20)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "IMPORTANTE"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(649, 485)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(250, 24)
        Me.Button2.TabIndex = 135
        Me.Button2.Text = "Consultar cantidad de Facturas realizadas"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'txtClaveCert
        '
        Me.txtClaveCert.BackColor = System.Drawing.Color.White
        Me.txtClaveCert.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClaveCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaveCert.ForeColor = System.Drawing.Color.Black
        Me.txtClaveCert.Location = New System.Drawing.Point(388, 489)
        Me.txtClaveCert.MaxLength = 255
        Me.txtClaveCert.Name = "txtClaveCert"
        Me.txtClaveCert.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveCert.Size = New System.Drawing.Size(181, 20)
        Me.txtClaveCert.TabIndex = 5
        '
        'btnSelCertificado
        '
        Me.btnSelCertificado.BackColor = System.Drawing.Color.White
        Me.btnSelCertificado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSelCertificado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelCertificado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelCertificado.ForeColor = System.Drawing.Color.Black
        Me.btnSelCertificado.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelCertificado.Location = New System.Drawing.Point(578, 441)
        Me.btnSelCertificado.Name = "btnSelCertificado"
        Me.btnSelCertificado.Size = New System.Drawing.Size(321, 24)
        Me.btnSelCertificado.TabIndex = 136
        Me.btnSelCertificado.Text = "Importar certificado"
        Me.btnSelCertificado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelCertificado.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(222, 442)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(164, 20)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Nombre del certificado:"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(222, 490)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(146, 20)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Clave del certificado:"
        '
        'txtNomCertificado
        '
        Me.txtNomCertificado.BackColor = System.Drawing.Color.White
        Me.txtNomCertificado.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNomCertificado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomCertificado.ForeColor = System.Drawing.Color.Black
        Me.txtNomCertificado.Location = New System.Drawing.Point(388, 443)
        Me.txtNomCertificado.MaxLength = 255
        Me.txtNomCertificado.Name = "txtNomCertificado"
        Me.txtNomCertificado.ReadOnly = True
        Me.txtNomCertificado.Size = New System.Drawing.Size(184, 20)
        Me.txtNomCertificado.TabIndex = 6
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(312, 12)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(68, 24)
        Me.Button3.TabIndex = 147
        Me.Button3.Text = "Limpiar"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'frEpigrafe
        '
        Me.frEpigrafe.Controls.Add(Me.Button5)
        Me.frEpigrafe.Controls.Add(Me.txtEpigrafe)
        Me.frEpigrafe.Controls.Add(Me.lblEpigrafe)
        Me.frEpigrafe.Location = New System.Drawing.Point(514, 333)
        Me.frEpigrafe.Name = "frEpigrafe"
        Me.frEpigrafe.Size = New System.Drawing.Size(385, 38)
        Me.frEpigrafe.TabIndex = 144
        Me.frEpigrafe.TabStop = False
        Me.frEpigrafe.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(311, 13)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(68, 24)
        Me.Button5.TabIndex = 148
        Me.Button5.Text = "Limpiar"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'txtEpigrafe
        '
        Me.txtEpigrafe.BackColor = System.Drawing.Color.White
        Me.txtEpigrafe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEpigrafe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEpigrafe.ForeColor = System.Drawing.Color.Black
        Me.txtEpigrafe.Location = New System.Drawing.Point(79, 15)
        Me.txtEpigrafe.MaxLength = 255
        Me.txtEpigrafe.Name = "txtEpigrafe"
        Me.txtEpigrafe.Size = New System.Drawing.Size(109, 20)
        Me.txtEpigrafe.TabIndex = 141
        '
        'lblEpigrafe
        '
        Me.lblEpigrafe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEpigrafe.ForeColor = System.Drawing.Color.Black
        Me.lblEpigrafe.Location = New System.Drawing.Point(10, 17)
        Me.lblEpigrafe.Name = "lblEpigrafe"
        Me.lblEpigrafe.Size = New System.Drawing.Size(83, 16)
        Me.lblEpigrafe.TabIndex = 140
        Me.lblEpigrafe.Text = "Epígrafe"
        '
        'txtProvincia
        '
        Me.txtProvincia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtProvincia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvincia.FormattingEnabled = True
        Me.txtProvincia.Items.AddRange(New Object() {"", "PROV. PALESTINA", "PROV. UKRAINA"})
        Me.txtProvincia.Location = New System.Drawing.Point(337, 246)
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(216, 26)
        Me.txtProvincia.TabIndex = 139
        '
        'txtCiudadOrigen
        '
        Me.txtCiudadOrigen.BackColor = System.Drawing.Color.White
        Me.txtCiudadOrigen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCiudadOrigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCiudadOrigen.ForeColor = System.Drawing.Color.Black
        Me.txtCiudadOrigen.Location = New System.Drawing.Point(337, 297)
        Me.txtCiudadOrigen.MaxLength = 255
        Me.txtCiudadOrigen.Name = "txtCiudadOrigen"
        Me.txtCiudadOrigen.Size = New System.Drawing.Size(218, 20)
        Me.txtCiudadOrigen.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(222, 301)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 20)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Ciudad:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(222, 253)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 20)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Provincia:"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(333, 228)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(133, 20)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Ubicación Matenedor"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frEmpresa
        '
        Me.frEmpresa.Controls.Add(Me.rbAutonomo)
        Me.frEmpresa.Controls.Add(Me.rbEmpresa)
        Me.frEmpresa.Controls.Add(Me.Label21)
        Me.frEmpresa.Location = New System.Drawing.Point(220, 333)
        Me.frEmpresa.Name = "frEmpresa"
        Me.frEmpresa.Size = New System.Drawing.Size(290, 38)
        Me.frEmpresa.TabIndex = 143
        Me.frEmpresa.TabStop = False
        Me.frEmpresa.Visible = False
        '
        'rbAutonomo
        '
        Me.rbAutonomo.AutoSize = True
        Me.rbAutonomo.Location = New System.Drawing.Point(185, 13)
        Me.rbAutonomo.Name = "rbAutonomo"
        Me.rbAutonomo.Size = New System.Drawing.Size(91, 20)
        Me.rbAutonomo.TabIndex = 142
        Me.rbAutonomo.Text = "Autónomo"
        Me.rbAutonomo.UseVisualStyleBackColor = True
        '
        'rbEmpresa
        '
        Me.rbEmpresa.AutoSize = True
        Me.rbEmpresa.Checked = True
        Me.rbEmpresa.Location = New System.Drawing.Point(100, 13)
        Me.rbEmpresa.Name = "rbEmpresa"
        Me.rbEmpresa.Size = New System.Drawing.Size(80, 20)
        Me.rbEmpresa.TabIndex = 141
        Me.rbEmpresa.TabStop = True
        Me.rbEmpresa.Text = "Empresa"
        Me.rbEmpresa.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(18, 13)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 20)
        Me.Label21.TabIndex = 140
        Me.Label21.Text = "Tipo para:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtUsuarioHacienda)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Location = New System.Drawing.Point(219, 380)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(292, 48)
        Me.GroupBox5.TabIndex = 147
        Me.GroupBox5.TabStop = False
        '
        'txtUsuarioHacienda
        '
        Me.txtUsuarioHacienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtUsuarioHacienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuarioHacienda.FormattingEnabled = True
        Me.txtUsuarioHacienda.Items.AddRange(New Object() {"", "AL", "ÁL", "FI", "FR", "HR", "IV", "LP", "MR", "2", "NV", "PL", "TC", "TF", "TL", "X1", "X2", "X3"})
        Me.txtUsuarioHacienda.Location = New System.Drawing.Point(220, 16)
        Me.txtUsuarioHacienda.Name = "txtUsuarioHacienda"
        Me.txtUsuarioHacienda.Size = New System.Drawing.Size(57, 26)
        Me.txtUsuarioHacienda.TabIndex = 143
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(5, 17)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(209, 19)
        Me.Label22.TabIndex = 142
        Me.Label22.Text = "Número de PDS Proveedor:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtPassHacienda)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.Button3)
        Me.GroupBox7.Location = New System.Drawing.Point(514, 380)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(385, 41)
        Me.GroupBox7.TabIndex = 148
        Me.GroupBox7.TabStop = False
        '
        'txtPassHacienda
        '
        Me.txtPassHacienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPassHacienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassHacienda.FormattingEnabled = True
        Me.txtPassHacienda.Items.AddRange(New Object() {"--", "02"})
        Me.txtPassHacienda.Location = New System.Drawing.Point(250, 13)
        Me.txtPassHacienda.Name = "txtPassHacienda"
        Me.txtPassHacienda.Size = New System.Drawing.Size(57, 26)
        Me.txtPassHacienda.TabIndex = 146
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(11, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(200, 14)
        Me.Label23.TabIndex = 145
        Me.Label23.Text = "Contrato de facturas Electónicas:"
        '
        'cmbSerie
        '
        Me.cmbSerie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSerie.FormattingEnabled = True
        Me.cmbSerie.Location = New System.Drawing.Point(337, 200)
        Me.cmbSerie.Name = "cmbSerie"
        Me.cmbSerie.Size = New System.Drawing.Size(87, 24)
        Me.cmbSerie.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(222, 207)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Serie de Facturas:"
        '
        'txtTelefono
        '
        Me.txtTelefono.BackColor = System.Drawing.Color.White
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTelefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.ForeColor = System.Drawing.Color.Black
        Me.txtTelefono.Location = New System.Drawing.Point(337, 157)
        Me.txtTelefono.MaxLength = 255
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(218, 20)
        Me.txtTelefono.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(222, 159)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Teléfono:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Panel4)
        Me.GroupBox2.Controls.Add(Me.cmdCiudad)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.cmdTlf)
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Controls.Add(Me.cmdEmpresa)
        Me.GroupBox2.Controls.Add(Me.cmdNombre)
        Me.GroupBox2.Controls.Add(Me.txtClaveCert)
        Me.GroupBox2.Controls.Add(Me.cmdUbicacion)
        Me.GroupBox2.Controls.Add(Me.frEpigrafe)
        Me.GroupBox2.Controls.Add(Me.cmdDni)
        Me.GroupBox2.Controls.Add(Me.btnSelCertificado)
        Me.GroupBox2.Controls.Add(Me.Button21)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.cmdLocal)
        Me.GroupBox2.Controls.Add(Me.cmdClaveCert)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Button14)
        Me.GroupBox2.Controls.Add(Me.frEmpresa)
        Me.GroupBox2.Controls.Add(Me.Button18)
        Me.GroupBox2.Controls.Add(Me.txtNomCertificado)
        Me.GroupBox2.Controls.Add(Me.Button15)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.Button20)
        Me.GroupBox2.Controls.Add(Me.txtProvincia)
        Me.GroupBox2.Controls.Add(Me.cmdIva)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.Button17)
        Me.GroupBox2.Controls.Add(Me.Button16)
        Me.GroupBox2.Controls.Add(Me.cmdNomCert)
        Me.GroupBox2.Controls.Add(Me.Button19)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Controls.Add(Me.txtCiudadOrigen)
        Me.GroupBox2.Controls.Add(Me.cmbSerie)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNumeroId)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtTelefono)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 113)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(990, 518)
        Me.GroupBox2.TabIndex = 127
        Me.GroupBox2.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.Location = New System.Drawing.Point(575, 486)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(68, 23)
        Me.Button4.TabIndex = 199
        Me.Button4.Text = "Limpiar"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmdCiudad
        '
        Me.cmdCiudad.BackColor = System.Drawing.Color.White
        Me.cmdCiudad.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCiudad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCiudad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCiudad.ForeColor = System.Drawing.Color.Black
        Me.cmdCiudad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCiudad.Location = New System.Drawing.Point(148, 296)
        Me.cmdCiudad.Name = "cmdCiudad"
        Me.cmdCiudad.Size = New System.Drawing.Size(54, 23)
        Me.cmdCiudad.TabIndex = 198
        Me.cmdCiudad.Text = "Editar"
        Me.cmdCiudad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCiudad.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(71, 479)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(55, 37)
        Me.Button8.TabIndex = 197
        Me.Button8.Text = "2"
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(70, 431)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(55, 37)
        Me.Button9.TabIndex = 196
        Me.Button9.Text = "B"
        Me.Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button9.UseVisualStyleBackColor = False
        '
        'cmdTlf
        '
        Me.cmdTlf.BackColor = System.Drawing.Color.White
        Me.cmdTlf.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTlf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTlf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTlf.ForeColor = System.Drawing.Color.Black
        Me.cmdTlf.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTlf.Location = New System.Drawing.Point(148, 154)
        Me.cmdTlf.Name = "cmdTlf"
        Me.cmdTlf.Size = New System.Drawing.Size(54, 23)
        Me.cmdTlf.TabIndex = 195
        Me.cmdTlf.Text = "Editar"
        Me.cmdTlf.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTlf.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Location = New System.Drawing.Point(70, 22)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(687, 27)
        Me.Panel5.TabIndex = 194
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(301, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(354, 17)
        Me.Label26.TabIndex = 133
        Me.Label26.Text = "Puede crear una tableta en el Menú ""Resumen"" opción ""Tablet de Tomas de Datos"""
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(84, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(122, 19)
        Me.Label27.TabIndex = 132
        Me.Label27.Text = "Menú "" Informes"""
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(8, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 19)
        Me.Label28.TabIndex = 131
        Me.Label28.Text = "Consejo:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEmpresa
        '
        Me.cmdEmpresa.BackColor = System.Drawing.Color.White
        Me.cmdEmpresa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEmpresa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpresa.ForeColor = System.Drawing.Color.Black
        Me.cmdEmpresa.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEmpresa.Location = New System.Drawing.Point(148, 344)
        Me.cmdEmpresa.Name = "cmdEmpresa"
        Me.cmdEmpresa.Size = New System.Drawing.Size(54, 23)
        Me.cmdEmpresa.TabIndex = 193
        Me.cmdEmpresa.Text = "Editar"
        Me.cmdEmpresa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEmpresa.UseVisualStyleBackColor = False
        '
        'cmdNombre
        '
        Me.cmdNombre.BackColor = System.Drawing.Color.Yellow
        Me.cmdNombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNombre.ForeColor = System.Drawing.Color.Black
        Me.cmdNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNombre.Location = New System.Drawing.Point(148, 62)
        Me.cmdNombre.Name = "cmdNombre"
        Me.cmdNombre.Size = New System.Drawing.Size(54, 23)
        Me.cmdNombre.TabIndex = 178
        Me.cmdNombre.Text = "Editar"
        Me.cmdNombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNombre.UseVisualStyleBackColor = False
        '
        'cmdUbicacion
        '
        Me.cmdUbicacion.BackColor = System.Drawing.Color.White
        Me.cmdUbicacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdUbicacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUbicacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUbicacion.ForeColor = System.Drawing.Color.Black
        Me.cmdUbicacion.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdUbicacion.Location = New System.Drawing.Point(148, 250)
        Me.cmdUbicacion.Name = "cmdUbicacion"
        Me.cmdUbicacion.Size = New System.Drawing.Size(54, 23)
        Me.cmdUbicacion.TabIndex = 192
        Me.cmdUbicacion.Text = "Editar"
        Me.cmdUbicacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdUbicacion.UseVisualStyleBackColor = False
        '
        'cmdDni
        '
        Me.cmdDni.BackColor = System.Drawing.Color.White
        Me.cmdDni.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDni.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDni.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDni.ForeColor = System.Drawing.Color.Black
        Me.cmdDni.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDni.Location = New System.Drawing.Point(148, 109)
        Me.cmdDni.Name = "cmdDni"
        Me.cmdDni.Size = New System.Drawing.Size(54, 23)
        Me.cmdDni.TabIndex = 183
        Me.cmdDni.Text = "Editar"
        Me.cmdDni.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDni.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.Color.White
        Me.Button21.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.ForeColor = System.Drawing.Color.Black
        Me.Button21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button21.Location = New System.Drawing.Point(70, 384)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(55, 37)
        Me.Button21.TabIndex = 191
        Me.Button21.Text = "8"
        Me.Button21.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button21.UseVisualStyleBackColor = False
        '
        'cmdLocal
        '
        Me.cmdLocal.BackColor = System.Drawing.Color.White
        Me.cmdLocal.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdLocal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLocal.ForeColor = System.Drawing.Color.Black
        Me.cmdLocal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLocal.Location = New System.Drawing.Point(148, 203)
        Me.cmdLocal.Name = "cmdLocal"
        Me.cmdLocal.Size = New System.Drawing.Size(54, 23)
        Me.cmdLocal.TabIndex = 181
        Me.cmdLocal.Text = "Editar"
        Me.cmdLocal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLocal.UseVisualStyleBackColor = False
        '
        'cmdClaveCert
        '
        Me.cmdClaveCert.BackColor = System.Drawing.Color.White
        Me.cmdClaveCert.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClaveCert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClaveCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClaveCert.ForeColor = System.Drawing.Color.Black
        Me.cmdClaveCert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClaveCert.Location = New System.Drawing.Point(148, 486)
        Me.cmdClaveCert.Name = "cmdClaveCert"
        Me.cmdClaveCert.Size = New System.Drawing.Size(54, 23)
        Me.cmdClaveCert.TabIndex = 182
        Me.cmdClaveCert.Text = "Editar"
        Me.cmdClaveCert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClaveCert.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.Location = New System.Drawing.Point(70, 243)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(55, 37)
        Me.Button14.TabIndex = 188
        Me.Button14.Text = "3"
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.White
        Me.Button18.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.ForeColor = System.Drawing.Color.Black
        Me.Button18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button18.Location = New System.Drawing.Point(70, 55)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(55, 37)
        Me.Button18.TabIndex = 184
        Me.Button18.Text = "A"
        Me.Button18.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(70, 196)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(55, 37)
        Me.Button15.TabIndex = 187
        Me.Button15.Text = "1"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.White
        Me.Button20.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.ForeColor = System.Drawing.Color.Black
        Me.Button20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button20.Location = New System.Drawing.Point(70, 337)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(55, 37)
        Me.Button20.TabIndex = 190
        Me.Button20.Text = "7"
        Me.Button20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button20.UseVisualStyleBackColor = False
        '
        'cmdIva
        '
        Me.cmdIva.BackColor = System.Drawing.Color.White
        Me.cmdIva.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdIva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIva.ForeColor = System.Drawing.Color.Black
        Me.cmdIva.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdIva.Location = New System.Drawing.Point(148, 392)
        Me.cmdIva.Name = "cmdIva"
        Me.cmdIva.Size = New System.Drawing.Size(54, 23)
        Me.cmdIva.TabIndex = 179
        Me.cmdIva.Text = "Editar"
        Me.cmdIva.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdIva.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.Location = New System.Drawing.Point(70, 102)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(55, 37)
        Me.Button17.TabIndex = 185
        Me.Button17.Text = "9"
        Me.Button17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.White
        Me.Button16.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button16.Location = New System.Drawing.Point(70, 149)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(55, 37)
        Me.Button16.TabIndex = 186
        Me.Button16.Text = "6"
        Me.Button16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button16.UseVisualStyleBackColor = False
        '
        'cmdNomCert
        '
        Me.cmdNomCert.BackColor = System.Drawing.Color.White
        Me.cmdNomCert.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNomCert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNomCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNomCert.ForeColor = System.Drawing.Color.Black
        Me.cmdNomCert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNomCert.Location = New System.Drawing.Point(148, 438)
        Me.cmdNomCert.Name = "cmdNomCert"
        Me.cmdNomCert.Size = New System.Drawing.Size(54, 23)
        Me.cmdNomCert.TabIndex = 180
        Me.cmdNomCert.Text = "Editar"
        Me.cmdNomCert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNomCert.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.White
        Me.Button19.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.ForeColor = System.Drawing.Color.Black
        Me.Button19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button19.Location = New System.Drawing.Point(70, 290)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(55, 37)
        Me.Button19.TabIndex = 189
        Me.Button19.Text = "4"
        Me.Button19.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button19.UseVisualStyleBackColor = False
        '
        'txtNombre
        '
        Me.txtNombre.BackColor = System.Drawing.Color.White
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre.ForeColor = System.Drawing.Color.Black
        Me.txtNombre.Location = New System.Drawing.Point(337, 67)
        Me.txtNombre.MaxLength = 255
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(420, 20)
        Me.txtNombre.TabIndex = 1
        '
        'txtNumeroId
        '
        Me.txtNumeroId.BackColor = System.Drawing.Color.White
        Me.txtNumeroId.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumeroId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroId.ForeColor = System.Drawing.Color.Black
        Me.txtNumeroId.Location = New System.Drawing.Point(337, 110)
        Me.txtNumeroId.MaxLength = 255
        Me.txtNumeroId.Name = "txtNumeroId"
        Me.txtNumeroId.Size = New System.Drawing.Size(220, 20)
        Me.txtNumeroId.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(222, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 20)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "DNI/CIF:"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(222, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Nombre Fiscal:"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(114, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(876, 17)
        Me.Label7.TabIndex = 130
        Me.Label7.Text = "ANTES DE FACTURAR DEBERÁ COMPLETAR TODOS SUS DATOS Y SER PROPORCIONADO EL CLIENTE " &
    "UN CERTIFICADO DE FIRMA DIGITAL EMITIDOS POR LOS ORGANISMOS CERTIFICADORES ADMIT" &
    "IDOS POR HACIENDA"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.ImagenTitulo)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(0, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1020, 109)
        Me.Panel1.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(665, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(75, 42)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'tmrResalto
        '
        Me.tmrResalto.Enabled = True
        Me.tmrResalto.Interval = 500
        '
        'cmdDatosCertificado
        '
        Me.cmdDatosCertificado.BackColor = System.Drawing.Color.White
        Me.cmdDatosCertificado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDatosCertificado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDatosCertificado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDatosCertificado.ForeColor = System.Drawing.Color.Black
        Me.cmdDatosCertificado.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDatosCertificado.Location = New System.Drawing.Point(532, 6)
        Me.cmdDatosCertificado.Name = "cmdDatosCertificado"
        Me.cmdDatosCertificado.Size = New System.Drawing.Size(208, 56)
        Me.cmdDatosCertificado.TabIndex = 138
        Me.cmdDatosCertificado.Text = "Datos Certificado"
        Me.cmdDatosCertificado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDatosCertificado.UseVisualStyleBackColor = False
        '
        'frmDatosPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmDatosPV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configuración de Facturación de  verifactu"
        Me.Panel2.ResumeLayout(False)
        Me.frOkCancel.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.frEpigrafe.ResumeLayout(False)
        Me.frEpigrafe.PerformLayout()
        Me.frEmpresa.ResumeLayout(False)
        Me.frEmpresa.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
