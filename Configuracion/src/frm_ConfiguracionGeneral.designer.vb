Partial Class frm_ConfiguracionGeneral
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ConfiguracionGeneral))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frConfiguracion1 = New System.Windows.Forms.Panel()
        Me.panelBanderas = New PanelTactil.PanelTactil()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.group_otros = New System.Windows.Forms.GroupBox()
        Me.cbMoneda = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.opt2Decimales = New System.Windows.Forms.RadioButton()
        Me.opt0Decimales = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtImpuesto = New System.Windows.Forms.TextBox()
        Me.txtIdFiscal = New System.Windows.Forms.TextBox()
        Me.cbNomImpuesto = New System.Windows.Forms.ComboBox()
        Me.cbIdFiscal = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optNoIncluido = New System.Windows.Forms.RadioButton()
        Me.optIncluido = New System.Windows.Forms.RadioButton()
        Me.Group_logo = New System.Windows.Forms.GroupBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.cmdImgDefecto = New System.Windows.Forms.Button()
        Me.cmdNoImagen = New System.Windows.Forms.Button()
        Me.PicLogoGrati = New System.Windows.Forms.PictureBox()
        Me.cmdVistaPrevia = New System.Windows.Forms.Button()
        Me.picLogoSolver = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Group_datosempresa = New System.Windows.Forms.GroupBox()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.txtPoblacion = New System.Windows.Forms.TextBox()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.txtPais = New System.Windows.Forms.TextBox()
        Me.txtCIF = New System.Windows.Forms.TextBox()
        Me.txtMovil = New System.Windows.Forms.TextBox()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblIDFiscal = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.lblPais = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frConfiguracion1.SuspendLayout()
        Me.group_otros.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Group_logo.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoGrati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoSolver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Group_datosempresa.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblPais)
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 40)
        Me.Panel1.TabIndex = 17
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Bandera.Location = New System.Drawing.Point(148, 8)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(56, 32)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 1
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Parámetros"
        '
        'frConfiguracion1
        '
        Me.frConfiguracion1.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.frConfiguracion1.Controls.Add(Me.panelBanderas)
        Me.frConfiguracion1.Controls.Add(Me.Label8)
        Me.frConfiguracion1.Controls.Add(Me.group_otros)
        Me.frConfiguracion1.Controls.Add(Me.GroupBox1)
        Me.frConfiguracion1.Controls.Add(Me.Group_logo)
        Me.frConfiguracion1.Controls.Add(Me.Group_datosempresa)
        Me.frConfiguracion1.Location = New System.Drawing.Point(8, 48)
        Me.frConfiguracion1.Name = "frConfiguracion1"
        Me.frConfiguracion1.Size = New System.Drawing.Size(968, 496)
        Me.frConfiguracion1.TabIndex = 20
        '
        'panelBanderas
        '
        Me.panelBanderas.ColorActivado = True
        Me.panelBanderas.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.panelBanderas.ColorPanel_2 = System.Drawing.Color.Yellow
        Me.panelBanderas.ColorPanel_3 = System.Drawing.Color.Red
        Me.panelBanderas.ColorVisible = True
        Me.panelBanderas.FlechaDerVisible = True
        Me.panelBanderas.FlechaIzqVisible = True
        Me.panelBanderas.Location = New System.Drawing.Point(736, 5)
        Me.panelBanderas.MovimientoActivado = True
        Me.panelBanderas.MovimientoVisible = True
        Me.panelBanderas.Name = "panelBanderas"
        Me.panelBanderas.NumColumnasPanelInterno = 3
        Me.panelBanderas.NumFilasPanelInterno = 5
        Me.panelBanderas.Size = New System.Drawing.Size(228, 31)
        Me.panelBanderas.TabIndex = 117
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(728, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(240, 24)
        Me.Label8.TabIndex = 116
        Me.Label8.Text = "BANDERAS"
        '
        'group_otros
        '
        Me.group_otros.Controls.Add(Me.cbMoneda)
        Me.group_otros.Controls.Add(Me.Label15)
        Me.group_otros.Controls.Add(Me.Label19)
        Me.group_otros.Controls.Add(Me.Panel6)
        Me.group_otros.Controls.Add(Me.Label21)
        Me.group_otros.Controls.Add(Me.txtImpuesto)
        Me.group_otros.Controls.Add(Me.txtIdFiscal)
        Me.group_otros.Controls.Add(Me.cbNomImpuesto)
        Me.group_otros.Controls.Add(Me.cbIdFiscal)
        Me.group_otros.Controls.Add(Me.Label22)
        Me.group_otros.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.group_otros.Location = New System.Drawing.Point(728, 112)
        Me.group_otros.Name = "group_otros"
        Me.group_otros.Size = New System.Drawing.Size(232, 336)
        Me.group_otros.TabIndex = 104
        Me.group_otros.TabStop = False
        Me.group_otros.Text = "OTROS"
        '
        'cbMoneda
        '
        Me.cbMoneda.BackColor = System.Drawing.Color.White
        Me.cbMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbMoneda.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMoneda.ForeColor = System.Drawing.Color.Black
        Me.cbMoneda.FormattingEnabled = True
        Me.cbMoneda.Items.AddRange(New Object() {"€", "$", "£", "CHF", "CZK", "JPY", "INR", "NZD", "HUF", "KWD", "MYR", "MUR", "NOK"})
        Me.cbMoneda.Location = New System.Drawing.Point(8, 296)
        Me.cbMoneda.MaxLength = 300
        Me.cbMoneda.Name = "cbMoneda"
        Me.cbMoneda.Size = New System.Drawing.Size(216, 32)
        Me.cbMoneda.TabIndex = 120
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(8, 272)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(176, 24)
        Me.Label15.TabIndex = 119
        Me.Label15.Text = "Moneda"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(8, 136)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(160, 24)
        Me.Label19.TabIndex = 112
        Me.Label19.Text = "Cantidades"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.opt2Decimales)
        Me.Panel6.Controls.Add(Me.opt0Decimales)
        Me.Panel6.Location = New System.Drawing.Point(8, 160)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(216, 40)
        Me.Panel6.TabIndex = 111
        '
        'opt2Decimales
        '
        Me.opt2Decimales.AutoSize = True
        Me.opt2Decimales.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt2Decimales.ForeColor = System.Drawing.Color.Black
        Me.opt2Decimales.Location = New System.Drawing.Point(112, 8)
        Me.opt2Decimales.Name = "opt2Decimales"
        Me.opt2Decimales.Size = New System.Drawing.Size(103, 23)
        Me.opt2Decimales.TabIndex = 1
        Me.opt2Decimales.TabStop = True
        Me.opt2Decimales.Text = "2 decimales"
        Me.opt2Decimales.UseVisualStyleBackColor = True
        '
        'opt0Decimales
        '
        Me.opt0Decimales.AutoSize = True
        Me.opt0Decimales.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt0Decimales.ForeColor = System.Drawing.Color.Black
        Me.opt0Decimales.Location = New System.Drawing.Point(8, 8)
        Me.opt0Decimales.Name = "opt0Decimales"
        Me.opt0Decimales.Size = New System.Drawing.Size(99, 23)
        Me.opt0Decimales.TabIndex = 0
        Me.opt0Decimales.TabStop = True
        Me.opt0Decimales.Text = "Ninguno"
        Me.opt0Decimales.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(8, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(216, 24)
        Me.Label21.TabIndex = 102
        Me.Label21.Text = "Impuesto aplicable"
        '
        'txtImpuesto
        '
        Me.txtImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImpuesto.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpuesto.Location = New System.Drawing.Point(16, 368)
        Me.txtImpuesto.MaxLength = 20
        Me.txtImpuesto.Name = "txtImpuesto"
        Me.txtImpuesto.Size = New System.Drawing.Size(200, 16)
        Me.txtImpuesto.TabIndex = 9
        Me.txtImpuesto.Visible = False
        '
        'txtIdFiscal
        '
        Me.txtIdFiscal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIdFiscal.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdFiscal.Location = New System.Drawing.Point(240, 368)
        Me.txtIdFiscal.MaxLength = 20
        Me.txtIdFiscal.Name = "txtIdFiscal"
        Me.txtIdFiscal.Size = New System.Drawing.Size(200, 16)
        Me.txtIdFiscal.TabIndex = 10
        Me.txtIdFiscal.Visible = False
        '
        'cbNomImpuesto
        '
        Me.cbNomImpuesto.BackColor = System.Drawing.Color.White
        Me.cbNomImpuesto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbNomImpuesto.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNomImpuesto.ForeColor = System.Drawing.Color.Black
        Me.cbNomImpuesto.FormattingEnabled = True
        Me.cbNomImpuesto.Items.AddRange(New Object() {"IVA", "IGIC", "IPC", "TVA", "MVA", "VAT", "I.C."})
        Me.cbNomImpuesto.Location = New System.Drawing.Point(8, 48)
        Me.cbNomImpuesto.Name = "cbNomImpuesto"
        Me.cbNomImpuesto.Size = New System.Drawing.Size(216, 32)
        Me.cbNomImpuesto.TabIndex = 121
        '
        'cbIdFiscal
        '
        Me.cbIdFiscal.BackColor = System.Drawing.Color.White
        Me.cbIdFiscal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbIdFiscal.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIdFiscal.ForeColor = System.Drawing.Color.Black
        Me.cbIdFiscal.FormattingEnabled = True
        Me.cbIdFiscal.Items.AddRange(New Object() {"C.I.F.", "R.I.F.", "V.A.T", "N.I.F.", "S.I.R.E.T.", "T.I.N.", "U.T.R.", "DNI.", "Tax ID #", "ABN #", "Tax No.", "N.U.I.T.", "N.U.I.", "I.C."})
        Me.cbIdFiscal.Location = New System.Drawing.Point(8, 88)
        Me.cbIdFiscal.Name = "cbIdFiscal"
        Me.cbIdFiscal.Size = New System.Drawing.Size(216, 32)
        Me.cbIdFiscal.TabIndex = 112
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(8, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(126, 19)
        Me.Label22.TabIndex = 105
        Me.Label22.Text = "Identificación Fiscal"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optNoIncluido)
        Me.GroupBox1.Controls.Add(Me.optIncluido)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(728, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 72)
        Me.GroupBox1.TabIndex = 110
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Con impuestos"
        '
        'optNoIncluido
        '
        Me.optNoIncluido.AutoSize = True
        Me.optNoIncluido.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optNoIncluido.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.optNoIncluido.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.optNoIncluido.Location = New System.Drawing.Point(24, 40)
        Me.optNoIncluido.Name = "optNoIncluido"
        Me.optNoIncluido.Size = New System.Drawing.Size(112, 23)
        Me.optNoIncluido.TabIndex = 1
        Me.optNoIncluido.TabStop = True
        Me.optNoIncluido.Text = "Desmarcado"
        Me.optNoIncluido.UseVisualStyleBackColor = True
        '
        'optIncluido
        '
        Me.optIncluido.AutoSize = True
        Me.optIncluido.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optIncluido.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.optIncluido.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.optIncluido.Location = New System.Drawing.Point(24, 16)
        Me.optIncluido.Name = "optIncluido"
        Me.optIncluido.Size = New System.Drawing.Size(84, 23)
        Me.optIncluido.TabIndex = 0
        Me.optIncluido.TabStop = True
        Me.optIncluido.Text = "Marcado"
        Me.optIncluido.UseVisualStyleBackColor = True
        '
        'Group_logo
        '
        Me.Group_logo.Controls.Add(Me.picLogo)
        Me.Group_logo.Controls.Add(Me.cmdImgDefecto)
        Me.Group_logo.Controls.Add(Me.cmdNoImagen)
        Me.Group_logo.Controls.Add(Me.PicLogoGrati)
        Me.Group_logo.Controls.Add(Me.cmdVistaPrevia)
        Me.Group_logo.Controls.Add(Me.picLogoSolver)
        Me.Group_logo.Controls.Add(Me.Label12)
        Me.Group_logo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Group_logo.Location = New System.Drawing.Point(516, 456)
        Me.Group_logo.Name = "Group_logo"
        Me.Group_logo.Size = New System.Drawing.Size(444, 32)
        Me.Group_logo.TabIndex = 109
        Me.Group_logo.TabStop = False
        Me.Group_logo.Text = "LOGOTIPO (Solo usuario Gratuito)"
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(8, 40)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(112, 88)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 107
        Me.picLogo.TabStop = False
        '
        'cmdImgDefecto
        '
        Me.cmdImgDefecto.BackColor = System.Drawing.Color.White
        Me.cmdImgDefecto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImgDefecto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdImgDefecto.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdImgDefecto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdImgDefecto.Location = New System.Drawing.Point(320, 20)
        Me.cmdImgDefecto.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdImgDefecto.Name = "cmdImgDefecto"
        Me.cmdImgDefecto.Size = New System.Drawing.Size(112, 112)
        Me.cmdImgDefecto.TabIndex = 72
        Me.cmdImgDefecto.Text = "Cargar foto                Portada"
        Me.cmdImgDefecto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdImgDefecto.UseVisualStyleBackColor = False
        '
        'cmdNoImagen
        '
        Me.cmdNoImagen.BackColor = System.Drawing.Color.White
        Me.cmdNoImagen.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNoImagen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNoImagen.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNoImagen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdNoImagen.Location = New System.Drawing.Point(176, 20)
        Me.cmdNoImagen.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdNoImagen.Name = "cmdNoImagen"
        Me.cmdNoImagen.Size = New System.Drawing.Size(112, 112)
        Me.cmdNoImagen.TabIndex = 72
        Me.cmdNoImagen.Text = "Sin                Imagen"
        Me.cmdNoImagen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNoImagen.UseVisualStyleBackColor = False
        '
        'PicLogoGrati
        '
        Me.PicLogoGrati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicLogoGrati.Image = CType(resources.GetObject("PicLogoGrati.Image"), System.Drawing.Image)
        Me.PicLogoGrati.Location = New System.Drawing.Point(128, 32)
        Me.PicLogoGrati.Name = "PicLogoGrati"
        Me.PicLogoGrati.Size = New System.Drawing.Size(128, 72)
        Me.PicLogoGrati.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogoGrati.TabIndex = 108
        Me.PicLogoGrati.TabStop = False
        Me.PicLogoGrati.Visible = False
        '
        'cmdVistaPrevia
        '
        Me.cmdVistaPrevia.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.cmdVistaPrevia.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdVistaPrevia.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVistaPrevia.ForeColor = System.Drawing.Color.Black
        Me.cmdVistaPrevia.Location = New System.Drawing.Point(104, 112)
        Me.cmdVistaPrevia.Name = "cmdVistaPrevia"
        Me.cmdVistaPrevia.Size = New System.Drawing.Size(120, 40)
        Me.cmdVistaPrevia.TabIndex = 72
        Me.cmdVistaPrevia.Text = "UPGRADE"
        Me.cmdVistaPrevia.UseVisualStyleBackColor = False
        Me.cmdVistaPrevia.Visible = False
        '
        'picLogoSolver
        '
        Me.picLogoSolver.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLogoSolver.Image = CType(resources.GetObject("picLogoSolver.Image"), System.Drawing.Image)
        Me.picLogoSolver.Location = New System.Drawing.Point(8, 32)
        Me.picLogoSolver.Name = "picLogoSolver"
        Me.picLogoSolver.Size = New System.Drawing.Size(112, 96)
        Me.picLogoSolver.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogoSolver.TabIndex = 105
        Me.picLogoSolver.TabStop = False
        Me.picLogoSolver.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(160, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(224, 16)
        Me.Label12.TabIndex = 106
        Me.Label12.Text = "(Anula publicidad de Solver)"
        Me.Label12.Visible = False
        '
        'Group_datosempresa
        '
        Me.Group_datosempresa.Controls.Add(Me.txtNombre)
        Me.Group_datosempresa.Controls.Add(Me.txtDireccion)
        Me.Group_datosempresa.Controls.Add(Me.txtProvincia)
        Me.Group_datosempresa.Controls.Add(Me.txtPoblacion)
        Me.Group_datosempresa.Controls.Add(Me.txtCP)
        Me.Group_datosempresa.Controls.Add(Me.txtPais)
        Me.Group_datosempresa.Controls.Add(Me.txtCIF)
        Me.Group_datosempresa.Controls.Add(Me.txtMovil)
        Me.Group_datosempresa.Controls.Add(Me.txtTelefono)
        Me.Group_datosempresa.Controls.Add(Me.txtEmail)
        Me.Group_datosempresa.Controls.Add(Me.txtWeb)
        Me.Group_datosempresa.Controls.Add(Me.Label13)
        Me.Group_datosempresa.Controls.Add(Me.Label11)
        Me.Group_datosempresa.Controls.Add(Me.Label10)
        Me.Group_datosempresa.Controls.Add(Me.Label6)
        Me.Group_datosempresa.Controls.Add(Me.Label7)
        Me.Group_datosempresa.Controls.Add(Me.lblIDFiscal)
        Me.Group_datosempresa.Controls.Add(Me.Label9)
        Me.Group_datosempresa.Controls.Add(Me.Label3)
        Me.Group_datosempresa.Controls.Add(Me.Label5)
        Me.Group_datosempresa.Controls.Add(Me.Label2)
        Me.Group_datosempresa.Controls.Add(Me.Label4)
        Me.Group_datosempresa.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Group_datosempresa.Location = New System.Drawing.Point(8, 2)
        Me.Group_datosempresa.Name = "Group_datosempresa"
        Me.Group_datosempresa.Size = New System.Drawing.Size(512, 448)
        Me.Group_datosempresa.TabIndex = 2
        Me.Group_datosempresa.TabStop = False
        Me.Group_datosempresa.Text = "Datos de la empresa"
        '
        'txtNombre
        '
        Me.txtNombre.BackColor = System.Drawing.Color.White
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNombre.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre.ForeColor = System.Drawing.Color.Black
        Me.txtNombre.Location = New System.Drawing.Point(128, 40)
        Me.txtNombre.MaxLength = 50
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(376, 16)
        Me.txtNombre.TabIndex = 0
        '
        'txtDireccion
        '
        Me.txtDireccion.BackColor = System.Drawing.Color.White
        Me.txtDireccion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDireccion.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDireccion.ForeColor = System.Drawing.Color.Black
        Me.txtDireccion.Location = New System.Drawing.Point(128, 72)
        Me.txtDireccion.MaxLength = 50
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Size = New System.Drawing.Size(376, 16)
        Me.txtDireccion.TabIndex = 1
        '
        'txtProvincia
        '
        Me.txtProvincia.BackColor = System.Drawing.Color.White
        Me.txtProvincia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProvincia.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvincia.ForeColor = System.Drawing.Color.Black
        Me.txtProvincia.Location = New System.Drawing.Point(128, 104)
        Me.txtProvincia.MaxLength = 50
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(376, 16)
        Me.txtProvincia.TabIndex = 2
        '
        'txtPoblacion
        '
        Me.txtPoblacion.BackColor = System.Drawing.Color.White
        Me.txtPoblacion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPoblacion.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPoblacion.ForeColor = System.Drawing.Color.Black
        Me.txtPoblacion.Location = New System.Drawing.Point(128, 136)
        Me.txtPoblacion.MaxLength = 40
        Me.txtPoblacion.Name = "txtPoblacion"
        Me.txtPoblacion.Size = New System.Drawing.Size(376, 16)
        Me.txtPoblacion.TabIndex = 3
        '
        'txtCP
        '
        Me.txtCP.BackColor = System.Drawing.Color.White
        Me.txtCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCP.ForeColor = System.Drawing.Color.Black
        Me.txtCP.Location = New System.Drawing.Point(128, 168)
        Me.txtCP.MaxLength = 20
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(376, 16)
        Me.txtCP.TabIndex = 4
        '
        'txtPais
        '
        Me.txtPais.BackColor = System.Drawing.Color.White
        Me.txtPais.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPais.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPais.ForeColor = System.Drawing.Color.Black
        Me.txtPais.Location = New System.Drawing.Point(128, 200)
        Me.txtPais.MaxLength = 20
        Me.txtPais.Name = "txtPais"
        Me.txtPais.Size = New System.Drawing.Size(376, 16)
        Me.txtPais.TabIndex = 5
        '
        'txtCIF
        '
        Me.txtCIF.BackColor = System.Drawing.Color.White
        Me.txtCIF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCIF.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCIF.ForeColor = System.Drawing.Color.Black
        Me.txtCIF.Location = New System.Drawing.Point(128, 232)
        Me.txtCIF.MaxLength = 30
        Me.txtCIF.Name = "txtCIF"
        Me.txtCIF.Size = New System.Drawing.Size(376, 16)
        Me.txtCIF.TabIndex = 6
        '
        'txtMovil
        '
        Me.txtMovil.BackColor = System.Drawing.Color.White
        Me.txtMovil.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMovil.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMovil.ForeColor = System.Drawing.Color.Black
        Me.txtMovil.Location = New System.Drawing.Point(128, 264)
        Me.txtMovil.MaxLength = 20
        Me.txtMovil.Name = "txtMovil"
        Me.txtMovil.Size = New System.Drawing.Size(376, 16)
        Me.txtMovil.TabIndex = 7
        '
        'txtTelefono
        '
        Me.txtTelefono.BackColor = System.Drawing.Color.White
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTelefono.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.ForeColor = System.Drawing.Color.Black
        Me.txtTelefono.Location = New System.Drawing.Point(128, 296)
        Me.txtTelefono.MaxLength = 20
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(376, 16)
        Me.txtTelefono.TabIndex = 8
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.Black
        Me.txtEmail.Location = New System.Drawing.Point(128, 328)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(376, 16)
        Me.txtEmail.TabIndex = 9
        '
        'txtWeb
        '
        Me.txtWeb.BackColor = System.Drawing.Color.White
        Me.txtWeb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWeb.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeb.ForeColor = System.Drawing.Color.Black
        Me.txtWeb.Location = New System.Drawing.Point(128, 360)
        Me.txtWeb.MaxLength = 50
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(376, 16)
        Me.txtWeb.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(8, 366)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 16)
        Me.Label13.TabIndex = 101
        Me.Label13.Text = "Página Web"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(8, 334)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 23)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "E-mail"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(8, 302)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 99
        Me.Label10.Text = "Telefono"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(8, 270)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Móvil"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(8, 238)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 97
        Me.Label7.Text = "C.I.F./N.I.F."
        '
        'lblIDFiscal
        '
        Me.lblIDFiscal.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblIDFiscal.ForeColor = System.Drawing.Color.Black
        Me.lblIDFiscal.Location = New System.Drawing.Point(8, 238)
        Me.lblIDFiscal.Name = "lblIDFiscal"
        Me.lblIDFiscal.Size = New System.Drawing.Size(100, 16)
        Me.lblIDFiscal.TabIndex = 96
        Me.lblIDFiscal.Text = "C.I.F./N.I.F."
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(8, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 94
        Me.Label9.Text = "Dirección"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(8, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 93
        Me.Label3.Text = "Provincia"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 95
        Me.Label5.Text = "País"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 92
        Me.Label2.Text = "Población"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(8, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 91
        Me.Label4.Text = "Código Postal"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdGuardar)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Location = New System.Drawing.Point(8, 552)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(968, 48)
        Me.Panel2.TabIndex = 18
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdYoutube.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(696, 8)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(132, 32)
        Me.cmdYoutube.TabIndex = 95
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(832, 8)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(128, 32)
        Me.cmdSalir.TabIndex = 2
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGuardar.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGuardar.Location = New System.Drawing.Point(16, 8)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(168, 32)
        Me.cmdGuardar.TabIndex = 1
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardar.UseVisualStyleBackColor = False
        Me.cmdGuardar.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAyuda.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(200, 8)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(104, 32)
        Me.cmdAyuda.TabIndex = 2
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'lblPais
        '
        Me.lblPais.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPais.ForeColor = System.Drawing.Color.Black
        Me.lblPais.Location = New System.Drawing.Point(604, -4)
        Me.lblPais.Name = "lblPais"
        Me.lblPais.Size = New System.Drawing.Size(245, 40)
        Me.lblPais.TabIndex = 95
        Me.lblPais.Text = "Mayotte"
        Me.lblPais.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_ConfiguracionGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 608)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.frConfiguracion1)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(1000, 646)
        Me.Name = "frm_ConfiguracionGeneral"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parámetros"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frConfiguracion1.ResumeLayout(False)
        Me.group_otros.ResumeLayout(False)
        Me.group_otros.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Group_logo.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoGrati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoSolver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Group_datosempresa.ResumeLayout(False)
        Me.Group_datosempresa.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
