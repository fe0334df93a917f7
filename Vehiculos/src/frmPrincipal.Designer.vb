Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.firstPanel = New System.Windows.Forms.Panel()
        Me.titleLabel = New System.Windows.Forms.Label()
        Me.secondPanel = New System.Windows.Forms.Panel()
        Me.exitButton = New System.Windows.Forms.Button()
        Me.youtubeButton = New System.Windows.Forms.Button()
        Me.helpButton = New System.Windows.Forms.Button()
        Me.newButton = New System.Windows.Forms.Button()
        Me.deleteButton = New System.Windows.Forms.Button()
        Me.thirdPanel = New System.Windows.Forms.Panel()
        Me.ownerLabel = New System.Windows.Forms.Label()
        Me.twentiethLabel = New System.Windows.Forms.Label()
        Me.deletePanel = New System.Windows.Forms.Panel()
        Me.fourthPanel = New System.Windows.Forms.Panel()
        Me.deleteSupplierButton = New System.Windows.Forms.Button()
        Me.twentyThirdLabel = New System.Windows.Forms.Label()
        Me.cancelDeleteButton = New System.Windows.Forms.Button()
        Me.infoLabel = New System.Windows.Forms.Label()
        Me.descriptionLabel = New System.Windows.Forms.Label()
        Me.fifthPanel = New System.Windows.Forms.Panel()
        Me.pictureBoxOne = New System.Windows.Forms.PictureBox()
        Me.searchNameTextBox = New System.Windows.Forms.TextBox()
        Me.tenthLabel = New System.Windows.Forms.Label()
        Me.optionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.rbFranquicia = New System.Windows.Forms.RadioButton()
        Me.rbTerceros = New System.Windows.Forms.RadioButton()
        Me.rbTodoRiesgo = New System.Windows.Forms.RadioButton()
        Me.lblSeguro = New System.Windows.Forms.Label()
        Me.picNuevoSeguro = New System.Windows.Forms.PictureBox()
        Me.cbAseguradora = New System.Windows.Forms.ComboBox()
        Me.noteTextBox = New System.Windows.Forms.TextBox()
        Me.nineteenthLabel = New System.Windows.Forms.Label()
        Me.engineTextBox = New System.Windows.Forms.TextBox()
        Me.eighteenthLabel = New System.Windows.Forms.Label()
        Me.doorCountTextBox = New System.Windows.Forms.TextBox()
        Me.kilometersTextBox = New System.Windows.Forms.TextBox()
        Me.seventeenthLabel = New System.Windows.Forms.Label()
        Me.keyCodeTextBox = New System.Windows.Forms.TextBox()
        Me.thirteenthLabel = New System.Windows.Forms.Label()
        Me.txtCodRadio = New System.Windows.Forms.TextBox()
        Me.firstLabel = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNroChasis = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.cbTipoCambio = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.cbTipoCombustible = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCodColor = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtColor = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.cbTipoVehiculo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cbModelos = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pictureBoxThree = New System.Windows.Forms.PictureBox()
        Me.brandComboBox = New System.Windows.Forms.ComboBox()
        Me.fifteenthLabel = New System.Windows.Forms.Label()
        Me.plateTextBox = New System.Windows.Forms.TextBox()
        Me.secondLabel = New System.Windows.Forms.Label()
        Me.sixteenthLabel = New System.Windows.Forms.Label()
        Me.lblTipoSeguro = New System.Windows.Forms.Label()
        Me.vehicleGrid = New System.Windows.Forms.DataGridView()
        Me.codigo_vehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FotoImpresion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaITV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaRevision = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.matricula = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipo_vehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chasis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.marca_v = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.modelo_v = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.version = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.motor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipo_combustible = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipo_cambio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Color = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoColor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoradio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigollave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.kilometros = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.puertas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.notas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Aseguradora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo_Seguro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.eighthLabel = New System.Windows.Forms.Label()
        Me.okCancelPanel = New System.Windows.Forms.Panel()
        Me.cancelButton = New System.Windows.Forms.Button()
        Me.saveButton = New System.Windows.Forms.Button()
        Me.firstPanel.SuspendLayout()
        Me.secondPanel.SuspendLayout()
        Me.thirdPanel.SuspendLayout()
        Me.deletePanel.SuspendLayout()
        Me.fourthPanel.SuspendLayout()
        Me.fifthPanel.SuspendLayout()
        CType(Me.pictureBoxOne, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.optionsGroupBox.SuspendLayout()
        CType(Me.picNuevoSeguro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBoxThree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vehicleGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.okCancelPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'firstPanel
        '
        Me.firstPanel.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.firstPanel.Controls.Add(Me.titleLabel)
        Me.firstPanel.Location = New System.Drawing.Point(0, 0)
        Me.firstPanel.Name = Embedded.ResourceStrings.ReadPrefixedString(3052)
        Me.firstPanel.Size = New System.Drawing.Size(1032, 83)
        Me.firstPanel.TabIndex = 0
        '
        'titleLabel
        '
        Me.titleLabel.AutoSize = True
        Me.titleLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titleLabel.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.titleLabel.Location = New System.Drawing.Point(381, 20)
        Me.titleLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(3080)
        Me.titleLabel.Size = New System.Drawing.Size(206, 38)
        Me.titleLabel.TabIndex = 0
        Me.titleLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(3099)
        Me.titleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'secondPanel
        '
        Me.secondPanel.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.secondPanel.Controls.Add(Me.exitButton)
        Me.secondPanel.Controls.Add(Me.youtubeButton)
        Me.secondPanel.Controls.Add(Me.helpButton)
        Me.secondPanel.Controls.Add(Me.newButton)
        Me.secondPanel.Controls.Add(Me.deleteButton)
        Me.secondPanel.Location = New System.Drawing.Point(0, 674)
        Me.secondPanel.Name = Embedded.ResourceStrings.ReadPrefixedString(3118)
        Me.secondPanel.Size = New System.Drawing.Size(1032, 109)
        Me.secondPanel.TabIndex = 1
        '
        'exitButton
        '
        Me.exitButton.BackColor = System.Drawing.Color.White
        Me.exitButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.exitButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.exitButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exitButton.ForeColor = System.Drawing.Color.Black
        Me.exitButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(3131)), System.Drawing.Image)
        Me.exitButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.exitButton.Location = New System.Drawing.Point(834, 20)
        Me.exitButton.Name = Embedded.ResourceStrings.ReadPrefixedString(3160)
        Me.exitButton.Size = New System.Drawing.Size(180, 56)
        Me.exitButton.TabIndex = 44
        Me.exitButton.Text = Embedded.ResourceStrings.ReadPrefixedString(3177)
        Me.exitButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.exitButton.UseVisualStyleBackColor = False
        '
        'youtubeButton
        '
        Me.youtubeButton.BackColor = System.Drawing.Color.White
        Me.youtubeButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.youtubeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.youtubeButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.youtubeButton.ForeColor = System.Drawing.Color.Black
        Me.youtubeButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(3188)), System.Drawing.Image)
        Me.youtubeButton.Location = New System.Drawing.Point(42, 5)
        Me.youtubeButton.Name = Embedded.ResourceStrings.ReadPrefixedString(3221)
        Me.youtubeButton.Size = New System.Drawing.Size(71, 56)
        Me.youtubeButton.TabIndex = 145
        Me.youtubeButton.UseVisualStyleBackColor = False
        Me.youtubeButton.Visible = False
        '
        'helpButton
        '
        Me.helpButton.BackColor = System.Drawing.Color.White
        Me.helpButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.helpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.helpButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.helpButton.ForeColor = System.Drawing.Color.Black
        Me.helpButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(3242)), System.Drawing.Image)
        Me.helpButton.Location = New System.Drawing.Point(3, 20)
        Me.helpButton.Name = Embedded.ResourceStrings.ReadPrefixedString(3271)
        Me.helpButton.Size = New System.Drawing.Size(71, 56)
        Me.helpButton.TabIndex = 45
        Me.helpButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.helpButton.UseVisualStyleBackColor = False
        Me.helpButton.Visible = False
        '
        'newButton
        '
        Me.newButton.BackColor = System.Drawing.Color.White
        Me.newButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.newButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.newButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.newButton.ForeColor = System.Drawing.Color.Black
        Me.newButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(3288)), System.Drawing.Image)
        Me.newButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.newButton.Location = New System.Drawing.Point(311, 20)
        Me.newButton.Name = Embedded.ResourceStrings.ReadPrefixedString(3317)
        Me.newButton.Size = New System.Drawing.Size(247, 56)
        Me.newButton.TabIndex = 77
        Me.newButton.Text = Embedded.ResourceStrings.ReadPrefixedString(3334)
        Me.newButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.newButton.UseVisualStyleBackColor = False
        '
        'deleteButton
        '
        Me.deleteButton.BackColor = System.Drawing.Color.White
        Me.deleteButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.deleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.deleteButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deleteButton.ForeColor = System.Drawing.Color.Black
        Me.deleteButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(3363)), System.Drawing.Image)
        Me.deleteButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.deleteButton.Location = New System.Drawing.Point(73, 20)
        Me.deleteButton.Name = Embedded.ResourceStrings.ReadPrefixedString(3398)
        Me.deleteButton.Size = New System.Drawing.Size(239, 56)
        Me.deleteButton.TabIndex = 78
        Me.deleteButton.Text = Embedded.ResourceStrings.ReadPrefixedString(3421)
        Me.deleteButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.deleteButton.UseVisualStyleBackColor = False
        '
        'thirdPanel
        '
        Me.thirdPanel.BackColor = System.Drawing.Color.FromArgb(205, 211, 214)
        Me.thirdPanel.Controls.Add(Me.ownerLabel)
        Me.thirdPanel.Controls.Add(Me.twentiethLabel)
        Me.thirdPanel.Controls.Add(Me.deletePanel)
        Me.thirdPanel.Controls.Add(Me.fifthPanel)
        Me.thirdPanel.Controls.Add(Me.optionsGroupBox)
        Me.thirdPanel.Controls.Add(Me.vehicleGrid)
        Me.thirdPanel.Controls.Add(Me.eighthLabel)
        Me.thirdPanel.Location = New System.Drawing.Point(0, 84)
        Me.thirdPanel.Name = Embedded.ResourceStrings.ReadPrefixedString(3438)
        Me.thirdPanel.Size = New System.Drawing.Size(1032, 588)
        Me.thirdPanel.TabIndex = 2
        '
        'ownerLabel
        '
        Me.ownerLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ownerLabel.ForeColor = System.Drawing.Color.Black
        Me.ownerLabel.Location = New System.Drawing.Point(129, 8)
        Me.ownerLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(3451)
        Me.ownerLabel.Size = New System.Drawing.Size(240, 20)
        Me.ownerLabel.TabIndex = 147
        Me.ownerLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(3480)
        '
        'twentiethLabel
        '
        Me.twentiethLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.twentiethLabel.ForeColor = System.Drawing.Color.Black
        Me.twentiethLabel.Location = New System.Drawing.Point(34, 8)
        Me.twentiethLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(3489)
        Me.twentiethLabel.Size = New System.Drawing.Size(89, 20)
        Me.twentiethLabel.TabIndex = 146
        Me.twentiethLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(3504)
        '
        'deletePanel
        '
        Me.deletePanel.BackColor = System.Drawing.Color.FromArgb(205, 211, 214)
        Me.deletePanel.Controls.Add(Me.fourthPanel)
        Me.deletePanel.Location = New System.Drawing.Point(616, 417)
        Me.deletePanel.Name = Embedded.ResourceStrings.ReadPrefixedString(3527)
        Me.deletePanel.Size = New System.Drawing.Size(276, 103)
        Me.deletePanel.TabIndex = 103
        Me.deletePanel.Visible = False
        '
        'fourthPanel
        '
        Me.fourthPanel.BackColor = System.Drawing.Color.FromArgb(234, 237, 238)
        Me.fourthPanel.Controls.Add(Me.deleteSupplierButton)
        Me.fourthPanel.Controls.Add(Me.twentyThirdLabel)
        Me.fourthPanel.Controls.Add(Me.cancelDeleteButton)
        Me.fourthPanel.Controls.Add(Me.infoLabel)
        Me.fourthPanel.Controls.Add(Me.descriptionLabel)
        Me.fourthPanel.Location = New System.Drawing.Point(159, 51)
        Me.fourthPanel.Name = Embedded.ResourceStrings.ReadPrefixedString(3548)
        Me.fourthPanel.Size = New System.Drawing.Size(702, 414)
        Me.fourthPanel.TabIndex = 56
        '
        'deleteSupplierButton
        '
        Me.deleteSupplierButton.BackColor = System.Drawing.Color.White
        Me.deleteSupplierButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.deleteSupplierButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.deleteSupplierButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deleteSupplierButton.ForeColor = System.Drawing.Color.Black
        Me.deleteSupplierButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(3561)), System.Drawing.Image)
        Me.deleteSupplierButton.Location = New System.Drawing.Point(337, 312)
        Me.deleteSupplierButton.Name = Embedded.ResourceStrings.ReadPrefixedString(3614)
        Me.deleteSupplierButton.Size = New System.Drawing.Size(286, 52)
        Me.deleteSupplierButton.TabIndex = 55
        Me.deleteSupplierButton.Text = Embedded.ResourceStrings.ReadPrefixedString(3421)
        Me.deleteSupplierButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.deleteSupplierButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.deleteSupplierButton.UseVisualStyleBackColor = False
        '
        'twentyThirdLabel
        '
        Me.twentyThirdLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.twentyThirdLabel.ForeColor = System.Drawing.Color.Black
        Me.twentyThirdLabel.Location = New System.Drawing.Point(37, 15)
        Me.twentyThirdLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(3655)
        Me.twentyThirdLabel.Size = New System.Drawing.Size(638, 107)
        Me.twentyThirdLabel.TabIndex = 1
        Me.twentyThirdLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(3670)
        Me.twentyThirdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cancelDeleteButton
        '
        Me.cancelDeleteButton.BackColor = System.Drawing.Color.White
        Me.cancelDeleteButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cancelDeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cancelDeleteButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancelDeleteButton.ForeColor = System.Drawing.Color.Black
        Me.cancelDeleteButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(3725)), System.Drawing.Image)
        Me.cancelDeleteButton.Location = New System.Drawing.Point(79, 312)
        Me.cancelDeleteButton.Name = Embedded.ResourceStrings.ReadPrefixedString(3776)
        Me.cancelDeleteButton.Size = New System.Drawing.Size(259, 52)
        Me.cancelDeleteButton.TabIndex = 54
        Me.cancelDeleteButton.Text = Embedded.ResourceStrings.ReadPrefixedString(3815)
        Me.cancelDeleteButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cancelDeleteButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cancelDeleteButton.UseVisualStyleBackColor = False
        '
        'infoLabel
        '
        Me.infoLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.infoLabel.ForeColor = System.Drawing.Color.Black
        Me.infoLabel.Location = New System.Drawing.Point(84, 230)
        Me.infoLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(3832)
        Me.infoLabel.Size = New System.Drawing.Size(535, 57)
        Me.infoLabel.TabIndex = 53
        Me.infoLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(3847)
        Me.infoLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'descriptionLabel
        '
        Me.descriptionLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descriptionLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.descriptionLabel.Location = New System.Drawing.Point(36, 107)
        Me.descriptionLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(3977)
        Me.descriptionLabel.Size = New System.Drawing.Size(631, 80)
        Me.descriptionLabel.TabIndex = 2
        Me.descriptionLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(4006)
        Me.descriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fifthPanel
        '
        Me.fifthPanel.BackColor = System.Drawing.Color.FromArgb(234, 237, 238)
        Me.fifthPanel.Controls.Add(Me.pictureBoxOne)
        Me.fifthPanel.Controls.Add(Me.searchNameTextBox)
        Me.fifthPanel.Controls.Add(Me.tenthLabel)
        Me.fifthPanel.Location = New System.Drawing.Point(596, 376)
        Me.fifthPanel.Name = Embedded.ResourceStrings.ReadPrefixedString(4045)
        Me.fifthPanel.Size = New System.Drawing.Size(413, 38)
        Me.fifthPanel.TabIndex = 108
        '
        'pictureBoxOne
        '
        Me.pictureBoxOne.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(4058)), System.Drawing.Image)
        Me.pictureBoxOne.Location = New System.Drawing.Point(6, 13)
        Me.pictureBoxOne.Name = Embedded.ResourceStrings.ReadPrefixedString(4093)
        Me.pictureBoxOne.Size = New System.Drawing.Size(24, 19)
        Me.pictureBoxOne.TabIndex = 70
        Me.pictureBoxOne.TabStop = False
        '
        'searchNameTextBox
        '
        Me.searchNameTextBox.BackColor = System.Drawing.Color.White
        Me.searchNameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.searchNameTextBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.searchNameTextBox.ForeColor = System.Drawing.Color.Black
        Me.searchNameTextBox.Location = New System.Drawing.Point(33, 17)
        Me.searchNameTextBox.Name = Embedded.ResourceStrings.ReadPrefixedString(4116)
        Me.searchNameTextBox.Size = New System.Drawing.Size(377, 15)
        Me.searchNameTextBox.TabIndex = 13
        '
        'tenthLabel
        '
        Me.tenthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tenthLabel.ForeColor = System.Drawing.Color.Black
        Me.tenthLabel.Location = New System.Drawing.Point(30, 0)
        Me.tenthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(4145)
        Me.tenthLabel.Size = New System.Drawing.Size(188, 15)
        Me.tenthLabel.TabIndex = 66
        Me.tenthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(4160)
        '
        'optionsGroupBox
        '
        Me.optionsGroupBox.BackColor = System.Drawing.Color.FromArgb(234, 237, 238)
        Me.optionsGroupBox.Controls.Add(Me.rbFranquicia)
        Me.optionsGroupBox.Controls.Add(Me.rbTerceros)
        Me.optionsGroupBox.Controls.Add(Me.rbTodoRiesgo)
        Me.optionsGroupBox.Controls.Add(Me.lblSeguro)
        Me.optionsGroupBox.Controls.Add(Me.picNuevoSeguro)
        Me.optionsGroupBox.Controls.Add(Me.cbAseguradora)
        Me.optionsGroupBox.Controls.Add(Me.noteTextBox)
        Me.optionsGroupBox.Controls.Add(Me.nineteenthLabel)
        Me.optionsGroupBox.Controls.Add(Me.engineTextBox)
        Me.optionsGroupBox.Controls.Add(Me.eighteenthLabel)
        Me.optionsGroupBox.Controls.Add(Me.doorCountTextBox)
        Me.optionsGroupBox.Controls.Add(Me.kilometersTextBox)
        Me.optionsGroupBox.Controls.Add(Me.seventeenthLabel)
        Me.optionsGroupBox.Controls.Add(Me.keyCodeTextBox)
        Me.optionsGroupBox.Controls.Add(Me.thirteenthLabel)
        Me.optionsGroupBox.Controls.Add(Me.txtCodRadio)
        Me.optionsGroupBox.Controls.Add(Me.firstLabel)
        Me.optionsGroupBox.Controls.Add(Me.Label14)
        Me.optionsGroupBox.Controls.Add(Me.txtNroChasis)
        Me.optionsGroupBox.Controls.Add(Me.Label12)
        Me.optionsGroupBox.Controls.Add(Me.PictureBox5)
        Me.optionsGroupBox.Controls.Add(Me.cbTipoCambio)
        Me.optionsGroupBox.Controls.Add(Me.Label9)
        Me.optionsGroupBox.Controls.Add(Me.PictureBox6)
        Me.optionsGroupBox.Controls.Add(Me.cbTipoCombustible)
        Me.optionsGroupBox.Controls.Add(Me.Label11)
        Me.optionsGroupBox.Controls.Add(Me.txtCodColor)
        Me.optionsGroupBox.Controls.Add(Me.Label7)
        Me.optionsGroupBox.Controls.Add(Me.txtColor)
        Me.optionsGroupBox.Controls.Add(Me.Label6)
        Me.optionsGroupBox.Controls.Add(Me.txtVersion)
        Me.optionsGroupBox.Controls.Add(Me.Label5)
        Me.optionsGroupBox.Controls.Add(Me.PictureBox4)
        Me.optionsGroupBox.Controls.Add(Me.cbTipoVehiculo)
        Me.optionsGroupBox.Controls.Add(Me.Label4)
        Me.optionsGroupBox.Controls.Add(Me.PictureBox2)
        Me.optionsGroupBox.Controls.Add(Me.cbModelos)
        Me.optionsGroupBox.Controls.Add(Me.Label3)
        Me.optionsGroupBox.Controls.Add(Me.pictureBoxThree)
        Me.optionsGroupBox.Controls.Add(Me.brandComboBox)
        Me.optionsGroupBox.Controls.Add(Me.fifteenthLabel)
        Me.optionsGroupBox.Controls.Add(Me.plateTextBox)
        Me.optionsGroupBox.Controls.Add(Me.secondLabel)
        Me.optionsGroupBox.Controls.Add(Me.sixteenthLabel)
        Me.optionsGroupBox.Controls.Add(Me.lblTipoSeguro)
        Me.optionsGroupBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optionsGroupBox.Location = New System.Drawing.Point(20, 35)
        Me.optionsGroupBox.Name = Embedded.ResourceStrings.ReadPrefixedString(4197)
        Me.optionsGroupBox.Size = New System.Drawing.Size(570, 485)
        Me.optionsGroupBox.TabIndex = 105
        Me.optionsGroupBox.TabStop = False
        Me.optionsGroupBox.Text = Embedded.ResourceStrings.ReadPrefixedString(4216)
        '
        'rbFranquicia
        '
        Me.rbFranquicia.AutoSize = True
        Me.rbFranquicia.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFranquicia.Location = New System.Drawing.Point(387, 133)
        Me.rbFranquicia.Name = Embedded.ResourceStrings.ReadPrefixedString(4245)
        Me.rbFranquicia.Size = New System.Drawing.Size(89, 18)
        Me.rbFranquicia.TabIndex = 13
        Me.rbFranquicia.TabStop = True
        Me.rbFranquicia.Tag = Embedded.ResourceStrings.ReadPrefixedString(4270)
        Me.rbFranquicia.Text = Embedded.ResourceStrings.ReadPrefixedString(4273)
        Me.rbFranquicia.UseVisualStyleBackColor = True
        '
        'rbTerceros
        '
        Me.rbTerceros.AutoSize = True
        Me.rbTerceros.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTerceros.Location = New System.Drawing.Point(387, 95)
        Me.rbTerceros.Name = Embedded.ResourceStrings.ReadPrefixedString(4294)
        Me.rbTerceros.Size = New System.Drawing.Size(78, 18)
        Me.rbTerceros.TabIndex = 12
        Me.rbTerceros.TabStop = True
        Me.rbTerceros.Tag = Embedded.ResourceStrings.ReadPrefixedString(4315)
        Me.rbTerceros.Text = Embedded.ResourceStrings.ReadPrefixedString(4318)
        Me.rbTerceros.UseVisualStyleBackColor = True
        '
        'rbTodoRiesgo
        '
        Me.rbTodoRiesgo.AutoSize = True
        Me.rbTodoRiesgo.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTodoRiesgo.Location = New System.Drawing.Point(387, 58)
        Me.rbTodoRiesgo.Name = Embedded.ResourceStrings.ReadPrefixedString(4335)
        Me.rbTodoRiesgo.Size = New System.Drawing.Size(101, 18)
        Me.rbTodoRiesgo.TabIndex = 11
        Me.rbTodoRiesgo.TabStop = True
        Me.rbTodoRiesgo.Tag = Embedded.ResourceStrings.ReadPrefixedString(4360)
        Me.rbTodoRiesgo.Text = Embedded.ResourceStrings.ReadPrefixedString(4363)
        Me.rbTodoRiesgo.UseVisualStyleBackColor = True
        '
        'lblSeguro
        '
        Me.lblSeguro.AutoSize = True
        Me.lblSeguro.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeguro.ForeColor = System.Drawing.Color.Black
        Me.lblSeguro.Location = New System.Drawing.Point(285, 27)
        Me.lblSeguro.Name = Embedded.ResourceStrings.ReadPrefixedString(4386)
        Me.lblSeguro.Size = New System.Drawing.Size(93, 14)
        Me.lblSeguro.TabIndex = 145
        Me.lblSeguro.Text = Embedded.ResourceStrings.ReadPrefixedString(4405)
        '
        'picNuevoSeguro
        '
        Me.picNuevoSeguro.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(4430)), System.Drawing.Image)
        Me.picNuevoSeguro.Location = New System.Drawing.Point(538, 22)
        Me.picNuevoSeguro.Name = Embedded.ResourceStrings.ReadPrefixedString(4471)
        Me.picNuevoSeguro.Size = New System.Drawing.Size(24, 24)
        Me.picNuevoSeguro.TabIndex = 144
        Me.picNuevoSeguro.TabStop = False
        '
        'cbAseguradora
        '
        Me.cbAseguradora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbAseguradora.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAseguradora.FormattingEnabled = True
        Me.cbAseguradora.Location = New System.Drawing.Point(387, 22)
        Me.cbAseguradora.Name = Embedded.ResourceStrings.ReadPrefixedString(4500)
        Me.cbAseguradora.Size = New System.Drawing.Size(147, 22)
        Me.cbAseguradora.TabIndex = 10
        '
        'noteTextBox
        '
        Me.noteTextBox.BackColor = System.Drawing.Color.White
        Me.noteTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.noteTextBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noteTextBox.ForeColor = System.Drawing.Color.Black
        Me.noteTextBox.Location = New System.Drawing.Point(96, 382)
        Me.noteTextBox.MaxLength = 255
        Me.noteTextBox.Multiline = True
        Me.noteTextBox.Name = Embedded.ResourceStrings.ReadPrefixedString(4527)
        Me.noteTextBox.Size = New System.Drawing.Size(434, 65)
        Me.noteTextBox.TabIndex = 19
        '
        'nineteenthLabel
        '
        Me.nineteenthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nineteenthLabel.ForeColor = System.Drawing.Color.Black
        Me.nineteenthLabel.Location = New System.Drawing.Point(11, 382)
        Me.nineteenthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(4542)
        Me.nineteenthLabel.Size = New System.Drawing.Size(89, 20)
        Me.nineteenthLabel.TabIndex = 142
        Me.nineteenthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(4557)
        '
        'engineTextBox
        '
        Me.engineTextBox.BackColor = System.Drawing.Color.White
        Me.engineTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.engineTextBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.engineTextBox.ForeColor = System.Drawing.Color.Black
        Me.engineTextBox.Location = New System.Drawing.Point(100, 279)
        Me.engineTextBox.MaxLength = 50
        Me.engineTextBox.Name = Embedded.ResourceStrings.ReadPrefixedString(4580)
        Me.engineTextBox.Size = New System.Drawing.Size(134, 20)
        Me.engineTextBox.TabIndex = 8
        '
        'eighteenthLabel
        '
        Me.eighteenthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eighteenthLabel.ForeColor = System.Drawing.Color.Black
        Me.eighteenthLabel.Location = New System.Drawing.Point(11, 279)
        Me.eighteenthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(4597)
        Me.eighteenthLabel.Size = New System.Drawing.Size(73, 22)
        Me.eighteenthLabel.TabIndex = 140
        Me.eighteenthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(4612)
        '
        'doorCountTextBox
        '
        Me.doorCountTextBox.BackColor = System.Drawing.Color.White
        Me.doorCountTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.doorCountTextBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.doorCountTextBox.ForeColor = System.Drawing.Color.Black
        Me.doorCountTextBox.Location = New System.Drawing.Point(387, 317)
        Me.doorCountTextBox.MaxLength = 50
        Me.doorCountTextBox.Name = Embedded.ResourceStrings.ReadPrefixedString(4623)
        Me.doorCountTextBox.Size = New System.Drawing.Size(134, 20)
        Me.doorCountTextBox.TabIndex = 18
        '
        'kilometersTextBox
        '
        Me.kilometersTextBox.BackColor = System.Drawing.Color.White
        Me.kilometersTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.kilometersTextBox.Enabled = False
        Me.kilometersTextBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.kilometersTextBox.ForeColor = System.Drawing.Color.Black
        Me.kilometersTextBox.Location = New System.Drawing.Point(288, 456)
        Me.kilometersTextBox.MaxLength = 50
        Me.kilometersTextBox.Name = Embedded.ResourceStrings.ReadPrefixedString(4650)
        Me.kilometersTextBox.Size = New System.Drawing.Size(143, 20)
        Me.kilometersTextBox.TabIndex = 14
        Me.kilometersTextBox.Visible = False
        '
        'seventeenthLabel
        '
        Me.seventeenthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.seventeenthLabel.ForeColor = System.Drawing.Color.Black
        Me.seventeenthLabel.Location = New System.Drawing.Point(203, 456)
        Me.seventeenthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(4677)
        Me.seventeenthLabel.Size = New System.Drawing.Size(73, 20)
        Me.seventeenthLabel.TabIndex = 136
        Me.seventeenthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(4692)
        Me.seventeenthLabel.Visible = False
        '
        'keyCodeTextBox
        '
        Me.keyCodeTextBox.BackColor = System.Drawing.Color.White
        Me.keyCodeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.keyCodeTextBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.keyCodeTextBox.ForeColor = System.Drawing.Color.Black
        Me.keyCodeTextBox.Location = New System.Drawing.Point(387, 203)
        Me.keyCodeTextBox.MaxLength = 50
        Me.keyCodeTextBox.Name = Embedded.ResourceStrings.ReadPrefixedString(4713)
        Me.keyCodeTextBox.Size = New System.Drawing.Size(134, 20)
        Me.keyCodeTextBox.TabIndex = 15
        '
        'thirteenthLabel
        '
        Me.thirteenthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.thirteenthLabel.ForeColor = System.Drawing.Color.Black
        Me.thirteenthLabel.Location = New System.Drawing.Point(285, 199)
        Me.thirteenthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(4736)
        Me.thirteenthLabel.Size = New System.Drawing.Size(92, 32)
        Me.thirteenthLabel.TabIndex = 134
        Me.thirteenthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(4751)
        '
        'txtCodRadio
        '
        Me.txtCodRadio.BackColor = System.Drawing.Color.White
        Me.txtCodRadio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodRadio.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodRadio.ForeColor = System.Drawing.Color.Black
        Me.txtCodRadio.Location = New System.Drawing.Point(387, 281)
        Me.txtCodRadio.MaxLength = 50
        Me.txtCodRadio.Name = Embedded.ResourceStrings.ReadPrefixedString(4784)
        Me.txtCodRadio.Size = New System.Drawing.Size(134, 20)
        Me.txtCodRadio.TabIndex = 17
        '
        'firstLabel
        '
        Me.firstLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.firstLabel.ForeColor = System.Drawing.Color.Black
        Me.firstLabel.Location = New System.Drawing.Point(10, 457)
        Me.firstLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(4807)
        Me.firstLabel.Size = New System.Drawing.Size(194, 19)
        Me.firstLabel.TabIndex = 104
        Me.firstLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(4820)
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(285, 278)
        Me.Label14.Name = Embedded.ResourceStrings.ReadPrefixedString(4859)
        Me.Label14.Size = New System.Drawing.Size(73, 31)
        Me.Label14.TabIndex = 132
        Me.Label14.Text = Embedded.ResourceStrings.ReadPrefixedString(4874)
        '
        'txtNroChasis
        '
        Me.txtNroChasis.BackColor = System.Drawing.Color.White
        Me.txtNroChasis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNroChasis.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNroChasis.ForeColor = System.Drawing.Color.Black
        Me.txtNroChasis.Location = New System.Drawing.Point(100, 202)
        Me.txtNroChasis.MaxLength = 50
        Me.txtNroChasis.Name = Embedded.ResourceStrings.ReadPrefixedString(4905)
        Me.txtNroChasis.Size = New System.Drawing.Size(134, 20)
        Me.txtNroChasis.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(11, 205)
        Me.Label12.Name = Embedded.ResourceStrings.ReadPrefixedString(4930)
        Me.Label12.Size = New System.Drawing.Size(79, 22)
        Me.Label12.TabIndex = 130
        Me.Label12.Text = Embedded.ResourceStrings.ReadPrefixedString(4945)
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(4968)), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(249, 313)
        Me.PictureBox5.Name = Embedded.ResourceStrings.ReadPrefixedString(5003)
        Me.PictureBox5.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox5.TabIndex = 129
        Me.PictureBox5.TabStop = False
        '
        'cbTipoCambio
        '
        Me.cbTipoCambio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTipoCambio.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTipoCambio.FormattingEnabled = True
        Me.cbTipoCambio.Location = New System.Drawing.Point(100, 315)
        Me.cbTipoCambio.Name = Embedded.ResourceStrings.ReadPrefixedString(5026)
        Me.cbTipoCambio.Size = New System.Drawing.Size(147, 22)
        Me.cbTipoCambio.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(11, 315)
        Me.Label9.Name = Embedded.ResourceStrings.ReadPrefixedString(5051)
        Me.Label9.Size = New System.Drawing.Size(92, 22)
        Me.Label9.TabIndex = 128
        Me.Label9.Text = Embedded.ResourceStrings.ReadPrefixedString(5064)
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(5089)), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(249, 168)
        Me.PictureBox6.Name = Embedded.ResourceStrings.ReadPrefixedString(5124)
        Me.PictureBox6.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox6.TabIndex = 126
        Me.PictureBox6.TabStop = False
        '
        'cbTipoCombustible
        '
        Me.cbTipoCombustible.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTipoCombustible.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTipoCombustible.FormattingEnabled = True
        Me.cbTipoCombustible.Location = New System.Drawing.Point(100, 168)
        Me.cbTipoCombustible.Name = Embedded.ResourceStrings.ReadPrefixedString(5147)
        Me.cbTipoCombustible.Size = New System.Drawing.Size(143, 22)
        Me.cbTipoCombustible.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(11, 166)
        Me.Label11.Name = Embedded.ResourceStrings.ReadPrefixedString(5182)
        Me.Label11.Size = New System.Drawing.Size(95, 34)
        Me.Label11.TabIndex = 125
        Me.Label11.Text = Embedded.ResourceStrings.ReadPrefixedString(5197)
        '
        'txtCodColor
        '
        Me.txtCodColor.BackColor = System.Drawing.Color.White
        Me.txtCodColor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodColor.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodColor.ForeColor = System.Drawing.Color.Black
        Me.txtCodColor.Location = New System.Drawing.Point(387, 168)
        Me.txtCodColor.MaxLength = 50
        Me.txtCodColor.Name = Embedded.ResourceStrings.ReadPrefixedString(5232)
        Me.txtCodColor.Size = New System.Drawing.Size(134, 20)
        Me.txtCodColor.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(285, 167)
        Me.Label7.Name = Embedded.ResourceStrings.ReadPrefixedString(5255)
        Me.Label7.Size = New System.Drawing.Size(92, 22)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = Embedded.ResourceStrings.ReadPrefixedString(5268)
        '
        'txtColor
        '
        Me.txtColor.BackColor = System.Drawing.Color.White
        Me.txtColor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtColor.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColor.ForeColor = System.Drawing.Color.Black
        Me.txtColor.Location = New System.Drawing.Point(387, 242)
        Me.txtColor.MaxLength = 50
        Me.txtColor.Name = Embedded.ResourceStrings.ReadPrefixedString(5293)
        Me.txtColor.Size = New System.Drawing.Size(134, 20)
        Me.txtColor.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(285, 241)
        Me.Label6.Name = Embedded.ResourceStrings.ReadPrefixedString(5310)
        Me.Label6.Size = New System.Drawing.Size(73, 22)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = Embedded.ResourceStrings.ReadPrefixedString(5323)
        '
        'txtVersion
        '
        Me.txtVersion.BackColor = System.Drawing.Color.White
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVersion.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVersion.ForeColor = System.Drawing.Color.Black
        Me.txtVersion.Location = New System.Drawing.Point(100, 132)
        Me.txtVersion.MaxLength = 50
        Me.txtVersion.Name = Embedded.ResourceStrings.ReadPrefixedString(5334)
        Me.txtVersion.Size = New System.Drawing.Size(134, 20)
        Me.txtVersion.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(11, 135)
        Me.Label5.Name = Embedded.ResourceStrings.ReadPrefixedString(5355)
        Me.Label5.Size = New System.Drawing.Size(73, 22)
        Me.Label5.TabIndex = 118
        Me.Label5.Text = Embedded.ResourceStrings.ReadPrefixedString(5368)
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(5383)), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(249, 58)
        Me.PictureBox4.Name = Embedded.ResourceStrings.ReadPrefixedString(5418)
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.TabIndex = 117
        Me.PictureBox4.TabStop = False
        '
        'cbTipoVehiculo
        '
        Me.cbTipoVehiculo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTipoVehiculo.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTipoVehiculo.FormattingEnabled = True
        Me.cbTipoVehiculo.Location = New System.Drawing.Point(100, 57)
        Me.cbTipoVehiculo.Name = Embedded.ResourceStrings.ReadPrefixedString(5441)
        Me.cbTipoVehiculo.Size = New System.Drawing.Size(143, 22)
        Me.cbTipoVehiculo.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(11, 57)
        Me.Label4.Name = Embedded.ResourceStrings.ReadPrefixedString(5470)
        Me.Label4.Size = New System.Drawing.Size(73, 32)
        Me.Label4.TabIndex = 116
        Me.Label4.Text = Embedded.ResourceStrings.ReadPrefixedString(5483)
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(5512)), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(249, 238)
        Me.PictureBox2.Name = Embedded.ResourceStrings.ReadPrefixedString(5547)
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.TabIndex = 114
        Me.PictureBox2.TabStop = False
        '
        'cbModelos
        '
        Me.cbModelos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbModelos.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbModelos.FormattingEnabled = True
        Me.cbModelos.Location = New System.Drawing.Point(100, 239)
        Me.cbModelos.Name = Embedded.ResourceStrings.ReadPrefixedString(5570)
        Me.cbModelos.Size = New System.Drawing.Size(147, 22)
        Me.cbModelos.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(11, 239)
        Me.Label3.Name = Embedded.ResourceStrings.ReadPrefixedString(5589)
        Me.Label3.Size = New System.Drawing.Size(73, 22)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = Embedded.ResourceStrings.ReadPrefixedString(5602)
        '
        'pictureBoxThree
        '
        Me.pictureBoxThree.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(5619)), System.Drawing.Image)
        Me.pictureBoxThree.Location = New System.Drawing.Point(249, 93)
        Me.pictureBoxThree.Name = Embedded.ResourceStrings.ReadPrefixedString(5654)
        Me.pictureBoxThree.Size = New System.Drawing.Size(24, 24)
        Me.pictureBoxThree.TabIndex = 111
        Me.pictureBoxThree.TabStop = False
        '
        'brandComboBox
        '
        Me.brandComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.brandComboBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brandComboBox.FormattingEnabled = True
        Me.brandComboBox.Location = New System.Drawing.Point(100, 94)
        Me.brandComboBox.Name = Embedded.ResourceStrings.ReadPrefixedString(5677)
        Me.brandComboBox.Size = New System.Drawing.Size(143, 22)
        Me.brandComboBox.TabIndex = 3
        '
        'fifteenthLabel
        '
        Me.fifteenthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fifteenthLabel.ForeColor = System.Drawing.Color.Black
        Me.fifteenthLabel.Location = New System.Drawing.Point(11, 95)
        Me.fifteenthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(5692)
        Me.fifteenthLabel.Size = New System.Drawing.Size(73, 22)
        Me.fifteenthLabel.TabIndex = 110
        Me.fifteenthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(5707)
        '
        'plateTextBox
        '
        Me.plateTextBox.BackColor = System.Drawing.Color.White
        Me.plateTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.plateTextBox.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plateTextBox.ForeColor = System.Drawing.Color.Black
        Me.plateTextBox.Location = New System.Drawing.Point(100, 22)
        Me.plateTextBox.MaxLength = 50
        Me.plateTextBox.Name = Embedded.ResourceStrings.ReadPrefixedString(5722)
        Me.plateTextBox.Size = New System.Drawing.Size(134, 20)
        Me.plateTextBox.TabIndex = 1
        '
        'secondLabel
        '
        Me.secondLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.secondLabel.ForeColor = System.Drawing.Color.Black
        Me.secondLabel.Location = New System.Drawing.Point(11, 22)
        Me.secondLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(5747)
        Me.secondLabel.Size = New System.Drawing.Size(89, 20)
        Me.secondLabel.TabIndex = 10
        Me.secondLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(5760)
        '
        'sixteenthLabel
        '
        Me.sixteenthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sixteenthLabel.ForeColor = System.Drawing.Color.Black
        Me.sixteenthLabel.Location = New System.Drawing.Point(285, 320)
        Me.sixteenthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(5783)
        Me.sixteenthLabel.Size = New System.Drawing.Size(92, 14)
        Me.sixteenthLabel.TabIndex = 138
        Me.sixteenthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(5798)
        '
        'lblTipoSeguro
        '
        Me.lblTipoSeguro.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoSeguro.ForeColor = System.Drawing.Color.Black
        Me.lblTipoSeguro.Location = New System.Drawing.Point(285, 60)
        Me.lblTipoSeguro.Name = Embedded.ResourceStrings.ReadPrefixedString(5823)
        Me.lblTipoSeguro.Size = New System.Drawing.Size(107, 22)
        Me.lblTipoSeguro.TabIndex = 149
        Me.lblTipoSeguro.Tag = Embedded.ResourceStrings.ReadPrefixedString(5850)
        Me.lblTipoSeguro.Text = Embedded.ResourceStrings.ReadPrefixedString(5853)
        '
        'vehicleGrid
        '
        Me.vehicleGrid.AllowUserToAddRows = False
        Me.vehicleGrid.AllowUserToDeleteRows = False
        Me.vehicleGrid.AllowUserToResizeColumns = False
        Me.vehicleGrid.AllowUserToResizeRows = False
        Me.vehicleGrid.BackgroundColor = System.Drawing.Color.White
        Me.vehicleGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(205, 211, 214)
        DataGridViewCellStyle1.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.vehicleGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.vehicleGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.vehicleGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_vehiculo, Me.FotoImpresion, Me.FechaITV, Me.FechaRevision, Me.codigo_cliente, Me.matricula, Me.tipo_vehiculo, Me.chasis, Me.marca_v, Me.modelo_v, Me.version, Me.motor, Me.tipo_combustible, Me.tipo_cambio, Me.Color, Me.CodigoColor, Me.codigoradio, Me.codigollave, Me.kilometros, Me.puertas, Me.notas, Me.Aseguradora, Me.Tipo_Seguro})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.vehicleGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.vehicleGrid.GridColor = System.Drawing.Color.WhiteSmoke
        Me.vehicleGrid.Location = New System.Drawing.Point(596, 35)
        Me.vehicleGrid.Name = Embedded.ResourceStrings.ReadPrefixedString(5882)
        Me.vehicleGrid.ReadOnly = True
        Me.vehicleGrid.RowHeadersVisible = False
        Me.vehicleGrid.Size = New System.Drawing.Size(413, 335)
        Me.vehicleGrid.TabIndex = 75
        '
        'codigo_vehiculo
        '
        Me.codigo_vehiculo.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(338)
        Me.codigo_vehiculo.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(5909)
        Me.codigo_vehiculo.Name = Embedded.ResourceStrings.ReadPrefixedString(923)
        Me.codigo_vehiculo.ReadOnly = True
        Me.codigo_vehiculo.Visible = False
        '
        'FotoImpresion
        '
        Me.FotoImpresion.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(5930)
        Me.FotoImpresion.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(5957)
        Me.FotoImpresion.Name = Embedded.ResourceStrings.ReadPrefixedString(5930)
        Me.FotoImpresion.ReadOnly = True
        Me.FotoImpresion.Visible = False
        '
        'FechaITV
        '
        Me.FechaITV.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(5978)
        Me.FechaITV.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(5995)
        Me.FechaITV.Name = Embedded.ResourceStrings.ReadPrefixedString(5995)
        Me.FechaITV.ReadOnly = True
        Me.FechaITV.Visible = False
        '
        'FechaRevision
        '
        Me.FechaRevision.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(6012)
        Me.FechaRevision.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6039)
        Me.FechaRevision.Name = Embedded.ResourceStrings.ReadPrefixedString(6012)
        Me.FechaRevision.ReadOnly = True
        Me.FechaRevision.Visible = False
        '
        'codigo_cliente
        '
        Me.codigo_cliente.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(6068)
        Me.codigo_cliente.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6083)
        Me.codigo_cliente.Name = Embedded.ResourceStrings.ReadPrefixedString(6106)
        Me.codigo_cliente.ReadOnly = True
        Me.codigo_cliente.Visible = False
        '
        'matricula
        '
        Me.matricula.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.matricula.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(351)
        Me.matricula.FillWeight = 200.0!
        Me.matricula.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6135)
        Me.matricula.Name = Embedded.ResourceStrings.ReadPrefixedString(954)
        Me.matricula.ReadOnly = True
        '
        'tipo_vehiculo
        '
        Me.tipo_vehiculo.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(6154)
        Me.tipo_vehiculo.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6179)
        Me.tipo_vehiculo.Name = Embedded.ResourceStrings.ReadPrefixedString(1005)
        Me.tipo_vehiculo.ReadOnly = True
        Me.tipo_vehiculo.Visible = False
        '
        'chasis
        '
        Me.chasis.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1215)
        Me.chasis.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6206)
        Me.chasis.Name = Embedded.ResourceStrings.ReadPrefixedString(1215)
        Me.chasis.ReadOnly = True
        Me.chasis.Visible = False
        '
        'marca_v
        '
        Me.marca_v.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(6227)
        Me.marca_v.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6227)
        Me.marca_v.Name = Embedded.ResourceStrings.ReadPrefixedString(973)
        Me.marca_v.ReadOnly = True
        Me.marca_v.Visible = False
        '
        'modelo_v
        '
        Me.modelo_v.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(6238)
        Me.modelo_v.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6251)
        Me.modelo_v.Name = Embedded.ResourceStrings.ReadPrefixedString(988)
        Me.modelo_v.ReadOnly = True
        Me.modelo_v.Visible = False
        '
        'version
        '
        Me.version.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1200)
        Me.version.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(1200)
        Me.version.Name = Embedded.ResourceStrings.ReadPrefixedString(1200)
        Me.version.ReadOnly = True
        Me.version.Visible = False
        '
        'motor
        '
        Me.motor.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1088)
        Me.motor.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(1088)
        Me.motor.Name = Embedded.ResourceStrings.ReadPrefixedString(1088)
        Me.motor.ReadOnly = True
        Me.motor.Visible = False
        '
        'tipo_combustible
        '
        Me.tipo_combustible.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(6264)
        Me.tipo_combustible.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6295)
        Me.tipo_combustible.Name = Embedded.ResourceStrings.ReadPrefixedString(1032)
        Me.tipo_combustible.ReadOnly = True
        Me.tipo_combustible.Visible = False
        '
        'tipo_cambio
        '
        Me.tipo_cambio.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(6328)
        Me.tipo_cambio.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6349)
        Me.tipo_cambio.Name = Embedded.ResourceStrings.ReadPrefixedString(1065)
        Me.tipo_cambio.ReadOnly = True
        Me.tipo_cambio.Visible = False
        '
        'Color
        '
        Me.Color.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1122)
        Me.Color.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(5323)
        Me.Color.Name = Embedded.ResourceStrings.ReadPrefixedString(5323)
        Me.Color.ReadOnly = True
        Me.Color.Visible = False
        '
        'CodigoColor
        '
        Me.CodigoColor.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1099)
        Me.CodigoColor.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(5268)
        Me.CodigoColor.Name = Embedded.ResourceStrings.ReadPrefixedString(6372)
        Me.CodigoColor.ReadOnly = True
        Me.CodigoColor.Visible = False
        '
        'codigoradio
        '
        Me.codigoradio.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1156)
        Me.codigoradio.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(1156)
        Me.codigoradio.Name = Embedded.ResourceStrings.ReadPrefixedString(1156)
        Me.codigoradio.ReadOnly = True
        Me.codigoradio.Visible = False
        '
        'codigollave
        '
        Me.codigollave.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1133)
        Me.codigollave.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6395)
        Me.codigollave.Name = Embedded.ResourceStrings.ReadPrefixedString(1133)
        Me.codigollave.ReadOnly = True
        Me.codigollave.Visible = False
        '
        'kilometros
        '
        Me.kilometros.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1179)
        Me.kilometros.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(1179)
        Me.kilometros.Name = Embedded.ResourceStrings.ReadPrefixedString(1179)
        Me.kilometros.ReadOnly = True
        Me.kilometros.Visible = False
        '
        'puertas
        '
        Me.puertas.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1228)
        Me.puertas.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6420)
        Me.puertas.Name = Embedded.ResourceStrings.ReadPrefixedString(1228)
        Me.puertas.ReadOnly = True
        Me.puertas.Visible = False
        '
        'notas
        '
        Me.notas.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1243)
        Me.notas.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(1243)
        Me.notas.Name = Embedded.ResourceStrings.ReadPrefixedString(1243)
        Me.notas.ReadOnly = True
        Me.notas.Visible = False
        '
        'Aseguradora
        '
        Me.Aseguradora.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1254)
        Me.Aseguradora.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6441)
        Me.Aseguradora.Name = Embedded.ResourceStrings.ReadPrefixedString(6441)
        Me.Aseguradora.ReadOnly = True
        Me.Aseguradora.Visible = False
        '
        'Tipo_Seguro
        '
        Me.Tipo_Seguro.DataPropertyName = Embedded.ResourceStrings.ReadPrefixedString(1277)
        Me.Tipo_Seguro.HeaderText = Embedded.ResourceStrings.ReadPrefixedString(6464)
        Me.Tipo_Seguro.Name = Embedded.ResourceStrings.ReadPrefixedString(6487)
        Me.Tipo_Seguro.ReadOnly = True
        Me.Tipo_Seguro.Visible = False
        '
        'eighthLabel
        '
        Me.eighthLabel.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eighthLabel.ForeColor = System.Drawing.Color.Black
        Me.eighthLabel.Location = New System.Drawing.Point(593, 13)
        Me.eighthLabel.Name = Embedded.ResourceStrings.ReadPrefixedString(6510)
        Me.eighthLabel.Size = New System.Drawing.Size(181, 19)
        Me.eighthLabel.TabIndex = 76
        Me.eighthLabel.Text = Embedded.ResourceStrings.ReadPrefixedString(6523)
        '
        'okCancelPanel
        '
        Me.okCancelPanel.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Me.okCancelPanel.Controls.Add(Me.cancelButton)
        Me.okCancelPanel.Controls.Add(Me.saveButton)
        Me.okCancelPanel.Location = New System.Drawing.Point(34, 681)
        Me.okCancelPanel.Name = Embedded.ResourceStrings.ReadPrefixedString(6560)
        Me.okCancelPanel.Size = New System.Drawing.Size(1032, 88)
        Me.okCancelPanel.TabIndex = 107
        Me.okCancelPanel.Visible = False
        '
        'cancelButton
        '
        Me.cancelButton.BackColor = System.Drawing.Color.White
        Me.cancelButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cancelButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancelButton.ForeColor = System.Drawing.Color.Black
        Me.cancelButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(6581)), System.Drawing.Image)
        Me.cancelButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cancelButton.Location = New System.Drawing.Point(595, 20)
        Me.cancelButton.Name = Embedded.ResourceStrings.ReadPrefixedString(6616)
        Me.cancelButton.Size = New System.Drawing.Size(208, 56)
        Me.cancelButton.TabIndex = 81
        Me.cancelButton.Text = Embedded.ResourceStrings.ReadPrefixedString(3815)
        Me.cancelButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cancelButton.UseVisualStyleBackColor = False
        '
        'saveButton
        '
        Me.saveButton.BackColor = System.Drawing.Color.White
        Me.saveButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.saveButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.saveButton.Font = New System.Drawing.Font(Embedded.ResourceStrings.ReadPrefixedString(3065), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.saveButton.ForeColor = System.Drawing.Color.Black
        Me.saveButton.Image = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(6639)), System.Drawing.Image)
        Me.saveButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.saveButton.Location = New System.Drawing.Point(801, 20)
        Me.saveButton.Name = Embedded.ResourceStrings.ReadPrefixedString(6672)
        Me.saveButton.Size = New System.Drawing.Size(208, 56)
        Me.saveButton.TabIndex = 20
        Me.saveButton.Text = Embedded.ResourceStrings.ReadPrefixedString(6693)
        Me.saveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.saveButton.UseVisualStyleBackColor = False
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.okCancelPanel)
        Me.Controls.Add(Me.thirdPanel)
        Me.Controls.Add(Me.secondPanel)
        Me.Controls.Add(Me.firstPanel)
        Me.Icon = CType(resources.GetObject(Embedded.ResourceStrings.ReadPrefixedString(6708)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = Embedded.ResourceStrings.ReadPrefixedString(6729)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = Embedded.ResourceStrings.ReadPrefixedString(6754)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.firstPanel.ResumeLayout(False)
        Me.firstPanel.PerformLayout()
        Me.secondPanel.ResumeLayout(False)
        Me.thirdPanel.ResumeLayout(False)
        Me.deletePanel.ResumeLayout(False)
        Me.fourthPanel.ResumeLayout(False)
        Me.fifthPanel.ResumeLayout(False)
        Me.fifthPanel.PerformLayout()
        CType(Me.pictureBoxOne, System.ComponentModel.ISupportInitialize).EndInit()
        Me.optionsGroupBox.ResumeLayout(False)
        Me.optionsGroupBox.PerformLayout()
        CType(Me.picNuevoSeguro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBoxThree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vehicleGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.okCancelPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents firstPanel As System.Windows.Forms.Panel
    Friend WithEvents titleLabel As System.Windows.Forms.Label
    Friend WithEvents secondPanel As System.Windows.Forms.Panel
    Friend WithEvents exitButton As System.Windows.Forms.Button
    Friend WithEvents youtubeButton As System.Windows.Forms.Button
    Friend WithEvents helpButton As System.Windows.Forms.Button
    Friend WithEvents newButton As System.Windows.Forms.Button
    Friend WithEvents deleteButton As System.Windows.Forms.Button
    Friend WithEvents thirdPanel As System.Windows.Forms.Panel
    Friend WithEvents ownerLabel As System.Windows.Forms.Label
    Friend WithEvents twentiethLabel As System.Windows.Forms.Label
    Friend WithEvents deletePanel As System.Windows.Forms.Panel
    Friend WithEvents fourthPanel As System.Windows.Forms.Panel
    Friend WithEvents deleteSupplierButton As System.Windows.Forms.Button
    Friend WithEvents twentyThirdLabel As System.Windows.Forms.Label
    Friend WithEvents cancelDeleteButton As System.Windows.Forms.Button
    Friend WithEvents infoLabel As System.Windows.Forms.Label
    Friend WithEvents descriptionLabel As System.Windows.Forms.Label
    Friend WithEvents fifthPanel As System.Windows.Forms.Panel
    Friend WithEvents pictureBoxOne As System.Windows.Forms.PictureBox
    Friend WithEvents searchNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents tenthLabel As System.Windows.Forms.Label
    Friend WithEvents optionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents rbFranquicia As System.Windows.Forms.RadioButton
    Friend WithEvents rbTerceros As System.Windows.Forms.RadioButton
    Friend WithEvents rbTodoRiesgo As System.Windows.Forms.RadioButton
    Friend WithEvents lblSeguro As System.Windows.Forms.Label
    Friend WithEvents picNuevoSeguro As System.Windows.Forms.PictureBox
    Friend WithEvents cbAseguradora As System.Windows.Forms.ComboBox
    Friend WithEvents noteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents nineteenthLabel As System.Windows.Forms.Label
    Friend WithEvents engineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents eighteenthLabel As System.Windows.Forms.Label
    Friend WithEvents doorCountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents kilometersTextBox As System.Windows.Forms.TextBox
    Friend WithEvents seventeenthLabel As System.Windows.Forms.Label
    Friend WithEvents keyCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents thirteenthLabel As System.Windows.Forms.Label
    Friend WithEvents txtCodRadio As System.Windows.Forms.TextBox
    Friend WithEvents firstLabel As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNroChasis As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents cbTipoCambio As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents cbTipoCombustible As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCodColor As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents cbTipoVehiculo As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cbModelos As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pictureBoxThree As System.Windows.Forms.PictureBox
    Friend WithEvents brandComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents fifteenthLabel As System.Windows.Forms.Label
    Friend WithEvents plateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents secondLabel As System.Windows.Forms.Label
    Friend WithEvents sixteenthLabel As System.Windows.Forms.Label
    Friend WithEvents lblTipoSeguro As System.Windows.Forms.Label
    Friend WithEvents vehicleGrid As System.Windows.Forms.DataGridView
    Friend WithEvents codigo_vehiculo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FotoImpresion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaITV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaRevision As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents matricula As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo_vehiculo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chasis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents marca_v As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents modelo_v As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents version As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents motor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo_combustible As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo_cambio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoradio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigollave As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kilometros As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents puertas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents notas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Aseguradora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo_Seguro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents eighthLabel As System.Windows.Forms.Label
    Friend WithEvents okCancelPanel As System.Windows.Forms.Panel
    Friend WithEvents cancelButton As System.Windows.Forms.Button
    Friend WithEvents saveButton As System.Windows.Forms.Button

End Class
