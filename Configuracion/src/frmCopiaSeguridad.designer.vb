<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopiaSeguridad
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCopiaSeguridad))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.frPedirUsuario = New System.Windows.Forms.Panel()
        Me.frInfo = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblInfoTit = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdRestaurarCopia = New System.Windows.Forms.Button()
        Me.cmdCopia = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.frPedirUsuario.SuspendLayout()
        Me.frInfo.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(159, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 64)
        Me.Panel1.TabIndex = 0
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(8, 8)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(48, 48)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 6
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(64, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Copias de Seguridad"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Location = New System.Drawing.Point(0, 512)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(796, 54)
        Me.Panel2.TabIndex = 5
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(505, 6)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(129, 40)
        Me.cmdYoutube.TabIndex = 11
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(640, 6)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(150, 40)
        Me.cmdSalir.TabIndex = 8
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(10, 6)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(187, 40)
        Me.cmdAyuda.TabIndex = 10
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'frPedirUsuario
        '
        Me.frPedirUsuario.BackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.frPedirUsuario.Controls.Add(Me.frInfo)
        Me.frPedirUsuario.Controls.Add(Me.Panel3)
        Me.frPedirUsuario.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.frPedirUsuario.Location = New System.Drawing.Point(0, 64)
        Me.frPedirUsuario.Name = "frPedirUsuario"
        Me.frPedirUsuario.Size = New System.Drawing.Size(808, 176)
        Me.frPedirUsuario.TabIndex = 6
        '
        'frInfo
        '
        Me.frInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.frInfo.Controls.Add(Me.Button1)
        Me.frInfo.Controls.Add(Me.lblInfo)
        Me.frInfo.Controls.Add(Me.lblInfoTit)
        Me.frInfo.Location = New System.Drawing.Point(0, 0)
        Me.frInfo.Name = "frInfo"
        Me.frInfo.Size = New System.Drawing.Size(840, 184)
        Me.frInfo.TabIndex = 16
        Me.frInfo.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(624, 144)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(200, 32)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Aceptar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.lblInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo.Location = New System.Drawing.Point(8, 56)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(816, 120)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'lblInfoTit
        '
        Me.lblInfoTit.Font = New System.Drawing.Font("Tahoma", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblInfoTit.ForeColor = System.Drawing.Color.Black
        Me.lblInfoTit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoTit.Location = New System.Drawing.Point(8, 24)
        Me.lblInfoTit.Name = "lblInfoTit"
        Me.lblInfoTit.Size = New System.Drawing.Size(816, 24)
        Me.lblInfoTit.TabIndex = 2
        Me.lblInfoTit.Text = "Copias de Seguridad"
        Me.lblInfoTit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Panel3.Controls.Add(Me.cmdRestaurarCopia)
        Me.Panel3.Controls.Add(Me.cmdCopia)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(996, 160)
        Me.Panel3.TabIndex = 6
        '
        'cmdRestaurarCopia
        '
        Me.cmdRestaurarCopia.BackColor = System.Drawing.Color.White
        Me.cmdRestaurarCopia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRestaurarCopia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRestaurarCopia.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.cmdRestaurarCopia.Image = CType(resources.GetObject("cmdRestaurarCopia.Image"), System.Drawing.Image)
        Me.cmdRestaurarCopia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRestaurarCopia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRestaurarCopia.Location = New System.Drawing.Point(440, 48)
        Me.cmdRestaurarCopia.Name = "cmdRestaurarCopia"
        Me.cmdRestaurarCopia.Size = New System.Drawing.Size(264, 64)
        Me.cmdRestaurarCopia.TabIndex = 5
        Me.cmdRestaurarCopia.Text = "Restaurar Copia"
        Me.cmdRestaurarCopia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRestaurarCopia.UseVisualStyleBackColor = False
        '
        'cmdCopia
        '
        Me.cmdCopia.BackColor = System.Drawing.Color.White
        Me.cmdCopia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCopia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopia.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.cmdCopia.Image = CType(resources.GetObject("cmdCopia.Image"), System.Drawing.Image)
        Me.cmdCopia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCopia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCopia.Location = New System.Drawing.Point(68, 48)
        Me.cmdCopia.Name = "cmdCopia"
        Me.cmdCopia.Size = New System.Drawing.Size(268, 64)
        Me.cmdCopia.TabIndex = 4
        Me.cmdCopia.Text = "Generar Copia"
        Me.cmdCopia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCopia.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(0, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1000, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Copias de Seguridad"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmCopiaSeguridad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1280, 960)
        Me.Controls.Add(Me.frPedirUsuario)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1296, 1000)
        Me.Name = "frmCopiaSeguridad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copias de Seguridad"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.frPedirUsuario.ResumeLayout(False)
        Me.frInfo.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents frPedirUsuario As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frInfo As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblInfoTit As System.Windows.Forms.Label
    Friend WithEvents cmdRestaurarCopia As Button
    Friend WithEvents cmdCopia As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdYoutube As Button
End Class
