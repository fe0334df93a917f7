<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPermisoDenegado
  Inherits System.Windows.Forms.Form

  'Requerido por el Diseñador de Windows Forms
  Private components As System.ComponentModel.IContainer

  'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPermisoDenegado))
    Me.frPadre = New System.Windows.Forms.Panel()
    Me.frhijo = New System.Windows.Forms.Panel()
    Me.frNieto = New System.Windows.Forms.Panel()
    Me.frTPV = New System.Windows.Forms.Panel()
    Me.frGarravio = New System.Windows.Forms.Panel()
    Me.PictureBox2 = New System.Windows.Forms.PictureBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Panel5 = New System.Windows.Forms.Panel()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.Label38 = New System.Windows.Forms.Label()
    Me.Label40 = New System.Windows.Forms.Label()
    Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
    Me.frPadre.SuspendLayout()
    Me.frhijo.SuspendLayout()
    Me.frNieto.SuspendLayout()
    Me.frTPV.SuspendLayout()
    Me.frGarravio.SuspendLayout()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel5.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'frPadre
    '
    Me.frPadre.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.frPadre.Controls.Add(Me.frhijo)
    Me.frPadre.Dock = System.Windows.Forms.DockStyle.Fill
    Me.frPadre.Location = New System.Drawing.Point(0, 0)
    Me.frPadre.Name = "frPadre"
    Me.frPadre.Size = New System.Drawing.Size(460, 260)
    Me.frPadre.TabIndex = 0
    '
    'frhijo
    '
    Me.frhijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.frhijo.Controls.Add(Me.frNieto)
    Me.frhijo.Location = New System.Drawing.Point(5, 5)
    Me.frhijo.Name = "frhijo"
    Me.frhijo.Size = New System.Drawing.Size(450, 250)
    Me.frhijo.TabIndex = 0
    '
    'frNieto
    '
    Me.frNieto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.frNieto.Controls.Add(Me.frTPV)
    Me.frNieto.Location = New System.Drawing.Point(5, 5)
    Me.frNieto.Name = "frNieto"
    Me.frNieto.Size = New System.Drawing.Size(440, 240)
    Me.frNieto.TabIndex = 0
    '
    'frTPV
    '
    Me.frTPV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.frTPV.Controls.Add(Me.frGarravio)
    Me.frTPV.Controls.Add(Me.Label1)
    Me.frTPV.Controls.Add(Me.Panel5)
    Me.frTPV.Controls.Add(Me.Button2)
    Me.frTPV.Controls.Add(Me.Label38)
    Me.frTPV.Controls.Add(Me.Label40)
    Me.frTPV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.frTPV.Location = New System.Drawing.Point(5, 5)
    Me.frTPV.Name = "frTPV"
    Me.frTPV.Size = New System.Drawing.Size(430, 230)
    Me.frTPV.TabIndex = 0
    '
    'frGarravio
    '
    Me.frGarravio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.frGarravio.Controls.Add(Me.PictureBox2)
    Me.frGarravio.Controls.Add(Me.Label2)
    Me.frGarravio.Location = New System.Drawing.Point(10, 230)
    Me.frGarravio.Name = "frGarravio"
    Me.frGarravio.Size = New System.Drawing.Size(410, 80)
    Me.frGarravio.TabIndex = 6
    Me.frGarravio.Visible = False
    '
    'PictureBox2
    '
    Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
    Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
    Me.PictureBox2.Location = New System.Drawing.Point(8, 8)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
    Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.PictureBox2.TabIndex = 1
    Me.PictureBox2.TabStop = False
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
    Me.Label2.ForeColor = System.Drawing.Color.Black
    Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Label2.Location = New System.Drawing.Point(80, 8)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(320, 64)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = ""
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(10, 130)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(410, 40)
    Me.Label1.TabIndex = 5
    Me.Label1.Text = ""
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Panel5
    '
    Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Panel5.Controls.Add(Me.PictureBox1)
    Me.Panel5.Controls.Add(Me.Label6)
    Me.Panel5.Location = New System.Drawing.Point(10, 40)
    Me.Panel5.Name = "Panel5"
    Me.Panel5.Size = New System.Drawing.Size(410, 80)
    Me.Panel5.TabIndex = 4
    '
    'PictureBox1
    '
    Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.PictureBox1.TabIndex = 1
    Me.PictureBox1.TabStop = False
    '
    'Label6
    '
    Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
    Me.Label6.ForeColor = System.Drawing.Color.Black
    Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Label6.Location = New System.Drawing.Point(80, 8)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(320, 64)
    Me.Label6.TabIndex = 0
    Me.Label6.Text = ""
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Button2
    '
    Me.Button2.BackColor = System.Drawing.Color.White
    Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
    Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
    Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
    Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Button2.Location = New System.Drawing.Point(165, 180)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(100, 40)
    Me.Button2.TabIndex = 3
    Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Button2.UseVisualStyleBackColor = False
    '
    'Label38
    '
    Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label38.Location = New System.Drawing.Point(10, 8)
    Me.Label38.Name = "Label38"
    Me.Label38.Size = New System.Drawing.Size(300, 25)
    Me.Label38.TabIndex = 2
    Me.Label38.Text = ""
    Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label40
    '
    Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label40.Location = New System.Drawing.Point(310, 8)
    Me.Label40.Name = "Label40"
    Me.Label40.Size = New System.Drawing.Size(110, 25)
    Me.Label40.TabIndex = 1
    Me.Label40.Text = ""
    Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'tmrResalto
    '
    Me.tmrResalto.Enabled = True
    Me.tmrResalto.Interval = 200
    '
    'frmPermisoDenegado
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(460, 260)
    Me.Controls.Add(Me.frPadre)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmPermisoDenegado"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = ""
    Me.TopMost = True
    Me.frPadre.ResumeLayout(False)
    Me.frhijo.ResumeLayout(False)
    Me.frNieto.ResumeLayout(False)
    Me.frTPV.ResumeLayout(False)
    Me.frGarravio.ResumeLayout(False)
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel5.ResumeLayout(False)
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents frPadre As System.Windows.Forms.Panel
  Friend WithEvents frhijo As System.Windows.Forms.Panel
  Friend WithEvents frNieto As System.Windows.Forms.Panel
  Friend WithEvents frTPV As System.Windows.Forms.Panel
  Friend WithEvents Panel5 As System.Windows.Forms.Panel
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Label38 As System.Windows.Forms.Label
  Friend WithEvents Label40 As System.Windows.Forms.Label
  Friend WithEvents tmrResalto As System.Windows.Forms.Timer
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents frGarravio As System.Windows.Forms.Panel
  Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
