<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoLimite
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Código necesario por el Diseñador de Windows Forms
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoLimite))
        Me.frPadre = New System.Windows.Forms.Panel()
        Me.frhijo = New System.Windows.Forms.Panel()
        Me.frNieto = New System.Windows.Forms.Panel()
        Me.frbisnieto = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdComprar = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.frPadre.SuspendLayout()
        Me.frhijo.SuspendLayout()
        Me.frNieto.SuspendLayout()
        Me.frbisnieto.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frPadre
        '
        Me.frPadre.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.frPadre.Controls.Add(Me.frhijo)
        Me.frPadre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frPadre.Location = New System.Drawing.Point(0, 0)
        Me.frPadre.Name = "frPadre"
        Me.frPadre.Size = New System.Drawing.Size(596, 406)
        Me.frPadre.TabIndex = 1
        '
        'frhijo
        '
        Me.frhijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.frhijo.Controls.Add(Me.frNieto)
        Me.frhijo.Location = New System.Drawing.Point(3, 3)
        Me.frhijo.Name = "frhijo"
        Me.frhijo.Size = New System.Drawing.Size(590, 400)
        Me.frhijo.TabIndex = 0
        '
        'frNieto
        '
        Me.frNieto.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.frNieto.Controls.Add(Me.frbisnieto)
        Me.frNieto.Location = New System.Drawing.Point(2, 2)
        Me.frNieto.Name = "frNieto"
        Me.frNieto.Size = New System.Drawing.Size(586, 398)
        Me.frNieto.TabIndex = 0
        '
        'frbisnieto
        '
        Me.frbisnieto.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.frbisnieto.Controls.Add(Me.Panel5)
        Me.frbisnieto.Controls.Add(Me.cmdComprar)
        Me.frbisnieto.Controls.Add(Me.Button2)
        Me.frbisnieto.Controls.Add(Me.Label38)
        Me.frbisnieto.Controls.Add(Me.Label1)
        Me.frbisnieto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frbisnieto.Location = New System.Drawing.Point(3, 3)
        Me.frbisnieto.Name = "frbisnieto"
        Me.frbisnieto.Size = New System.Drawing.Size(580, 392)
        Me.frbisnieto.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(-1, -1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(585, 68)
        Me.Panel5.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(504, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(10, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(560, 32)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "AVISO DE LIMITE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprar.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmdComprar.Image = CType(resources.GetObject("cmdComprar.Image"), System.Drawing.Image)
        Me.cmdComprar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComprar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprar.Location = New System.Drawing.Point(24, 354)
        Me.cmdComprar.Name = "cmdComprar"
        Me.cmdComprar.Size = New System.Drawing.Size(199, 29)
        Me.cmdComprar.TabIndex = 3
        Me.cmdComprar.Text = "... Comprar ..."
        Me.cmdComprar.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(382, 354)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(177, 29)
        Me.Button2.TabIndex = 2
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(27, 101)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(532, 48)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "Estás a punto de llegar al límite de capacidad contratada :  "
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 161)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(532, 88)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Debes pasar a la versión superior para seguir disfrutando de todos los beneficios " & _
    "que preferiste.."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(426, 377)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(133, 29)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "... Comprar ..."
        Me.Button1.UseVisualStyleBackColor = False
        '
        'tmrResalto
        '
        Me.tmrResalto.Enabled = True
        Me.tmrResalto.Interval = 500
        '
        'frmAvisoLimite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 406)
        Me.Controls.Add(Me.frPadre)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(612, 445)
        Me.Name = "frmAvisoLimite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "::.  Aviso  .::"
        Me.TopMost = True
        Me.frPadre.ResumeLayout(False)
        Me.frhijo.ResumeLayout(False)
        Me.frNieto.ResumeLayout(False)
        Me.frbisnieto.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frPadre As System.Windows.Forms.Panel
    Friend WithEvents frhijo As System.Windows.Forms.Panel
    Friend WithEvents frNieto As System.Windows.Forms.Panel
    Friend WithEvents frbisnieto As System.Windows.Forms.Panel
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
