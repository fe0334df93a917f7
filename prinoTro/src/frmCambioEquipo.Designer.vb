<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCambioEquipo
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCambioEquipo))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.fr_Principal = New System.Windows.Forms.Panel()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pgEspera = New System.Windows.Forms.ProgressBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtMotivo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdEnvio = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.fr_cabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.fr_Principal.SuspendLayout()
        Me.frEspera.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(4, 4)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(702, 37)
        Me.fr_cabecera.TabIndex = 32
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ImagenTitulo.Location = New System.Drawing.Point(2, 0)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(48, 38)
        Me.ImagenTitulo.TabIndex = 4
        Me.ImagenTitulo.UseVisualStyleBackColor = True
        '
        'Bandera
        '
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Bandera.Location = New System.Drawing.Point(630, 0)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(59, 36)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Bandera.TabIndex = 1
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblTitulo.Location = New System.Drawing.Point(59, 6)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(358, 20)
        Me.lblTitulo.TabIndex = 2
        Me.lblTitulo.Text = "commsUX - Modificación de Datos de la Suscripción"
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(13, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(546, 555)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(159, 39)
        Me.fr_botones.TabIndex = 33
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmd_Salir.Location = New System.Drawing.Point(3, 1)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(152, 37)
        Me.cmd_Salir.TabIndex = 5
        Me.cmd_Salir.Text = "&Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.frHijo.Controls.Add(Me.fr_Principal)
        Me.frHijo.Location = New System.Drawing.Point(4, 42)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(701, 516)
        Me.frHijo.TabIndex = 37
        '
        'fr_Principal
        '
        Me.fr_Principal.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.fr_Principal.Controls.Add(Me.Label3)
        Me.fr_Principal.Controls.Add(Me.Label2)
        Me.fr_Principal.Controls.Add(Me.frEspera)
        Me.fr_Principal.Controls.Add(Me.Panel2)
        Me.fr_Principal.Controls.Add(Me.Label9)
        Me.fr_Principal.Controls.Add(Me.Label8)
        Me.fr_Principal.Controls.Add(Me.Label7)
        Me.fr_Principal.Controls.Add(Me.Button1)
        Me.fr_Principal.Controls.Add(Me.Label6)
        Me.fr_Principal.Controls.Add(Me.Label1)
        Me.fr_Principal.Location = New System.Drawing.Point(11, 19)
        Me.fr_Principal.Name = "fr_Principal"
        Me.fr_Principal.Size = New System.Drawing.Size(678, 476)
        Me.fr_Principal.TabIndex = 135
        '
        'frEspera
        '
        Me.frEspera.Controls.Add(Me.lblinfo)
        Me.frEspera.Controls.Add(Me.lblFin)
        Me.frEspera.Controls.Add(Me.Label5)
        Me.frEspera.Controls.Add(Me.pgEspera)
        Me.frEspera.Location = New System.Drawing.Point(198, 181)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(280, 148)
        Me.frEspera.TabIndex = 151
        Me.frEspera.Visible = False
        '
        'lblinfo
        '
        Me.lblinfo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinfo.Location = New System.Drawing.Point(3, 11)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(272, 75)
        Me.lblinfo.TabIndex = 215
        Me.lblinfo.Text = "Obteniendo el nuevo  Registro, espere por favor."
        Me.lblinfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblinfo.Visible = False
        '
        'lblFin
        '
        Me.lblFin.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFin.Location = New System.Drawing.Point(5, 97)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(272, 48)
        Me.lblFin.TabIndex = 214
        Me.lblFin.Text = "Gestión finalizada. Cargue nuevamente el programa…"
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFin.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(272, 32)
        Me.Label5.TabIndex = 213
        Me.Label5.Text = "Por favor espere…"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgEspera
        '
        Me.pgEspera.Location = New System.Drawing.Point(15, 100)
        Me.pgEspera.Name = "pgEspera"
        Me.pgEspera.Size = New System.Drawing.Size(250, 20)
        Me.pgEspera.TabIndex = 77
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.Panel2.Controls.Add(Me.txtMotivo)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.txtEmail)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.cmdEnvio)
        Me.Panel2.Location = New System.Drawing.Point(12, 120)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(654, 229)
        Me.Panel2.TabIndex = 155
        '
        'txtMotivo
        '
        Me.txtMotivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotivo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotivo.Location = New System.Drawing.Point(13, 68)
        Me.txtMotivo.Multiline = True
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.Size = New System.Drawing.Size(628, 103)
        Me.txtMotivo.TabIndex = 158
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(630, 19)
        Me.Label11.TabIndex = 157
        Me.Label11.Text = "Motivo (obligatorio) :"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(11, 16)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(632, 23)
        Me.txtEmail.TabIndex = 156
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(11, -1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(630, 19)
        Me.Label10.TabIndex = 155
        Me.Label10.Text = "Email de notificación al Centro Zenvaro (obligatorio) :"
        '
        'cmdEnvio
        '
        Me.cmdEnvio.BackColor = System.Drawing.Color.White
        Me.cmdEnvio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnvio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnvio.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnvio.Image = CType(resources.GetObject("cmdEnvio.Image"), System.Drawing.Image)
        Me.cmdEnvio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnvio.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdEnvio.Location = New System.Drawing.Point(14, 174)
        Me.cmdEnvio.Name = "cmdEnvio"
        Me.cmdEnvio.Size = New System.Drawing.Size(204, 35)
        Me.cmdEnvio.TabIndex = 154
        Me.cmdEnvio.Text = "Enviar a Zenvaro"
        Me.cmdEnvio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnvio.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(419, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(250, 20)
        Me.Label9.TabIndex = 153
        Me.Label9.Text = "Teléfono: +54 (000)-555-0100"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(419, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(250, 20)
        Me.Label8.TabIndex = 152
        Me.Label8.Text = "Dpto. de Desarrollo Zenvaro"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(419, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(250, 20)
        Me.Label7.TabIndex = 151
        Me.Label7.Text = "soporte@servicio.example"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button1.Location = New System.Drawing.Point(16, 422)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(252, 29)
        Me.Button1.TabIndex = 150
        Me.Button1.Text = "Obtener Archivo de Cambio de Equipo"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(309, 372)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(361, 79)
        Me.Label6.TabIndex = 148
        Me.Label6.Text = "Ud. podrá cargar su nuevo equipo remoto presionando en el botón de the PC de la t" & _
            "erminal y obtendrá el nuevo Registro de su commsUX CLOUD para continuar trabajan" & _
            "do…"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 454)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(654, 19)
        Me.Label1.TabIndex = 133
        Me.Label1.Text = "[de otro modo, generará un nuevo registro único $Demo- con un período de prueba y " & _
            "sin datos maestros]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 1000
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(655, 43)
        Me.Label2.TabIndex = 154
        Me.Label2.Text = "Si la terminal fue reemplazada, o modificó Ud. el equipo actual por uno nuevo o d" & _
            "e otra sucursal física, generó Ud. un nuevo archivo de registro único ""SM$$$$-""" & _
            "."
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(659, 36)
        Me.Label3.TabIndex = 155
        Me.Label3.Text = "Deberá consultar el archivo actual de su Registro de commsUX CLOUD, y luego envia" & _
            "r a Zenvaro la definición los nuevos datos, y éste mail:"
        '
        'frmCambioEquipo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(710, 599)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frHijo)
        Me.MinimumSize = New System.Drawing.Size(716, 633)
        Me.Name = "frmCambioEquipo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "blank"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.fr_Principal.ResumeLayout(False)
        Me.frEspera.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_Principal As System.Windows.Forms.Panel
    Friend WithEvents cmdEnvio As System.Windows.Forms.Button
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pgEspera As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents lblinfo As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtMotivo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
