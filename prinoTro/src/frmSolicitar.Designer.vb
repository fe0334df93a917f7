<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSolicitar
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSolicitar))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.fr_Principal = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pgEspera = New System.Windows.Forms.ProgressBar()
        Me.cmdEnvio = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtAutorizacion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.fr_cabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.fr_Principal.SuspendLayout()
        Me.frEspera.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(45, 45, 48)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(600, 60)
        Me.fr_cabecera.TabIndex = 0
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(8, 6)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(48, 48)
        Me.ImagenTitulo.TabIndex = 0
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(544, 10)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(44, 40)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 1
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(66, 18)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(200, 24)
        Me.lblTitulo.TabIndex = 2
        Me.lblTitulo.Text = ""
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(45, 45, 48)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(0, 450)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(600, 50)
        Me.fr_botones.TabIndex = 1
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(488, 8)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(100, 34)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = ""
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.frHijo.Controls.Add(Me.fr_Principal)
        Me.frHijo.Location = New System.Drawing.Point(0, 60)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(600, 390)
        Me.frHijo.TabIndex = 2
        '
        'fr_Principal
        '
        Me.fr_Principal.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        Me.fr_Principal.Controls.Add(Me.Label6)
        Me.fr_Principal.Controls.Add(Me.frEspera)
        Me.fr_Principal.Controls.Add(Me.cmdEnvio)
        Me.fr_Principal.Controls.Add(Me.Panel1)
        Me.fr_Principal.Controls.Add(Me.Label1)
        Me.fr_Principal.Location = New System.Drawing.Point(10, 10)
        Me.fr_Principal.Name = "fr_Principal"
        Me.fr_Principal.Size = New System.Drawing.Size(580, 370)
        Me.fr_Principal.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 300)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(540, 40)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = ""
        '
        'frEspera
        '
        Me.frEspera.Controls.Add(Me.lblinfo)
        Me.frEspera.Controls.Add(Me.lblFin)
        Me.frEspera.Controls.Add(Me.Label5)
        Me.frEspera.Controls.Add(Me.pgEspera)
        Me.frEspera.Location = New System.Drawing.Point(120, 100)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(340, 110)
        Me.frEspera.TabIndex = 3
        Me.frEspera.Visible = False
        '
        'lblinfo
        '
        Me.lblinfo.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinfo.Location = New System.Drawing.Point(10, 70)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(320, 30)
        Me.lblinfo.TabIndex = 3
        Me.lblinfo.Text = ""
        Me.lblinfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblinfo.Visible = False
        '
        'lblFin
        '
        Me.lblFin.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFin.Location = New System.Drawing.Point(10, 40)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(320, 25)
        Me.lblFin.TabIndex = 2
        Me.lblFin.Text = ""
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFin.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(320, 25)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgEspera
        '
        Me.pgEspera.Location = New System.Drawing.Point(10, 45)
        Me.pgEspera.Name = "pgEspera"
        Me.pgEspera.Size = New System.Drawing.Size(320, 20)
        Me.pgEspera.TabIndex = 0
        '
        'cmdEnvio
        '
        Me.cmdEnvio.BackColor = System.Drawing.Color.White
        Me.cmdEnvio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnvio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnvio.Image = CType(resources.GetObject("cmdEnvio.Image"), System.Drawing.Image)
        Me.cmdEnvio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnvio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnvio.Location = New System.Drawing.Point(440, 250)
        Me.cmdEnvio.Name = "cmdEnvio"
        Me.cmdEnvio.Size = New System.Drawing.Size(120, 34)
        Me.cmdEnvio.TabIndex = 2
        Me.cmdEnvio.Text = ""
        Me.cmdEnvio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnvio.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtAutorizacion)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtNombre)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(20, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(540, 180)
        Me.Panel1.TabIndex = 1
        '
        'txtAutorizacion
        '
        Me.txtAutorizacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutorizacion.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutorizacion.Location = New System.Drawing.Point(180, 130)
        Me.txtAutorizacion.Name = "txtAutorizacion"
        Me.txtAutorizacion.Size = New System.Drawing.Size(330, 22)
        Me.txtAutorizacion.TabIndex = 5
        Me.txtAutorizacion.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(30, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 20)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = ""
        Me.Label4.Visible = False
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.Yellow
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(180, 80)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(330, 22)
        Me.txtEmail.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(30, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = ""
        '
        'txtNombre
        '
        Me.txtNombre.BackColor = System.Drawing.Color.Yellow
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNombre.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre.Location = New System.Drawing.Point(180, 30)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(330, 22)
        Me.txtNombre.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(540, 35)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 50
        '
        'frmSolicitar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frHijo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(616, 538)
        Me.Name = "frmSolicitar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.fr_Principal.ResumeLayout(False)
        Me.frEspera.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_Principal As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdEnvio As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtAutorizacion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pgEspera As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents lblinfo As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
