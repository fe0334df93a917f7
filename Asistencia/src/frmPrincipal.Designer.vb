Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblEmailNoValido = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.cmdEnviar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtConsulta = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.optAveria = New System.Windows.Forms.RadioButton()
        Me.optConsulta = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.lblWA = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlAzureContenido = New System.Windows.Forms.Panel()
        Me.lblCabeceraAzure = New System.Windows.Forms.Label()
        Me.lblSubCabeceraAzure = New System.Windows.Forms.Label()
        Me.pnlNuevaConsultaAzure = New System.Windows.Forms.Panel()
        Me.lblNuevaConsultaAzure = New System.Windows.Forms.Label()
        Me.lblNuevaConsultaInfoAzure = New System.Windows.Forms.Label()
        Me.lblCorreoAzure = New System.Windows.Forms.Label()
        Me.lblConsultaAzure = New System.Windows.Forms.Label()
        Me.lblEstadoAzure = New System.Windows.Forms.Label()
        Me.pnlWhatsAzure = New System.Windows.Forms.Panel()
        Me.lblWhatsIconAzure = New System.Windows.Forms.Label()
        Me.lblWhatsTextoAzure = New System.Windows.Forms.Label()
        Me.lblWhatsAppAzure = New System.Windows.Forms.Label()
        Me.pnlHistorialAzure = New System.Windows.Forms.Panel()
        Me.lblHistorialAzure = New System.Windows.Forms.Label()
        Me.lblHistorialInfoAzure = New System.Windows.Forms.Label()
        Me.btnActualizarAzure = New System.Windows.Forms.Button()
        Me.dgvConsultasAzure = New System.Windows.Forms.DataGridView()
        Me.colIndiceAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHoraAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConsultaAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstadoAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEliminarAzure = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.lblDetalleAzure = New System.Windows.Forms.Label()
        Me.txtRespuestaAzure = New System.Windows.Forms.TextBox()
        Me.frHijo.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Panel3)
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Controls.Add(Me.Label3)
        Me.frHijo.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.frHijo, "frHijo")
        Me.frHijo.Name = "frHijo"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblEmailNoValido)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtTelefono)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtEmail)
        Me.Panel3.Controls.Add(Me.cmdEnviar)
        Me.Panel3.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'lblEmailNoValido
        '
        resources.ApplyResources(Me.lblEmailNoValido, "lblEmailNoValido")
        Me.lblEmailNoValido.Name = "lblEmailNoValido"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtTelefono
        '
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtTelefono, "txtTelefono")
        Me.txtTelefono.Name = "txtTelefono"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'cmdEnviar
        '
        Me.cmdEnviar.BackColor = System.Drawing.Color.White
        Me.cmdEnviar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdEnviar, "cmdEnviar")
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtConsulta)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtConsulta
        '
        Me.txtConsulta.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtConsulta, "txtConsulta")
        Me.txtConsulta.Name = "txtConsulta"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.optAveria)
        Me.Panel1.Controls.Add(Me.optConsulta)
        Me.Panel1.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'optAveria
        '
        resources.ApplyResources(Me.optAveria, "optAveria")
        Me.optAveria.Name = "optAveria"
        Me.optAveria.UseVisualStyleBackColor = True
        '
        'optConsulta
        '
        resources.ApplyResources(Me.optConsulta, "optConsulta")
        Me.optConsulta.Checked = True
        Me.optConsulta.Name = "optConsulta"
        Me.optConsulta.TabStop = True
        Me.optConsulta.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Name = "lblTitulo"
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.lblWA)
        Me.fr_botones.Controls.Add(Me.Label10)
        Me.fr_botones.Controls.Add(Me.Label9)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        resources.ApplyResources(Me.fr_botones, "fr_botones")
        Me.fr_botones.Name = "fr_botones"
        '
        'lblWA
        '
        resources.ApplyResources(Me.lblWA, "lblWA")
        Me.lblWA.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblWA.Name = "lblWA"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Name = "Label9"
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.ForeColor = System.Drawing.Color.Black
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.PictureBox1)
        Me.fr_cabecera.Controls.Add(Me.Label8)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Name = "Label8"
        '
        'pnlAzureContenido
        '
        Me.pnlAzureContenido.BackColor = System.Drawing.Color.White
        Me.pnlAzureContenido.Location = New System.Drawing.Point(0, 0)
        Me.pnlAzureContenido.Name = "pnlAzureContenido"
        Me.pnlAzureContenido.Size = New System.Drawing.Size(1023, 523)
        Me.pnlAzureContenido.TabIndex = 900
        '
        'lblCabeceraAzure
        '
        Me.lblCabeceraAzure.AutoSize = True
        Me.lblCabeceraAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblCabeceraAzure.Location = New System.Drawing.Point(20, 8)
        Me.lblCabeceraAzure.Name = "lblCabeceraAzure"
        Me.lblCabeceraAzure.Size = New System.Drawing.Size(200, 18)
        Me.lblCabeceraAzure.Text = "Asistencia Valleren - Área Azure"
        '
        'lblSubCabeceraAzure
        '
        Me.lblSubCabeceraAzure.AutoSize = True
        Me.lblSubCabeceraAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblSubCabeceraAzure.Location = New System.Drawing.Point(22, 34)
        Me.lblSubCabeceraAzure.Name = "lblSubCabeceraAzure"
        Me.lblSubCabeceraAzure.Size = New System.Drawing.Size(430, 14)
        Me.lblSubCabeceraAzure.Text = "Gestione sus consultas y revise el historial de incidencias de Azure de forma sen" &
    "cilla"
        '
        'pnlNuevaConsultaAzure
        '
        Me.pnlNuevaConsultaAzure.BackColor = System.Drawing.Color.White
        Me.pnlNuevaConsultaAzure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNuevaConsultaAzure.Location = New System.Drawing.Point(20, 58)
        Me.pnlNuevaConsultaAzure.Name = "pnlNuevaConsultaAzure"
        Me.pnlNuevaConsultaAzure.Size = New System.Drawing.Size(360, 455)
        Me.pnlNuevaConsultaAzure.TabIndex = 901
        '
        'lblNuevaConsultaAzure
        '
        Me.lblNuevaConsultaAzure.AutoSize = False
        Me.lblNuevaConsultaAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblNuevaConsultaAzure.Location = New System.Drawing.Point(20, 12)
        Me.lblNuevaConsultaAzure.Name = "lblNuevaConsultaAzure"
        Me.lblNuevaConsultaAzure.Size = New System.Drawing.Size(316, 26)
        Me.lblNuevaConsultaAzure.Text = "Nueva Consulta"
        Me.lblNuevaConsultaAzure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNuevaConsultaInfoAzure
        '
        Me.lblNuevaConsultaInfoAzure.AutoSize = False
        Me.lblNuevaConsultaInfoAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblNuevaConsultaInfoAzure.Location = New System.Drawing.Point(20, 40)
        Me.lblNuevaConsultaInfoAzure.Name = "lblNuevaConsultaInfoAzure"
        Me.lblNuevaConsultaInfoAzure.Size = New System.Drawing.Size(316, 20)
        Me.lblNuevaConsultaInfoAzure.Text = "Rellene el formulario para enviar su consulta"
        Me.lblNuevaConsultaInfoAzure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCorreoAzure
        '
        Me.lblCorreoAzure.AutoSize = True
        Me.lblCorreoAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCorreoAzure.Location = New System.Drawing.Point(20, 74)
        Me.lblCorreoAzure.Name = "lblCorreoAzure"
        Me.lblCorreoAzure.Size = New System.Drawing.Size(166, 14)
        Me.lblCorreoAzure.Text = "Correo Electrónico de Contacto"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtEmail.Location = New System.Drawing.Point(22, 98)
        Me.txtEmail.MaxLength = 254
        Me.txtEmail.Size = New System.Drawing.Size(314, 22)
        Me.txtEmail.Visible = True
        '
        'lblEmailNoValido
        '
        Me.lblEmailNoValido.AutoSize = True
        Me.lblEmailNoValido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblEmailNoValido.ForeColor = System.Drawing.Color.Firebrick
        Me.lblEmailNoValido.Location = New System.Drawing.Point(22, 126)
        Me.lblEmailNoValido.Text = "Email no válido"
        Me.lblEmailNoValido.Visible = False
        '
        'lblConsultaAzure
        '
        Me.lblConsultaAzure.AutoSize = True
        Me.lblConsultaAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblConsultaAzure.Location = New System.Drawing.Point(20, 153)
        Me.lblConsultaAzure.Name = "lblConsultaAzure"
        Me.lblConsultaAzure.Size = New System.Drawing.Size(75, 14)
        Me.lblConsultaAzure.Text = "Su Consulta"
        '
        'txtConsulta
        '
        Me.txtConsulta.BackColor = System.Drawing.Color.White
        Me.txtConsulta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConsulta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtConsulta.Location = New System.Drawing.Point(22, 177)
        Me.txtConsulta.MaxLength = 4000
        Me.txtConsulta.Multiline = True
        Me.txtConsulta.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConsulta.Size = New System.Drawing.Size(314, 112)
        Me.txtConsulta.Visible = True
        '
        'cmdEnviar
        '
        Me.cmdEnviar.FlatAppearance.BorderSize = 0
        Me.cmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdEnviar.Location = New System.Drawing.Point(22, 301)
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Size = New System.Drawing.Size(314, 38)
        Me.cmdEnviar.Text = "ENVIAR CONSULTA"
        Me.cmdEnviar.UseVisualStyleBackColor = False
        Me.cmdEnviar.Visible = True
        '
        'lblEstadoAzure
        '
        Me.lblEstadoAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblEstadoAzure.Location = New System.Drawing.Point(22, 345)
        Me.lblEstadoAzure.Name = "lblEstadoAzure"
        Me.lblEstadoAzure.Size = New System.Drawing.Size(314, 32)
        Me.lblEstadoAzure.Text = ""
        '
        'pnlWhatsAzure
        '
        Me.pnlWhatsAzure.Location = New System.Drawing.Point(22, 386)
        Me.pnlWhatsAzure.Name = "pnlWhatsAzure"
        Me.pnlWhatsAzure.Size = New System.Drawing.Size(314, 50)
        '
        'lblWhatsIconAzure
        '
        Me.lblWhatsIconAzure.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblWhatsIconAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblWhatsIconAzure.ForeColor = System.Drawing.Color.White
        Me.lblWhatsIconAzure.Location = New System.Drawing.Point(4, 7)
        Me.lblWhatsIconAzure.Name = "lblWhatsIconAzure"
        Me.lblWhatsIconAzure.Size = New System.Drawing.Size(35, 34)
        Me.lblWhatsIconAzure.Text = "fono"
        Me.lblWhatsIconAzure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWhatsTextoAzure
        '
        Me.lblWhatsTextoAzure.AutoSize = True
        Me.lblWhatsTextoAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblWhatsTextoAzure.Location = New System.Drawing.Point(48, 5)
        Me.lblWhatsTextoAzure.Name = "lblWhatsTextoAzure"
        Me.lblWhatsTextoAzure.Text = "Si es urgente, puede contactarnos también por:"
        '
        'lblWhatsAppAzure
        '
        Me.lblWhatsAppAzure.AutoSize = True
        Me.lblWhatsAppAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblWhatsAppAzure.Location = New System.Drawing.Point(48, 27)
        Me.lblWhatsAppAzure.Name = "lblWhatsAppAzure"
        Me.lblWhatsAppAzure.Text = "WhatsApp"
        '
        'pnlHistorialAzure
        '
        Me.pnlHistorialAzure.BackColor = System.Drawing.Color.White
        Me.pnlHistorialAzure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHistorialAzure.Location = New System.Drawing.Point(394, 58)
        Me.pnlHistorialAzure.Name = "pnlHistorialAzure"
        Me.pnlHistorialAzure.Size = New System.Drawing.Size(609, 455)
        Me.pnlHistorialAzure.TabIndex = 902
        '
        'lblHistorialAzure
        '
        Me.lblHistorialAzure.AutoSize = False
        Me.lblHistorialAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblHistorialAzure.Location = New System.Drawing.Point(100, 12)
        Me.lblHistorialAzure.Name = "lblHistorialAzure"
        Me.lblHistorialAzure.Size = New System.Drawing.Size(360, 26)
        Me.lblHistorialAzure.Text = "Historial de sus Consultas"
        Me.lblHistorialAzure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHistorialInfoAzure
        '
        Me.lblHistorialInfoAzure.AutoSize = False
        Me.lblHistorialInfoAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblHistorialInfoAzure.Location = New System.Drawing.Point(20, 40)
        Me.lblHistorialInfoAzure.Name = "lblHistorialInfoAzure"
        Me.lblHistorialInfoAzure.Size = New System.Drawing.Size(567, 20)
        Me.lblHistorialInfoAzure.Text = "Consulte el historial de sus incidencias reportadas con el tiempo de resolución, " &
    "replica del técnico"
        Me.lblHistorialInfoAzure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnActualizarAzure
        '
        Me.btnActualizarAzure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActualizarAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.btnActualizarAzure.Location = New System.Drawing.Point(499, 12)
        Me.btnActualizarAzure.Name = "btnActualizarAzure"
        Me.btnActualizarAzure.Size = New System.Drawing.Size(88, 28)
        Me.btnActualizarAzure.Text = "Actualizar"
        Me.btnActualizarAzure.UseVisualStyleBackColor = False
        '
        'dgvConsultasAzure
        '
        Me.dgvConsultasAzure.AllowUserToAddRows = False
        Me.dgvConsultasAzure.AllowUserToDeleteRows = False
        Me.dgvConsultasAzure.AllowUserToResizeRows = False
        Me.dgvConsultasAzure.BackgroundColor = System.Drawing.Color.White
        Me.dgvConsultasAzure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvConsultasAzure.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgvConsultasAzure.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvConsultasAzure.ColumnHeadersHeight = 30
        Me.dgvConsultasAzure.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvConsultasAzure.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIndiceAzure, Me.colFechaAzure, Me.colHoraAzure, Me.colConsultaAzure, Me.colEstadoAzure, Me.colEliminarAzure})
        Me.dgvConsultasAzure.EnableHeadersVisualStyles = False
        Me.dgvConsultasAzure.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dgvConsultasAzure.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.dgvConsultasAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.dgvConsultasAzure.Location = New System.Drawing.Point(20, 68)
        Me.dgvConsultasAzure.MultiSelect = False
        Me.dgvConsultasAzure.Name = "dgvConsultasAzure"
        Me.dgvConsultasAzure.ReadOnly = True
        Me.dgvConsultasAzure.RowHeadersVisible = False
        Me.dgvConsultasAzure.RowTemplate.Height = 30
        Me.dgvConsultasAzure.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConsultasAzure.Size = New System.Drawing.Size(567, 166)
        '
        'colIndiceAzure
        '
        Me.colIndiceAzure.HeaderText = "#"
        Me.colIndiceAzure.Name = "colIndiceAzure"
        Me.colIndiceAzure.ReadOnly = True
        Me.colIndiceAzure.Width = 45
        '
        'colFechaAzure
        '
        Me.colFechaAzure.HeaderText = "Fecha"
        Me.colFechaAzure.Name = "Fecha"
        Me.colFechaAzure.ReadOnly = True
        Me.colFechaAzure.Width = 100
        '
        'colHoraAzure
        '
        Me.colHoraAzure.HeaderText = "Hora"
        Me.colHoraAzure.Name = "Hora"
        Me.colHoraAzure.ReadOnly = True
        Me.colHoraAzure.Width = 55
        '
        'colConsultaAzure
        '
        Me.colConsultaAzure.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colConsultaAzure.HeaderText = "Resumen"
        Me.colConsultaAzure.MinimumWidth = 110
        Me.colConsultaAzure.Name = "Resumen"
        Me.colConsultaAzure.ReadOnly = True
        '
        'colEstadoAzure
        '
        Me.colEstadoAzure.HeaderText = "Estado"
        Me.colEstadoAzure.Name = "Estado"
        Me.colEstadoAzure.ReadOnly = True
        Me.colEstadoAzure.Width = 82
        '
        'colEliminarAzure
        '
        Me.colEliminarAzure.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.colEliminarAzure.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.colEliminarAzure.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.colEliminarAzure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colEliminarAzure.HeaderText = ""
        Me.colEliminarAzure.Name = "Ver"
        Me.colEliminarAzure.ReadOnly = True
        Me.colEliminarAzure.Text = "Ver"
        Me.colEliminarAzure.UseColumnTextForButtonValue = True
        Me.colEliminarAzure.Width = 72
        '
        'lblDetalleAzure
        '
        Me.lblDetalleAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDetalleAzure.Location = New System.Drawing.Point(20, 241)
        Me.lblDetalleAzure.Name = "lblDetalleAzure"
        Me.lblDetalleAzure.Size = New System.Drawing.Size(567, 20)
        Me.lblDetalleAzure.Text = "Replica Técnico"
        '
        'txtRespuestaAzure
        '
        Me.txtRespuestaAzure.BackColor = System.Drawing.Color.White
        Me.txtRespuestaAzure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRespuestaAzure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtRespuestaAzure.Location = New System.Drawing.Point(20, 267)
        Me.txtRespuestaAzure.Multiline = True
        Me.txtRespuestaAzure.Name = "txtRespuestaAzure"
        Me.txtRespuestaAzure.ReadOnly = True
        Me.txtRespuestaAzure.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRespuestaAzure.WordWrap = True
        Me.txtRespuestaAzure.Size = New System.Drawing.Size(567, 170)
        Me.txtRespuestaAzure.Text = "Sin respuesta del técnico todavía."
        '
        'pnlWhatsAzure (agregar children)
        '
        Me.pnlWhatsAzure.Controls.Add(Me.lblWhatsIconAzure)
        Me.pnlWhatsAzure.Controls.Add(Me.lblWhatsTextoAzure)
        Me.pnlWhatsAzure.Controls.Add(Me.lblWhatsAppAzure)
        '
        'pnlNuevaConsultaAzure (todos children)
        '
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblNuevaConsultaAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblNuevaConsultaInfoAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblCorreoAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.txtEmail)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblEmailNoValido)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblConsultaAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.txtConsulta)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.cmdEnviar)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblEstadoAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.pnlWhatsAzure)
        '
        'pnlHistorialAzure
        '
        Me.pnlHistorialAzure.Controls.Add(Me.lblHistorialAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.lblHistorialInfoAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.btnActualizarAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.dgvConsultasAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.lblDetalleAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.txtRespuestaAzure)
        '
        'pnlAzureContenido
        '
        Me.pnlAzureContenido.Controls.Add(Me.lblCabeceraAzure)
        Me.pnlAzureContenido.Controls.Add(Me.lblSubCabeceraAzure)
        Me.pnlAzureContenido.Controls.Add(Me.pnlNuevaConsultaAzure)
        Me.pnlAzureContenido.Controls.Add(Me.pnlHistorialAzure)
        '
        'Principal
        '
        Me.frHijo.Controls.Add(Me.pnlAzureContenido)
        Me.pnlAzureContenido.BringToFront()
        '
        'frmPrincipal
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frHijo)
        Me.Name = "frmPrincipal"
        Me.frHijo.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
