Namespace Inicio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSolicitar
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSolicitar))
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.txtAutorizacion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdEnvio = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtOtros = New System.Windows.Forms.TextBox()
        Me.rbOtros = New System.Windows.Forms.RadioButton()
        Me.rbCambioFormateo = New System.Windows.Forms.RadioButton()
        Me.rbRenovacion = New System.Windows.Forms.RadioButton()
        Me.rbNuevaCompra = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pgEspera = New System.Windows.Forms.ProgressBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.fr_Principal = New System.Windows.Forms.Panel()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.fr_Principal.SuspendLayout()
        Me.frEspera.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 50
        '
        'txtAutorizacion
        '
        Me.txtAutorizacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutorizacion.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutorizacion.Location = New System.Drawing.Point(10, 18)
        Me.txtAutorizacion.Name = "txtAutorizacion"
        Me.txtAutorizacion.Size = New System.Drawing.Size(150, 22)
        Me.txtAutorizacion.TabIndex = 2
        Me.txtAutorizacion.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(170, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 18)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = Licensing.StringTable.ReadEncodedString(19384)
        Me.Label4.Visible = False
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.Yellow
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(110, 45)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(430, 22)
        Me.txtEmail.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = Licensing.StringTable.ReadEncodedString(19512)
        '
        'txtNombre
        '
        Me.txtNombre.BackColor = System.Drawing.Color.Yellow
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNombre.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre.Location = New System.Drawing.Point(110, 12)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(430, 22)
        Me.txtNombre.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = Licensing.StringTable.ReadEncodedString(19602)
        '
        'cmdEnvio
        '
        Me.cmdEnvio.BackColor = System.Drawing.Color.White
        Me.cmdEnvio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnvio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnvio.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnvio.Image = CType(resources.GetObject("cmdEnvio.Image"), System.Drawing.Image)
        Me.cmdEnvio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnvio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnvio.Location = New System.Drawing.Point(420, 230)
        Me.cmdEnvio.Name = "cmdEnvio"
        Me.cmdEnvio.Size = New System.Drawing.Size(150, 45)
        Me.cmdEnvio.TabIndex = 3
        Me.cmdEnvio.Text = Licensing.StringTable.ReadEncodedString(19721)
        Me.cmdEnvio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnvio.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtOtros)
        Me.Panel1.Controls.Add(Me.rbOtros)
        Me.Panel1.Controls.Add(Me.rbCambioFormateo)
        Me.Panel1.Controls.Add(Me.rbRenovacion)
        Me.Panel1.Controls.Add(Me.rbNuevaCompra)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtNombre)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(10, 55)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 165)
        Me.Panel1.TabIndex = 2
        '
        'txtOtros
        '
        Me.txtOtros.BackColor = System.Drawing.Color.Yellow
        Me.txtOtros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtros.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtros.Location = New System.Drawing.Point(10, 110)
        Me.txtOtros.MaxLength = 250
        Me.txtOtros.Multiline = True
        Me.txtOtros.Name = "txtOtros"
        Me.txtOtros.Size = New System.Drawing.Size(530, 45)
        Me.txtOtros.TabIndex = 8
        Me.txtOtros.Tag = Licensing.StringTable.ReadEncodedString(10318)
        Me.txtOtros.Visible = False
        '
        'rbOtros
        '
        Me.rbOtros.AutoSize = True
        Me.rbOtros.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOtros.Location = New System.Drawing.Point(430, 80)
        Me.rbOtros.Name = "rbOtros"
        Me.rbOtros.Size = New System.Drawing.Size(60, 20)
        Me.rbOtros.TabIndex = 7
        Me.rbOtros.TabStop = True
        Me.rbOtros.Text = Licensing.StringTable.ReadEncodedString(19790)
        Me.rbOtros.UseVisualStyleBackColor = True
        '
        'rbCambioFormateo
        '
        Me.rbCambioFormateo.AutoSize = True
        Me.rbCambioFormateo.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCambioFormateo.Location = New System.Drawing.Point(250, 80)
        Me.rbCambioFormateo.Name = "rbCambioFormateo"
        Me.rbCambioFormateo.Size = New System.Drawing.Size(160, 20)
        Me.rbCambioFormateo.TabIndex = 6
        Me.rbCambioFormateo.TabStop = True
        Me.rbCambioFormateo.Text = Licensing.StringTable.ReadEncodedString(19850)
        Me.rbCambioFormateo.UseVisualStyleBackColor = True
        '
        'rbRenovacion
        '
        Me.rbRenovacion.AutoSize = True
        Me.rbRenovacion.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRenovacion.Location = New System.Drawing.Point(130, 80)
        Me.rbRenovacion.Name = "rbRenovacion"
        Me.rbRenovacion.Size = New System.Drawing.Size(100, 20)
        Me.rbRenovacion.TabIndex = 5
        Me.rbRenovacion.TabStop = True
        Me.rbRenovacion.Text = Licensing.StringTable.ReadEncodedString(19930)
        Me.rbRenovacion.UseVisualStyleBackColor = True
        '
        'rbNuevaCompra
        '
        Me.rbNuevaCompra.AutoSize = True
        Me.rbNuevaCompra.Checked = True
        Me.rbNuevaCompra.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNuevaCompra.Location = New System.Drawing.Point(10, 80)
        Me.rbNuevaCompra.Name = "rbNuevaCompra"
        Me.rbNuevaCompra.Size = New System.Drawing.Size(110, 20)
        Me.rbNuevaCompra.TabIndex = 4
        Me.rbNuevaCompra.TabStop = True
        Me.rbNuevaCompra.Text = Licensing.StringTable.ReadEncodedString(19978)
        Me.rbNuevaCompra.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(560, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = Licensing.StringTable.ReadEncodedString(20003)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblinfo
        '
        Me.lblinfo.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinfo.Location = New System.Drawing.Point(5, 48)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(390, 20)
        Me.lblinfo.TabIndex = 3
        Me.lblinfo.Text = Licensing.StringTable.ReadEncodedString(20059)
        Me.lblinfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblinfo.Visible = False
        '
        'lblFin
        '
        Me.lblFin.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFin.Location = New System.Drawing.Point(5, 26)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(390, 20)
        Me.lblFin.TabIndex = 2
        Me.lblFin.Text = Licensing.StringTable.ReadEncodedString(20244)
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFin.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(390, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = Licensing.StringTable.ReadEncodedString(20349)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgEspera
        '
        Me.pgEspera.Location = New System.Drawing.Point(5, 26)
        Me.pgEspera.Name = "pgEspera"
        Me.pgEspera.Size = New System.Drawing.Size(390, 20)
        Me.pgEspera.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 230)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(400, 45)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = Licensing.StringTable.ReadEncodedString(20411)
        '
        'fr_Principal
        '
        Me.fr_Principal.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.fr_Principal.Controls.Add(Me.Label6)
        Me.fr_Principal.Controls.Add(Me.frEspera)
        Me.fr_Principal.Controls.Add(Me.cmdEnvio)
        Me.fr_Principal.Controls.Add(Me.Panel1)
        Me.fr_Principal.Controls.Add(Me.Label1)
        Me.fr_Principal.Location = New System.Drawing.Point(10, 10)
        Me.fr_Principal.Name = "fr_Principal"
        Me.fr_Principal.Size = New System.Drawing.Size(580, 290)
        Me.fr_Principal.TabIndex = 0
        '
        'frEspera
        '
        Me.frEspera.Controls.Add(Me.lblinfo)
        Me.frEspera.Controls.Add(Me.lblFin)
        Me.frEspera.Controls.Add(Me.Label5)
        Me.frEspera.Controls.Add(Me.pgEspera)
        Me.frEspera.Location = New System.Drawing.Point(10, 220)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(400, 70)
        Me.frEspera.TabIndex = 5
        Me.frEspera.Visible = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.frHijo.Controls.Add(Me.fr_Principal)
        Me.frHijo.Location = New System.Drawing.Point(0, 50)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(600, 310)
        Me.frHijo.TabIndex = 1
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(470, 8)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(120, 45)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = Licensing.StringTable.ReadEncodedString(2480)
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.txtAutorizacion)
        Me.fr_botones.Controls.Add(Me.Label4)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(0, 360)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(600, 60)
        Me.fr_botones.TabIndex = 2
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(5, 5)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(40, 40)
        Me.ImagenTitulo.TabIndex = 0
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(550, 10)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(40, 30)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 1
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font(Licensing.StringTable.ReadEncodedString(139), 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(55, 13)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(200, 24)
        Me.lblTitulo.TabIndex = 2
        Me.lblTitulo.Text = Licensing.StringTable.ReadEncodedString(20892)
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(600, 50)
        Me.fr_cabecera.TabIndex = 0
        '
        'frmSolicitar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.fr_botones)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSolicitar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Licensing.StringTable.ReadEncodedString(20983)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fr_Principal.ResumeLayout(False)
        Me.frEspera.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrEspera As Timer
    Friend WithEvents txtAutorizacion As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNombre As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdEnvio As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblinfo As Label
    Friend WithEvents lblFin As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents pgEspera As ProgressBar
    Friend WithEvents Label6 As Label
    Friend WithEvents fr_Principal As Panel
    Friend WithEvents frEspera As Panel
    Friend WithEvents frHijo As Panel
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents fr_botones As Panel
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents txtOtros As TextBox
    Friend WithEvents rbOtros As RadioButton
    Friend WithEvents rbCambioFormateo As RadioButton
    Friend WithEvents rbRenovacion As RadioButton
    Friend WithEvents rbNuevaCompra As RadioButton
End Class
End Namespace
