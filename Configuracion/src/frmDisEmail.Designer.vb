<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisEmail
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisEmail))
        Me.cmdImgDefecto = New System.Windows.Forms.Button()
        Me.cmdNoImagen = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.picLogoSolver = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frConfiguracion1 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Group_logo = New System.Windows.Forms.GroupBox()
        Me.Panel2.SuspendLayout()
        CType(Me.picLogoSolver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frConfiguracion1.SuspendLayout()
        Me.Group_logo.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdImgDefecto
        '
        Me.cmdImgDefecto.BackColor = System.Drawing.Color.White
        Me.cmdImgDefecto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImgDefecto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImgDefecto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImgDefecto.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdImgDefecto.Location = New System.Drawing.Point(10, 123)
        Me.cmdImgDefecto.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImgDefecto.Name = "cmdImgDefecto"
        Me.cmdImgDefecto.Size = New System.Drawing.Size(112, 28)
        Me.cmdImgDefecto.TabIndex = 30
        Me.cmdImgDefecto.Text = "Por defecto"
        Me.cmdImgDefecto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImgDefecto.UseVisualStyleBackColor = True
        '
        'cmdNoImagen
        '
        Me.cmdNoImagen.BackColor = System.Drawing.Color.White
        Me.cmdNoImagen.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNoImagen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNoImagen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNoImagen.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdNoImagen.Location = New System.Drawing.Point(126, 123)
        Me.cmdNoImagen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNoImagen.Name = "cmdNoImagen"
        Me.cmdNoImagen.Size = New System.Drawing.Size(115, 28)
        Me.cmdNoImagen.TabIndex = 31
        Me.cmdNoImagen.Text = "Sin imagen"
        Me.cmdNoImagen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNoImagen.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdGuardar)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Location = New System.Drawing.Point(12, 305)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(771, 36)
        Me.Panel2.TabIndex = 1
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(154, 2)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(146, 30)
        Me.cmdYoutube.TabIndex = 7
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSalir.Location = New System.Drawing.Point(636, 2)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(132, 30)
        Me.cmdSalir.TabIndex = 5
        Me.cmdSalir.Text = "&Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardar.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGuardar.Location = New System.Drawing.Point(2, 2)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(146, 31)
        Me.cmdGuardar.TabIndex = 4
        Me.cmdGuardar.Text = "&Guardar"
        Me.cmdGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdGuardar.UseVisualStyleBackColor = False
        Me.cmdGuardar.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(304, 2)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(150, 31)
        Me.cmdAyuda.TabIndex = 6
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'picLogoSolver
        '
        Me.picLogoSolver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLogoSolver.Image = CType(resources.GetObject("picLogoSolver.Image"), System.Drawing.Image)
        Me.picLogoSolver.Location = New System.Drawing.Point(10, 24)
        Me.picLogoSolver.Name = "picLogoSolver"
        Me.picLogoSolver.Size = New System.Drawing.Size(231, 91)
        Me.picLogoSolver.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogoSolver.TabIndex = 28
        Me.picLogoSolver.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(12, 11)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 44)
        Me.Panel1.TabIndex = 0
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Bandera.Location = New System.Drawing.Point(833, 7)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(29, 30)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Bandera.TabIndex = 4
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Distribución"
        '
        'frConfiguracion1
        '
        Me.frConfiguracion1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.frConfiguracion1.Controls.Add(Me.Label16)
        Me.frConfiguracion1.Controls.Add(Me.Group_logo)
        Me.frConfiguracion1.Location = New System.Drawing.Point(12, 56)
        Me.frConfiguracion1.Name = "frConfiguracion1"
        Me.frConfiguracion1.Size = New System.Drawing.Size(900, 240)
        Me.frConfiguracion1.TabIndex = 88
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(7, 111)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(342, 20)
        Me.Label16.TabIndex = 88
        Me.Label16.Text = "¿Quiere que cada servidor tenga su logo distintivo?"
        '
        'Group_logo
        '
        Me.Group_logo.Controls.Add(Me.cmdImgDefecto)
        Me.Group_logo.Controls.Add(Me.cmdNoImagen)
        Me.Group_logo.Controls.Add(Me.picLogoSolver)
        Me.Group_logo.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Group_logo.Location = New System.Drawing.Point(249, 7)
        Me.Group_logo.Name = "Group_logo"
        Me.Group_logo.Size = New System.Drawing.Size(248, 165)
        Me.Group_logo.TabIndex = 5
        Me.Group_logo.TabStop = False
        Me.Group_logo.Text = "Logo"
        '
        'frmDisEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 371)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.frConfiguracion1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDisEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Distribución"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        CType(Me.picLogoSolver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frConfiguracion1.ResumeLayout(False)
        Me.frConfiguracion1.PerformLayout()
        Me.Group_logo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdImgDefecto As System.Windows.Forms.Button
    Friend WithEvents cmdNoImagen As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents picLogoSolver As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frConfiguracion1 As System.Windows.Forms.Panel
    Friend WithEvents Group_logo As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
