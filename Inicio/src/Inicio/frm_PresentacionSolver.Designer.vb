Imports Licensing

Namespace Inicio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PresentacionSolver
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_PresentacionSolver))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.frConfInicial = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblSitioDescarga = New System.Windows.Forms.Label()
        Me.txtOtrasDescargas = New System.Windows.Forms.TextBox()
        Me.optOtrasDescargas = New System.Windows.Forms.RadioButton()
        Me.cbSitioDescarga = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panelBanderas = New PanelTactil.PanelTactil()
        Me.txt_Email = New System.Windows.Forms.TextBox()
        Me.picBanderaSel = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.opt2Dec = New System.Windows.Forms.RadioButton()
        Me.opt0Dec = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtImpuesto = New System.Windows.Forms.TextBox()
        Me.cbImpuesto = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbMoneda = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_Pais = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Nombre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTipoPrograma = New System.Windows.Forms.Label()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.frConfInicial.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.picBanderaSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(21784), NumericConstants.GetInt32(21788), NumericConstants.GetInt32(21792))
        Me.Panel2.Controls.Add(Me.cmdAceptar)
        Me.Panel2.Location = New System.Drawing.Point(NumericConstants.GetInt32(21796), NumericConstants.GetInt32(21800))
        Me.Panel2.Name = StringTable.ReadEncodedString(8732)
        Me.Panel2.Size = New System.Drawing.Size(NumericConstants.GetInt32(21804), NumericConstants.GetInt32(21808))
        Me.Panel2.TabIndex = NumericConstants.GetInt32(21812)
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatStyle = CType(NumericConstants.GetInt32(21816), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(21820), CType(NumericConstants.GetInt32(21824), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(21828), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(21832)))
        Me.cmdAceptar.Image = CType(resources.GetObject(StringTable.ReadEncodedString(32701)), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = CType(NumericConstants.GetInt32(21836), System.Drawing.ContentAlignment)
        Me.cmdAceptar.ImeMode = CType(NumericConstants.GetInt32(21840), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(NumericConstants.GetInt32(21844), NumericConstants.GetInt32(21848))
        Me.cmdAceptar.Name = StringTable.ReadEncodedString(32734)
        Me.cmdAceptar.Size = New System.Drawing.Size(NumericConstants.GetInt32(21852), NumericConstants.GetInt32(21856))
        Me.cmdAceptar.TabIndex = NumericConstants.GetInt32(21860)
        Me.cmdAceptar.Text = StringTable.ReadEncodedString(1088)
        Me.cmdAceptar.UseVisualStyleBackColor = NumericConstants.GetInt32(21864) <> 0
        '
        'frConfInicial
        '
        Me.frConfInicial.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(21868), NumericConstants.GetInt32(21872), NumericConstants.GetInt32(21876))
        Me.frConfInicial.Controls.Add(Me.fr_SeparacionH2)
        Me.frConfInicial.Controls.Add(Me.Panel1)
        Me.frConfInicial.Controls.Add(Me.lblTipoPrograma)
        Me.frConfInicial.Font = New System.Drawing.Font(StringTable.ReadEncodedString(12899), NumericConstants.GetSingle(21880))
        Me.frConfInicial.Location = New System.Drawing.Point(NumericConstants.GetInt32(21884), NumericConstants.GetInt32(21888))
        Me.frConfInicial.Name = StringTable.ReadEncodedString(31828)
        Me.frConfInicial.Size = New System.Drawing.Size(NumericConstants.GetInt32(21892), NumericConstants.GetInt32(21896))
        Me.frConfInicial.TabIndex = NumericConstants.GetInt32(21900)
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(21904), NumericConstants.GetInt32(21908), NumericConstants.GetInt32(21912))
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(NumericConstants.GetInt32(21916), NumericConstants.GetInt32(21920))
        Me.fr_SeparacionH2.Name = StringTable.ReadEncodedString(1015)
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(NumericConstants.GetInt32(21924), NumericConstants.GetInt32(21928))
        Me.fr_SeparacionH2.TabIndex = NumericConstants.GetInt32(21932)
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
        Me.Panel1.Location = New System.Drawing.Point(NumericConstants.GetInt32(21936), NumericConstants.GetInt32(21940))
        Me.Panel1.Name = StringTable.ReadEncodedString(8324)
        Me.Panel1.Size = New System.Drawing.Size(NumericConstants.GetInt32(21944), NumericConstants.GetInt32(21948))
        Me.Panel1.TabIndex = NumericConstants.GetInt32(21952)
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.lblSitioDescarga)
        Me.Panel3.Controls.Add(Me.txtOtrasDescargas)
        Me.Panel3.Controls.Add(Me.optOtrasDescargas)
        Me.Panel3.Controls.Add(Me.cbSitioDescarga)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Location = New System.Drawing.Point(NumericConstants.GetInt32(21956), NumericConstants.GetInt32(21960))
        Me.Panel3.Name = StringTable.ReadEncodedString(68)
        Me.Panel3.Size = New System.Drawing.Size(NumericConstants.GetInt32(21964), NumericConstants.GetInt32(21968))
        Me.Panel3.TabIndex = NumericConstants.GetInt32(21972)
        '
        'lblSitioDescarga
        '
        Me.lblSitioDescarga.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(21976), CType(NumericConstants.GetInt32(21980), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(21984), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(21988)))
        Me.lblSitioDescarga.Location = New System.Drawing.Point(NumericConstants.GetInt32(21992), NumericConstants.GetInt32(21996))
        Me.lblSitioDescarga.Name = StringTable.ReadEncodedString(33370)
        Me.lblSitioDescarga.Size = New System.Drawing.Size(NumericConstants.GetInt32(22000), NumericConstants.GetInt32(22004))
        Me.lblSitioDescarga.TabIndex = NumericConstants.GetInt32(22008)
        Me.lblSitioDescarga.Text = StringTable.ReadEncodedString(3219)
        Me.lblSitioDescarga.TextAlign = CType(NumericConstants.GetInt32(22012), System.Drawing.ContentAlignment)
        '
        'txtOtrasDescargas
        '
        Me.txtOtrasDescargas.BorderStyle = CType(NumericConstants.GetInt32(22016), System.Windows.Forms.BorderStyle)
        Me.txtOtrasDescargas.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22020), CType(NumericConstants.GetInt32(22024), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22028), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22032)))
        Me.txtOtrasDescargas.Location = New System.Drawing.Point(NumericConstants.GetInt32(22036), NumericConstants.GetInt32(22040))
        Me.txtOtrasDescargas.Name = StringTable.ReadEncodedString(33335)
        Me.txtOtrasDescargas.Size = New System.Drawing.Size(NumericConstants.GetInt32(22044), NumericConstants.GetInt32(22048))
        Me.txtOtrasDescargas.TabIndex = NumericConstants.GetInt32(22052)
        Me.txtOtrasDescargas.Visible = NumericConstants.GetInt32(22056) <> 0
        '
        'optOtrasDescargas
        '
        Me.optOtrasDescargas.AutoSize = NumericConstants.GetInt32(22060) <> 0
        Me.optOtrasDescargas.FlatStyle = CType(NumericConstants.GetInt32(22064), System.Windows.Forms.FlatStyle)
        Me.optOtrasDescargas.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22068), CType(NumericConstants.GetInt32(22072), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22076), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22080)))
        Me.optOtrasDescargas.Location = New System.Drawing.Point(NumericConstants.GetInt32(22084), NumericConstants.GetInt32(22088))
        Me.optOtrasDescargas.Name = StringTable.ReadEncodedString(33289)
        Me.optOtrasDescargas.Size = New System.Drawing.Size(NumericConstants.GetInt32(22092), NumericConstants.GetInt32(22096))
        Me.optOtrasDescargas.TabIndex = NumericConstants.GetInt32(22100)
        Me.optOtrasDescargas.Text = StringTable.ReadEncodedString(33324)
        Me.optOtrasDescargas.UseVisualStyleBackColor = NumericConstants.GetInt32(22104) <> 0
        '
        'cbSitioDescarga
        '
        Me.cbSitioDescarga.DropDownStyle = CType(NumericConstants.GetInt32(22108), System.Windows.Forms.ComboBoxStyle)
        Me.cbSitioDescarga.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22112), CType(NumericConstants.GetInt32(22116), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22120), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22124)))
        Me.cbSitioDescarga.FormattingEnabled = NumericConstants.GetInt32(22128) <> 0
        Me.cbSitioDescarga.Items.AddRange(New Object() {"", StringTable.ReadEncodedString(35290), StringTable.ReadEncodedString(32786), StringTable.ReadEncodedString(32811), StringTable.ReadEncodedString(32838), StringTable.ReadEncodedString(32873), StringTable.ReadEncodedString(32898), StringTable.ReadEncodedString(32923), StringTable.ReadEncodedString(32946), StringTable.ReadEncodedString(32985), StringTable.ReadEncodedString(33016), StringTable.ReadEncodedString(33041), StringTable.ReadEncodedString(33064), StringTable.ReadEncodedString(33099), StringTable.ReadEncodedString(33120)})
        Me.cbSitioDescarga.Location = New System.Drawing.Point(NumericConstants.GetInt32(22196), NumericConstants.GetInt32(22200))
        Me.cbSitioDescarga.Name = StringTable.ReadEncodedString(33149)
        Me.cbSitioDescarga.Size = New System.Drawing.Size(NumericConstants.GetInt32(22204), NumericConstants.GetInt32(22208))
        Me.cbSitioDescarga.TabIndex = NumericConstants.GetInt32(22212)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22216), CType(NumericConstants.GetInt32(22220), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22224), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22228)))
        Me.Label8.Location = New System.Drawing.Point(NumericConstants.GetInt32(22232), NumericConstants.GetInt32(22236))
        Me.Label8.Name = StringTable.ReadEncodedString(766)
        Me.Label8.Size = New System.Drawing.Size(NumericConstants.GetInt32(22240), NumericConstants.GetInt32(22244))
        Me.Label8.TabIndex = NumericConstants.GetInt32(22248)
        Me.Label8.Text = StringTable.ReadEncodedString(33180)
        Me.Label8.TextAlign = CType(NumericConstants.GetInt32(22252), System.Drawing.ContentAlignment)
        '
        'panelBanderas
        '
        Me.panelBanderas.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22256), NumericConstants.GetInt32(22260), NumericConstants.GetInt32(22264))
        Me.panelBanderas.ColorActivado = NumericConstants.GetInt32(22268) <> 0
        Me.panelBanderas.ColorPanel_1 = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22272), NumericConstants.GetInt32(22276), NumericConstants.GetInt32(22280))
        Me.panelBanderas.ColorPanel_2 = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22284), NumericConstants.GetInt32(22288), NumericConstants.GetInt32(22292))
        Me.panelBanderas.ColorPanel_3 = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(22296), NumericConstants.GetInt32(22300), NumericConstants.GetInt32(22304))
        Me.panelBanderas.ColorVisible = NumericConstants.GetInt32(22308) <> 0
        Me.panelBanderas.FlechaDerVisible = NumericConstants.GetInt32(22312) <> 0
        Me.panelBanderas.FlechaIzqVisible = NumericConstants.GetInt32(22316) <> 0
        Me.panelBanderas.Location = New System.Drawing.Point(NumericConstants.GetInt32(22320), NumericConstants.GetInt32(22324))
        Me.panelBanderas.MovimientoActivado = NumericConstants.GetInt32(22328) <> 0
        Me.panelBanderas.MovimientoVisible = NumericConstants.GetInt32(22332) <> 0
        Me.panelBanderas.Name = StringTable.ReadEncodedString(31855)
        Me.panelBanderas.NumColumnasPanelInterno = NumericConstants.GetInt32(22336)
        Me.panelBanderas.NumFilasPanelInterno = NumericConstants.GetInt32(22340)
        Me.panelBanderas.Size = New System.Drawing.Size(NumericConstants.GetInt32(22344), NumericConstants.GetInt32(22348))
        Me.panelBanderas.TabIndex = NumericConstants.GetInt32(22352)
        '
        'txt_Email
        '
        Me.txt_Email.BorderStyle = CType(NumericConstants.GetInt32(22356), System.Windows.Forms.BorderStyle)
        Me.txt_Email.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22360), CType(NumericConstants.GetInt32(22364), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22368), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22372)))
        Me.txt_Email.Location = New System.Drawing.Point(NumericConstants.GetInt32(22376), NumericConstants.GetInt32(22380))
        Me.txt_Email.Name = StringTable.ReadEncodedString(31882)
        Me.txt_Email.Size = New System.Drawing.Size(NumericConstants.GetInt32(22384), NumericConstants.GetInt32(22388))
        Me.txt_Email.TabIndex = NumericConstants.GetInt32(22392)
        '
        'picBanderaSel
        '
        Me.picBanderaSel.ImeMode = CType(NumericConstants.GetInt32(22396), System.Windows.Forms.ImeMode)
        Me.picBanderaSel.Location = New System.Drawing.Point(NumericConstants.GetInt32(22400), NumericConstants.GetInt32(22404))
        Me.picBanderaSel.Name = StringTable.ReadEncodedString(31901)
        Me.picBanderaSel.Size = New System.Drawing.Size(NumericConstants.GetInt32(22408), NumericConstants.GetInt32(22412))
        Me.picBanderaSel.SizeMode = CType(NumericConstants.GetInt32(22416), System.Windows.Forms.PictureBoxSizeMode)
        Me.picBanderaSel.TabIndex = NumericConstants.GetInt32(22420)
        Me.picBanderaSel.TabStop = NumericConstants.GetInt32(22424) <> 0
        '
        'Label7
        '
        Me.Label7.AutoSize = NumericConstants.GetInt32(22428) <> 0
        Me.Label7.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22432), CType(NumericConstants.GetInt32(22436), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22440), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22444)))
        Me.Label7.Location = New System.Drawing.Point(NumericConstants.GetInt32(22448), NumericConstants.GetInt32(22452))
        Me.Label7.Name = StringTable.ReadEncodedString(12326)
        Me.Label7.Size = New System.Drawing.Size(NumericConstants.GetInt32(22456), NumericConstants.GetInt32(22460))
        Me.Label7.TabIndex = NumericConstants.GetInt32(22464)
        Me.Label7.Text = StringTable.ReadEncodedString(9652)
        Me.Label7.TextAlign = CType(NumericConstants.GetInt32(22468), System.Drawing.ContentAlignment)
        '
        'opt2Dec
        '
        Me.opt2Dec.AutoSize = NumericConstants.GetInt32(22472) <> 0
        Me.opt2Dec.Checked = NumericConstants.GetInt32(22476) <> 0
        Me.opt2Dec.FlatStyle = CType(NumericConstants.GetInt32(22480), System.Windows.Forms.FlatStyle)
        Me.opt2Dec.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22484), CType(NumericConstants.GetInt32(22488), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22492), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22496)))
        Me.opt2Dec.Location = New System.Drawing.Point(NumericConstants.GetInt32(22500), NumericConstants.GetInt32(22504))
        Me.opt2Dec.Name = StringTable.ReadEncodedString(31928)
        Me.opt2Dec.Size = New System.Drawing.Size(NumericConstants.GetInt32(22508), NumericConstants.GetInt32(22512))
        Me.opt2Dec.TabIndex = NumericConstants.GetInt32(22516)
        Me.opt2Dec.TabStop = NumericConstants.GetInt32(22520) <> 0
        Me.opt2Dec.Text = StringTable.ReadEncodedString(31943)
        Me.opt2Dec.UseVisualStyleBackColor = NumericConstants.GetInt32(22524) <> 0
        '
        'opt0Dec
        '
        Me.opt0Dec.AutoSize = NumericConstants.GetInt32(22528) <> 0
        Me.opt0Dec.FlatStyle = CType(NumericConstants.GetInt32(22532), System.Windows.Forms.FlatStyle)
        Me.opt0Dec.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22536), CType(NumericConstants.GetInt32(22540), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22544), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22548)))
        Me.opt0Dec.Location = New System.Drawing.Point(NumericConstants.GetInt32(22552), NumericConstants.GetInt32(22556))
        Me.opt0Dec.Name = StringTable.ReadEncodedString(31966)
        Me.opt0Dec.Size = New System.Drawing.Size(NumericConstants.GetInt32(22560), NumericConstants.GetInt32(22564))
        Me.opt0Dec.TabIndex = NumericConstants.GetInt32(22568)
        Me.opt0Dec.Text = StringTable.ReadEncodedString(31981)
        Me.opt0Dec.UseVisualStyleBackColor = NumericConstants.GetInt32(22572) <> 0
        '
        'Label6
        '
        Me.Label6.AutoSize = NumericConstants.GetInt32(22576) <> 0
        Me.Label6.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22580), CType(NumericConstants.GetInt32(22584), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22588), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22592)))
        Me.Label6.Location = New System.Drawing.Point(NumericConstants.GetInt32(22596), NumericConstants.GetInt32(22600))
        Me.Label6.Name = StringTable.ReadEncodedString(12339)
        Me.Label6.Size = New System.Drawing.Size(NumericConstants.GetInt32(22604), NumericConstants.GetInt32(22608))
        Me.Label6.TabIndex = NumericConstants.GetInt32(22612)
        Me.Label6.Text = StringTable.ReadEncodedString(32004)
        Me.Label6.TextAlign = CType(NumericConstants.GetInt32(22616), System.Drawing.ContentAlignment)
        '
        'txtImpuesto
        '
        Me.txtImpuesto.BorderStyle = CType(NumericConstants.GetInt32(22620), System.Windows.Forms.BorderStyle)
        Me.txtImpuesto.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22624), CType(NumericConstants.GetInt32(22628), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22632), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22636)))
        Me.txtImpuesto.Location = New System.Drawing.Point(NumericConstants.GetInt32(22640), NumericConstants.GetInt32(22644))
        Me.txtImpuesto.Name = StringTable.ReadEncodedString(32071)
        Me.txtImpuesto.Size = New System.Drawing.Size(NumericConstants.GetInt32(22648), NumericConstants.GetInt32(22652))
        Me.txtImpuesto.TabIndex = NumericConstants.GetInt32(22656)
        Me.txtImpuesto.Visible = NumericConstants.GetInt32(22660) <> 0
        '
        'cbImpuesto
        '
        Me.cbImpuesto.DropDownStyle = CType(NumericConstants.GetInt32(22664), System.Windows.Forms.ComboBoxStyle)
        Me.cbImpuesto.FlatStyle = CType(NumericConstants.GetInt32(22668), System.Windows.Forms.FlatStyle)
        Me.cbImpuesto.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22672), CType(NumericConstants.GetInt32(22676), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22680), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22684)))
        Me.cbImpuesto.FormattingEnabled = NumericConstants.GetInt32(22688) <> 0
        Me.cbImpuesto.Items.AddRange(New Object() {"", StringTable.ReadEncodedString(32094), StringTable.ReadEncodedString(32103), StringTable.ReadEncodedString(32110), StringTable.ReadEncodedString(32117), StringTable.ReadEncodedString(32126), StringTable.ReadEncodedString(32133), StringTable.ReadEncodedString(32140), StringTable.ReadEncodedString(32151), StringTable.ReadEncodedString(32162), "NO"})
        Me.cbImpuesto.Location = New System.Drawing.Point(NumericConstants.GetInt32(22740), NumericConstants.GetInt32(22744))
        Me.cbImpuesto.Name = StringTable.ReadEncodedString(32178)
        Me.cbImpuesto.Size = New System.Drawing.Size(NumericConstants.GetInt32(22748), NumericConstants.GetInt32(22752))
        Me.cbImpuesto.TabIndex = NumericConstants.GetInt32(22756)
        '
        'Label5
        '
        Me.Label5.AutoSize = NumericConstants.GetInt32(22760) <> 0
        Me.Label5.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22764), CType(NumericConstants.GetInt32(22768), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22772), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22776)))
        Me.Label5.Location = New System.Drawing.Point(NumericConstants.GetInt32(22780), NumericConstants.GetInt32(22784))
        Me.Label5.Name = StringTable.ReadEncodedString(12313)
        Me.Label5.Size = New System.Drawing.Size(NumericConstants.GetInt32(22788), NumericConstants.GetInt32(22792))
        Me.Label5.TabIndex = NumericConstants.GetInt32(22796)
        Me.Label5.Text = StringTable.ReadEncodedString(32199)
        Me.Label5.TextAlign = CType(NumericConstants.GetInt32(22800), System.Drawing.ContentAlignment)
        '
        'Label4
        '
        Me.Label4.AutoSize = NumericConstants.GetInt32(22804) <> 0
        Me.Label4.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22808), CType(NumericConstants.GetInt32(22812), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22816), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22820)))
        Me.Label4.Location = New System.Drawing.Point(NumericConstants.GetInt32(22824), NumericConstants.GetInt32(22828))
        Me.Label4.Name = StringTable.ReadEncodedString(8671)
        Me.Label4.Size = New System.Drawing.Size(NumericConstants.GetInt32(22832), NumericConstants.GetInt32(22836))
        Me.Label4.TabIndex = NumericConstants.GetInt32(22840)
        Me.Label4.Text = StringTable.ReadEncodedString(32244)
        Me.Label4.TextAlign = CType(NumericConstants.GetInt32(22844), System.Drawing.ContentAlignment)
        '
        'cbMoneda
        '
        Me.cbMoneda.DropDownStyle = CType(NumericConstants.GetInt32(22848), System.Windows.Forms.ComboBoxStyle)
        Me.cbMoneda.FlatStyle = CType(NumericConstants.GetInt32(22852), System.Windows.Forms.FlatStyle)
        Me.cbMoneda.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22856), CType(NumericConstants.GetInt32(22860), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22864), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22868)))
        Me.cbMoneda.FormattingEnabled = NumericConstants.GetInt32(22872) <> 0
        Me.cbMoneda.Items.AddRange(New Object() {"", StringTable.ReadEncodedString(32287), StringTable.ReadEncodedString(32300), StringTable.ReadEncodedString(32315), StringTable.ReadEncodedString(32334), StringTable.ReadEncodedString(32345), StringTable.ReadEncodedString(32360), StringTable.ReadEncodedString(32373), StringTable.ReadEncodedString(32384), StringTable.ReadEncodedString(32393), StringTable.ReadEncodedString(32406), StringTable.ReadEncodedString(32421), StringTable.ReadEncodedString(32436), StringTable.ReadEncodedString(32445), StringTable.ReadEncodedString(32460), StringTable.ReadEncodedString(32469), StringTable.ReadEncodedString(32480)})
        Me.cbMoneda.Location = New System.Drawing.Point(NumericConstants.GetInt32(22948), NumericConstants.GetInt32(22952))
        Me.cbMoneda.Name = StringTable.ReadEncodedString(32487)
        Me.cbMoneda.Size = New System.Drawing.Size(NumericConstants.GetInt32(22956), NumericConstants.GetInt32(22960))
        Me.cbMoneda.TabIndex = NumericConstants.GetInt32(22964)
        '
        'Label3
        '
        Me.Label3.AutoSize = NumericConstants.GetInt32(22968) <> 0
        Me.Label3.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(22972), CType(NumericConstants.GetInt32(22976), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(22980), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(22984)))
        Me.Label3.Location = New System.Drawing.Point(NumericConstants.GetInt32(22988), NumericConstants.GetInt32(22992))
        Me.Label3.Name = StringTable.ReadEncodedString(154)
        Me.Label3.Size = New System.Drawing.Size(NumericConstants.GetInt32(22996), NumericConstants.GetInt32(23000))
        Me.Label3.TabIndex = NumericConstants.GetInt32(23004)
        Me.Label3.Text = StringTable.ReadEncodedString(32504)
        Me.Label3.TextAlign = CType(NumericConstants.GetInt32(23008), System.Drawing.ContentAlignment)
        '
        'cb_Pais
        '
        Me.cb_Pais.DropDownStyle = CType(NumericConstants.GetInt32(23012), System.Windows.Forms.ComboBoxStyle)
        Me.cb_Pais.FlatStyle = CType(NumericConstants.GetInt32(23016), System.Windows.Forms.FlatStyle)
        Me.cb_Pais.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(23020), CType(NumericConstants.GetInt32(23024), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23028), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23032)))
        Me.cb_Pais.FormattingEnabled = NumericConstants.GetInt32(23036) <> 0
        Me.cb_Pais.Location = New System.Drawing.Point(NumericConstants.GetInt32(23040), NumericConstants.GetInt32(23044))
        Me.cb_Pais.Name = StringTable.ReadEncodedString(32545)
        Me.cb_Pais.Size = New System.Drawing.Size(NumericConstants.GetInt32(23048), NumericConstants.GetInt32(23052))
        Me.cb_Pais.TabIndex = NumericConstants.GetInt32(23056)
        '
        'Label2
        '
        Me.Label2.AutoSize = NumericConstants.GetInt32(23060) <> 0
        Me.Label2.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(23064), CType(NumericConstants.GetInt32(23068), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23072), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23076)))
        Me.Label2.Location = New System.Drawing.Point(NumericConstants.GetInt32(23080), NumericConstants.GetInt32(23084))
        Me.Label2.Name = StringTable.ReadEncodedString(957)
        Me.Label2.Size = New System.Drawing.Size(NumericConstants.GetInt32(23088), NumericConstants.GetInt32(23092))
        Me.Label2.TabIndex = NumericConstants.GetInt32(23096)
        Me.Label2.Text = StringTable.ReadEncodedString(32560)
        Me.Label2.TextAlign = CType(NumericConstants.GetInt32(23100), System.Drawing.ContentAlignment)
        '
        'txt_Nombre
        '
        Me.txt_Nombre.BackColor = System.Drawing.Color.Yellow
        Me.txt_Nombre.BorderStyle = CType(NumericConstants.GetInt32(23104), System.Windows.Forms.BorderStyle)
        Me.txt_Nombre.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(23108), CType(NumericConstants.GetInt32(23112), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23116), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23120)))
        Me.txt_Nombre.Location = New System.Drawing.Point(NumericConstants.GetInt32(23124), NumericConstants.GetInt32(23128))
        Me.txt_Nombre.MaxLength = NumericConstants.GetInt32(23132)
        Me.txt_Nombre.Name = StringTable.ReadEncodedString(32597)
        Me.txt_Nombre.Size = New System.Drawing.Size(NumericConstants.GetInt32(23136), NumericConstants.GetInt32(23140))
        Me.txt_Nombre.TabIndex = NumericConstants.GetInt32(23144)
        '
        'Label1
        '
        Me.Label1.AutoSize = NumericConstants.GetInt32(23148) <> 0
        Me.Label1.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(23152), CType(NumericConstants.GetInt32(23156), System.Drawing.FontStyle), CType(NumericConstants.GetInt32(23160), System.Drawing.GraphicsUnit), CByte(NumericConstants.GetInt32(23164)))
        Me.Label1.Location = New System.Drawing.Point(NumericConstants.GetInt32(23168), NumericConstants.GetInt32(23172))
        Me.Label1.Name = StringTable.ReadEncodedString(567)
        Me.Label1.Size = New System.Drawing.Size(NumericConstants.GetInt32(23176), NumericConstants.GetInt32(23180))
        Me.Label1.TabIndex = NumericConstants.GetInt32(23184)
        Me.Label1.Text = StringTable.ReadEncodedString(32618)
        Me.Label1.TextAlign = CType(NumericConstants.GetInt32(23188), System.Drawing.ContentAlignment)
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(23192), CType(NumericConstants.GetInt32(23196), System.Drawing.FontStyle))
        Me.lblTipoPrograma.ForeColor = System.Drawing.Color.Black
        Me.lblTipoPrograma.ImeMode = CType(NumericConstants.GetInt32(23200), System.Windows.Forms.ImeMode)
        Me.lblTipoPrograma.Location = New System.Drawing.Point(NumericConstants.GetInt32(23204), NumericConstants.GetInt32(23208))
        Me.lblTipoPrograma.Name = StringTable.ReadEncodedString(32653)
        Me.lblTipoPrograma.Size = New System.Drawing.Size(NumericConstants.GetInt32(23212), NumericConstants.GetInt32(23216))
        Me.lblTipoPrograma.TabIndex = NumericConstants.GetInt32(23220)
        Me.lblTipoPrograma.Text = StringTable.ReadEncodedString(32684)
        Me.lblTipoPrograma.TextAlign = CType(NumericConstants.GetInt32(23224), System.Drawing.ContentAlignment)
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(23228), NumericConstants.GetInt32(23232), NumericConstants.GetInt32(23236))
        Me.fr_cabecera.Controls.Add(Me.Label9)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Location = New System.Drawing.Point(NumericConstants.GetInt32(23240), NumericConstants.GetInt32(23244))
        Me.fr_cabecera.Name = StringTable.ReadEncodedString(20935)
        Me.fr_cabecera.Size = New System.Drawing.Size(NumericConstants.GetInt32(23248), NumericConstants.GetInt32(23252))
        Me.fr_cabecera.TabIndex = NumericConstants.GetInt32(23256)
        '
        'Label9
        '
        Me.Label9.AutoSize = NumericConstants.GetInt32(23260) <> 0
        Me.Label9.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(23264), CType(NumericConstants.GetInt32(23268), System.Drawing.FontStyle))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = CType(NumericConstants.GetInt32(23272), System.Windows.Forms.ImeMode)
        Me.Label9.Location = New System.Drawing.Point(NumericConstants.GetInt32(23276), NumericConstants.GetInt32(23280))
        Me.Label9.Name = StringTable.ReadEncodedString(13888)
        Me.Label9.Size = New System.Drawing.Size(NumericConstants.GetInt32(23284), NumericConstants.GetInt32(23288))
        Me.Label9.TabIndex = NumericConstants.GetInt32(23292)
        Me.Label9.Text = StringTable.ReadEncodedString(30878)
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = CType(NumericConstants.GetInt32(23296), System.Windows.Forms.FlatStyle)
        Me.ImagenTitulo.Image = CType(resources.GetObject(StringTable.ReadEncodedString(20830)), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = CType(NumericConstants.GetInt32(23300), System.Windows.Forms.ImeMode)
        Me.ImagenTitulo.Location = New System.Drawing.Point(NumericConstants.GetInt32(23304), NumericConstants.GetInt32(23308))
        Me.ImagenTitulo.Name = StringTable.ReadEncodedString(20867)
        Me.ImagenTitulo.Size = New System.Drawing.Size(NumericConstants.GetInt32(23312), NumericConstants.GetInt32(23316))
        Me.ImagenTitulo.TabIndex = NumericConstants.GetInt32(23320)
        Me.ImagenTitulo.UseVisualStyleBackColor = NumericConstants.GetInt32(23324) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = NumericConstants.GetInt32(23328) <> 0
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), NumericConstants.GetSingle(23332), CType(NumericConstants.GetInt32(23336), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = CType(NumericConstants.GetInt32(23340), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(NumericConstants.GetInt32(23344), NumericConstants.GetInt32(23348))
        Me.lblTitulo.Name = StringTable.ReadEncodedString(1281)
        Me.lblTitulo.Size = New System.Drawing.Size(NumericConstants.GetInt32(23352), NumericConstants.GetInt32(23356))
        Me.lblTitulo.TabIndex = NumericConstants.GetInt32(23360)
        Me.lblTitulo.Text = StringTable.ReadEncodedString(30921)
        Me.lblTitulo.Visible = NumericConstants.GetInt32(23364) <> 0
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = NumericConstants.GetInt32(23368) <> 0
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.Black
        Me.lblInfo_bandera.ImeMode = CType(NumericConstants.GetInt32(23372), System.Windows.Forms.ImeMode)
        Me.lblInfo_bandera.Location = New System.Drawing.Point(NumericConstants.GetInt32(23376), NumericConstants.GetInt32(23380))
        Me.lblInfo_bandera.Name = StringTable.ReadEncodedString(31006)
        Me.lblInfo_bandera.Size = New System.Drawing.Size(NumericConstants.GetInt32(23384), NumericConstants.GetInt32(23388))
        Me.lblInfo_bandera.TabIndex = NumericConstants.GetInt32(23392)
        Me.lblInfo_bandera.Text = StringTable.ReadEncodedString(31037)
        Me.lblInfo_bandera.Visible = NumericConstants.GetInt32(23396) <> 0
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = NumericConstants.GetInt32(23400) <> 0
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.Black
        Me.LblInfo_Zoom1.ImeMode = CType(NumericConstants.GetInt32(23404), System.Windows.Forms.ImeMode)
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(NumericConstants.GetInt32(23408), NumericConstants.GetInt32(23412))
        Me.LblInfo_Zoom1.Name = StringTable.ReadEncodedString(31152)
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(NumericConstants.GetInt32(23416), NumericConstants.GetInt32(23420))
        Me.LblInfo_Zoom1.TabIndex = NumericConstants.GetInt32(23424)
        Me.LblInfo_Zoom1.Text = StringTable.ReadEncodedString(31179)
        Me.LblInfo_Zoom1.TextAlign = CType(NumericConstants.GetInt32(23428), System.Drawing.ContentAlignment)
        Me.LblInfo_Zoom1.Visible = NumericConstants.GetInt32(23432) <> 0
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = NumericConstants.GetInt32(23436) <> 0
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.Black
        Me.LblInfo_Zoom4.ImeMode = CType(NumericConstants.GetInt32(23440), System.Windows.Forms.ImeMode)
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(NumericConstants.GetInt32(23444), NumericConstants.GetInt32(23448))
        Me.LblInfo_Zoom4.Name = StringTable.ReadEncodedString(31276)
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(NumericConstants.GetInt32(23452), NumericConstants.GetInt32(23456))
        Me.LblInfo_Zoom4.TabIndex = NumericConstants.GetInt32(23460)
        Me.LblInfo_Zoom4.Text = StringTable.ReadEncodedString(31303)
        Me.LblInfo_Zoom4.TextAlign = CType(NumericConstants.GetInt32(23464), System.Drawing.ContentAlignment)
        Me.LblInfo_Zoom4.Visible = NumericConstants.GetInt32(23468) <> 0
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = NumericConstants.GetInt32(23472) <> 0
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.Black
        Me.LblInfo_Zoom3.ImeMode = CType(NumericConstants.GetInt32(23476), System.Windows.Forms.ImeMode)
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(NumericConstants.GetInt32(23480), NumericConstants.GetInt32(23484))
        Me.LblInfo_Zoom3.Name = StringTable.ReadEncodedString(31394)
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(NumericConstants.GetInt32(23488), NumericConstants.GetInt32(23492))
        Me.LblInfo_Zoom3.TabIndex = NumericConstants.GetInt32(23496)
        Me.LblInfo_Zoom3.Text = StringTable.ReadEncodedString(31421)
        Me.LblInfo_Zoom3.TextAlign = CType(NumericConstants.GetInt32(23500), System.Drawing.ContentAlignment)
        Me.LblInfo_Zoom3.Visible = NumericConstants.GetInt32(23504) <> 0
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = NumericConstants.GetInt32(23508) <> 0
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.Black
        Me.LblInfo_Zoom2.ImeMode = CType(NumericConstants.GetInt32(23512), System.Windows.Forms.ImeMode)
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(NumericConstants.GetInt32(23516), NumericConstants.GetInt32(23520))
        Me.LblInfo_Zoom2.Name = StringTable.ReadEncodedString(31510)
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(NumericConstants.GetInt32(23524), NumericConstants.GetInt32(23528))
        Me.LblInfo_Zoom2.TabIndex = NumericConstants.GetInt32(23532)
        Me.LblInfo_Zoom2.Text = StringTable.ReadEncodedString(31537)
        Me.LblInfo_Zoom2.TextAlign = CType(NumericConstants.GetInt32(23536), System.Drawing.ContentAlignment)
        Me.LblInfo_Zoom2.Visible = NumericConstants.GetInt32(23540) <> 0
        '
        'frm_PresentacionSolver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(NumericConstants.GetSingle(23544), NumericConstants.GetSingle(23548))
        Me.AutoScaleMode = CType(NumericConstants.GetInt32(23552), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(NumericConstants.GetInt32(23556), NumericConstants.GetInt32(23560))
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.frConfInicial)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = StringTable.ReadEncodedString(35321)
        Me.StartPosition = CType(NumericConstants.GetInt32(23564), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.ReadEncodedString(30878)
        Me.Panel2.ResumeLayout(NumericConstants.GetInt32(23568) <> 0)
        Me.frConfInicial.ResumeLayout(NumericConstants.GetInt32(23572) <> 0)
        Me.Panel1.ResumeLayout(NumericConstants.GetInt32(23576) <> 0)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(NumericConstants.GetInt32(23580) <> 0)
        Me.Panel3.PerformLayout()
        CType(Me.picBanderaSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_cabecera.ResumeLayout(NumericConstants.GetInt32(23584) <> 0)
        Me.fr_cabecera.PerformLayout()
        Me.ResumeLayout(NumericConstants.GetInt32(23588) <> 0)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents frConfInicial As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panelBanderas As PanelTactil.PanelTactil
    Friend WithEvents txt_Email As System.Windows.Forms.TextBox
    Friend WithEvents picBanderaSel As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents opt2Dec As System.Windows.Forms.RadioButton
    Friend WithEvents opt0Dec As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents cbImpuesto As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbMoneda As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_Pais As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_Nombre As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblSitioDescarga As System.Windows.Forms.Label
    Friend WithEvents txtOtrasDescargas As System.Windows.Forms.TextBox
    Friend WithEvents optOtrasDescargas As System.Windows.Forms.RadioButton
    Friend WithEvents cbSitioDescarga As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
End Namespace
