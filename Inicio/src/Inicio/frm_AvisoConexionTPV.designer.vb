Imports Licensing
Namespace Inicio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_AvisoConexionTPV
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_AvisoConexionTPV))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblAccesDB = New System.Windows.Forms.Label()
        Me.lblRuta = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.cmdCrearConexion = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.fr_SeparacionH1.SuspendLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_SeparacionH2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblRuta)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 232)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblAccesDB)
        Me.Panel2.Location = New System.Drawing.Point(12, 190)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(460, 32)
        Me.Panel2.TabIndex = 7
        '
        'lblAccesDB
        '
        Me.lblAccesDB.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccesDB.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblAccesDB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAccesDB.Location = New System.Drawing.Point(3, 8)
        Me.lblAccesDB.Name = "lblAccesDB"
        Me.lblAccesDB.Size = New System.Drawing.Size(454, 16)
        Me.lblAccesDB.TabIndex = 0
        Me.lblAccesDB.Text = StringTable.ReadEncodedString(29050)
        '
        'lblRuta
        '
        Me.lblRuta.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblRuta.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuta.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblRuta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRuta.Location = New System.Drawing.Point(12, 150)
        Me.lblRuta.Name = "lblRuta"
        Me.lblRuta.Size = New System.Drawing.Size(460, 32)
        Me.lblRuta.TabIndex = 6
        Me.lblRuta.Text = StringTable.ReadEncodedString(29467)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(12, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 15)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = StringTable.ReadEncodedString(29594)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(12, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 15)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = StringTable.ReadEncodedString(29705)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.0!)
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(12, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(460, 28)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = StringTable.ReadEncodedString(29756)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.0!)
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(460, 28)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = StringTable.ReadEncodedString(30138)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.0!)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(460, 38)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.Black
        Me.fr_SeparacionH1.Controls.Add(Me.lblTitulo)
        Me.fr_SeparacionH1.Controls.Add(Me.PictureBox16)
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 0)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(484, 45)
        Me.fr_SeparacionH1.TabIndex = 1
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(50, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(200, 20)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = StringTable.ReadEncodedString(30488)
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox16.Location = New System.Drawing.Point(6, 4)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(38, 38)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox16.TabIndex = 0
        Me.PictureBox16.TabStop = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.0!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(372, 6)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(100, 34)
        Me.cmd_Salir.TabIndex = 1
        Me.cmd_Salir.Text = StringTable.ReadEncodedString(2480)
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.Black
        Me.fr_SeparacionH2.Controls.Add(Me.cmdCrearConexion)
        Me.fr_SeparacionH2.Controls.Add(Me.cmd_Salir)
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(0, 277)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(484, 45)
        Me.fr_SeparacionH2.TabIndex = 2
        '
        'cmdCrearConexion
        '
        Me.cmdCrearConexion.BackColor = System.Drawing.Color.White
        Me.cmdCrearConexion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCrearConexion.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.0!)
        Me.cmdCrearConexion.Image = CType(resources.GetObject("cmdCrearConexion.Image"), System.Drawing.Image)
        Me.cmdCrearConexion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCrearConexion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCrearConexion.Location = New System.Drawing.Point(12, 6)
        Me.cmdCrearConexion.Name = "cmdCrearConexion"
        Me.cmdCrearConexion.Size = New System.Drawing.Size(160, 34)
        Me.cmdCrearConexion.TabIndex = 0
        Me.cmdCrearConexion.Text = StringTable.ReadEncodedString(30585)
        Me.cmdCrearConexion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCrearConexion.UseVisualStyleBackColor = False
        '
        'frm_AvisoConexionTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 322)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.fr_SeparacionH2)
        Me.Controls.Add(Me.fr_SeparacionH1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_AvisoConexionTPV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.ReadEncodedString(30488)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.fr_SeparacionH1.ResumeLayout(False)
        Me.fr_SeparacionH1.PerformLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_SeparacionH2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblRuta As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCrearConexion As System.Windows.Forms.Button
    Friend WithEvents lblAccesDB As Windows.Forms.Label
    Friend WithEvents Panel2 As Windows.Forms.Panel
End Class
End Namespace
