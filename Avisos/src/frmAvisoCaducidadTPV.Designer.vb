<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoCaducidadTPV
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoCaducidadTPV))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblTipoPrograma = New System.Windows.Forms.Label
        Me.cmdSalir = New System.Windows.Forms.Button
        Me.cmdComprar = New System.Windows.Forms.Button
        Me.frAvisoRenovacion = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblInfoCad = New System.Windows.Forms.Label
        Me.lblRenovacion = New System.Windows.Forms.Label
        Me.tmrAbrir = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frAvisoRenovacion.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(64, 56)
        Me.Panel2.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblTipoPrograma)
        Me.Panel3.Location = New System.Drawing.Point(64, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(256, 56)
        Me.Panel3.TabIndex = 4
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPrograma.Location = New System.Drawing.Point(3, 3)
        Me.lblTipoPrograma.Name = "lblTipoPrograma"
        Me.lblTipoPrograma.Size = New System.Drawing.Size(250, 50)
        Me.lblTipoPrograma.TabIndex = 0
        Me.lblTipoPrograma.Text = ""
        Me.lblTipoPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(216, 190)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(96, 34)
        Me.cmdSalir.TabIndex = 1
        Me.cmdSalir.Text = ""
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmdComprar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmdComprar.Image = CType(resources.GetObject("cmdComprar.Image"), System.Drawing.Image)
        Me.cmdComprar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComprar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprar.Location = New System.Drawing.Point(8, 190)
        Me.cmdComprar.Name = "cmdComprar"
        Me.cmdComprar.Size = New System.Drawing.Size(120, 34)
        Me.cmdComprar.TabIndex = 0
        Me.cmdComprar.Text = ""
        Me.cmdComprar.UseVisualStyleBackColor = False
        '
        'frAvisoRenovacion
        '
        Me.frAvisoRenovacion.Controls.Add(Me.Label3)
        Me.frAvisoRenovacion.Controls.Add(Me.lblInfoCad)
        Me.frAvisoRenovacion.Controls.Add(Me.lblRenovacion)
        Me.frAvisoRenovacion.Location = New System.Drawing.Point(0, 56)
        Me.frAvisoRenovacion.Name = "frAvisoRenovacion"
        Me.frAvisoRenovacion.Size = New System.Drawing.Size(320, 128)
        Me.frAvisoRenovacion.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(314, 22)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoCad
        '
        Me.lblInfoCad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCad.Location = New System.Drawing.Point(3, 30)
        Me.lblInfoCad.Name = "lblInfoCad"
        Me.lblInfoCad.Size = New System.Drawing.Size(314, 52)
        Me.lblInfoCad.TabIndex = 1
        Me.lblInfoCad.Text = ""
        Me.lblInfoCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRenovacion
        '
        Me.lblRenovacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRenovacion.Location = New System.Drawing.Point(3, 86)
        Me.lblRenovacion.Name = "lblRenovacion"
        Me.lblRenovacion.Size = New System.Drawing.Size(314, 38)
        Me.lblRenovacion.TabIndex = 2
        Me.lblRenovacion.Text = ""
        Me.lblRenovacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrAbrir
        '
        Me.tmrAbrir.Enabled = True
        Me.tmrAbrir.Interval = 10
        '
        'tmrCerrar
        '
        Me.tmrCerrar.Interval = 10
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 15000
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(330, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 128)
        Me.Panel1.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(314, 52)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(314, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(314, 38)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAvisoCaducidadTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(320, 230)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.cmdSalir)
        Me.Controls.Add(Me.cmdComprar)
        Me.Controls.Add(Me.frAvisoRenovacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAvisoCaducidadTPV"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAvisoCaducidadTPV"
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.frAvisoRenovacion.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents frAvisoRenovacion As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblInfoCad As System.Windows.Forms.Label
    Friend WithEvents lblRenovacion As System.Windows.Forms.Label
    Friend WithEvents tmrAbrir As System.Windows.Forms.Timer
    Friend WithEvents tmrCerrar As System.Windows.Forms.Timer
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
