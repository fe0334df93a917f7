<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnviarEmail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnviarEmail))
        Me.frEnviarEmail = New JalnoLix.PanelRedondeado()
        Me.lblCaracteres = New System.Windows.Forms.Label()
        Me.cmdCancelarEmail = New System.Windows.Forms.Button()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.txtMensajeCorreo = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtDirEnvio = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtAsunto = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frEnviarEmail.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frEnviarEmail
        '
        Me.frEnviarEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frEnviarEmail.BorderColor = System.Drawing.Color.White
        Me.frEnviarEmail.Controls.Add(Me.lblCaracteres)
        Me.frEnviarEmail.Controls.Add(Me.cmdCancelarEmail)
        Me.frEnviarEmail.Controls.Add(Me.cmdEnviarEmail)
        Me.frEnviarEmail.Controls.Add(Me.txtMensajeCorreo)
        Me.frEnviarEmail.Controls.Add(Me.Label55)
        Me.frEnviarEmail.Controls.Add(Me.txtDirEnvio)
        Me.frEnviarEmail.Controls.Add(Me.Label57)
        Me.frEnviarEmail.Controls.Add(Me.Label58)
        Me.frEnviarEmail.Controls.Add(Me.txtAsunto)
        Me.frEnviarEmail.Controls.Add(Me.Label56)
        Me.frEnviarEmail.Controls.Add(Me.Label59)
        Me.frEnviarEmail.Edge = 50
        Me.frEnviarEmail.Location = New System.Drawing.Point(5, 5)
        Me.frEnviarEmail.Name = "frEnviarEmail"
        Me.frEnviarEmail.Size = New System.Drawing.Size(419, 411)
        Me.frEnviarEmail.TabIndex = 143
        '
        'lblCaracteres
        '
        Me.lblCaracteres.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaracteres.ForeColor = System.Drawing.Color.Black
        Me.lblCaracteres.Location = New System.Drawing.Point(330, 318)
        Me.lblCaracteres.Name = "lblCaracteres"
        Me.lblCaracteres.Size = New System.Drawing.Size(72, 14)
        Me.lblCaracteres.TabIndex = 149
        Me.lblCaracteres.Text = "0/600"
        Me.lblCaracteres.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCaracteres.Visible = False
        '
        'cmdCancelarEmail
        '
        Me.cmdCancelarEmail.BackColor = System.Drawing.Color.White
        Me.cmdCancelarEmail.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarEmail.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarEmail.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelarEmail.Image = CType(resources.GetObject("cmdCancelarEmail.Image"), System.Drawing.Image)
        Me.cmdCancelarEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarEmail.Location = New System.Drawing.Point(23, 338)
        Me.cmdCancelarEmail.Name = "cmdCancelarEmail"
        Me.cmdCancelarEmail.Size = New System.Drawing.Size(143, 56)
        Me.cmdCancelarEmail.TabIndex = 147
        Me.cmdCancelarEmail.Text = "Cancelar"
        Me.cmdCancelarEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarEmail.UseVisualStyleBackColor = False
        '
        'cmdEnviarEmail
        '
        Me.cmdEnviarEmail.BackColor = System.Drawing.Color.White
        Me.cmdEnviarEmail.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnviarEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviarEmail.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviarEmail.ForeColor = System.Drawing.Color.Black
        Me.cmdEnviarEmail.Image = CType(resources.GetObject("cmdEnviarEmail.Image"), System.Drawing.Image)
        Me.cmdEnviarEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviarEmail.Location = New System.Drawing.Point(170, 338)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.Size = New System.Drawing.Size(232, 56)
        Me.cmdEnviarEmail.TabIndex = 146
        Me.cmdEnviarEmail.Text = "Enviar Correo"
        Me.cmdEnviarEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnviarEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEnviarEmail.UseVisualStyleBackColor = False
        Me.cmdEnviarEmail.Visible = False
        '
        'txtMensajeCorreo
        '
        Me.txtMensajeCorreo.BackColor = System.Drawing.Color.White
        Me.txtMensajeCorreo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMensajeCorreo.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMensajeCorreo.ForeColor = System.Drawing.Color.Black
        Me.txtMensajeCorreo.Location = New System.Drawing.Point(23, 69)
        Me.txtMensajeCorreo.MaxLength = 600
        Me.txtMensajeCorreo.Multiline = True
        Me.txtMensajeCorreo.Name = "txtMensajeCorreo"
        Me.txtMensajeCorreo.Size = New System.Drawing.Size(378, 248)
        Me.txtMensajeCorreo.TabIndex = 142
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Location = New System.Drawing.Point(20, 52)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(80, 22)
        Me.Label55.TabIndex = 145
        Me.Label55.Text = "Mensaje"
        '
        'txtDirEnvio
        '
        Me.txtDirEnvio.BackColor = System.Drawing.Color.White
        Me.txtDirEnvio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDirEnvio.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirEnvio.ForeColor = System.Drawing.Color.Black
        Me.txtDirEnvio.Location = New System.Drawing.Point(100, 4)
        Me.txtDirEnvio.MaxLength = 255
        Me.txtDirEnvio.Name = "txtDirEnvio"
        Me.txtDirEnvio.Size = New System.Drawing.Size(50, 16)
        Me.txtDirEnvio.TabIndex = 140
        Me.txtDirEnvio.Visible = False
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(17, 4)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(79, 22)
        Me.Label57.TabIndex = 143
        Me.Label57.Text = "Email:"
        Me.Label57.Visible = False
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(17, 30)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(57, 22)
        Me.Label58.TabIndex = 144
        Me.Label58.Text = "Asunto:"
        Me.Label58.Visible = False
        '
        'txtAsunto
        '
        Me.txtAsunto.BackColor = System.Drawing.Color.White
        Me.txtAsunto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAsunto.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAsunto.ForeColor = System.Drawing.Color.Black
        Me.txtAsunto.Location = New System.Drawing.Point(100, 30)
        Me.txtAsunto.MaxLength = 255
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.Size = New System.Drawing.Size(50, 16)
        Me.txtAsunto.TabIndex = 141
        Me.txtAsunto.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Century Gothic", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(102, 19)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(214, 35)
        Me.Label56.TabIndex = 139
        Me.Label56.Text = "Asunto Correo"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(24, 318)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(160, 14)
        Me.Label59.TabIndex = 148
        Me.Label59.Text = "Registro Documental creado."
        Me.Label59.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.frEnviarEmail)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(429, 420)
        Me.Panel1.TabIndex = 144
        '
        'frmEnviarEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(429, 420)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmEnviarEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEnviarEmail"
        Me.frEnviarEmail.ResumeLayout(False)
        Me.frEnviarEmail.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCaracteres As Label
    Friend WithEvents cmdCancelarEmail As Button
    Friend WithEvents cmdEnviarEmail As Button
    Friend WithEvents txtMensajeCorreo As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents txtDirEnvio As TextBox
    Friend WithEvents Label57 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents txtAsunto As TextBox
    Friend WithEvents Label56 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents frEnviarEmail As PanelRedondeado
    Friend WithEvents Panel1 As Panel
End Class
