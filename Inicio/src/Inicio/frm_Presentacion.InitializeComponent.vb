Imports PanelTactil

Namespace Inicio
Partial Public Class frm_Presentacion
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Presentacion))
        Me.fr_cabecera = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.ImagenTitulo = New System.Windows.Forms.Button
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.lblInfo_bandera = New System.Windows.Forms.Label
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label
        Me.frHijo = New System.Windows.Forms.Panel
        Me.frIdioma = New System.Windows.Forms.Panel
        Me.cbIdioma = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdContinuar = New System.Windows.Forms.Button
        Me.frImagenesMarquesina = New System.Windows.Forms.Panel
        Me.TickerImage2 = New System.Windows.Forms.PictureBox
        Me.TickerImage1 = New System.Windows.Forms.PictureBox
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel
        Me.fr_SeparacionV = New System.Windows.Forms.Panel
        Me.frConfInicial = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.panelBanderas = New PanelTactil.PanelTactil
        Me.txt_Email = New System.Windows.Forms.TextBox
        Me.picBanderaSel = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.opt2Dec = New System.Windows.Forms.RadioButton
        Me.opt0Dec = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtImpuesto = New System.Windows.Forms.TextBox
        Me.cbImpuesto = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbMoneda = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cb_Pais = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_Nombre = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTipoPrograma = New System.Windows.Forms.Label
        Me.cmdAceptar = New System.Windows.Forms.Button
        Me.tmrMovMarquesina = New System.Windows.Forms.Timer(Me._components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cbSitioDescarga = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.optOtrasDescargas = New System.Windows.Forms.RadioButton
        Me.txtOtrasDescargas = New System.Windows.Forms.TextBox
        Me.lblSitioDescarga = New System.Windows.Forms.Label
        Me.fr_cabecera.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frIdioma.SuspendLayout()
        Me.frImagenesMarquesina.SuspendLayout()
        CType(Me.TickerImage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TickerImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frConfInicial.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picBanderaSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.Label9)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(608, 32)
        Me.fr_cabecera.TabIndex = 128
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(56, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 16)
        Me.Label9.TabIndex = 161
        Me.Label9.Text = "Slim Pos"
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.On
        Me.ImagenTitulo.Location = New System.Drawing.Point(8, 8)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(24, 16)
        Me.ImagenTitulo.TabIndex = 155
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(48, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(88, 16)
        Me.lblTitulo.TabIndex = 163
        Me.lblTitulo.Text = "Slim  Pos"
        Me.lblTitulo.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo_bandera.Location = New System.Drawing.Point(40, 0)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(32, 13)
        Me.lblInfo_bandera.TabIndex = 62
        Me.lblInfo_bandera.Text = "Label"
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(288, 8)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(32, 13)
        Me.LblInfo_Zoom1.TabIndex = 59
        Me.LblInfo_Zoom1.Text = "Label"
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(400, 8)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(32, 13)
        Me.LblInfo_Zoom4.TabIndex = 60
        Me.LblInfo_Zoom4.Text = "Label"
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom4.Visible = False
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(520, 8)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(32, 13)
        Me.LblInfo_Zoom3.TabIndex = 61
        Me.LblInfo_Zoom3.Text = "Label"
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom3.Visible = False
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(344, 8)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(32, 13)
        Me.LblInfo_Zoom2.TabIndex = 58
        Me.LblInfo_Zoom2.Text = "Label"
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom2.Visible = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frHijo.Controls.Add(Me.frIdioma)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionV)
        Me.frHijo.Location = New System.Drawing.Point(0, 32)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(608, 568)
        Me.frHijo.TabIndex = 138
        Me.frHijo.Visible = False
        '
        'frIdioma
        '
        Me.frIdioma.Controls.Add(Me.cbIdioma)
        Me.frIdioma.Controls.Add(Me.Label11)
        Me.frIdioma.Controls.Add(Me.cmdContinuar)
        Me.frIdioma.Controls.Add(Me.frImagenesMarquesina)
        Me.frIdioma.Location = New System.Drawing.Point(0, 0)
        Me.frIdioma.Name = "frIdioma"
        Me.frIdioma.Size = New System.Drawing.Size(608, 568)
        Me.frIdioma.TabIndex = 138
        '
        'cbIdioma
        '
        Me.cbIdioma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIdioma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbIdioma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIdioma.FormattingEnabled = True
        Me.cbIdioma.Location = New System.Drawing.Point(12, 52)
        Me.cbIdioma.Name = "cbIdioma"
        Me.cbIdioma.Size = New System.Drawing.Size(125, 21)
        Me.cbIdioma.TabIndex = 160
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(111, 24)
        Me.Label11.TabIndex = 159
        Me.Label11.Text = "Slim  Pos"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdContinuar
        '
        Me.cmdContinuar.BackColor = System.Drawing.Color.White
        Me.cmdContinuar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdContinuar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContinuar.Image = CType(resources.GetObject("cmdContinuar.Image"), System.Drawing.Image)
        Me.cmdContinuar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdContinuar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdContinuar.Location = New System.Drawing.Point(28, 392)
        Me.cmdContinuar.Name = "cmdContinuar"
        Me.cmdContinuar.Size = New System.Drawing.Size(100, 48)
        Me.cmdContinuar.TabIndex = 157
        Me.cmdContinuar.Text = "Button1"
        Me.cmdContinuar.UseVisualStyleBackColor = False
        '
        'frImagenesMarquesina
        '
        Me.frImagenesMarquesina.Controls.Add(Me.TickerImage2)
        Me.frImagenesMarquesina.Controls.Add(Me.TickerImage1)
        Me.frImagenesMarquesina.Location = New System.Drawing.Point(16, 88)
        Me.frImagenesMarquesina.Name = "frImagenesMarquesina"
        Me.frImagenesMarquesina.Size = New System.Drawing.Size(580, 296)
        Me.frImagenesMarquesina.TabIndex = 150
        '
        'TickerImage2
        '
        Me.TickerImage2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TickerImage2.Location = New System.Drawing.Point(592, 56)
        Me.TickerImage2.Name = "pic2"
        Me.TickerImage2.Size = New System.Drawing.Size(572, 284)
        Me.TickerImage2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.TickerImage2.TabIndex = 154
        Me.TickerImage2.TabStop = False
        Me.TickerImage2.Visible = False
        '
        'TickerImage1
        '
        Me.TickerImage1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TickerImage1.Location = New System.Drawing.Point(700, 20)
        Me.TickerImage1.Name = "pic1"
        Me.TickerImage1.Size = New System.Drawing.Size(572, 284)
        Me.TickerImage1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.TickerImage1.TabIndex = 153
        Me.TickerImage1.TabStop = False
        Me.TickerImage1.Visible = False
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(150, 0)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(360, 568)
        Me.fr_SeparacionH1.TabIndex = 137
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionV.Location = New System.Drawing.Point(0, 600)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(608, 0)
        Me.fr_SeparacionV.TabIndex = 136
        '
        'frConfInicial
        '
        Me.frConfInicial.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.frConfInicial.Controls.Add(Me.Panel1)
        Me.frConfInicial.Controls.Add(Me.lblTipoPrograma)
        Me.frConfInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.frConfInicial.Location = New System.Drawing.Point(8, 40)
        Me.frConfInicial.Name = "frConfInicial"
        Me.frConfInicial.Size = New System.Drawing.Size(592, 552)
        Me.frConfInicial.TabIndex = 139
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.panelBanderas)
        Me.Panel1.Controls.Add(Me.txt_Email)
        Me.Panel1.Controls.Add(Me.picBanderaSel)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.opt2Dec)
        Me.Panel1.Controls.Add(Me.opt0Dec)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtImpuesto)
        Me.Panel1.Controls.Add(Me.cbImpuesto)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cbMoneda)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cb_Pais)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txt_Nombre)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(8, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(576, 472)
        Me.Panel1.TabIndex = 165
        '
        'panelBanderas
        '
        Me.panelBanderas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelBanderas.ColorActivado = False
        Me.panelBanderas.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelBanderas.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelBanderas.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelBanderas.ColorVisible = True
        Me.panelBanderas.FlechaDerVisible = True
        Me.panelBanderas.FlechaIzqVisible = True
        Me.panelBanderas.Location = New System.Drawing.Point(28, 272)
        Me.panelBanderas.MovimientoActivado = True
        Me.panelBanderas.MovimientoVisible = True
        Me.panelBanderas.Name = "panelBanderas"
        Me.panelBanderas.NumColumnasPanelInterno = 4
        Me.panelBanderas.NumFilasPanelInterno = 4
        Me.panelBanderas.Size = New System.Drawing.Size(532, 64)
        Me.panelBanderas.TabIndex = 12
        '
        'txt_Email
        '
        Me.txt_Email.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Email.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Email.Location = New System.Drawing.Point(12, 232)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(548, 23)
        Me.txt_Email.TabIndex = 11
        '
        'picBanderaSel
        '
        Me.picBanderaSel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picBanderaSel.Location = New System.Drawing.Point(12, 22)
        Me.picBanderaSel.Name = "picBanderaSel"
        Me.picBanderaSel.Size = New System.Drawing.Size(16, 20)
        Me.picBanderaSel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBanderaSel.TabIndex = 87
        Me.picBanderaSel.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(30, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 16)
        Me.Label7.TabIndex = 196
        Me.Label7.Text = "Tipo de moneda"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opt2Dec
        '
        Me.opt2Dec.AutoSize = True
        Me.opt2Dec.Checked = True
        Me.opt2Dec.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.opt2Dec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt2Dec.Location = New System.Drawing.Point(72, 176)
        Me.opt2Dec.Name = "opt2Dec"
        Me.opt2Dec.Size = New System.Drawing.Size(168, 24)
        Me.opt2Dec.TabIndex = 9
        Me.opt2Dec.TabStop = True
        Me.opt2Dec.Text = "Con dos decimales"
        Me.opt2Dec.UseVisualStyleBackColor = True
        '
        'opt0Dec
        '
        Me.opt0Dec.AutoSize = True
        Me.opt0Dec.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.opt0Dec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt0Dec.Location = New System.Drawing.Point(248, 176)
        Me.opt0Dec.Name = "opt0Dec"
        Me.opt0Dec.Size = New System.Drawing.Size(144, 24)
        Me.opt0Dec.TabIndex = 10
        Me.opt0Dec.Text = "Sin decimales"
        Me.opt0Dec.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(30, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(123, 16)
        Me.Label6.TabIndex = 193
        Me.Label6.Text = "Precisión decimales"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtImpuesto
        '
        Me.txtImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtImpuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpuesto.Location = New System.Drawing.Point(204, 128)
        Me.txtImpuesto.Name = "txtImpuesto"
        Me.txtImpuesto.Size = New System.Drawing.Size(100, 23)
        Me.txtImpuesto.TabIndex = 8
        Me.txtImpuesto.Visible = False
        '
        'cbImpuesto
        '
        Me.cbImpuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbImpuesto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbImpuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbImpuesto.FormattingEnabled = True
        Me.cbImpuesto.Items.AddRange(New Object() {"", "IVA", "NIF/CIF", "F.P.I.", "CMAPB", "Jornal Medic", "S.S. Tercero", "ICA", "R.F.E.", "B.C. Plaza", "B.C. Boliv."})
        Me.cbImpuesto.Location = New System.Drawing.Point(204, 104)
        Me.cbImpuesto.Name = "cbImpuesto"
        Me.cbImpuesto.Size = New System.Drawing.Size(100, 21)
        Me.cbImpuesto.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(181, 16)
        Me.Label5.TabIndex = 190
        Me.Label5.Text = "Nombre impuesto principal"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(328, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 16)
        Me.Label4.TabIndex = 186
        Me.Label4.Text = "Tipo de moneda"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbMoneda
        '
        Me.cbMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbMoneda.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMoneda.FormattingEnabled = True
        Me.cbMoneda.Items.AddRange(New Object() {"", "Euros ", "Dolares ", "Pesos", "Bolívares ", "Libras ", "Libras irland.", "Libras egipcia", "Ptas ", "Francos ", "Dracmas ", "", "", "", "", "", ""})
        Me.cbMoneda.Location = New System.Drawing.Point(328, 80)
        Me.cbMoneda.Name = "cbMoneda"
        Me.cbMoneda.Size = New System.Drawing.Size(232, 21)
        Me.cbMoneda.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(36, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 16)
        Me.Label3.TabIndex = 184
        Me.Label3.Text = "País operativo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cb_Pais
        '
        Me.cb_Pais.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Pais.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_Pais.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Pais.FormattingEnabled = True
        Me.cb_Pais.Location = New System.Drawing.Point(12, 80)
        Me.cb_Pais.Name = "cb_Pais"
        Me.cb_Pais.Size = New System.Drawing.Size(292, 21)
        Me.cb_Pais.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(216, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 16)
        Me.Label2.TabIndex = 181
        Me.Label2.Text = "Nombre del Comercio:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt_Nombre
        '
        Me.txt_Nombre.BackColor = System.Drawing.Color.Yellow
        Me.txt_Nombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Nombre.Location = New System.Drawing.Point(52, 32)
        Me.txt_Nombre.MaxLength = 80
        Me.txt_Nombre.Name = "txt_Nombre"
        Me.txt_Nombre.Size = New System.Drawing.Size(468, 23)
        Me.txt_Nombre.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "País o zona operativa de Slim Pos:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTipoPrograma.ForeColor = System.Drawing.Color.Black
        Me.lblTipoPrograma.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipoPrograma.Location = New System.Drawing.Point(0, 0)
        Me.lblTipoPrograma.Name = "lblTipoPrograma"
        Me.lblTipoPrograma.Size = New System.Drawing.Size(144, 16)
        Me.lblTipoPrograma.TabIndex = 11
        Me.lblTipoPrograma.Text = "Slim Pos Profesional"
        Me.lblTipoPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(160, 8)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(112, 48)
        Me.cmdAceptar.TabIndex = 0
        Me.cmdAceptar.Text = "Ok"
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'tmrMovMarquesina
        '
        Me.tmrMovMarquesina.Interval = 100
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdAceptar)
        Me.Panel2.Location = New System.Drawing.Point(0, 608)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(608, 64)
        Me.Panel2.TabIndex = 139
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblSitioDescarga)
        Me.Panel3.Controls.Add(Me.txtOtrasDescargas)
        Me.Panel3.Controls.Add(Me.optOtrasDescargas)
        Me.Panel3.Controls.Add(Me.cbSitioDescarga)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Location = New System.Drawing.Point(504, 104)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(56, 24)
        Me.Panel3.TabIndex = 197
        '
        'cbSitioDescarga
        '
        Me.cbSitioDescarga.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSitioDescarga.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSitioDescarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSitioDescarga.FormattingEnabled = True
        Me.cbSitioDescarga.Items.AddRange(New Object() {"", "Dvds  Slim Pos (Ingles)", "Dvds  Slim Pos (Español)", "Slim  Pro (Web España)", "Slim Pro (USA)", "Mediafire (España)", "Mediafire (USA)", "Suloy (España)", "Shareae (USA)", "4shared (USA)", "Hotfile (USA)", "Badongo (USA)", "Rapidshare (USA)", "Freakshare (Alema)", "TurboBit (USA)"})
        Me.cbSitioDescarga.Location = New System.Drawing.Point(36, 4)
        Me.cbSitioDescarga.Name = "cbSitioDescarga"
        Me.cbSitioDescarga.Size = New System.Drawing.Size(232, 21)
        Me.cbSitioDescarga.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(36, -2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(184, 16)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Sitio de descarga Slim Pos:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optOtrasDescargas
        '
        Me.optOtrasDescargas.AutoSize = True
        Me.optOtrasDescargas.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.optOtrasDescargas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOtrasDescargas.Location = New System.Drawing.Point(4, 32)
        Me.optOtrasDescargas.Name = "optOtrasDescargas"
        Me.optOtrasDescargas.Size = New System.Drawing.Size(152, 24)
        Me.optOtrasDescargas.TabIndex = 8
        Me.optOtrasDescargas.Text = "Otros sitios webs"
        Me.optOtrasDescargas.UseVisualStyleBackColor = True
        '
        'txtOtrasDescargas
        '
        Me.txtOtrasDescargas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtrasDescargas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtrasDescargas.Location = New System.Drawing.Point(160, 32)
        Me.txtOtrasDescargas.Name = "txtOtrasDescargas"
        Me.txtOtrasDescargas.Size = New System.Drawing.Size(100, 23)
        Me.txtOtrasDescargas.TabIndex = 9
        Me.txtOtrasDescargas.Visible = False
        '
        'lblSitioDescarga
        '
        Me.lblSitioDescarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSitioDescarga.Location = New System.Drawing.Point(268, 32)
        Me.lblSitioDescarga.Name = "lblSitioDescarga"
        Me.lblSitioDescarga.Size = New System.Drawing.Size(184, 16)
        Me.lblSitioDescarga.TabIndex = 198
        Me.lblSitioDescarga.Text = "Label2"
        Me.lblSitioDescarga.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_Presentacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(608, 672)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.frConfInicial)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.frHijo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Presentacion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Slim Pos"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.frHijo.ResumeLayout(False)
        Me.frIdioma.ResumeLayout(False)
        Me.frImagenesMarquesina.ResumeLayout(False)
        CType(Me.TickerImage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TickerImage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frConfInicial.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picBanderaSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
