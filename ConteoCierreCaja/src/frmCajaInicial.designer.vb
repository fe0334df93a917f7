<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCajaInicial
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCajaInicial))
        Me.fr_menu = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCajaInicial = New System.Windows.Forms.TextBox()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmd_Aceptar = New System.Windows.Forms.Button()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_menu.SuspendLayout
        Me.fr_SeparacionH2.SuspendLayout
        Me.fr_SeparacionH1.SuspendLayout
        Me.SuspendLayout
        '
        'fr_menu
        '
        Me.fr_menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fr_menu.Controls.Add(Me.Label1)
        Me.fr_menu.Controls.Add(Me.Label2)
        Me.fr_menu.Controls.Add(Me.txtCajaInicial)
        Me.fr_menu.Location = New System.Drawing.Point(8, 12)
        Me.fr_menu.Name = "fr_menu"
        Me.fr_menu.Padding = New System.Windows.Forms.Padding(16)
        Me.fr_menu.Size = New System.Drawing.Size(20, 24)
        Me.fr_menu.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 60)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "€"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 36.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(80, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 92)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "   "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCajaInicial
        '
        Me.txtCajaInicial.Font = New System.Drawing.Font("Arial Narrow", 29.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCajaInicial.Location = New System.Drawing.Point(120, 124)
        Me.txtCajaInicial.Name = "txtCajaInicial"
        Me.txtCajaInicial.Size = New System.Drawing.Size(128, 132)
        Me.txtCajaInicial.TabIndex = 136
        Me.txtCajaInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.Black
        Me.fr_SeparacionH2.Controls.Add(Me.cmd_Salir)
        Me.fr_SeparacionH2.Controls.Add(Me.cmd_Aceptar)
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(144, 148)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(152, 156)
        Me.fr_SeparacionH2.TabIndex = 160
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.Yellow
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial Narrow", 21.75!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"),System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(176, 180)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(184, 188)
        Me.cmd_Salir.TabIndex = 192
        Me.cmd_Salir.UseVisualStyleBackColor = false
        '
        'cmd_Aceptar
        '
        Me.cmd_Aceptar.BackColor = System.Drawing.Color.White
        Me.cmd_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Aceptar.Font = New System.Drawing.Font("Arial Narrow", 21.75!)
        Me.cmd_Aceptar.Image = CType(resources.GetObject("cmd_Aceptar.Image"),System.Drawing.Image)
        Me.cmd_Aceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Aceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Aceptar.Location = New System.Drawing.Point(216, 220)
        Me.cmd_Aceptar.Name = "cmd_Aceptar"
        Me.cmd_Aceptar.Size = New System.Drawing.Size(224, 228)
        Me.cmd_Aceptar.TabIndex = 232
        Me.cmd_Aceptar.Text = "Aceptar"
        Me.cmd_Aceptar.UseVisualStyleBackColor = false
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.Black
        Me.fr_SeparacionH1.Controls.Add(Me.lblTitulo)
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(240, 244)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(248, 252)
        Me.fr_SeparacionH1.TabIndex = 256
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial Narrow", 39.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(272, 276)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(280, 284)
        Me.lblTitulo.TabIndex = 288
        Me.lblTitulo.Text = "   "
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCajaInicial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(39.0!, 39.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(308, 312)
        Me.Controls.Add(Me.fr_menu)
        Me.Controls.Add(Me.fr_SeparacionH2)
        Me.Controls.Add(Me.fr_SeparacionH1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(316, 320)
        Me.Name = "frmCajaInicial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   "
        Me.fr_menu.ResumeLayout(false)
        Me.fr_menu.PerformLayout
        Me.fr_SeparacionH2.ResumeLayout(false)
        Me.fr_SeparacionH1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents fr_menu As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCajaInicial As System.Windows.Forms.TextBox
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmd_Aceptar As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
End Class
