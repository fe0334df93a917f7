<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComprobarVF
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComprobarVF))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblOkModoUso = New System.Windows.Forms.Label()
        Me.lblOKLicenciaVF = New System.Windows.Forms.Label()
        Me.lblOkInternet = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblOKCaducidadCert = New System.Windows.Forms.Label()
        Me.lblOkContribuyente = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblClaveCert = New System.Windows.Forms.Label()
        Me.lblCaducidadCert = New System.Windows.Forms.Label()
        Me.lblEmpresa = New System.Windows.Forms.Label()
        Me.lblNif = New System.Windows.Forms.Label()
        Me.lblRazonsocial = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.cmdAyuda)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdAceptar)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 768)
        Me.Panel1.TabIndex = 0
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(197, 696)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(610, 60)
        Me.cmd_Salir.TabIndex = 331
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        Me.cmd_Salir.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.Location = New System.Drawing.Point(197, 634)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(610, 60)
        Me.cmdAyuda.TabIndex = 330
        Me.cmdAyuda.Text = "Ampliar información"
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAyuda.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.ImagenTitulo)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(4, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1020, 109)
        Me.Panel2.TabIndex = 329
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(956, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(45, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 131
        Me.PictureBox1.TabStop = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(17, 29)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 14
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(110, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(537, 38)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Comprobar configuración VERI*FACTU"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.NavajoWhite
        Me.cmdAceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.Location = New System.Drawing.Point(197, 516)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(610, 77)
        Me.cmdAceptar.TabIndex = 325
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblOkModoUso)
        Me.GroupBox2.Controls.Add(Me.lblOKLicenciaVF)
        Me.GroupBox2.Controls.Add(Me.lblOkInternet)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblOKCaducidadCert)
        Me.GroupBox2.Controls.Add(Me.lblOkContribuyente)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Location = New System.Drawing.Point(557, 164)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(250, 285)
        Me.GroupBox2.TabIndex = 89
        Me.GroupBox2.TabStop = False
        '
        'lblOkModoUso
        '
        Me.lblOkModoUso.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOkModoUso.ForeColor = System.Drawing.Color.Black
        Me.lblOkModoUso.Location = New System.Drawing.Point(6, 258)
        Me.lblOkModoUso.Name = "lblOkModoUso"
        Me.lblOkModoUso.Size = New System.Drawing.Size(238, 17)
        Me.lblOkModoUso.TabIndex = 140
        Me.lblOkModoUso.Text = "---"
        Me.lblOkModoUso.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOKLicenciaVF
        '
        Me.lblOKLicenciaVF.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOKLicenciaVF.ForeColor = System.Drawing.Color.Black
        Me.lblOKLicenciaVF.Location = New System.Drawing.Point(6, 226)
        Me.lblOKLicenciaVF.Name = "lblOKLicenciaVF"
        Me.lblOKLicenciaVF.Size = New System.Drawing.Size(238, 17)
        Me.lblOKLicenciaVF.TabIndex = 139
        Me.lblOKLicenciaVF.Text = "---"
        Me.lblOKLicenciaVF.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOkInternet
        '
        Me.lblOkInternet.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOkInternet.ForeColor = System.Drawing.Color.Black
        Me.lblOkInternet.Location = New System.Drawing.Point(6, 191)
        Me.lblOkInternet.Name = "lblOkInternet"
        Me.lblOkInternet.Size = New System.Drawing.Size(238, 17)
        Me.lblOkInternet.TabIndex = 138
        Me.lblOkInternet.Text = "---"
        Me.lblOkInternet.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(6, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(238, 17)
        Me.Label4.TabIndex = 137
        Me.Label4.Text = "---"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOKCaducidadCert
        '
        Me.lblOKCaducidadCert.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOKCaducidadCert.ForeColor = System.Drawing.Color.Black
        Me.lblOKCaducidadCert.Location = New System.Drawing.Point(6, 121)
        Me.lblOKCaducidadCert.Name = "lblOKCaducidadCert"
        Me.lblOKCaducidadCert.Size = New System.Drawing.Size(238, 17)
        Me.lblOKCaducidadCert.TabIndex = 136
        Me.lblOKCaducidadCert.Text = "---"
        Me.lblOKCaducidadCert.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOkContribuyente
        '
        Me.lblOkContribuyente.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOkContribuyente.ForeColor = System.Drawing.Color.Black
        Me.lblOkContribuyente.Location = New System.Drawing.Point(6, 86)
        Me.lblOkContribuyente.Name = "lblOkContribuyente"
        Me.lblOkContribuyente.Size = New System.Drawing.Size(238, 17)
        Me.lblOkContribuyente.TabIndex = 135
        Me.lblOkContribuyente.Text = "---"
        Me.lblOkContribuyente.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(238, 17)
        Me.Label1.TabIndex = 134
        Me.Label1.Text = "---"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(6, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(238, 17)
        Me.Label15.TabIndex = 133
        Me.Label15.Text = "---"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblClaveCert)
        Me.GroupBox1.Controls.Add(Me.lblCaducidadCert)
        Me.GroupBox1.Controls.Add(Me.lblEmpresa)
        Me.GroupBox1.Controls.Add(Me.lblNif)
        Me.GroupBox1.Controls.Add(Me.lblRazonsocial)
        Me.GroupBox1.Location = New System.Drawing.Point(197, 164)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(353, 285)
        Me.GroupBox1.TabIndex = 88
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 258)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(341, 17)
        Me.Label2.TabIndex = 140
        Me.Label2.Text = "Modo de uso"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 226)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(341, 17)
        Me.Label7.TabIndex = 139
        Me.Label7.Text = "Licencia VERI*FACTU:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(6, 191)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(341, 17)
        Me.Label6.TabIndex = 138
        Me.Label6.Text = "Conexión a internet:"
        '
        'lblClaveCert
        '
        Me.lblClaveCert.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClaveCert.ForeColor = System.Drawing.Color.Black
        Me.lblClaveCert.Location = New System.Drawing.Point(6, 156)
        Me.lblClaveCert.Name = "lblClaveCert"
        Me.lblClaveCert.Size = New System.Drawing.Size(341, 17)
        Me.lblClaveCert.TabIndex = 137
        Me.lblClaveCert.Text = "Clave Certificado:"
        '
        'lblCaducidadCert
        '
        Me.lblCaducidadCert.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaducidadCert.ForeColor = System.Drawing.Color.Black
        Me.lblCaducidadCert.Location = New System.Drawing.Point(6, 121)
        Me.lblCaducidadCert.Name = "lblCaducidadCert"
        Me.lblCaducidadCert.Size = New System.Drawing.Size(341, 17)
        Me.lblCaducidadCert.TabIndex = 136
        Me.lblCaducidadCert.Text = "Caducidad Certificado:"
        '
        'lblEmpresa
        '
        Me.lblEmpresa.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresa.ForeColor = System.Drawing.Color.Black
        Me.lblEmpresa.Location = New System.Drawing.Point(6, 86)
        Me.lblEmpresa.Name = "lblEmpresa"
        Me.lblEmpresa.Size = New System.Drawing.Size(341, 17)
        Me.lblEmpresa.TabIndex = 135
        Me.lblEmpresa.Text = "Empresa:"
        '
        'lblNif
        '
        Me.lblNif.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNif.ForeColor = System.Drawing.Color.Black
        Me.lblNif.Location = New System.Drawing.Point(6, 51)
        Me.lblNif.Name = "lblNif"
        Me.lblNif.Size = New System.Drawing.Size(341, 17)
        Me.lblNif.TabIndex = 134
        Me.lblNif.Text = "Nif:"
        '
        'lblRazonsocial
        '
        Me.lblRazonsocial.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRazonsocial.ForeColor = System.Drawing.Color.Black
        Me.lblRazonsocial.Location = New System.Drawing.Point(6, 16)
        Me.lblRazonsocial.Name = "lblRazonsocial"
        Me.lblRazonsocial.Size = New System.Drawing.Size(341, 17)
        Me.lblRazonsocial.TabIndex = 133
        Me.lblRazonsocial.Text = "Razón Social:"
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Verdana", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(191, 115)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(645, 59)
        Me.lblTitulo.TabIndex = 87
        Me.lblTitulo.Text = "Datos identificativos"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmComprobarVF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmComprobarVF"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Comprobar Configuración VERIFACTU"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents lblRazonsocial As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblEmpresa As Label
    Friend WithEvents lblNif As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblClaveCert As Label
    Friend WithEvents lblCaducidadCert As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblOKCaducidadCert As Label
    Friend WithEvents lblOkContribuyente As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblOKLicenciaVF As Label
    Friend WithEvents lblOkInternet As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents lblOkModoUso As Label
    Friend WithEvents Label2 As Label
End Class
