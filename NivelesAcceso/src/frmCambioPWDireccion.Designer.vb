Imports EmbeddedResources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCambioPWDireccion
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCambioPWDireccion))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdRecuerdaPW = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo2 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtPWRecordatorio = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.panelError = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.numAnyo = New System.Windows.Forms.NumericUpDown()
        Me.numMes = New System.Windows.Forms.NumericUpDown()
        Me.numDia = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdCancelar2 = New System.Windows.Forms.Button()
        Me.cmdAceptarFin = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtApellidoMadre = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.txtPwConf = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPwNueva = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPWAnt = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.panelError.SuspendLayout()
        CType(Me.numAnyo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(4), EmbeddedDataReader.ReadInt32(8), EmbeddedDataReader.ReadInt32(12))
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdRecuerdaPW)
        Me.Panel2.Controls.Add(Me.cmd_Salir)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(16), EmbeddedDataReader.ReadInt32(20))
        Me.Panel2.Name = StringResourceReader.GetString(48)
        Me.Panel2.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(24), EmbeddedDataReader.ReadInt32(28))
        Me.Panel2.TabIndex = EmbeddedDataReader.ReadInt32(32)
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = CType(EmbeddedDataReader.ReadInt32(36), System.Windows.Forms.FlatStyle)
        Me.cmdAyuda.Image = CType(resources.GetObject(StringResourceReader.GetString(61)), System.Drawing.Image)
        Me.cmdAyuda.ImeMode = CType(EmbeddedDataReader.ReadInt32(40), System.Windows.Forms.ImeMode)
        Me.cmdAyuda.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(44), EmbeddedDataReader.ReadInt32(48))
        Me.cmdAyuda.Name = StringResourceReader.GetString(90)
        Me.cmdAyuda.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(52), EmbeddedDataReader.ReadInt32(56))
        Me.cmdAyuda.TabIndex = EmbeddedDataReader.ReadInt32(60)
        Me.cmdAyuda.TextAlign = CType(EmbeddedDataReader.ReadInt32(64), System.Drawing.ContentAlignment)
        Me.cmdAyuda.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(68) <> 0
        Me.cmdAyuda.Visible = EmbeddedDataReader.ReadInt32(72) <> 0
        '
        'cmdRecuerdaPW
        '
        Me.cmdRecuerdaPW.BackColor = System.Drawing.Color.White
        Me.cmdRecuerdaPW.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRecuerdaPW.FlatStyle = CType(EmbeddedDataReader.ReadInt32(76), System.Windows.Forms.FlatStyle)
        Me.cmdRecuerdaPW.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(80), CType(EmbeddedDataReader.ReadInt32(84), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(88), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(92), Byte))
        Me.cmdRecuerdaPW.Image = CType(resources.GetObject(StringResourceReader.GetString(122)), System.Drawing.Image)
        Me.cmdRecuerdaPW.ImeMode = CType(EmbeddedDataReader.ReadInt32(96), System.Windows.Forms.ImeMode)
        Me.cmdRecuerdaPW.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(100), EmbeddedDataReader.ReadInt32(104))
        Me.cmdRecuerdaPW.Name = StringResourceReader.GetString(161)
        Me.cmdRecuerdaPW.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(108), EmbeddedDataReader.ReadInt32(112))
        Me.cmdRecuerdaPW.TabIndex = EmbeddedDataReader.ReadInt32(116)
        Me.cmdRecuerdaPW.Text = StringResourceReader.GetString(188)
        Me.cmdRecuerdaPW.TextAlign = CType(EmbeddedDataReader.ReadInt32(120), System.Drawing.ContentAlignment)
        Me.cmdRecuerdaPW.TextImageRelation = CType(EmbeddedDataReader.ReadInt32(124), System.Windows.Forms.TextImageRelation)
        Me.cmdRecuerdaPW.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(128) <> 0
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = CType(EmbeddedDataReader.ReadInt32(132), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(136), CType(EmbeddedDataReader.ReadInt32(140), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(144), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(148), Byte))
        Me.cmd_Salir.ForeColor = System.Drawing.Color.Black
        Me.cmd_Salir.Image = CType(resources.GetObject(StringResourceReader.GetString(243)), System.Drawing.Image)
        Me.cmd_Salir.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(152), EmbeddedDataReader.ReadInt32(156))
        Me.cmd_Salir.Name = StringResourceReader.GetString(274)
        Me.cmd_Salir.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(160), EmbeddedDataReader.ReadInt32(164))
        Me.cmd_Salir.TabIndex = EmbeddedDataReader.ReadInt32(168)
        Me.cmd_Salir.Text = StringResourceReader.GetString(293)
        Me.cmd_Salir.TextAlign = CType(EmbeddedDataReader.ReadInt32(172), System.Drawing.ContentAlignment)
        Me.cmd_Salir.TextImageRelation = CType(EmbeddedDataReader.ReadInt32(176), System.Windows.Forms.TextImageRelation)
        Me.cmd_Salir.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(180) <> 0
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = CType(EmbeddedDataReader.ReadInt32(184), System.Windows.Forms.FlatStyle)
        Me.cmdYoutube.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(188), CType(EmbeddedDataReader.ReadInt32(192), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(196), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(200), Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject(StringResourceReader.GetString(304)), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(204), EmbeddedDataReader.ReadInt32(208))
        Me.cmdYoutube.Name = StringResourceReader.GetString(337)
        Me.cmdYoutube.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(212), EmbeddedDataReader.ReadInt32(216))
        Me.cmdYoutube.TabIndex = EmbeddedDataReader.ReadInt32(220)
        Me.cmdYoutube.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(224) <> 0
        Me.cmdYoutube.Visible = EmbeddedDataReader.ReadInt32(228) <> 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(232), EmbeddedDataReader.ReadInt32(236), EmbeddedDataReader.ReadInt32(240))
        Me.Panel1.Controls.Add(Me.lblTitulo2)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(244), EmbeddedDataReader.ReadInt32(248))
        Me.Panel1.Name = StringResourceReader.GetString(358)
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(252), EmbeddedDataReader.ReadInt32(256))
        Me.Panel1.TabIndex = EmbeddedDataReader.ReadInt32(260)
        '
        'lblTitulo2
        '
        Me.lblTitulo2.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(264))
        Me.lblTitulo2.ForeColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(268), EmbeddedDataReader.ReadInt32(272), EmbeddedDataReader.ReadInt32(276))
        Me.lblTitulo2.ImeMode = CType(EmbeddedDataReader.ReadInt32(280), System.Windows.Forms.ImeMode)
        Me.lblTitulo2.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(284), EmbeddedDataReader.ReadInt32(288))
        Me.lblTitulo2.Name = StringResourceReader.GetString(371)
        Me.lblTitulo2.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(292), EmbeddedDataReader.ReadInt32(296))
        Me.lblTitulo2.TabIndex = EmbeddedDataReader.ReadInt32(300)
        Me.lblTitulo2.Text = StringResourceReader.GetString(392)
        Me.lblTitulo2.TextAlign = CType(EmbeddedDataReader.ReadInt32(304), System.Drawing.ContentAlignment)
        Me.lblTitulo2.Visible = EmbeddedDataReader.ReadInt32(308) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(312), CType(EmbeddedDataReader.ReadInt32(316), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(320), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(324), Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(328), EmbeddedDataReader.ReadInt32(332), EmbeddedDataReader.ReadInt32(336))
        Me.lblTitulo.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(340), EmbeddedDataReader.ReadInt32(344))
        Me.lblTitulo.Name = StringResourceReader.GetString(471)
        Me.lblTitulo.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(348), EmbeddedDataReader.ReadInt32(352))
        Me.lblTitulo.TabIndex = EmbeddedDataReader.ReadInt32(356)
        Me.lblTitulo.Text = StringResourceReader.GetString(490)
        Me.lblTitulo.TextAlign = CType(EmbeddedDataReader.ReadInt32(360), System.Drawing.ContentAlignment)
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(364), EmbeddedDataReader.ReadInt32(368), EmbeddedDataReader.ReadInt32(372))
        Me.frHijo.Controls.Add(Me.Panel4)
        Me.frHijo.Controls.Add(Me.Panel3)
        Me.frHijo.Controls.Add(Me.Panel6)
        Me.frHijo.Controls.Add(Me.Panel7)
        Me.frHijo.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(376), EmbeddedDataReader.ReadInt32(380))
        Me.frHijo.Name = StringResourceReader.GetString(557)
        Me.frHijo.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(384), EmbeddedDataReader.ReadInt32(388))
        Me.frHijo.TabIndex = EmbeddedDataReader.ReadInt32(392)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(396), EmbeddedDataReader.ReadInt32(400), EmbeddedDataReader.ReadInt32(404))
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(408), CType(EmbeddedDataReader.ReadInt32(412), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(416), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(420), Byte))
        Me.Panel4.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(424), EmbeddedDataReader.ReadInt32(428))
        Me.Panel4.Name = StringResourceReader.GetString(570)
        Me.Panel4.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(432), EmbeddedDataReader.ReadInt32(436))
        Me.Panel4.TabIndex = EmbeddedDataReader.ReadInt32(440)
        Me.Panel4.Visible = EmbeddedDataReader.ReadInt32(444) <> 0
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(448), EmbeddedDataReader.ReadInt32(452), EmbeddedDataReader.ReadInt32(456))
        Me.Panel5.Controls.Add(Me.txtPWRecordatorio)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(460), EmbeddedDataReader.ReadInt32(464))
        Me.Panel5.Name = StringResourceReader.GetString(583)
        Me.Panel5.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(468), EmbeddedDataReader.ReadInt32(472))
        Me.Panel5.TabIndex = EmbeddedDataReader.ReadInt32(476)
        '
        'txtPWRecordatorio
        '
        Me.txtPWRecordatorio.BackColor = System.Drawing.Color.White
        Me.txtPWRecordatorio.BorderStyle = CType(EmbeddedDataReader.ReadInt32(480), System.Windows.Forms.BorderStyle)
        Me.txtPWRecordatorio.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(484))
        Me.txtPWRecordatorio.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(488), EmbeddedDataReader.ReadInt32(492))
        Me.txtPWRecordatorio.MaxLength = EmbeddedDataReader.ReadInt32(496)
        Me.txtPWRecordatorio.Name = StringResourceReader.GetString(596)
        Me.txtPWRecordatorio.ReadOnly = EmbeddedDataReader.ReadInt32(500) <> 0
        Me.txtPWRecordatorio.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(504), EmbeddedDataReader.ReadInt32(508))
        Me.txtPWRecordatorio.TabIndex = EmbeddedDataReader.ReadInt32(512)
        Me.txtPWRecordatorio.TextAlign = CType(EmbeddedDataReader.ReadInt32(516), System.Windows.Forms.HorizontalAlignment)
        '
        'Label14
        '
        Me.Label14.AutoSize = EmbeddedDataReader.ReadInt32(520) <> 0
        Me.Label14.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(524), CType(EmbeddedDataReader.ReadInt32(528), System.Drawing.FontStyle))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = CType(EmbeddedDataReader.ReadInt32(532), System.Windows.Forms.ImeMode)
        Me.Label14.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(536), EmbeddedDataReader.ReadInt32(540))
        Me.Label14.Name = StringResourceReader.GetString(631)
        Me.Label14.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(544), EmbeddedDataReader.ReadInt32(548))
        Me.Label14.TabIndex = EmbeddedDataReader.ReadInt32(552)
        Me.Label14.Text = StringResourceReader.GetString(646)
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(556), EmbeddedDataReader.ReadInt32(560), EmbeddedDataReader.ReadInt32(564))
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(568), EmbeddedDataReader.ReadInt32(572))
        Me.Panel3.Name = StringResourceReader.GetString(709)
        Me.Panel3.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(576), EmbeddedDataReader.ReadInt32(580))
        Me.Panel3.TabIndex = EmbeddedDataReader.ReadInt32(584)
        Me.Panel3.Visible = EmbeddedDataReader.ReadInt32(588) <> 0
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(592))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = CType(EmbeddedDataReader.ReadInt32(596), System.Windows.Forms.ImeMode)
        Me.Label12.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(600), EmbeddedDataReader.ReadInt32(604))
        Me.Label12.Name = StringResourceReader.GetString(722)
        Me.Label12.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(608), EmbeddedDataReader.ReadInt32(612))
        Me.Label12.TabIndex = EmbeddedDataReader.ReadInt32(616)
        Me.Label12.Text = StringResourceReader.GetString(737)
        Me.Label12.TextAlign = CType(EmbeddedDataReader.ReadInt32(620), System.Drawing.ContentAlignment)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(624), CType(EmbeddedDataReader.ReadInt32(628), System.Drawing.FontStyle))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = CType(EmbeddedDataReader.ReadInt32(632), System.Windows.Forms.ImeMode)
        Me.Label6.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(636), EmbeddedDataReader.ReadInt32(640))
        Me.Label6.Name = StringResourceReader.GetString(951)
        Me.Label6.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(644), EmbeddedDataReader.ReadInt32(648))
        Me.Label6.TabIndex = EmbeddedDataReader.ReadInt32(652)
        Me.Label6.Text = StringResourceReader.GetString(964)
        Me.Label6.TextAlign = CType(EmbeddedDataReader.ReadInt32(656), System.Drawing.ContentAlignment)
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(660), EmbeddedDataReader.ReadInt32(664), EmbeddedDataReader.ReadInt32(668))
        Me.Panel6.Controls.Add(Me.panelError)
        Me.Panel6.Controls.Add(Me.numAnyo)
        Me.Panel6.Controls.Add(Me.numMes)
        Me.Panel6.Controls.Add(Me.numDia)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.cmdCancelar2)
        Me.Panel6.Controls.Add(Me.cmdAceptarFin)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.txtApellidoMadre)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(672), EmbeddedDataReader.ReadInt32(676))
        Me.Panel6.Name = StringResourceReader.GetString(1120)
        Me.Panel6.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(680), EmbeddedDataReader.ReadInt32(684))
        Me.Panel6.TabIndex = EmbeddedDataReader.ReadInt32(688)
        Me.Panel6.Visible = EmbeddedDataReader.ReadInt32(692) <> 0
        '
        'panelError
        '
        Me.panelError.Controls.Add(Me.Button1)
        Me.panelError.Controls.Add(Me.Label13)
        Me.panelError.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(696), EmbeddedDataReader.ReadInt32(700))
        Me.panelError.Name = StringResourceReader.GetString(1133)
        Me.panelError.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(704), EmbeddedDataReader.ReadInt32(708))
        Me.panelError.TabIndex = EmbeddedDataReader.ReadInt32(712)
        Me.panelError.Visible = EmbeddedDataReader.ReadInt32(716) <> 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = CType(EmbeddedDataReader.ReadInt32(720), System.Windows.Forms.FlatStyle)
        Me.Button1.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(724), CType(EmbeddedDataReader.ReadInt32(728), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(732), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(736), Byte))
        Me.Button1.Image = CType(resources.GetObject(StringResourceReader.GetString(1154)), System.Drawing.Image)
        Me.Button1.ImageAlign = CType(EmbeddedDataReader.ReadInt32(740), System.Drawing.ContentAlignment)
        Me.Button1.ImeMode = CType(EmbeddedDataReader.ReadInt32(744), System.Windows.Forms.ImeMode)
        Me.Button1.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(748), EmbeddedDataReader.ReadInt32(752))
        Me.Button1.Name = StringResourceReader.GetString(1181)
        Me.Button1.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(756), EmbeddedDataReader.ReadInt32(760))
        Me.Button1.TabIndex = EmbeddedDataReader.ReadInt32(764)
        Me.Button1.Text = StringResourceReader.GetString(1196)
        Me.Button1.TextAlign = CType(EmbeddedDataReader.ReadInt32(768), System.Drawing.ContentAlignment)
        Me.Button1.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(772) <> 0
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(776))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = CType(EmbeddedDataReader.ReadInt32(780), System.Windows.Forms.ImeMode)
        Me.Label13.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(784), EmbeddedDataReader.ReadInt32(788))
        Me.Label13.Name = StringResourceReader.GetString(1231)
        Me.Label13.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(792), EmbeddedDataReader.ReadInt32(796))
        Me.Label13.TabIndex = EmbeddedDataReader.ReadInt32(800)
        Me.Label13.Text = StringResourceReader.GetString(1246)
        Me.Label13.TextAlign = CType(EmbeddedDataReader.ReadInt32(804), System.Drawing.ContentAlignment)
        '
        'numAnyo
        '
        Me.numAnyo.BorderStyle = CType(EmbeddedDataReader.ReadInt32(808), System.Windows.Forms.BorderStyle)
        Me.numAnyo.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(812))
        Me.numAnyo.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(816), EmbeddedDataReader.ReadInt32(820))
        Dim maximoAnyo As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(824))
        maximoAnyo(EmbeddedDataReader.ReadInt32(828)) = EmbeddedDataReader.ReadInt32(832)
        Me.numAnyo.Maximum = New Decimal(maximoAnyo)
        Dim minimoAnyo As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(836))
        minimoAnyo(EmbeddedDataReader.ReadInt32(840)) = EmbeddedDataReader.ReadInt32(844)
        Me.numAnyo.Minimum = New Decimal(minimoAnyo)
        Me.numAnyo.Name = StringResourceReader.GetString(1335)
        Me.numAnyo.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(848), EmbeddedDataReader.ReadInt32(852))
        Me.numAnyo.TabIndex = EmbeddedDataReader.ReadInt32(856)
        Dim valorAnyo As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(860))
        valorAnyo(EmbeddedDataReader.ReadInt32(864)) = EmbeddedDataReader.ReadInt32(868)
        Me.numAnyo.Value = New Decimal(valorAnyo)
        '
        'numMes
        '
        Me.numMes.BorderStyle = CType(EmbeddedDataReader.ReadInt32(872), System.Windows.Forms.BorderStyle)
        Me.numMes.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(876))
        Me.numMes.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(880), EmbeddedDataReader.ReadInt32(884))
        Dim maximoMes As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(888))
        maximoMes(EmbeddedDataReader.ReadInt32(892)) = EmbeddedDataReader.ReadInt32(896)
        Me.numMes.Maximum = New Decimal(maximoMes)
        Dim minimoMes As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(900))
        minimoMes(EmbeddedDataReader.ReadInt32(904)) = EmbeddedDataReader.ReadInt32(908)
        Me.numMes.Minimum = New Decimal(minimoMes)
        Me.numMes.Name = StringResourceReader.GetString(1350)
        Me.numMes.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(912), EmbeddedDataReader.ReadInt32(916))
        Me.numMes.TabIndex = EmbeddedDataReader.ReadInt32(920)
        Dim valorMes As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(924))
        valorMes(EmbeddedDataReader.ReadInt32(928)) = EmbeddedDataReader.ReadInt32(932)
        Me.numMes.Value = New Decimal(valorMes)
        '
        'numDia
        '
        Me.numDia.BorderStyle = CType(EmbeddedDataReader.ReadInt32(936), System.Windows.Forms.BorderStyle)
        Me.numDia.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(940))
        Me.numDia.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(944), EmbeddedDataReader.ReadInt32(948))
        Dim maximoDia As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(952))
        maximoDia(EmbeddedDataReader.ReadInt32(956)) = EmbeddedDataReader.ReadInt32(960)
        Me.numDia.Maximum = New Decimal(maximoDia)
        Dim minimoDia As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(964))
        minimoDia(EmbeddedDataReader.ReadInt32(968)) = EmbeddedDataReader.ReadInt32(972)
        Me.numDia.Minimum = New Decimal(minimoDia)
        Me.numDia.Name = StringResourceReader.GetString(1363)
        Me.numDia.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(976), EmbeddedDataReader.ReadInt32(980))
        Me.numDia.TabIndex = EmbeddedDataReader.ReadInt32(984)
        Dim valorDia As Integer() = IntArrayFactory.CreateIntArray(EmbeddedDataReader.ReadInt32(988))
        valorDia(EmbeddedDataReader.ReadInt32(992)) = EmbeddedDataReader.ReadInt32(996)
        Me.numDia.Value = New Decimal(valorDia)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1000))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = CType(EmbeddedDataReader.ReadInt32(1004), System.Windows.Forms.ImeMode)
        Me.Label5.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1008), EmbeddedDataReader.ReadInt32(1012))
        Me.Label5.Name = StringResourceReader.GetString(1376)
        Me.Label5.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1016), EmbeddedDataReader.ReadInt32(1020))
        Me.Label5.TabIndex = EmbeddedDataReader.ReadInt32(1024)
        Me.Label5.Text = StringResourceReader.GetString(1389)
        Me.Label5.TextAlign = CType(EmbeddedDataReader.ReadInt32(1028), System.Drawing.ContentAlignment)
        '
        'Label11
        '
        Me.Label11.AutoSize = EmbeddedDataReader.ReadInt32(1032) <> 0
        Me.Label11.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1036))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = CType(EmbeddedDataReader.ReadInt32(1040), System.Windows.Forms.ImeMode)
        Me.Label11.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1044), EmbeddedDataReader.ReadInt32(1048))
        Me.Label11.Name = StringResourceReader.GetString(1593)
        Me.Label11.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1052), EmbeddedDataReader.ReadInt32(1056))
        Me.Label11.TabIndex = EmbeddedDataReader.ReadInt32(1060)
        Me.Label11.Text = StringResourceReader.GetString(1608)
        '
        'Label10
        '
        Me.Label10.AutoSize = EmbeddedDataReader.ReadInt32(1064) <> 0
        Me.Label10.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1068))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = CType(EmbeddedDataReader.ReadInt32(1072), System.Windows.Forms.ImeMode)
        Me.Label10.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1076), EmbeddedDataReader.ReadInt32(1080))
        Me.Label10.Name = StringResourceReader.GetString(1615)
        Me.Label10.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1084), EmbeddedDataReader.ReadInt32(1088))
        Me.Label10.TabIndex = EmbeddedDataReader.ReadInt32(1092)
        Me.Label10.Text = StringResourceReader.GetString(1630)
        '
        'Label9
        '
        Me.Label9.AutoSize = EmbeddedDataReader.ReadInt32(1096) <> 0
        Me.Label9.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1100))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = CType(EmbeddedDataReader.ReadInt32(1104), System.Windows.Forms.ImeMode)
        Me.Label9.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1108), EmbeddedDataReader.ReadInt32(1112))
        Me.Label9.Name = StringResourceReader.GetString(1637)
        Me.Label9.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1116), EmbeddedDataReader.ReadInt32(1120))
        Me.Label9.TabIndex = EmbeddedDataReader.ReadInt32(1124)
        Me.Label9.Text = StringResourceReader.GetString(1650)
        '
        'cmdCancelar2
        '
        Me.cmdCancelar2.BackColor = System.Drawing.Color.White
        Me.cmdCancelar2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar2.FlatStyle = CType(EmbeddedDataReader.ReadInt32(1128), System.Windows.Forms.FlatStyle)
        Me.cmdCancelar2.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1132), CType(EmbeddedDataReader.ReadInt32(1136), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(1140), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(1144), Byte))
        Me.cmdCancelar2.Image = CType(resources.GetObject(StringResourceReader.GetString(1657)), System.Drawing.Image)
        Me.cmdCancelar2.ImageAlign = CType(EmbeddedDataReader.ReadInt32(1148), System.Drawing.ContentAlignment)
        Me.cmdCancelar2.ImeMode = CType(EmbeddedDataReader.ReadInt32(1152), System.Windows.Forms.ImeMode)
        Me.cmdCancelar2.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1156), EmbeddedDataReader.ReadInt32(1160))
        Me.cmdCancelar2.Name = StringResourceReader.GetString(1694)
        Me.cmdCancelar2.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1164), EmbeddedDataReader.ReadInt32(1168))
        Me.cmdCancelar2.TabIndex = EmbeddedDataReader.ReadInt32(1172)
        Me.cmdCancelar2.Text = StringResourceReader.GetString(1719)
        Me.cmdCancelar2.TextAlign = CType(EmbeddedDataReader.ReadInt32(1176), System.Drawing.ContentAlignment)
        Me.cmdCancelar2.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(1180) <> 0
        '
        'cmdAceptarFin
        '
        Me.cmdAceptarFin.BackColor = System.Drawing.Color.White
        Me.cmdAceptarFin.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarFin.FlatStyle = CType(EmbeddedDataReader.ReadInt32(1184), System.Windows.Forms.FlatStyle)
        Me.cmdAceptarFin.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1188), CType(EmbeddedDataReader.ReadInt32(1192), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(1196), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(1200), Byte))
        Me.cmdAceptarFin.Image = CType(resources.GetObject(StringResourceReader.GetString(1736)), System.Drawing.Image)
        Me.cmdAceptarFin.ImageAlign = CType(EmbeddedDataReader.ReadInt32(1204), System.Drawing.ContentAlignment)
        Me.cmdAceptarFin.ImeMode = CType(EmbeddedDataReader.ReadInt32(1208), System.Windows.Forms.ImeMode)
        Me.cmdAceptarFin.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1212), EmbeddedDataReader.ReadInt32(1216))
        Me.cmdAceptarFin.Name = StringResourceReader.GetString(1775)
        Me.cmdAceptarFin.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1220), EmbeddedDataReader.ReadInt32(1224))
        Me.cmdAceptarFin.TabIndex = EmbeddedDataReader.ReadInt32(1228)
        Me.cmdAceptarFin.Text = StringResourceReader.GetString(1802)
        Me.cmdAceptarFin.TextAlign = CType(EmbeddedDataReader.ReadInt32(1232), System.Drawing.ContentAlignment)
        Me.cmdAceptarFin.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(1236) <> 0
        '
        'Label7
        '
        Me.Label7.AutoSize = EmbeddedDataReader.ReadInt32(1240) <> 0
        Me.Label7.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1244), CType(EmbeddedDataReader.ReadInt32(1248), System.Drawing.FontStyle))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = CType(EmbeddedDataReader.ReadInt32(1252), System.Windows.Forms.ImeMode)
        Me.Label7.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1256), EmbeddedDataReader.ReadInt32(1260))
        Me.Label7.Name = StringResourceReader.GetString(1817)
        Me.Label7.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1264), EmbeddedDataReader.ReadInt32(1268))
        Me.Label7.TabIndex = EmbeddedDataReader.ReadInt32(1272)
        Me.Label7.Text = StringResourceReader.GetString(1830)
        '
        'txtApellidoMadre
        '
        Me.txtApellidoMadre.BorderStyle = CType(EmbeddedDataReader.ReadInt32(1276), System.Windows.Forms.BorderStyle)
        Me.txtApellidoMadre.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1280))
        Me.txtApellidoMadre.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1284), EmbeddedDataReader.ReadInt32(1288))
        Me.txtApellidoMadre.MaxLength = EmbeddedDataReader.ReadInt32(1292)
        Me.txtApellidoMadre.Name = StringResourceReader.GetString(1909)
        Me.txtApellidoMadre.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1296), EmbeddedDataReader.ReadInt32(1300))
        Me.txtApellidoMadre.TabIndex = EmbeddedDataReader.ReadInt32(1304)
        '
        'Label8
        '
        Me.Label8.AutoSize = EmbeddedDataReader.ReadInt32(1308) <> 0
        Me.Label8.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1312), CType(EmbeddedDataReader.ReadInt32(1316), System.Drawing.FontStyle))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = CType(EmbeddedDataReader.ReadInt32(1320), System.Windows.Forms.ImeMode)
        Me.Label8.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1324), EmbeddedDataReader.ReadInt32(1328))
        Me.Label8.Name = StringResourceReader.GetString(1942)
        Me.Label8.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1332), EmbeddedDataReader.ReadInt32(1336))
        Me.Label8.TabIndex = EmbeddedDataReader.ReadInt32(1340)
        Me.Label8.Text = StringResourceReader.GetString(1955)
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(EmbeddedDataReader.ReadInt32(1344), EmbeddedDataReader.ReadInt32(1348), EmbeddedDataReader.ReadInt32(1352))
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.cmdCancelar)
        Me.Panel7.Controls.Add(Me.Label3)
        Me.Panel7.Controls.Add(Me.cmdAceptar)
        Me.Panel7.Controls.Add(Me.txtPwConf)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.txtPwNueva)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.txtPWAnt)
        Me.Panel7.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1356), EmbeddedDataReader.ReadInt32(1360))
        Me.Panel7.Name = StringResourceReader.GetString(2016)
        Me.Panel7.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1364), EmbeddedDataReader.ReadInt32(1368))
        Me.Panel7.TabIndex = EmbeddedDataReader.ReadInt32(1372)
        '
        'Label4
        '
        Me.Label4.AutoSize = EmbeddedDataReader.ReadInt32(1376) <> 0
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = CType(EmbeddedDataReader.ReadInt32(1380), System.Windows.Forms.ImeMode)
        Me.Label4.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1384), EmbeddedDataReader.ReadInt32(1388))
        Me.Label4.Name = StringResourceReader.GetString(2029)
        Me.Label4.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1392), EmbeddedDataReader.ReadInt32(1396))
        Me.Label4.TabIndex = EmbeddedDataReader.ReadInt32(1400)
        Me.Label4.Text = StringResourceReader.GetString(2042)
        Me.Label4.TextAlign = CType(EmbeddedDataReader.ReadInt32(1404), System.Drawing.ContentAlignment)
        Me.Label4.Visible = EmbeddedDataReader.ReadInt32(1408) <> 0
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = CType(EmbeddedDataReader.ReadInt32(1412), System.Windows.Forms.FlatStyle)
        Me.cmdCancelar.Image = CType(resources.GetObject(StringResourceReader.GetString(2081)), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = CType(EmbeddedDataReader.ReadInt32(1416), System.Drawing.ContentAlignment)
        Me.cmdCancelar.ImeMode = CType(EmbeddedDataReader.ReadInt32(1420), System.Windows.Forms.ImeMode)
        Me.cmdCancelar.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1424), EmbeddedDataReader.ReadInt32(1428))
        Me.cmdCancelar.Name = StringResourceReader.GetString(2116)
        Me.cmdCancelar.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1432), EmbeddedDataReader.ReadInt32(1436))
        Me.cmdCancelar.TabIndex = EmbeddedDataReader.ReadInt32(1440)
        Me.cmdCancelar.Text = StringResourceReader.GetString(1719)
        Me.cmdCancelar.TextAlign = CType(EmbeddedDataReader.ReadInt32(1444), System.Drawing.ContentAlignment)
        Me.cmdCancelar.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(1448) <> 0
        '
        'Label3
        '
        Me.Label3.AutoSize = EmbeddedDataReader.ReadInt32(1452) <> 0
        Me.Label3.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1456), CType(EmbeddedDataReader.ReadInt32(1460), System.Drawing.FontStyle))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = CType(EmbeddedDataReader.ReadInt32(1464), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1468), EmbeddedDataReader.ReadInt32(1472))
        Me.Label3.Name = StringResourceReader.GetString(2139)
        Me.Label3.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1476), EmbeddedDataReader.ReadInt32(1480))
        Me.Label3.TabIndex = EmbeddedDataReader.ReadInt32(1484)
        Me.Label3.Text = StringResourceReader.GetString(2152)
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = CType(EmbeddedDataReader.ReadInt32(1488), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1492), CType(EmbeddedDataReader.ReadInt32(1496), System.Drawing.FontStyle), CType(EmbeddedDataReader.ReadInt32(1500), System.Drawing.GraphicsUnit), CType(EmbeddedDataReader.ReadInt32(1504), Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject(StringResourceReader.GetString(2197)), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = CType(EmbeddedDataReader.ReadInt32(1508), System.Drawing.ContentAlignment)
        Me.cmdAceptar.ImeMode = CType(EmbeddedDataReader.ReadInt32(1512), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1516), EmbeddedDataReader.ReadInt32(1520))
        Me.cmdAceptar.Name = StringResourceReader.GetString(2230)
        Me.cmdAceptar.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1524), EmbeddedDataReader.ReadInt32(1528))
        Me.cmdAceptar.TabIndex = EmbeddedDataReader.ReadInt32(1532)
        Me.cmdAceptar.Text = StringResourceReader.GetString(1802)
        Me.cmdAceptar.TextAlign = CType(EmbeddedDataReader.ReadInt32(1536), System.Drawing.ContentAlignment)
        Me.cmdAceptar.UseVisualStyleBackColor = EmbeddedDataReader.ReadInt32(1540) <> 0
        '
        'txtPwConf
        '
        Me.txtPwConf.BorderStyle = CType(EmbeddedDataReader.ReadInt32(1544), System.Windows.Forms.BorderStyle)
        Me.txtPwConf.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1548))
        Me.txtPwConf.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1552), EmbeddedDataReader.ReadInt32(1556))
        Me.txtPwConf.MaxLength = EmbeddedDataReader.ReadInt32(1560)
        Me.txtPwConf.Name = StringResourceReader.GetString(2251)
        Me.txtPwConf.PasswordChar = ChrW(EmbeddedDataReader.ReadInt32(1564))
        Me.txtPwConf.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1568), EmbeddedDataReader.ReadInt32(1572))
        Me.txtPwConf.TabIndex = EmbeddedDataReader.ReadInt32(1576)
        '
        'Label1
        '
        Me.Label1.AutoSize = EmbeddedDataReader.ReadInt32(1580) <> 0
        Me.Label1.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1584), CType(EmbeddedDataReader.ReadInt32(1588), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = CType(EmbeddedDataReader.ReadInt32(1592), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1596), EmbeddedDataReader.ReadInt32(1600))
        Me.Label1.Name = StringResourceReader.GetString(2270)
        Me.Label1.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1604), EmbeddedDataReader.ReadInt32(1608))
        Me.Label1.TabIndex = EmbeddedDataReader.ReadInt32(1612)
        Me.Label1.Text = StringResourceReader.GetString(2283)
        '
        'txtPwNueva
        '
        Me.txtPwNueva.BorderStyle = CType(EmbeddedDataReader.ReadInt32(1616), System.Windows.Forms.BorderStyle)
        Me.txtPwNueva.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1620))
        Me.txtPwNueva.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1624), EmbeddedDataReader.ReadInt32(1628))
        Me.txtPwNueva.MaxLength = EmbeddedDataReader.ReadInt32(1632)
        Me.txtPwNueva.Name = StringResourceReader.GetString(2338)
        Me.txtPwNueva.PasswordChar = ChrW(EmbeddedDataReader.ReadInt32(1636))
        Me.txtPwNueva.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1640), EmbeddedDataReader.ReadInt32(1644))
        Me.txtPwNueva.TabIndex = EmbeddedDataReader.ReadInt32(1648)
        '
        'Label2
        '
        Me.Label2.AutoSize = EmbeddedDataReader.ReadInt32(1652) <> 0
        Me.Label2.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1656), CType(EmbeddedDataReader.ReadInt32(1660), System.Drawing.FontStyle))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = CType(EmbeddedDataReader.ReadInt32(1664), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1668), EmbeddedDataReader.ReadInt32(1672))
        Me.Label2.Name = StringResourceReader.GetString(2359)
        Me.Label2.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1676), EmbeddedDataReader.ReadInt32(1680))
        Me.Label2.TabIndex = EmbeddedDataReader.ReadInt32(1684)
        Me.Label2.Text = StringResourceReader.GetString(2372)
        '
        'txtPWAnt
        '
        Me.txtPWAnt.BorderStyle = CType(EmbeddedDataReader.ReadInt32(1688), System.Windows.Forms.BorderStyle)
        Me.txtPWAnt.Font = New System.Drawing.Font(StringResourceReader.GetString(107), EmbeddedDataReader.ReadSingle(1692))
        Me.txtPWAnt.Location = New System.Drawing.Point(EmbeddedDataReader.ReadInt32(1696), EmbeddedDataReader.ReadInt32(1700))
        Me.txtPWAnt.MaxLength = EmbeddedDataReader.ReadInt32(1704)
        Me.txtPWAnt.Name = StringResourceReader.GetString(2433)
        Me.txtPWAnt.PasswordChar = ChrW(EmbeddedDataReader.ReadInt32(1708))
        Me.txtPWAnt.Size = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1712), EmbeddedDataReader.ReadInt32(1716))
        Me.txtPWAnt.TabIndex = EmbeddedDataReader.ReadInt32(1720)
        '
        'frmCambioPWDireccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedDataReader.ReadSingle(1724), EmbeddedDataReader.ReadSingle(1728))
        Me.AutoScaleMode = CType(EmbeddedDataReader.ReadInt32(1732), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1736), EmbeddedDataReader.ReadInt32(1740))
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject(StringResourceReader.GetString(2450)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(EmbeddedDataReader.ReadInt32(1744), EmbeddedDataReader.ReadInt32(1748))
        Me.Name = StringResourceReader.GetString(2471)
        Me.StartPosition = CType(EmbeddedDataReader.ReadInt32(1752), System.Windows.Forms.FormStartPosition)
        Me.Text = StringResourceReader.GetString(2512)
        Me.WindowState = CType(EmbeddedDataReader.ReadInt32(1756), System.Windows.Forms.FormWindowState)
        Me.Panel2.ResumeLayout(EmbeddedDataReader.ReadInt32(1760) <> 0)
        Me.Panel1.ResumeLayout(EmbeddedDataReader.ReadInt32(1764) <> 0)
        Me.frHijo.ResumeLayout(EmbeddedDataReader.ReadInt32(1768) <> 0)
        Me.Panel4.ResumeLayout(EmbeddedDataReader.ReadInt32(1772) <> 0)
        Me.Panel5.ResumeLayout(EmbeddedDataReader.ReadInt32(1776) <> 0)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(EmbeddedDataReader.ReadInt32(1780) <> 0)
        Me.Panel6.ResumeLayout(EmbeddedDataReader.ReadInt32(1784) <> 0)
        Me.Panel6.PerformLayout()
        Me.panelError.ResumeLayout(EmbeddedDataReader.ReadInt32(1788) <> 0)
        CType(Me.numAnyo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(EmbeddedDataReader.ReadInt32(1792) <> 0)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(EmbeddedDataReader.ReadInt32(1796) <> 0)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtPWRecordatorio As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents panelError As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numAnyo As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMes As System.Windows.Forms.NumericUpDown
    Friend WithEvents numDia As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar2 As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarFin As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtApellidoMadre As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents txtPwConf As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPwNueva As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPWAnt As System.Windows.Forms.TextBox
    Friend WithEvents lblTitulo2 As System.Windows.Forms.Label
    Friend WithEvents cmdRecuerdaPW As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
End Class
