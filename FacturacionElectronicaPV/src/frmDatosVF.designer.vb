Partial Class frmDatosVF
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatosVF))
        Me.cmdIva = New System.Windows.Forms.Button()
        Me.txtUsuarioHacienda = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmdLocal = New System.Windows.Forms.Button()
        Me.cmbSerie = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.frEmpresa = New System.Windows.Forms.GroupBox()
        Me.cmdAutonomo = New System.Windows.Forms.Button()
        Me.cmdEmpresa = New System.Windows.Forms.Button()
        Me.rbAutonomo = New System.Windows.Forms.RadioButton()
        Me.rbEmpresa = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblFechaAceptacion = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdComprobarDatos = New System.Windows.Forms.Button()
        Me.lblComprobacion = New System.Windows.Forms.Label()
        Me.cmdComprobar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdComprobarImpuestos = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdModoUso = New System.Windows.Forms.Button()
        Me.cmdUbicacion = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.cmdClaveCert = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cmdOffline = New System.Windows.Forms.Button()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.rbOnline = New System.Windows.Forms.RadioButton()
        Me.rbOffLine = New System.Windows.Forms.RadioButton()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.txtClaveCert = New System.Windows.Forms.TextBox()
        Me.cmdNomCert = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rbMelilla = New System.Windows.Forms.RadioButton()
        Me.rbPeninsula = New System.Windows.Forms.RadioButton()
        Me.rbCanarias = New System.Windows.Forms.RadioButton()
        Me.btnSelCertificado = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtNomCertificado = New System.Windows.Forms.TextBox()
        Me.cmdDni = New System.Windows.Forms.Button()
        Me.cmdNombre = New System.Windows.Forms.Button()
        Me.txtNumeroId = New System.Windows.Forms.TextBox()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cmdAyudaConfigurar = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdDatosCertificado = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.frEmpresa.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.frOkCancel.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdIva
        '
        Me.cmdIva.BackColor = System.Drawing.Color.White
        Me.cmdIva.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdIva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIva.ForeColor = System.Drawing.Color.Black
        Me.cmdIva.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdIva.Location = New System.Drawing.Point(94, 242)
        Me.cmdIva.Name = "cmdIva"
        Me.cmdIva.Size = New System.Drawing.Size(54, 23)
        Me.cmdIva.TabIndex = 148
        Me.cmdIva.Text = "Ver"
        Me.cmdIva.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdIva.UseVisualStyleBackColor = False
        '
        'txtUsuarioHacienda
        '
        Me.txtUsuarioHacienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtUsuarioHacienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuarioHacienda.FormattingEnabled = True
        Me.txtUsuarioHacienda.Items.AddRange(New Object() {"", "00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18"})
        Me.txtUsuarioHacienda.Location = New System.Drawing.Point(326, 245)
        Me.txtUsuarioHacienda.Name = "txtUsuarioHacienda"
        Me.txtUsuarioHacienda.Size = New System.Drawing.Size(57, 26)
        Me.txtUsuarioHacienda.TabIndex = 143
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(195, 249)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(125, 18)
        Me.Label22.TabIndex = 142
        Me.Label22.Text = "Usuario hacienda"
        '
        'cmdLocal
        '
        Me.cmdLocal.BackColor = System.Drawing.Color.White
        Me.cmdLocal.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdLocal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLocal.ForeColor = System.Drawing.Color.Black
        Me.cmdLocal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLocal.Location = New System.Drawing.Point(94, 149)
        Me.cmdLocal.Name = "cmdLocal"
        Me.cmdLocal.Size = New System.Drawing.Size(54, 23)
        Me.cmdLocal.TabIndex = 150
        Me.cmdLocal.Text = "Ver"
        Me.cmdLocal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLocal.UseVisualStyleBackColor = False
        '
        'cmbSerie
        '
        Me.cmbSerie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSerie.FormattingEnabled = True
        Me.cmbSerie.Location = New System.Drawing.Point(313, 151)
        Me.cmbSerie.Name = "cmbSerie"
        Me.cmbSerie.Size = New System.Drawing.Size(184, 26)
        Me.cmbSerie.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(194, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Serie"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.frEmpresa)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblFechaAceptacion)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.cmdComprobarDatos)
        Me.GroupBox2.Controls.Add(Me.lblComprobacion)
        Me.GroupBox2.Controls.Add(Me.cmdComprobar)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.cmdComprobarImpuestos)
        Me.GroupBox2.Controls.Add(Me.Panel4)
        Me.GroupBox2.Controls.Add(Me.cmdModoUso)
        Me.GroupBox2.Controls.Add(Me.cmdUbicacion)
        Me.GroupBox2.Controls.Add(Me.Button21)
        Me.GroupBox2.Controls.Add(Me.cmdClaveCert)
        Me.GroupBox2.Controls.Add(Me.Button18)
        Me.GroupBox2.Controls.Add(Me.Button20)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.Button17)
        Me.GroupBox2.Controls.Add(Me.txtClaveCert)
        Me.GroupBox2.Controls.Add(Me.cmdNomCert)
        Me.GroupBox2.Controls.Add(Me.Button19)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Button16)
        Me.GroupBox2.Controls.Add(Me.cmdIva)
        Me.GroupBox2.Controls.Add(Me.Button15)
        Me.GroupBox2.Controls.Add(Me.Button14)
        Me.GroupBox2.Controls.Add(Me.GroupBox8)
        Me.GroupBox2.Controls.Add(Me.txtUsuarioHacienda)
        Me.GroupBox2.Controls.Add(Me.btnSelCertificado)
        Me.GroupBox2.Controls.Add(Me.cmdLocal)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.txtNomCertificado)
        Me.GroupBox2.Controls.Add(Me.cmdDni)
        Me.GroupBox2.Controls.Add(Me.cmbSerie)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmdNombre)
        Me.GroupBox2.Controls.Add(Me.txtNumeroId)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(31, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(951, 515)
        Me.GroupBox2.TabIndex = 127
        Me.GroupBox2.TabStop = False
        '
        'frEmpresa
        '
        Me.frEmpresa.Controls.Add(Me.cmdAutonomo)
        Me.frEmpresa.Controls.Add(Me.cmdEmpresa)
        Me.frEmpresa.Controls.Add(Me.rbAutonomo)
        Me.frEmpresa.Controls.Add(Me.rbEmpresa)
        Me.frEmpresa.Location = New System.Drawing.Point(389, 239)
        Me.frEmpresa.Name = "frEmpresa"
        Me.frEmpresa.Size = New System.Drawing.Size(420, 39)
        Me.frEmpresa.TabIndex = 168
        Me.frEmpresa.TabStop = False
        '
        'cmdAutonomo
        '
        Me.cmdAutonomo.BackColor = System.Drawing.Color.White
        Me.cmdAutonomo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAutonomo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAutonomo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutonomo.ForeColor = System.Drawing.Color.Black
        Me.cmdAutonomo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAutonomo.Location = New System.Drawing.Point(358, 10)
        Me.cmdAutonomo.Name = "cmdAutonomo"
        Me.cmdAutonomo.Size = New System.Drawing.Size(54, 23)
        Me.cmdAutonomo.TabIndex = 155
        Me.cmdAutonomo.Text = "Ver"
        Me.cmdAutonomo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAutonomo.UseVisualStyleBackColor = False
        '
        'cmdEmpresa
        '
        Me.cmdEmpresa.BackColor = System.Drawing.Color.White
        Me.cmdEmpresa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEmpresa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpresa.ForeColor = System.Drawing.Color.Black
        Me.cmdEmpresa.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEmpresa.Location = New System.Drawing.Point(122, 10)
        Me.cmdEmpresa.Name = "cmdEmpresa"
        Me.cmdEmpresa.Size = New System.Drawing.Size(54, 23)
        Me.cmdEmpresa.TabIndex = 154
        Me.cmdEmpresa.Text = "Ver"
        Me.cmdEmpresa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEmpresa.UseVisualStyleBackColor = False
        '
        'rbAutonomo
        '
        Me.rbAutonomo.AutoSize = True
        Me.rbAutonomo.Location = New System.Drawing.Point(231, 11)
        Me.rbAutonomo.Name = "rbAutonomo"
        Me.rbAutonomo.Size = New System.Drawing.Size(121, 20)
        Me.rbAutonomo.TabIndex = 142
        Me.rbAutonomo.Text = "Autónomo Directo"
        Me.rbAutonomo.UseVisualStyleBackColor = True
        '
        'rbEmpresa
        '
        Me.rbEmpresa.AutoSize = True
        Me.rbEmpresa.Checked = True
        Me.rbEmpresa.Location = New System.Drawing.Point(6, 11)
        Me.rbEmpresa.Name = "rbEmpresa"
        Me.rbEmpresa.Size = New System.Drawing.Size(110, 20)
        Me.rbEmpresa.TabIndex = 141
        Me.rbEmpresa.TabStop = True
        Me.rbEmpresa.Text = "Grupo Alvatec"
        Me.rbEmpresa.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(609, 227)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(198, 20)
        Me.Label8.TabIndex = 332
        Me.Label8.Text = "Ejemplo: ES12345678 A 123"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(392, 227)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(203, 20)
        Me.Label5.TabIndex = 331
        Me.Label5.Text = "Ej: ESA86092530 A 123 CALVO Y MOYA "
        '
        'lblFechaAceptacion
        '
        Me.lblFechaAceptacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaAceptacion.ForeColor = System.Drawing.Color.Black
        Me.lblFechaAceptacion.Location = New System.Drawing.Point(668, 497)
        Me.lblFechaAceptacion.Name = "lblFechaAceptacion"
        Me.lblFechaAceptacion.Size = New System.Drawing.Size(277, 17)
        Me.lblFechaAceptacion.TabIndex = 329
        Me.lblFechaAceptacion.Text = "Fecha Aceptación RD []"
        Me.lblFechaAceptacion.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFechaAceptacion.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(194, 479)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(332, 20)
        Me.CheckBox1.TabIndex = 328
        Me.CheckBox1.Text = "Aceptación de AEAT para SpV Certificada Ref. nnn"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.Location = New System.Drawing.Point(94, 479)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(54, 23)
        Me.Button4.TabIndex = 177
        Me.Button4.Text = "Ver"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(17, 472)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(55, 37)
        Me.Button3.TabIndex = 176
        Me.Button3.Text = "3."
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'cmdComprobarDatos
        '
        Me.cmdComprobarDatos.BackColor = System.Drawing.Color.White
        Me.cmdComprobarDatos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprobarDatos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprobarDatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComprobarDatos.ForeColor = System.Drawing.Color.Black
        Me.cmdComprobarDatos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComprobarDatos.Location = New System.Drawing.Point(565, 469)
        Me.cmdComprobarDatos.Name = "cmdComprobarDatos"
        Me.cmdComprobarDatos.Size = New System.Drawing.Size(244, 26)
        Me.cmdComprobarDatos.TabIndex = 136
        Me.cmdComprobarDatos.Text = "Comprobar datos cargados y enviar click"
        Me.cmdComprobarDatos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComprobarDatos.UseVisualStyleBackColor = False
        Me.cmdComprobarDatos.Visible = False
        '
        'lblComprobacion
        '
        Me.lblComprobacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComprobacion.ForeColor = System.Drawing.Color.Black
        Me.lblComprobacion.Location = New System.Drawing.Point(828, 434)
        Me.lblComprobacion.Name = "lblComprobacion"
        Me.lblComprobacion.Size = New System.Drawing.Size(103, 20)
        Me.lblComprobacion.TabIndex = 173
        Me.lblComprobacion.Text = "Label13"
        '
        'cmdComprobar
        '
        Me.cmdComprobar.BackColor = System.Drawing.Color.White
        Me.cmdComprobar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprobar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprobar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComprobar.ForeColor = System.Drawing.Color.Black
        Me.cmdComprobar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComprobar.Location = New System.Drawing.Point(565, 432)
        Me.cmdComprobar.Name = "cmdComprobar"
        Me.cmdComprobar.Size = New System.Drawing.Size(244, 24)
        Me.cmdComprobar.TabIndex = 172
        Me.cmdComprobar.Text = "Comprobar datos"
        Me.cmdComprobar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComprobar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(194, 434)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(222, 18)
        Me.Label4.TabIndex = 171
        Me.Label4.Text = "Envio de claves a Servidor"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(16, 424)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 37)
        Me.Button1.TabIndex = 170
        Me.Button1.Text = "2."
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdComprobarImpuestos
        '
        Me.cmdComprobarImpuestos.BackColor = System.Drawing.Color.White
        Me.cmdComprobarImpuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprobarImpuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprobarImpuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComprobarImpuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdComprobarImpuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComprobarImpuestos.Location = New System.Drawing.Point(94, 431)
        Me.cmdComprobarImpuestos.Name = "cmdComprobarImpuestos"
        Me.cmdComprobarImpuestos.Size = New System.Drawing.Size(54, 23)
        Me.cmdComprobarImpuestos.TabIndex = 169
        Me.cmdComprobarImpuestos.Text = "Ver"
        Me.cmdComprobarImpuestos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComprobarImpuestos.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(6, 12)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(627, 27)
        Me.Panel4.TabIndex = 167
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(301, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(354, 17)
        Me.Label6.TabIndex = 133
        Me.Label6.Text = "Envio a la AEAT"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(84, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 19)
        Me.Label2.TabIndex = 132
        Me.Label2.Text = "Solo certificado"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 19)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "Modo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdModoUso
        '
        Me.cmdModoUso.BackColor = System.Drawing.Color.White
        Me.cmdModoUso.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdModoUso.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModoUso.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModoUso.ForeColor = System.Drawing.Color.Black
        Me.cmdModoUso.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModoUso.Location = New System.Drawing.Point(94, 290)
        Me.cmdModoUso.Name = "cmdModoUso"
        Me.cmdModoUso.Size = New System.Drawing.Size(54, 23)
        Me.cmdModoUso.TabIndex = 166
        Me.cmdModoUso.Text = "Ver"
        Me.cmdModoUso.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdModoUso.UseVisualStyleBackColor = False
        '
        'cmdUbicacion
        '
        Me.cmdUbicacion.BackColor = System.Drawing.Color.White
        Me.cmdUbicacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdUbicacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUbicacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUbicacion.ForeColor = System.Drawing.Color.Black
        Me.cmdUbicacion.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdUbicacion.Location = New System.Drawing.Point(94, 196)
        Me.cmdUbicacion.Name = "cmdUbicacion"
        Me.cmdUbicacion.Size = New System.Drawing.Size(54, 23)
        Me.cmdUbicacion.TabIndex = 165
        Me.cmdUbicacion.Text = "Ver"
        Me.cmdUbicacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdUbicacion.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.Color.White
        Me.Button21.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.ForeColor = System.Drawing.Color.Black
        Me.Button21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button21.Location = New System.Drawing.Point(16, 377)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(55, 37)
        Me.Button21.TabIndex = 164
        Me.Button21.Text = "1."
        Me.Button21.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button21.UseVisualStyleBackColor = False
        '
        'cmdClaveCert
        '
        Me.cmdClaveCert.BackColor = System.Drawing.Color.White
        Me.cmdClaveCert.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClaveCert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClaveCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClaveCert.ForeColor = System.Drawing.Color.Black
        Me.cmdClaveCert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClaveCert.Location = New System.Drawing.Point(94, 384)
        Me.cmdClaveCert.Name = "cmdClaveCert"
        Me.cmdClaveCert.Size = New System.Drawing.Size(54, 23)
        Me.cmdClaveCert.TabIndex = 150
        Me.cmdClaveCert.Text = "Ver"
        Me.cmdClaveCert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClaveCert.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.White
        Me.Button18.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.ForeColor = System.Drawing.Color.Black
        Me.Button18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button18.Location = New System.Drawing.Point(16, 48)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(55, 37)
        Me.Button18.TabIndex = 155
        Me.Button18.Text = "IVA"
        Me.Button18.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.White
        Me.Button20.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.ForeColor = System.Drawing.Color.Black
        Me.Button20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button20.Location = New System.Drawing.Point(16, 330)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(55, 37)
        Me.Button20.TabIndex = 163
        Me.Button20.Text = "0."
        Me.Button20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button20.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdOffline)
        Me.GroupBox7.Controls.Add(Me.cmdOnline)
        Me.GroupBox7.Controls.Add(Me.rbOnline)
        Me.GroupBox7.Controls.Add(Me.rbOffLine)
        Me.GroupBox7.Location = New System.Drawing.Point(194, 283)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(615, 40)
        Me.GroupBox7.TabIndex = 153
        Me.GroupBox7.TabStop = False
        '
        'cmdOffline
        '
        Me.cmdOffline.BackColor = System.Drawing.Color.White
        Me.cmdOffline.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdOffline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOffline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOffline.ForeColor = System.Drawing.Color.Black
        Me.cmdOffline.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOffline.Location = New System.Drawing.Point(551, 12)
        Me.cmdOffline.Name = "cmdOffline"
        Me.cmdOffline.Size = New System.Drawing.Size(54, 23)
        Me.cmdOffline.TabIndex = 153
        Me.cmdOffline.Text = "Ver"
        Me.cmdOffline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOffline.UseVisualStyleBackColor = False
        '
        'cmdOnline
        '
        Me.cmdOnline.BackColor = System.Drawing.Color.White
        Me.cmdOnline.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdOnline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOnline.ForeColor = System.Drawing.Color.Black
        Me.cmdOnline.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOnline.Location = New System.Drawing.Point(128, 11)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(54, 23)
        Me.cmdOnline.TabIndex = 152
        Me.cmdOnline.Text = "Ver"
        Me.cmdOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOnline.UseVisualStyleBackColor = False
        '
        'rbOnline
        '
        Me.rbOnline.AutoSize = True
        Me.rbOnline.Checked = True
        Me.rbOnline.Location = New System.Drawing.Point(4, 15)
        Me.rbOnline.Name = "rbOnline"
        Me.rbOnline.Size = New System.Drawing.Size(118, 20)
        Me.rbOnline.TabIndex = 150
        Me.rbOnline.TabStop = True
        Me.rbOnline.Text = "Servicio Cloud"
        Me.rbOnline.UseVisualStyleBackColor = True
        '
        'rbOffLine
        '
        Me.rbOffLine.AutoSize = True
        Me.rbOffLine.Location = New System.Drawing.Point(427, 14)
        Me.rbOffLine.Name = "rbOffLine"
        Me.rbOffLine.Size = New System.Drawing.Size(125, 20)
        Me.rbOffLine.TabIndex = 151
        Me.rbOffLine.TabStop = True
        Me.rbOffLine.Text = "Servidor Local"
        Me.rbOffLine.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.Location = New System.Drawing.Point(16, 95)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(55, 37)
        Me.Button17.TabIndex = 156
        Me.Button17.Text = "A"
        Me.Button17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button17.UseVisualStyleBackColor = False
        '
        'txtClaveCert
        '
        Me.txtClaveCert.BackColor = System.Drawing.Color.White
        Me.txtClaveCert.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClaveCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaveCert.ForeColor = System.Drawing.Color.Black
        Me.txtClaveCert.Location = New System.Drawing.Point(363, 388)
        Me.txtClaveCert.MaxLength = 255
        Me.txtClaveCert.Name = "txtClaveCert"
        Me.txtClaveCert.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveCert.Size = New System.Drawing.Size(184, 20)
        Me.txtClaveCert.TabIndex = 5
        '
        'cmdNomCert
        '
        Me.cmdNomCert.BackColor = System.Drawing.Color.White
        Me.cmdNomCert.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNomCert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNomCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNomCert.ForeColor = System.Drawing.Color.Black
        Me.cmdNomCert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNomCert.Location = New System.Drawing.Point(94, 337)
        Me.cmdNomCert.Name = "cmdNomCert"
        Me.cmdNomCert.Size = New System.Drawing.Size(54, 23)
        Me.cmdNomCert.TabIndex = 149
        Me.cmdNomCert.Text = "Ver"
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
        Me.Button19.Location = New System.Drawing.Point(16, 283)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(55, 37)
        Me.Button19.TabIndex = 162
        Me.Button19.Text = "M"
        Me.Button19.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(194, 388)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(163, 20)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Contraseña"
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.White
        Me.Button16.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button16.Location = New System.Drawing.Point(16, 142)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(55, 37)
        Me.Button16.TabIndex = 157
        Me.Button16.Text = "E"
        Me.Button16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(16, 189)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(55, 37)
        Me.Button15.TabIndex = 158
        Me.Button15.Text = "U"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.Location = New System.Drawing.Point(16, 236)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(55, 37)
        Me.Button14.TabIndex = 159
        Me.Button14.Text = "P"
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button14.UseVisualStyleBackColor = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rbMelilla)
        Me.GroupBox8.Controls.Add(Me.rbPeninsula)
        Me.GroupBox8.Controls.Add(Me.rbCanarias)
        Me.GroupBox8.Location = New System.Drawing.Point(195, 184)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(614, 40)
        Me.GroupBox8.TabIndex = 152
        Me.GroupBox8.TabStop = False
        '
        'rbMelilla
        '
        Me.rbMelilla.AutoSize = True
        Me.rbMelilla.Location = New System.Drawing.Point(448, 15)
        Me.rbMelilla.Name = "rbMelilla"
        Me.rbMelilla.Size = New System.Drawing.Size(160, 20)
        Me.rbMelilla.TabIndex = 152
        Me.rbMelilla.TabStop = True
        Me.rbMelilla.Text = "Ceuta y Melilla - 21%"
        Me.rbMelilla.UseVisualStyleBackColor = True
        '
        'rbPeninsula
        '
        Me.rbPeninsula.AutoSize = True
        Me.rbPeninsula.Checked = True
        Me.rbPeninsula.Location = New System.Drawing.Point(4, 15)
        Me.rbPeninsula.Name = "rbPeninsula"
        Me.rbPeninsula.Size = New System.Drawing.Size(153, 20)
        Me.rbPeninsula.TabIndex = 150
        Me.rbPeninsula.TabStop = True
        Me.rbPeninsula.Text = "Peninsula e islas - 21%"
        Me.rbPeninsula.UseVisualStyleBackColor = True
        '
        'rbCanarias
        '
        Me.rbCanarias.AutoSize = True
        Me.rbCanarias.Location = New System.Drawing.Point(243, 15)
        Me.rbCanarias.Name = "rbCanarias"
        Me.rbCanarias.Size = New System.Drawing.Size(132, 20)
        Me.rbCanarias.TabIndex = 151
        Me.rbCanarias.TabStop = True
        Me.rbCanarias.Text = "Islas Canarias - 0%"
        Me.rbCanarias.UseVisualStyleBackColor = True
        '
        'btnSelCertificado
        '
        Me.btnSelCertificado.BackColor = System.Drawing.Color.White
        Me.btnSelCertificado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSelCertificado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelCertificado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelCertificado.ForeColor = System.Drawing.Color.Black
        Me.btnSelCertificado.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelCertificado.Location = New System.Drawing.Point(565, 340)
        Me.btnSelCertificado.Name = "btnSelCertificado"
        Me.btnSelCertificado.Size = New System.Drawing.Size(244, 24)
        Me.btnSelCertificado.TabIndex = 136
        Me.btnSelCertificado.Text = "Seleccionar Certificado"
        Me.btnSelCertificado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelCertificado.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(194, 342)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(164, 20)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Certificado"
        '
        'txtNomCertificado
        '
        Me.txtNomCertificado.BackColor = System.Drawing.Color.White
        Me.txtNomCertificado.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNomCertificado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomCertificado.ForeColor = System.Drawing.Color.Black
        Me.txtNomCertificado.Location = New System.Drawing.Point(363, 342)
        Me.txtNomCertificado.MaxLength = 255
        Me.txtNomCertificado.Name = "txtNomCertificado"
        Me.txtNomCertificado.ReadOnly = True
        Me.txtNomCertificado.Size = New System.Drawing.Size(184, 20)
        Me.txtNomCertificado.TabIndex = 6
        '
        'cmdDni
        '
        Me.cmdDni.BackColor = System.Drawing.Color.White
        Me.cmdDni.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDni.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDni.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDni.ForeColor = System.Drawing.Color.Black
        Me.cmdDni.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDni.Location = New System.Drawing.Point(94, 102)
        Me.cmdDni.Name = "cmdDni"
        Me.cmdDni.Size = New System.Drawing.Size(54, 23)
        Me.cmdDni.TabIndex = 150
        Me.cmdDni.Text = "Ver"
        Me.cmdDni.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDni.UseVisualStyleBackColor = False
        '
        'cmdNombre
        '
        Me.cmdNombre.BackColor = System.Drawing.Color.Yellow
        Me.cmdNombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNombre.ForeColor = System.Drawing.Color.Black
        Me.cmdNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNombre.Location = New System.Drawing.Point(94, 55)
        Me.cmdNombre.Name = "cmdNombre"
        Me.cmdNombre.Size = New System.Drawing.Size(54, 23)
        Me.cmdNombre.TabIndex = 148
        Me.cmdNombre.Text = "Ver"
        Me.cmdNombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNombre.UseVisualStyleBackColor = False
        '
        'txtNumeroId
        '
        Me.txtNumeroId.BackColor = System.Drawing.Color.White
        Me.txtNumeroId.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumeroId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroId.ForeColor = System.Drawing.Color.Black
        Me.txtNumeroId.Location = New System.Drawing.Point(310, 106)
        Me.txtNumeroId.MaxLength = 255
        Me.txtNumeroId.Name = "txtNumeroId"
        Me.txtNumeroId.Size = New System.Drawing.Size(186, 20)
        Me.txtNumeroId.TabIndex = 4
        '
        'txtNombre
        '
        Me.txtNombre.BackColor = System.Drawing.Color.White
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre.ForeColor = System.Drawing.Color.Black
        Me.txtNombre.Location = New System.Drawing.Point(310, 58)
        Me.txtNombre.MaxLength = 255
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(323, 20)
        Me.txtNombre.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(194, 109)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 20)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "CIF"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(194, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Razon Social"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(565, 388)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(244, 23)
        Me.Button5.TabIndex = 330
        Me.Button5.Text = "Cambiar contraseña de clave privada"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(46, 58)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(49, 36)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 175
        Me.PictureBox2.TabStop = False
        '
        'cmdAyudaConfigurar
        '
        Me.cmdAyudaConfigurar.BackColor = System.Drawing.Color.White
        Me.cmdAyudaConfigurar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyudaConfigurar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyudaConfigurar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyudaConfigurar.ForeColor = System.Drawing.Color.Black
        Me.cmdAyudaConfigurar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAyudaConfigurar.Location = New System.Drawing.Point(94, 58)
        Me.cmdAyudaConfigurar.Name = "cmdAyudaConfigurar"
        Me.cmdAyudaConfigurar.Size = New System.Drawing.Size(362, 36)
        Me.cmdAyudaConfigurar.TabIndex = 174
        Me.cmdAyudaConfigurar.Text = "Ver vídeo de ayuda en cómo obtener firma electrónica"
        Me.cmdAyudaConfigurar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAyudaConfigurar.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(104, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(876, 17)
        Me.Label7.TabIndex = 130
        Me.Label7.Text = "Configuración"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.ImagenTitulo)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(-5, -7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1042, 109)
        Me.Panel1.TabIndex = 12
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(956, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(45, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 131
        Me.PictureBox1.TabStop = False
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
        Me.lblTitulo.Size = New System.Drawing.Size(537, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Parametrización"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrResalto
        '
        Me.tmrResalto.Enabled = True
        Me.tmrResalto.Interval = 500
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
        Me.cmdCancelar.Location = New System.Drawing.Point(106, 3)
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
        Me.cmdGuardar.Location = New System.Drawing.Point(312, 3)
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
        Me.Panel2.Controls.Add(Me.cmd_Salir)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.cmdAyudaConfigurar)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.cmdDatosCertificado)
        Me.Panel2.Location = New System.Drawing.Point(-5, 627)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1042, 122)
        Me.Panel2.TabIndex = 13
        '
        'frOkCancel
        '
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.frOkCancel.Location = New System.Drawing.Point(462, 2)
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Size = New System.Drawing.Size(556, 62)
        Me.frOkCancel.TabIndex = 107
        Me.frOkCancel.Visible = False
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
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(46, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(410, 50)
        Me.Button2.TabIndex = 135
        Me.Button2.Text = "Ficheros para guardar en la carpeta del usuario para el primer uso de la SpV Beta"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Location = New System.Drawing.Point(-6, 103)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1043, 523)
        Me.Panel3.TabIndex = 14
        '
        'cmdDatosCertificado
        '
        Me.cmdDatosCertificado.BackColor = System.Drawing.Color.White
        Me.cmdDatosCertificado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDatosCertificado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDatosCertificado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDatosCertificado.ForeColor = System.Drawing.Color.Black
        Me.cmdDatosCertificado.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDatosCertificado.Location = New System.Drawing.Point(462, 5)
        Me.cmdDatosCertificado.Name = "cmdDatosCertificado"
        Me.cmdDatosCertificado.Size = New System.Drawing.Size(208, 50)
        Me.cmdDatosCertificado.TabIndex = 176
        Me.cmdDatosCertificado.Text = "Datos Certificado"
        Me.cmdDatosCertificado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDatosCertificado.UseVisualStyleBackColor = False
        '
        'frmDatosVF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "frmDatosVF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parametrización de Alvatec"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.frEmpresa.ResumeLayout(False)
        Me.frEmpresa.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.frOkCancel.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
