<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoError
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoError))
        Me.frCabecera = New System.Windows.Forms.Panel
        Me.frMasInfo = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.frUrgente = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblUrgente = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblTipoPrograma = New System.Windows.Forms.Label
        Me.cmdSalir = New System.Windows.Forms.Button
        Me.cmdMasInfo = New System.Windows.Forms.Button
        Me.frAviso = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblInfoCad = New System.Windows.Forms.Label
        Me.lblRenovacion = New System.Windows.Forms.Label
        Me.tmrUrgente = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAbrir = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.frCabecera.SuspendLayout()
        Me.frMasInfo.SuspendLayout()
        Me.frUrgente.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frAviso.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.Controls.Add(Me.frMasInfo)
        Me.frCabecera.Controls.Add(Me.frUrgente)
        Me.frCabecera.Controls.Add(Me.Panel2)
        Me.frCabecera.Controls.Add(Me.Panel3)
        Me.frCabecera.Controls.Add(Me.cmdSalir)
        Me.frCabecera.Controls.Add(Me.cmdMasInfo)
        Me.frCabecera.Controls.Add(Me.frAviso)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(224, 63)
        Me.frCabecera.TabIndex = 0
        '
        'frMasInfo
        '
        Me.frMasInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.frMasInfo.Controls.Add(Me.Label5)
        Me.frMasInfo.Controls.Add(Me.Label10)
        Me.frMasInfo.Controls.Add(Me.Label11)
        Me.frMasInfo.Location = New System.Drawing.Point(8, 8)
        Me.frMasInfo.Name = "frMasInfo"
        Me.frMasInfo.Size = New System.Drawing.Size(208, 48)
        Me.frMasInfo.TabIndex = 7
        Me.frMasInfo.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Label5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(0, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Label10"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(32, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 16)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Label11"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frUrgente
        '
        Me.frUrgente.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.frUrgente.Controls.Add(Me.Label4)
        Me.frUrgente.Controls.Add(Me.Label6)
        Me.frUrgente.Controls.Add(Me.Label7)
        Me.frUrgente.Controls.Add(Me.lblUrgente)
        Me.frUrgente.Location = New System.Drawing.Point(8, 8)
        Me.frUrgente.Name = "frUrgente"
        Me.frUrgente.Size = New System.Drawing.Size(208, 48)
        Me.frUrgente.TabIndex = 5
        Me.frUrgente.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Label5"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Label10"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(32, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Label11"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUrgente
        '
        Me.lblUrgente.Font = New System.Drawing.Font("Comic Sans MS", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUrgente.Location = New System.Drawing.Point(56, 8)
        Me.lblUrgente.Name = "lblUrgente"
        Me.lblUrgente.Size = New System.Drawing.Size(96, 32)
        Me.lblUrgente.TabIndex = 0
        Me.lblUrgente.Text = "URGENTE"
        Me.lblUrgente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(64, 48)
        Me.Panel2.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblTipoPrograma)
        Me.Panel3.Location = New System.Drawing.Point(72, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(72, 24)
        Me.Panel3.TabIndex = 3
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font("Comic Sans MS", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPrograma.Location = New System.Drawing.Point(8, 8)
        Me.lblTipoPrograma.Name = "lblTipoPrograma"
        Me.lblTipoPrograma.Size = New System.Drawing.Size(56, 16)
        Me.lblTipoPrograma.TabIndex = 1
        Me.lblTipoPrograma.Text = "Label3"
        Me.lblTipoPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Comic Sans MS", 11.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(152, 16)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(56, 32)
        Me.cmdSalir.TabIndex = 2
        Me.cmdSalir.Text = "&Cerrar"
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdMasInfo
        '
        Me.cmdMasInfo.BackColor = System.Drawing.Color.White
        Me.cmdMasInfo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMasInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMasInfo.Font = New System.Drawing.Font("Comic Sans MS", 11.25!, System.Drawing.FontStyle.Bold)
        Me.cmdMasInfo.Image = CType(resources.GetObject("cmdMasInfo.Image"), System.Drawing.Image)
        Me.cmdMasInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMasInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMasInfo.Location = New System.Drawing.Point(152, 16)
        Me.cmdMasInfo.Name = "cmdMasInfo"
        Me.cmdMasInfo.Size = New System.Drawing.Size(56, 32)
        Me.cmdMasInfo.TabIndex = 1
        Me.cmdMasInfo.Text = "&Info"
        Me.cmdMasInfo.UseVisualStyleBackColor = False
        '
        'frAviso
        '
        Me.frAviso.Controls.Add(Me.Label2)
        Me.frAviso.Controls.Add(Me.Label1)
        Me.frAviso.Controls.Add(Me.Label3)
        Me.frAviso.Controls.Add(Me.lblInfoCad)
        Me.frAviso.Controls.Add(Me.lblRenovacion)
        Me.frAviso.Location = New System.Drawing.Point(8, 8)
        Me.frAviso.Name = "frAviso"
        Me.frAviso.Size = New System.Drawing.Size(216, 48)
        Me.frAviso.TabIndex = 6
        Me.frAviso.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Label5"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Label10"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Label10"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoCad
        '
        Me.lblInfoCad.Location = New System.Drawing.Point(88, 0)
        Me.lblInfoCad.Name = "lblInfoCad"
        Me.lblInfoCad.Size = New System.Drawing.Size(48, 16)
        Me.lblInfoCad.TabIndex = 5
        Me.lblInfoCad.Text = "Esto es información"
        Me.lblInfoCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRenovacion
        '
        Me.lblRenovacion.Font = New System.Drawing.Font("Comic Sans MS", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRenovacion.Location = New System.Drawing.Point(48, 8)
        Me.lblRenovacion.Name = "lblRenovacion"
        Me.lblRenovacion.Size = New System.Drawing.Size(126, 32)
        Me.lblRenovacion.TabIndex = 4
        Me.lblRenovacion.Text = "Mantenimiento"
        Me.lblRenovacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrUrgente
        '
        Me.tmrUrgente.Interval = 500
        '
        'tmrAbrir
        '
        Me.tmrAbrir.Enabled = True
        Me.tmrAbrir.Interval = 2
        '
        'tmrCerrar
        '
        Me.tmrCerrar.Interval = 2
        '
        'frmAvisoError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 63)
        Me.Controls.Add(Me.frCabecera)
        Me.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAvisoError"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAvisoError"
        Me.TopMost = True
        Me.frCabecera.ResumeLayout(False)
        Me.frMasInfo.ResumeLayout(False)
        Me.frUrgente.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.frAviso.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 'Código generado por el Diseñador de Windows Forms 
    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdMasInfo As System.Windows.Forms.Button
    Friend WithEvents frAviso As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblInfoCad As System.Windows.Forms.Label
    Friend WithEvents lblRenovacion As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frUrgente As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblUrgente As System.Windows.Forms.Label
    Friend WithEvents tmrUrgente As System.Windows.Forms.Timer
    Friend WithEvents tmrAbrir As System.Windows.Forms.Timer
    Friend WithEvents tmrCerrar As System.Windows.Forms.Timer
    Friend WithEvents frMasInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
