Imports Licensing

Namespace Inicio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SplashSolver
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tmr_Splash As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_TipoPrograma As System.Windows.Forms.Label
    Friend WithEvents lbl_90 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pgCaducidad As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_60 As System.Windows.Forms.Label
    Friend WithEvents lbl_1 As System.Windows.Forms.Label
    Friend WithEvents lbl_30 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SplashSolver))
        Me.tmr_Splash = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pgCaducidad = New System.Windows.Forms.ProgressBar()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_60 = New System.Windows.Forms.Label()
        Me.lbl_1 = New System.Windows.Forms.Label()
        Me.lbl_30 = New System.Windows.Forms.Label()
        Me.lbl_90 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl_TipoPrograma = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmr_Splash
        '
        Me.tmr_Splash.Interval = 50
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel1.Controls.Add(Me.pgCaducidad)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lbl_60)
        Me.Panel1.Controls.Add(Me.lbl_1)
        Me.Panel1.Controls.Add(Me.lbl_30)
        Me.Panel1.Controls.Add(Me.lbl_90)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lbl_TipoPrograma)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = StringTable.ReadEncodedString(8324)
        Me.Panel1.Size = New System.Drawing.Size(480, 250)
        Me.Panel1.TabIndex = 0
        '
        'pgCaducidad
        '
        Me.pgCaducidad.Location = New System.Drawing.Point(30, 205)
        Me.pgCaducidad.Maximum = 90
        Me.pgCaducidad.Name = StringTable.ReadEncodedString(28574)
        Me.pgCaducidad.Size = New System.Drawing.Size(420, 15)
        Me.pgCaducidad.TabIndex = 9
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Lavender
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Location = New System.Drawing.Point(30, 95)
        Me.Panel4.Name = StringTable.ReadEncodedString(11226)
        Me.Panel4.Size = New System.Drawing.Size(420, 80)
        Me.Panel4.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 60)
        Me.Label6.Name = StringTable.ReadEncodedString(12339)
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = StringTable.ReadEncodedString(28597)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 42)
        Me.Label5.Name = StringTable.ReadEncodedString(12313)
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = StringTable.ReadEncodedString(28642)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 24)
        Me.Label4.Name = StringTable.ReadEncodedString(8671)
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = StringTable.ReadEncodedString(18095)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 6)
        Me.Label3.Name = StringTable.ReadEncodedString(154)
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = StringTable.ReadEncodedString(28693)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(30, 180)
        Me.Label7.Name = StringTable.ReadEncodedString(12326)
        Me.Label7.Size = New System.Drawing.Size(420, 18)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = StringTable.ReadEncodedString(27622)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_60
        '
        Me.lbl_60.AutoSize = True
        Me.lbl_60.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_60.Location = New System.Drawing.Point(300, 222)
        Me.lbl_60.Name = StringTable.ReadEncodedString(28796)
        Me.lbl_60.Size = New System.Drawing.Size(19, 12)
        Me.lbl_60.TabIndex = 5
        Me.lbl_60.Text = StringTable.ReadEncodedString(28809)
        '
        'lbl_1
        '
        Me.lbl_1.AutoSize = True
        Me.lbl_1.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_1.Location = New System.Drawing.Point(30, 222)
        Me.lbl_1.Name = StringTable.ReadEncodedString(28814)
        Me.lbl_1.Size = New System.Drawing.Size(10, 12)
        Me.lbl_1.TabIndex = 3
        Me.lbl_1.Text = StringTable.ReadEncodedString(3571)
        '
        'lbl_30
        '
        Me.lbl_30.AutoSize = True
        Me.lbl_30.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_30.Location = New System.Drawing.Point(160, 222)
        Me.lbl_30.Name = StringTable.ReadEncodedString(28825)
        Me.lbl_30.Size = New System.Drawing.Size(19, 12)
        Me.lbl_30.TabIndex = 4
        Me.lbl_30.Text = StringTable.ReadEncodedString(28838)
        '
        'lbl_90
        '
        Me.lbl_90.AutoSize = True
        Me.lbl_90.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_90.Location = New System.Drawing.Point(435, 222)
        Me.lbl_90.Name = StringTable.ReadEncodedString(28843)
        Me.lbl_90.Size = New System.Drawing.Size(19, 12)
        Me.lbl_90.TabIndex = 6
        Me.lbl_90.Text = StringTable.ReadEncodedString(28856)
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 88)
        Me.fr_SeparacionH1.Name = StringTable.ReadEncodedString(1107)
        Me.fr_SeparacionH1.Padding = New System.Windows.Forms.Padding(3)
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(480, 3)
        Me.fr_SeparacionH1.TabIndex = 10
        Me.fr_SeparacionH1.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(30, 65)
        Me.Label2.Name = StringTable.ReadEncodedString(957)
        Me.Label2.Size = New System.Drawing.Size(420, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = StringTable.ReadEncodedString(27912)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Lavender
        Me.Panel2.Controls.Add(Me.lblTitulo)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = StringTable.ReadEncodedString(8732)
        Me.Panel2.Size = New System.Drawing.Size(480, 60)
        Me.Panel2.TabIndex = 1
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(70, 18)
        Me.lblTitulo.Name = StringTable.ReadEncodedString(1281)
        Me.lblTitulo.Size = New System.Drawing.Size(200, 24)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = StringTable.ReadEncodedString(28861)
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = CType(resources.GetObject(StringTable.ReadEncodedString(1138)), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(10, 6)
        Me.PictureBox1.Name = StringTable.ReadEncodedString(1173)
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lbl_TipoPrograma
        '
        Me.lbl_TipoPrograma.BackColor = System.Drawing.Color.Transparent
        Me.lbl_TipoPrograma.Font = New System.Drawing.Font(StringTable.ReadEncodedString(139), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TipoPrograma.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.lbl_TipoPrograma.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_TipoPrograma.Location = New System.Drawing.Point(30, 234)
        Me.lbl_TipoPrograma.Name = StringTable.ReadEncodedString(28884)
        Me.lbl_TipoPrograma.Size = New System.Drawing.Size(420, 14)
        Me.lbl_TipoPrograma.TabIndex = 11
        Me.lbl_TipoPrograma.Text = StringTable.ReadEncodedString(28917)
        Me.lbl_TipoPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject(StringTable.ReadEncodedString(81)), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 258)
        Me.PictureBox2.Name = StringTable.ReadEncodedString(116)
        Me.PictureBox2.Size = New System.Drawing.Size(120, 50)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject(StringTable.ReadEncodedString(9922)), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(348, 258)
        Me.PictureBox3.Name = StringTable.ReadEncodedString(9957)
        Me.PictureBox3.Size = New System.Drawing.Size(120, 50)
        Me.PictureBox3.TabIndex = 2
        Me.PictureBox3.TabStop = False
        '
        'frm_SplashSolver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(480, 320)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = StringTable.ReadEncodedString(28942)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.ReadEncodedString(28975)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
