Partial Class frmAccionesGuardar
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccionesGuardar))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frFacturaTalleres = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.cmdCobrarFranquicia = New System.Windows.Forms.Button()
        Me.cmdCobrarSeguro = New System.Windows.Forms.Button()
        Me.cmdVolverTaller = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdNoCobrarTalleres = New System.Windows.Forms.Button()
        Me.cmdCobrarTalleres = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.frEnviandoTicketBai = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.frNumCopias = New System.Windows.Forms.Panel()
        Me.cmdNotaEntrega2 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.frDatosVenta = New System.Windows.Forms.Panel()
        Me.lblNumVenta = New System.Windows.Forms.Label()
        Me.lblinfoNumero = New System.Windows.Forms.Label()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdImprimirAlbaran = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optListados = New System.Windows.Forms.RadioButton()
        Me.optTickets = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmd4Copia = New System.Windows.Forms.Button()
        Me.cmd3Copia = New System.Windows.Forms.Button()
        Me.cmd2Copia = New System.Windows.Forms.Button()
        Me.cmd1Copia = New System.Windows.Forms.Button()
        Me.lblNumCopias = New System.Windows.Forms.Label()
        Me.cmdSalirAlbaran = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frImprimirEnviar = New System.Windows.Forms.Panel()
        Me.cmdImprimirTicket = New System.Windows.Forms.Button()
        Me.cmdContratoConfi = New System.Windows.Forms.Button()
        Me.cmdImprimiRecibo = New System.Windows.Forms.Button()
        Me.cmdNotaEntrega = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optMenu = New System.Windows.Forms.RadioButton()
        Me.optClientes = New System.Windows.Forms.RadioButton()
        Me.frFactura = New System.Windows.Forms.Panel()
        Me.cmdVolver = New System.Windows.Forms.Button()
        Me.lblInfoPagoCliente = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdCobrar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frPago = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.frObservacionesVenta = New System.Windows.Forms.Panel()
        Me.txtObsVenta = New System.Windows.Forms.TextBox()
        Me.lblCaracteresObsVenta = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.frFormasPago = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panelFPago = New PanelTactil.PanelTactil()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frCambiaCliente = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmrDesplazamiento = New System.Windows.Forms.Timer(Me.components)
        Me.frOrdenTrabajo = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbOrdenTrabajoSeparadas = New System.Windows.Forms.RadioButton()
        Me.rbOrdentrabajoTodas = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnImprimirOrdenTrabajo = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.frFacturaTalleres.SuspendLayout()
        Me.frEnviandoTicketBai.SuspendLayout()
        Me.frNumCopias.SuspendLayout()
        Me.frDatosVenta.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frImprimirEnviar.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.frFactura.SuspendLayout()
        Me.frPago.SuspendLayout()
        Me.frObservacionesVenta.SuspendLayout()
        Me.frFormasPago.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frCambiaCliente.SuspendLayout()
        Me.frOrdenTrabajo.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.frFacturaTalleres)
        Me.Panel1.Controls.Add(Me.frEnviandoTicketBai)
        Me.Panel1.Controls.Add(Me.frNumCopias)
        Me.Panel1.Controls.Add(Me.frImprimirEnviar)
        Me.Panel1.Controls.Add(Me.frFactura)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(428, 243)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1017, 235)
        Me.Panel1.TabIndex = 0
        '
        'frFacturaTalleres
        '
        Me.frFacturaTalleres.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frFacturaTalleres.Controls.Add(Me.Button7)
        Me.frFacturaTalleres.Controls.Add(Me.Button12)
        Me.frFacturaTalleres.Controls.Add(Me.Button13)
        Me.frFacturaTalleres.Controls.Add(Me.Button14)
        Me.frFacturaTalleres.Controls.Add(Me.Button11)
        Me.frFacturaTalleres.Controls.Add(Me.Button10)
        Me.frFacturaTalleres.Controls.Add(Me.Button9)
        Me.frFacturaTalleres.Controls.Add(Me.Button8)
        Me.frFacturaTalleres.Controls.Add(Me.cmdCobrarFranquicia)
        Me.frFacturaTalleres.Controls.Add(Me.cmdCobrarSeguro)
        Me.frFacturaTalleres.Controls.Add(Me.cmdVolverTaller)
        Me.frFacturaTalleres.Controls.Add(Me.Label13)
        Me.frFacturaTalleres.Controls.Add(Me.cmdNoCobrarTalleres)
        Me.frFacturaTalleres.Controls.Add(Me.cmdCobrarTalleres)
        Me.frFacturaTalleres.Controls.Add(Me.Label14)
        Me.frFacturaTalleres.Location = New System.Drawing.Point(14, 26)
        Me.frFacturaTalleres.Name = "frFacturaTalleres"
        Me.frFacturaTalleres.Size = New System.Drawing.Size(988, 204)
        Me.frFacturaTalleres.TabIndex = 11
        Me.frFacturaTalleres.Visible = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button7.Location = New System.Drawing.Point(69, 667)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(92, 48)
        Me.Button7.TabIndex = 293
        Me.Button7.Text = "1 Copia fra."
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button12.Location = New System.Drawing.Point(354, 667)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(92, 48)
        Me.Button12.TabIndex = 292
        Me.Button12.Text = "4 Copias Albar."
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.Location = New System.Drawing.Point(354, 595)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(92, 48)
        Me.Button13.TabIndex = 291
        Me.Button13.Text = "4 Copias fra."
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14.Location = New System.Drawing.Point(354, 519)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(92, 48)
        Me.Button14.TabIndex = 290
        Me.Button14.Text = "3 Copias fra."
        Me.Button14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.Location = New System.Drawing.Point(69, 595)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(92, 48)
        Me.Button11.TabIndex = 289
        Me.Button11.Text = "2 Copias fra."
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Location = New System.Drawing.Point(69, 519)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(92, 48)
        Me.Button10.TabIndex = 288
        Me.Button10.Text = "1 Copia fra."
        Me.Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Location = New System.Drawing.Point(785, 595)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(92, 48)
        Me.Button9.TabIndex = 287
        Me.Button9.Text = "Nota Entrega"
        Me.Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(785, 519)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(92, 48)
        Me.Button8.TabIndex = 286
        Me.Button8.Text = "Recibo"
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button8.UseVisualStyleBackColor = False
        '
        'cmdCobrarFranquicia
        '
        Me.cmdCobrarFranquicia.BackColor = System.Drawing.Color.White
        Me.cmdCobrarFranquicia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCobrarFranquicia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCobrarFranquicia.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCobrarFranquicia.ForeColor = System.Drawing.Color.Black
        Me.cmdCobrarFranquicia.Image = CType(resources.GetObject("cmdCobrarFranquicia.Image"), System.Drawing.Image)
        Me.cmdCobrarFranquicia.Location = New System.Drawing.Point(183, 519)
        Me.cmdCobrarFranquicia.Name = "cmdCobrarFranquicia"
        Me.cmdCobrarFranquicia.Size = New System.Drawing.Size(165, 95)
        Me.cmdCobrarFranquicia.TabIndex = 285
        Me.cmdCobrarFranquicia.UseVisualStyleBackColor = False
        '
        'cmdCobrarSeguro
        '
        Me.cmdCobrarSeguro.BackColor = System.Drawing.Color.White
        Me.cmdCobrarSeguro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCobrarSeguro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCobrarSeguro.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCobrarSeguro.ForeColor = System.Drawing.Color.Black
        Me.cmdCobrarSeguro.Image = CType(resources.GetObject("cmdCobrarSeguro.Image"), System.Drawing.Image)
        Me.cmdCobrarSeguro.Location = New System.Drawing.Point(536, 519)
        Me.cmdCobrarSeguro.Name = "cmdCobrarSeguro"
        Me.cmdCobrarSeguro.Size = New System.Drawing.Size(165, 95)
        Me.cmdCobrarSeguro.TabIndex = 284
        Me.cmdCobrarSeguro.UseVisualStyleBackColor = False
        '
        'cmdVolverTaller
        '
        Me.cmdVolverTaller.BackColor = System.Drawing.Color.White
        Me.cmdVolverTaller.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVolverTaller.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVolverTaller.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVolverTaller.ForeColor = System.Drawing.Color.Black
        Me.cmdVolverTaller.Image = CType(resources.GetObject("cmdVolverTaller.Image"), System.Drawing.Image)
        Me.cmdVolverTaller.Location = New System.Drawing.Point(862, 43)
        Me.cmdVolverTaller.Name = "cmdVolverTaller"
        Me.cmdVolverTaller.Size = New System.Drawing.Size(116, 125)
        Me.cmdVolverTaller.TabIndex = 12
        Me.cmdVolverTaller.Text = "Volver atrás"
        Me.cmdVolverTaller.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVolverTaller.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdVolverTaller.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(149, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(690, 23)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "¿Desea facturar el presupuesto y generar la venta correspondiente?"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdNoCobrarTalleres
        '
        Me.cmdNoCobrarTalleres.BackColor = System.Drawing.Color.White
        Me.cmdNoCobrarTalleres.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNoCobrarTalleres.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNoCobrarTalleres.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNoCobrarTalleres.ForeColor = System.Drawing.Color.Black
        Me.cmdNoCobrarTalleres.Image = CType(resources.GetObject("cmdNoCobrarTalleres.Image"), System.Drawing.Image)
        Me.cmdNoCobrarTalleres.Location = New System.Drawing.Point(536, 43)
        Me.cmdNoCobrarTalleres.Name = "cmdNoCobrarTalleres"
        Me.cmdNoCobrarTalleres.Size = New System.Drawing.Size(165, 95)
        Me.cmdNoCobrarTalleres.TabIndex = 3
        Me.cmdNoCobrarTalleres.UseVisualStyleBackColor = False
        '
        'cmdCobrarTalleres
        '
        Me.cmdCobrarTalleres.BackColor = System.Drawing.Color.White
        Me.cmdCobrarTalleres.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCobrarTalleres.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCobrarTalleres.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCobrarTalleres.ForeColor = System.Drawing.Color.Black
        Me.cmdCobrarTalleres.Image = CType(resources.GetObject("cmdCobrarTalleres.Image"), System.Drawing.Image)
        Me.cmdCobrarTalleres.Location = New System.Drawing.Point(183, 43)
        Me.cmdCobrarTalleres.Name = "cmdCobrarTalleres"
        Me.cmdCobrarTalleres.Size = New System.Drawing.Size(165, 95)
        Me.cmdCobrarTalleres.TabIndex = 2
        Me.cmdCobrarTalleres.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(149, 78)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(690, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Facturar"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frEnviandoTicketBai
        '
        Me.frEnviandoTicketBai.Controls.Add(Me.ProgressBar1)
        Me.frEnviandoTicketBai.Controls.Add(Me.Label21)
        Me.frEnviandoTicketBai.Location = New System.Drawing.Point(1002, 290)
        Me.frEnviandoTicketBai.Name = "frEnviandoTicketBai"
        Me.frEnviandoTicketBai.Size = New System.Drawing.Size(960, 600)
        Me.frEnviandoTicketBai.TabIndex = 17
        Me.frEnviandoTicketBai.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(33, 340)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(902, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 27
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(384, 308)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(201, 23)
        Me.Label21.TabIndex = 26
        Me.Label21.Text = "Enviando a Hacienda..."
        '
        'frNumCopias
        '
        Me.frNumCopias.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frNumCopias.Controls.Add(Me.cmdNotaEntrega2)
        Me.frNumCopias.Controls.Add(Me.Label10)
        Me.frNumCopias.Controls.Add(Me.frDatosVenta)
        Me.frNumCopias.Controls.Add(Me.cmdImprimirAlbaran)
        Me.frNumCopias.Controls.Add(Me.GroupBox1)
        Me.frNumCopias.Controls.Add(Me.Panel3)
        Me.frNumCopias.Controls.Add(Me.cmdSalirAlbaran)
        Me.frNumCopias.Controls.Add(Me.Label4)
        Me.frNumCopias.Location = New System.Drawing.Point(1394, 876)
        Me.frNumCopias.Name = "frNumCopias"
        Me.frNumCopias.Size = New System.Drawing.Size(1139, 587)
        Me.frNumCopias.TabIndex = 13
        Me.frNumCopias.Visible = False
        '
        'cmdNotaEntrega2
        '
        Me.cmdNotaEntrega2.BackColor = System.Drawing.Color.White
        Me.cmdNotaEntrega2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNotaEntrega2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNotaEntrega2.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNotaEntrega2.ForeColor = System.Drawing.Color.Black
        Me.cmdNotaEntrega2.Image = CType(resources.GetObject("cmdNotaEntrega2.Image"), System.Drawing.Image)
        Me.cmdNotaEntrega2.Location = New System.Drawing.Point(772, 490)
        Me.cmdNotaEntrega2.Name = "cmdNotaEntrega2"
        Me.cmdNotaEntrega2.Size = New System.Drawing.Size(145, 63)
        Me.cmdNotaEntrega2.TabIndex = 186
        Me.cmdNotaEntrega2.Text = "Nota Entrega"
        Me.cmdNotaEntrega2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNotaEntrega2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNotaEntrega2.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(114, 238)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 17)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Label"
        Me.Label10.Visible = False
        '
        'frDatosVenta
        '
        Me.frDatosVenta.Controls.Add(Me.lblNumVenta)
        Me.frDatosVenta.Controls.Add(Me.lblinfoNumero)
        Me.frDatosVenta.Controls.Add(Me.lblNomCliente)
        Me.frDatosVenta.Controls.Add(Me.Label9)
        Me.frDatosVenta.Location = New System.Drawing.Point(258, 177)
        Me.frDatosVenta.Name = "frDatosVenta"
        Me.frDatosVenta.Size = New System.Drawing.Size(623, 95)
        Me.frDatosVenta.TabIndex = 155
        '
        'lblNumVenta
        '
        Me.lblNumVenta.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumVenta.ForeColor = System.Drawing.Color.Black
        Me.lblNumVenta.Location = New System.Drawing.Point(404, 32)
        Me.lblNumVenta.Name = "lblNumVenta"
        Me.lblNumVenta.Size = New System.Drawing.Size(124, 23)
        Me.lblNumVenta.TabIndex = 7
        Me.lblNumVenta.Text = "Num.venta"
        Me.lblNumVenta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblinfoNumero
        '
        Me.lblinfoNumero.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinfoNumero.ForeColor = System.Drawing.Color.Black
        Me.lblinfoNumero.Location = New System.Drawing.Point(404, 8)
        Me.lblinfoNumero.Name = "lblinfoNumero"
        Me.lblinfoNumero.Size = New System.Drawing.Size(124, 23)
        Me.lblinfoNumero.TabIndex = 6
        Me.lblinfoNumero.Text = "Numero"
        Me.lblinfoNumero.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ForeColor = System.Drawing.Color.Black
        Me.lblNomCliente.Location = New System.Drawing.Point(113, 32)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(285, 23)
        Me.lblNomCliente.TabIndex = 5
        Me.lblNomCliente.Text = "Num.venta"
        Me.lblNomCliente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(113, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(285, 23)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Nombre del Cliente"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdImprimirAlbaran
        '
        Me.cmdImprimirAlbaran.BackColor = System.Drawing.Color.White
        Me.cmdImprimirAlbaran.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimirAlbaran.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimirAlbaran.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimirAlbaran.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimirAlbaran.Image = CType(resources.GetObject("cmdImprimirAlbaran.Image"), System.Drawing.Image)
        Me.cmdImprimirAlbaran.Location = New System.Drawing.Point(452, 490)
        Me.cmdImprimirAlbaran.Name = "cmdImprimirAlbaran"
        Me.cmdImprimirAlbaran.Size = New System.Drawing.Size(155, 63)
        Me.cmdImprimirAlbaran.TabIndex = 10
        Me.cmdImprimirAlbaran.Text = "Marcar como impreso"
        Me.cmdImprimirAlbaran.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdImprimirAlbaran.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdImprimirAlbaran.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optListados)
        Me.GroupBox1.Controls.Add(Me.optTickets)
        Me.GroupBox1.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(722, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 120)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Seleccion modo"
        '
        'optListados
        '
        Me.optListados.AutoSize = True
        Me.optListados.Checked = True
        Me.optListados.Location = New System.Drawing.Point(26, 68)
        Me.optListados.Name = "optListados"
        Me.optListados.Size = New System.Drawing.Size(88, 21)
        Me.optListados.TabIndex = 1
        Me.optListados.TabStop = True
        Me.optListados.Text = "Listados"
        Me.optListados.UseVisualStyleBackColor = True
        '
        'optTickets
        '
        Me.optTickets.AutoSize = True
        Me.optTickets.Location = New System.Drawing.Point(26, 28)
        Me.optTickets.Name = "optTickets"
        Me.optTickets.Size = New System.Drawing.Size(79, 21)
        Me.optTickets.TabIndex = 0
        Me.optTickets.Text = "Tickets"
        Me.optTickets.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.Controls.Add(Me.cmd4Copia)
        Me.Panel3.Controls.Add(Me.cmd3Copia)
        Me.Panel3.Controls.Add(Me.cmd2Copia)
        Me.Panel3.Controls.Add(Me.cmd1Copia)
        Me.Panel3.Controls.Add(Me.lblNumCopias)
        Me.Panel3.Location = New System.Drawing.Point(1249, 31)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(111, 422)
        Me.Panel3.TabIndex = 7
        '
        'cmd4Copia
        '
        Me.cmd4Copia.BackColor = System.Drawing.Color.White
        Me.cmd4Copia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd4Copia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd4Copia.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd4Copia.ForeColor = System.Drawing.Color.Black
        Me.cmd4Copia.Image = CType(resources.GetObject("cmd4Copia.Image"), System.Drawing.Image)
        Me.cmd4Copia.Location = New System.Drawing.Point(9, 224)
        Me.cmd4Copia.Name = "cmd4Copia"
        Me.cmd4Copia.Size = New System.Drawing.Size(92, 74)
        Me.cmd4Copia.TabIndex = 1
        Me.cmd4Copia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd4Copia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd4Copia.UseVisualStyleBackColor = False
        '
        'cmd3Copia
        '
        Me.cmd3Copia.BackColor = System.Drawing.Color.White
        Me.cmd3Copia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd3Copia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd3Copia.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd3Copia.ForeColor = System.Drawing.Color.Black
        Me.cmd3Copia.Image = CType(resources.GetObject("cmd3Copia.Image"), System.Drawing.Image)
        Me.cmd3Copia.Location = New System.Drawing.Point(9, 148)
        Me.cmd3Copia.Name = "cmd3Copia"
        Me.cmd3Copia.Size = New System.Drawing.Size(92, 74)
        Me.cmd3Copia.TabIndex = 2
        Me.cmd3Copia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd3Copia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd3Copia.UseVisualStyleBackColor = False
        '
        'cmd2Copia
        '
        Me.cmd2Copia.BackColor = System.Drawing.Color.White
        Me.cmd2Copia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd2Copia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd2Copia.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2Copia.ForeColor = System.Drawing.Color.Black
        Me.cmd2Copia.Image = CType(resources.GetObject("cmd2Copia.Image"), System.Drawing.Image)
        Me.cmd2Copia.Location = New System.Drawing.Point(9, 72)
        Me.cmd2Copia.Name = "cmd2Copia"
        Me.cmd2Copia.Size = New System.Drawing.Size(92, 74)
        Me.cmd2Copia.TabIndex = 3
        Me.cmd2Copia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd2Copia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd2Copia.UseVisualStyleBackColor = False
        '
        'cmd1Copia
        '
        Me.cmd1Copia.BackColor = System.Drawing.Color.White
        Me.cmd1Copia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd1Copia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd1Copia.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd1Copia.ForeColor = System.Drawing.Color.Black
        Me.cmd1Copia.Image = CType(resources.GetObject("cmd1Copia.Image"), System.Drawing.Image)
        Me.cmd1Copia.Location = New System.Drawing.Point(9, -4)
        Me.cmd1Copia.Name = "cmd1Copia"
        Me.cmd1Copia.Size = New System.Drawing.Size(92, 74)
        Me.cmd1Copia.TabIndex = 4
        Me.cmd1Copia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd1Copia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd1Copia.UseVisualStyleBackColor = False
        '
        'lblNumCopias
        '
        Me.lblNumCopias.AutoSize = True
        Me.lblNumCopias.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumCopias.Location = New System.Drawing.Point(17, -29)
        Me.lblNumCopias.Name = "lblNumCopias"
        Me.lblNumCopias.Size = New System.Drawing.Size(77, 23)
        Me.lblNumCopias.TabIndex = 0
        Me.lblNumCopias.Text = "Recibo"
        '
        'cmdSalirAlbaran
        '
        Me.cmdSalirAlbaran.BackColor = System.Drawing.Color.White
        Me.cmdSalirAlbaran.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalirAlbaran.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalirAlbaran.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalirAlbaran.ForeColor = System.Drawing.Color.Black
        Me.cmdSalirAlbaran.Image = CType(resources.GetObject("cmdSalirAlbaran.Image"), System.Drawing.Image)
        Me.cmdSalirAlbaran.Location = New System.Drawing.Point(939, 31)
        Me.cmdSalirAlbaran.Name = "cmdSalirAlbaran"
        Me.cmdSalirAlbaran.Size = New System.Drawing.Size(116, 125)
        Me.cmdSalirAlbaran.TabIndex = 8
        Me.cmdSalirAlbaran.Text = "Salir"
        Me.cmdSalirAlbaran.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalirAlbaran.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSalirAlbaran.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(14, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(628, 23)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "La Orden de Trabajo se ha generado correctamente para los siguientes técnicos."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frImprimirEnviar
        '
        Me.frImprimirEnviar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frImprimirEnviar.Controls.Add(Me.cmdImprimirTicket)
        Me.frImprimirEnviar.Controls.Add(Me.cmdContratoConfi)
        Me.frImprimirEnviar.Controls.Add(Me.cmdImprimiRecibo)
        Me.frImprimirEnviar.Controls.Add(Me.cmdNotaEntrega)
        Me.frImprimirEnviar.Controls.Add(Me.cmdSalir)
        Me.frImprimirEnviar.Controls.Add(Me.Label1)
        Me.frImprimirEnviar.Controls.Add(Me.cmdImprimir)
        Me.frImprimirEnviar.Controls.Add(Me.cmdEnviarEmail)
        Me.frImprimirEnviar.Controls.Add(Me.GroupBox2)
        Me.frImprimirEnviar.Location = New System.Drawing.Point(8, 26)
        Me.frImprimirEnviar.Name = "frImprimirEnviar"
        Me.frImprimirEnviar.Size = New System.Drawing.Size(999, 204)
        Me.frImprimirEnviar.TabIndex = 9
        Me.frImprimirEnviar.Visible = False
        '
        'cmdImprimirTicket
        '
        Me.cmdImprimirTicket.BackColor = System.Drawing.Color.White
        Me.cmdImprimirTicket.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimirTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimirTicket.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimirTicket.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimirTicket.Image = CType(resources.GetObject("cmdImprimirTicket.Image"), System.Drawing.Image)
        Me.cmdImprimirTicket.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimirTicket.Location = New System.Drawing.Point(142, 116)
        Me.cmdImprimirTicket.Name = "cmdImprimirTicket"
        Me.cmdImprimirTicket.Size = New System.Drawing.Size(185, 69)
        Me.cmdImprimirTicket.TabIndex = 8
        Me.cmdImprimirTicket.Text = "Imprimir Ticket"
        Me.cmdImprimirTicket.UseVisualStyleBackColor = False
        Me.cmdImprimirTicket.Visible = False
        '
        'cmdContratoConfi
        '
        Me.cmdContratoConfi.BackColor = System.Drawing.Color.White
        Me.cmdContratoConfi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdContratoConfi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdContratoConfi.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContratoConfi.ForeColor = System.Drawing.Color.Black
        Me.cmdContratoConfi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdContratoConfi.Location = New System.Drawing.Point(798, 12)
        Me.cmdContratoConfi.Name = "cmdContratoConfi"
        Me.cmdContratoConfi.Size = New System.Drawing.Size(116, 70)
        Me.cmdContratoConfi.TabIndex = 7
        Me.cmdContratoConfi.Text = "Contrato Confi."
        Me.cmdContratoConfi.UseVisualStyleBackColor = False
        '
        'cmdImprimiRecibo
        '
        Me.cmdImprimiRecibo.BackColor = System.Drawing.Color.White
        Me.cmdImprimiRecibo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimiRecibo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimiRecibo.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimiRecibo.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimiRecibo.Image = CType(resources.GetObject("cmdImprimiRecibo.Image"), System.Drawing.Image)
        Me.cmdImprimiRecibo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimiRecibo.Location = New System.Drawing.Point(543, 12)
        Me.cmdImprimiRecibo.Name = "cmdImprimiRecibo"
        Me.cmdImprimiRecibo.Size = New System.Drawing.Size(97, 70)
        Me.cmdImprimiRecibo.TabIndex = 6
        Me.cmdImprimiRecibo.Text = "Recibo"
        Me.cmdImprimiRecibo.UseVisualStyleBackColor = False
        '
        'cmdNotaEntrega
        '
        Me.cmdNotaEntrega.BackColor = System.Drawing.Color.White
        Me.cmdNotaEntrega.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNotaEntrega.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNotaEntrega.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNotaEntrega.ForeColor = System.Drawing.Color.Black
        Me.cmdNotaEntrega.Image = CType(resources.GetObject("cmdNotaEntrega.Image"), System.Drawing.Image)
        Me.cmdNotaEntrega.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNotaEntrega.Location = New System.Drawing.Point(249, 12)
        Me.cmdNotaEntrega.Name = "cmdNotaEntrega"
        Me.cmdNotaEntrega.Size = New System.Drawing.Size(92, 70)
        Me.cmdNotaEntrega.TabIndex = 5
        Me.cmdNotaEntrega.Text = "Nota Entrega"
        Me.cmdNotaEntrega.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.Location = New System.Drawing.Point(905, 32)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(116, 125)
        Me.cmdSalir.TabIndex = 2
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(149, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(690, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "¿Que desea hacer con el presupuesto?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimir.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.Location = New System.Drawing.Point(410, 12)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(117, 70)
        Me.cmdImprimir.TabIndex = 1
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdEnviarEmail
        '
        Me.cmdEnviarEmail.BackColor = System.Drawing.Color.White
        Me.cmdEnviarEmail.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnviarEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviarEmail.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviarEmail.ForeColor = System.Drawing.Color.Black
        Me.cmdEnviarEmail.Image = CType(resources.GetObject("cmdEnviarEmail.Image"), System.Drawing.Image)
        Me.cmdEnviarEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviarEmail.Location = New System.Drawing.Point(665, 12)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.Size = New System.Drawing.Size(117, 70)
        Me.cmdEnviarEmail.TabIndex = 4
        Me.cmdEnviarEmail.Text = "Enviar"
        Me.cmdEnviarEmail.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.optMenu)
        Me.GroupBox2.Controls.Add(Me.optClientes)
        Me.GroupBox2.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(1025, 119)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(186, 151)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modo"
        Me.GroupBox2.Visible = False
        '
        'optMenu
        '
        Me.optMenu.AutoSize = True
        Me.optMenu.Location = New System.Drawing.Point(21, 89)
        Me.optMenu.Name = "optMenu"
        Me.optMenu.Size = New System.Drawing.Size(75, 21)
        Me.optMenu.TabIndex = 1
        Me.optMenu.TabStop = True
        Me.optMenu.Text = "Albaran"
        Me.optMenu.UseVisualStyleBackColor = True
        '
        'optClientes
        '
        Me.optClientes.AutoSize = True
        Me.optClientes.Location = New System.Drawing.Point(20, 37)
        Me.optClientes.Name = "optClientes"
        Me.optClientes.Size = New System.Drawing.Size(84, 21)
        Me.optClientes.TabIndex = 0
        Me.optClientes.TabStop = True
        Me.optClientes.Text = "Tickets"
        Me.optClientes.UseVisualStyleBackColor = True
        '
        'frFactura
        '
        Me.frFactura.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frFactura.Controls.Add(Me.cmdVolver)
        Me.frFactura.Controls.Add(Me.lblInfoPagoCliente)
        Me.frFactura.Controls.Add(Me.Button4)
        Me.frFactura.Controls.Add(Me.cmdCobrar)
        Me.frFactura.Controls.Add(Me.Label5)
        Me.frFactura.Location = New System.Drawing.Point(14, 26)
        Me.frFactura.Name = "frFactura"
        Me.frFactura.Size = New System.Drawing.Size(988, 204)
        Me.frFactura.TabIndex = 10
        Me.frFactura.Visible = False
        '
        'cmdVolver
        '
        Me.cmdVolver.BackColor = System.Drawing.Color.White
        Me.cmdVolver.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVolver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVolver.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVolver.ForeColor = System.Drawing.Color.Black
        Me.cmdVolver.Image = CType(resources.GetObject("cmdVolver.Image"), System.Drawing.Image)
        Me.cmdVolver.Location = New System.Drawing.Point(862, 43)
        Me.cmdVolver.Name = "cmdVolver"
        Me.cmdVolver.Size = New System.Drawing.Size(116, 125)
        Me.cmdVolver.TabIndex = 12
        Me.cmdVolver.Text = "Volver atrás"
        Me.cmdVolver.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVolver.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdVolver.UseVisualStyleBackColor = False
        '
        'lblInfoPagoCliente
        '
        Me.lblInfoPagoCliente.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoPagoCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblInfoPagoCliente.Location = New System.Drawing.Point(149, 112)
        Me.lblInfoPagoCliente.Name = "lblInfoPagoCliente"
        Me.lblInfoPagoCliente.Size = New System.Drawing.Size(690, 23)
        Me.lblInfoPagoCliente.TabIndex = 4
        Me.lblInfoPagoCliente.Text = "¿Desea facturar el presupuesto y generar la venta correspondiente?"
        Me.lblInfoPagoCliente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(183, 43)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(165, 95)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "4 Copias fra."
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmdCobrar
        '
        Me.cmdCobrar.BackColor = System.Drawing.Color.White
        Me.cmdCobrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCobrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCobrar.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCobrar.ForeColor = System.Drawing.Color.Black
        Me.cmdCobrar.Image = CType(resources.GetObject("cmdCobrar.Image"), System.Drawing.Image)
        Me.cmdCobrar.Location = New System.Drawing.Point(536, 43)
        Me.cmdCobrar.Name = "cmdCobrar"
        Me.cmdCobrar.Size = New System.Drawing.Size(165, 95)
        Me.cmdCobrar.TabIndex = 3
        Me.cmdCobrar.Text = "Cobrar"
        Me.cmdCobrar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdCobrar.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(149, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(690, 23)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Facturar"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.Location = New System.Drawing.Point(11, -17)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(484, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "¿Como desea Facturar?"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frPago
        '
        Me.frPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frPago.Controls.Add(Me.Button5)
        Me.frPago.Controls.Add(Me.frObservacionesVenta)
        Me.frPago.Controls.Add(Me.frFormasPago)
        Me.frPago.Controls.Add(Me.Label7)
        Me.frPago.Controls.Add(Me.Label6)
        Me.frPago.Location = New System.Drawing.Point(472, 492)
        Me.frPago.Name = "frPago"
        Me.frPago.Size = New System.Drawing.Size(940, 734)
        Me.frPago.TabIndex = 13
        Me.frPago.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(351, 585)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(111, 66)
        Me.Button5.TabIndex = 286
        Me.Button5.Text = "Facturar"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'frObservacionesVenta
        '
        Me.frObservacionesVenta.Controls.Add(Me.txtObsVenta)
        Me.frObservacionesVenta.Controls.Add(Me.lblCaracteresObsVenta)
        Me.frObservacionesVenta.Controls.Add(Me.Label11)
        Me.frObservacionesVenta.Location = New System.Drawing.Point(37, 440)
        Me.frObservacionesVenta.Name = "frObservacionesVenta"
        Me.frObservacionesVenta.Size = New System.Drawing.Size(866, 113)
        Me.frObservacionesVenta.TabIndex = 285
        '
        'txtObsVenta
        '
        Me.txtObsVenta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtObsVenta.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObsVenta.Location = New System.Drawing.Point(116, 5)
        Me.txtObsVenta.MaxLength = 200
        Me.txtObsVenta.Multiline = True
        Me.txtObsVenta.Name = "txtObsVenta"
        Me.txtObsVenta.Size = New System.Drawing.Size(713, 99)
        Me.txtObsVenta.TabIndex = 1
        '
        'lblCaracteresObsVenta
        '
        Me.lblCaracteresObsVenta.AutoSize = True
        Me.lblCaracteresObsVenta.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaracteresObsVenta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCaracteresObsVenta.Location = New System.Drawing.Point(643, -24)
        Me.lblCaracteresObsVenta.Name = "lblCaracteresObsVenta"
        Me.lblCaracteresObsVenta.Size = New System.Drawing.Size(186, 23)
        Me.lblCaracteresObsVenta.TabIndex = 27
        Me.lblCaracteresObsVenta.Text = "Quedan 200 caracteres."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(7, -25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 23)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Observaciones"
        '
        'frFormasPago
        '
        Me.frFormasPago.Controls.Add(Me.PictureBox1)
        Me.frFormasPago.Controls.Add(Me.panelFPago)
        Me.frFormasPago.Controls.Add(Me.Label8)
        Me.frFormasPago.Controls.Add(Me.lblNomFPago)
        Me.frFormasPago.Location = New System.Drawing.Point(37, 12)
        Me.frFormasPago.Name = "frFormasPago"
        Me.frFormasPago.Size = New System.Drawing.Size(866, 422)
        Me.frFormasPago.TabIndex = 40
        Me.frFormasPago.Tag = "#FPago"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(566, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(250, 205)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 238
        Me.PictureBox1.TabStop = False
        '
        'panelFPago
        '
        Me.panelFPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.panelFPago.ColorActivado = True
        Me.panelFPago.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.panelFPago.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelFPago.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelFPago.ColorVisible = True
        Me.panelFPago.FlechaDerVisible = False
        Me.panelFPago.FlechaIzqVisible = False
        Me.panelFPago.Location = New System.Drawing.Point(32, 36)
        Me.panelFPago.MovimientoActivado = True
        Me.panelFPago.MovimientoVisible = True
        Me.panelFPago.Name = "panelFPago"
        Me.panelFPago.NumColumnasPanelInterno = 3
        Me.panelFPago.NumFilasPanelInterno = 1
        Me.panelFPago.Size = New System.Drawing.Size(493, 118)
        Me.panelFPago.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(-2, -26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 23)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Formas de Pago Usuales"
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomFPago.Location = New System.Drawing.Point(37, 183)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomFPago.Size = New System.Drawing.Size(362, 23)
        Me.lblNomFPago.TabIndex = 1
        Me.lblNomFPago.Tag = "FPtipo#FPdesc"
        Me.lblNomFPago.Text = "Nombre Forma Pago"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(258, 482)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(430, 23)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Formas de Pago Usuales"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(247, 588)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 17)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "data"
        Me.Label6.Visible = False
        '
        'frCambiaCliente
        '
        Me.frCambiaCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frCambiaCliente.Controls.Add(Me.Button1)
        Me.frCambiaCliente.Controls.Add(Me.Button2)
        Me.frCambiaCliente.Controls.Add(Me.Button3)
        Me.frCambiaCliente.Controls.Add(Me.Label2)
        Me.frCambiaCliente.Controls.Add(Me.Label3)
        Me.frCambiaCliente.Location = New System.Drawing.Point(32, 898)
        Me.frCambiaCliente.Name = "frCambiaCliente"
        Me.frCambiaCliente.Size = New System.Drawing.Size(1367, 165)
        Me.frCambiaCliente.TabIndex = 15
        Me.frCambiaCliente.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(200, 33)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(178, 95)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Si asignar a este cliente"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(1018, 33)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(178, 95)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "No tengo los datos exactos del cliente"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(602, 33)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(178, 95)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Salir"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(342, -3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(674, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "¿Quiere asignar el número de teléfono a este cliente?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(99, -36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(299, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Guardar Teléfono"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrDesplazamiento
        '
        Me.tmrDesplazamiento.Enabled = True
        Me.tmrDesplazamiento.Interval = 2000
        '
        'frOrdenTrabajo
        '
        Me.frOrdenTrabajo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frOrdenTrabajo.Controls.Add(Me.GroupBox4)
        Me.frOrdenTrabajo.Controls.Add(Me.GroupBox3)
        Me.frOrdenTrabajo.Controls.Add(Me.Button6)
        Me.frOrdenTrabajo.Controls.Add(Me.Label12)
        Me.frOrdenTrabajo.Controls.Add(Me.btnImprimirOrdenTrabajo)
        Me.frOrdenTrabajo.Location = New System.Drawing.Point(695, 1328)
        Me.frOrdenTrabajo.Name = "frOrdenTrabajo"
        Me.frOrdenTrabajo.Size = New System.Drawing.Size(1311, 222)
        Me.frOrdenTrabajo.TabIndex = 14
        Me.frOrdenTrabajo.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.rbOrdenTrabajoSeparadas)
        Me.GroupBox4.Controls.Add(Me.rbOrdentrabajoTodas)
        Me.GroupBox4.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(28, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(330, 92)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Seleccione el tipo de la orden de trabajo"
        '
        'rbOrdenTrabajoSeparadas
        '
        Me.rbOrdenTrabajoSeparadas.AutoSize = True
        Me.rbOrdenTrabajoSeparadas.Location = New System.Drawing.Point(180, 32)
        Me.rbOrdenTrabajoSeparadas.Name = "rbOrdenTrabajoSeparadas"
        Me.rbOrdenTrabajoSeparadas.Size = New System.Drawing.Size(110, 21)
        Me.rbOrdenTrabajoSeparadas.TabIndex = 1
        Me.rbOrdenTrabajoSeparadas.Text = "No tengo los datos exactos del cliente"
        Me.rbOrdenTrabajoSeparadas.UseVisualStyleBackColor = True
        '
        'rbOrdentrabajoTodas
        '
        Me.rbOrdentrabajoTodas.AutoSize = True
        Me.rbOrdentrabajoTodas.Checked = True
        Me.rbOrdentrabajoTodas.Location = New System.Drawing.Point(39, 32)
        Me.rbOrdentrabajoTodas.Name = "rbOrdentrabajoTodas"
        Me.rbOrdentrabajoTodas.Size = New System.Drawing.Size(77, 21)
        Me.rbOrdentrabajoTodas.TabIndex = 0
        Me.rbOrdentrabajoTodas.TabStop = True
        Me.rbOrdentrabajoTodas.Text = "Todas"
        Me.rbOrdentrabajoTodas.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(403, 26)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(195, 149)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Modo"
        Me.GroupBox3.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(26, 37)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(80, 21)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Albaran"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(27, 84)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(84, 21)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Tickets"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(1103, 31)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(116, 125)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "Salir"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(402, 118)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(690, 23)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "¿Que desea hacer con el presupuesto?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImprimirOrdenTrabajo
        '
        Me.btnImprimirOrdenTrabajo.BackColor = System.Drawing.Color.White
        Me.btnImprimirOrdenTrabajo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnImprimirOrdenTrabajo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimirOrdenTrabajo.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimirOrdenTrabajo.ForeColor = System.Drawing.Color.Black
        Me.btnImprimirOrdenTrabajo.Image = CType(resources.GetObject("btnImprimirOrdenTrabajo.Image"), System.Drawing.Image)
        Me.btnImprimirOrdenTrabajo.Location = New System.Drawing.Point(764, 31)
        Me.btnImprimirOrdenTrabajo.Name = "btnImprimirOrdenTrabajo"
        Me.btnImprimirOrdenTrabajo.Size = New System.Drawing.Size(125, 85)
        Me.btnImprimirOrdenTrabajo.TabIndex = 7
        Me.btnImprimirOrdenTrabajo.Text = "Marcar como impreso"
        Me.btnImprimirOrdenTrabajo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImprimirOrdenTrabajo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImprimirOrdenTrabajo.UseVisualStyleBackColor = False
        '
        'frAccionesGuardar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1441, 1061)
        Me.Controls.Add(Me.frOrdenTrabajo)
        Me.Controls.Add(Me.frPago)
        Me.Controls.Add(Me.frCambiaCliente)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frAccionesGuardar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frAccionesGuardar"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.frFacturaTalleres.ResumeLayout(False)
        Me.frEnviandoTicketBai.ResumeLayout(False)
        Me.frEnviandoTicketBai.PerformLayout()
        Me.frNumCopias.ResumeLayout(False)
        Me.frNumCopias.PerformLayout()
        Me.frDatosVenta.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frImprimirEnviar.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.frFactura.ResumeLayout(False)
        Me.frPago.ResumeLayout(False)
        Me.frPago.PerformLayout()
        Me.frObservacionesVenta.ResumeLayout(False)
        Me.frObservacionesVenta.PerformLayout()
        Me.frFormasPago.ResumeLayout(False)
        Me.frFormasPago.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frCambiaCliente.ResumeLayout(False)
        Me.frOrdenTrabajo.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
