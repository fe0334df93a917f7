<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInformes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInformes))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frErrorRegistro = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblInfoError = New System.Windows.Forms.Label()
        Me.cmdGrafica = New System.Windows.Forms.Button()
        Me.cmdFallidos = New System.Windows.Forms.Button()
        Me.cmdEnviosXCliente = New System.Windows.Forms.Button()
        Me.cmdHistEnvios = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtDisponibles = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdActualizarCreditos = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmpresa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRemitente = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.frErrorRegistro.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.frErrorRegistro)
        Me.Panel1.Controls.Add(Me.cmdGrafica)
        Me.Panel1.Controls.Add(Me.cmdFallidos)
        Me.Panel1.Controls.Add(Me.cmdEnviosXCliente)
        Me.Panel1.Controls.Add(Me.cmdHistEnvios)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(701, 656)
        Me.Panel1.TabIndex = 1
        '
        'frErrorRegistro
        '
        Me.frErrorRegistro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frErrorRegistro.Controls.Add(Me.Label10)
        Me.frErrorRegistro.Controls.Add(Me.lblInfoError)
        Me.frErrorRegistro.Location = New System.Drawing.Point(353, 209)
        Me.frErrorRegistro.Name = "frErrorRegistro"
        Me.frErrorRegistro.Size = New System.Drawing.Size(614, 94)
        Me.frErrorRegistro.TabIndex = 17
        Me.frErrorRegistro.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(13, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(587, 29)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "INFORMACIÓN"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInfoError
        '
        Me.lblInfoError.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoError.Location = New System.Drawing.Point(30, 48)
        Me.lblInfoError.Name = "lblInfoError"
        Me.lblInfoError.Size = New System.Drawing.Size(551, 35)
        Me.lblInfoError.TabIndex = 10
        Me.lblInfoError.Text = "No se han recibido los parámetros necesarios para actualizar el crédito."
        Me.lblInfoError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdGrafica
        '
        Me.cmdGrafica.BackColor = System.Drawing.Color.White
        Me.cmdGrafica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGrafica.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdGrafica.Image = CType(resources.GetObject("cmdGrafica.Image"), System.Drawing.Image)
        Me.cmdGrafica.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGrafica.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGrafica.Location = New System.Drawing.Point(351, 418)
        Me.cmdGrafica.Name = "cmdGrafica"
        Me.cmdGrafica.Size = New System.Drawing.Size(290, 60)
        Me.cmdGrafica.TabIndex = 21
        Me.cmdGrafica.Text = "Gráfica de Envíos por Año"
        Me.cmdGrafica.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGrafica.UseVisualStyleBackColor = False
        '
        'cmdFallidos
        '
        Me.cmdFallidos.BackColor = System.Drawing.Color.White
        Me.cmdFallidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFallidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdFallidos.Image = CType(resources.GetObject("cmdFallidos.Image"), System.Drawing.Image)
        Me.cmdFallidos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFallidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFallidos.Location = New System.Drawing.Point(351, 354)
        Me.cmdFallidos.Name = "cmdFallidos"
        Me.cmdFallidos.Size = New System.Drawing.Size(290, 60)
        Me.cmdFallidos.TabIndex = 20
        Me.cmdFallidos.Text = "Envíos fallidos/correctos"
        Me.cmdFallidos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFallidos.UseVisualStyleBackColor = False
        '
        'cmdEnviosXCliente
        '
        Me.cmdEnviosXCliente.BackColor = System.Drawing.Color.White
        Me.cmdEnviosXCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviosXCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdEnviosXCliente.Image = CType(resources.GetObject("cmdEnviosXCliente.Image"), System.Drawing.Image)
        Me.cmdEnviosXCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviosXCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviosXCliente.Location = New System.Drawing.Point(57, 418)
        Me.cmdEnviosXCliente.Name = "cmdEnviosXCliente"
        Me.cmdEnviosXCliente.Size = New System.Drawing.Size(290, 60)
        Me.cmdEnviosXCliente.TabIndex = 19
        Me.cmdEnviosXCliente.Text = "Envíos por Cliente"
        Me.cmdEnviosXCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnviosXCliente.UseVisualStyleBackColor = False
        '
        'cmdHistEnvios
        '
        Me.cmdHistEnvios.BackColor = System.Drawing.Color.White
        Me.cmdHistEnvios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistEnvios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdHistEnvios.Image = CType(resources.GetObject("cmdHistEnvios.Image"), System.Drawing.Image)
        Me.cmdHistEnvios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHistEnvios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHistEnvios.Location = New System.Drawing.Point(57, 354)
        Me.cmdHistEnvios.Name = "cmdHistEnvios"
        Me.cmdHistEnvios.Size = New System.Drawing.Size(290, 60)
        Me.cmdHistEnvios.TabIndex = 18
        Me.cmdHistEnvios.Text = "Histórico de Envíos"
        Me.cmdHistEnvios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHistEnvios.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.Controls.Add(Me.txtDisponibles)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.cmdActualizarCreditos)
        Me.Panel3.Location = New System.Drawing.Point(43, 182)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(614, 94)
        Me.Panel3.TabIndex = 14
        '
        'txtDisponibles
        '
        Me.txtDisponibles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisponibles.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisponibles.Location = New System.Drawing.Point(264, 12)
        Me.txtDisponibles.MaxLength = 11
        Me.txtDisponibles.Name = "txtDisponibles"
        Me.txtDisponibles.ReadOnly = True
        Me.txtDisponibles.Size = New System.Drawing.Size(129, 33)
        Me.txtDisponibles.TabIndex = 9
        Me.txtDisponibles.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(109, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Créditos disponibles"
        '
        'cmdActualizarCreditos
        '
        Me.cmdActualizarCreditos.BackColor = System.Drawing.Color.White
        Me.cmdActualizarCreditos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdActualizarCreditos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActualizarCreditos.Image = CType(resources.GetObject("cmdActualizarCreditos.Image"), System.Drawing.Image)
        Me.cmdActualizarCreditos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdActualizarCreditos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdActualizarCreditos.Location = New System.Drawing.Point(4, 64)
        Me.cmdActualizarCreditos.Name = "cmdActualizarCreditos"
        Me.cmdActualizarCreditos.Size = New System.Drawing.Size(605, 26)
        Me.cmdActualizarCreditos.TabIndex = 7
        Me.cmdActualizarCreditos.Text = "Actualizar créditos disponibles"
        Me.cmdActualizarCreditos.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(43, 584)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(614, 60)
        Me.cmd_Salir.TabIndex = 7
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.txtEmail)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtTelefono)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtEmpresa)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtRemitente)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(43, 55)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(614, 122)
        Me.Panel2.TabIndex = 5
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(264, 90)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        Me.txtEmail.Size = New System.Drawing.Size(259, 16)
        Me.txtEmail.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(109, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 14)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Email"
        '
        'txtTelefono
        '
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTelefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.Location = New System.Drawing.Point(264, 65)
        Me.txtTelefono.MaxLength = 20
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.ReadOnly = True
        Me.txtTelefono.Size = New System.Drawing.Size(129, 16)
        Me.txtTelefono.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(109, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 14)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Teléfono"
        '
        'txtEmpresa
        '
        Me.txtEmpresa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresa.Location = New System.Drawing.Point(264, 40)
        Me.txtEmpresa.Name = "txtEmpresa"
        Me.txtEmpresa.ReadOnly = True
        Me.txtEmpresa.Size = New System.Drawing.Size(259, 16)
        Me.txtEmpresa.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(109, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Nombre de la empresa"
        '
        'txtRemitente
        '
        Me.txtRemitente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemitente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemitente.Location = New System.Drawing.Point(264, 15)
        Me.txtRemitente.MaxLength = 11
        Me.txtRemitente.Name = "txtRemitente"
        Me.txtRemitente.ReadOnly = True
        Me.txtRemitente.Size = New System.Drawing.Size(129, 16)
        Me.txtRemitente.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(109, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Remitente de los SMS"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(16, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(669, 29)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "SMS - INFORMES"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmInformes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 656)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInformes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmInformes"
        Me.Panel1.ResumeLayout(False)
        Me.frErrorRegistro.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents frErrorRegistro As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents lblInfoError As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtEmpresa As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtRemitente As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDisponibles As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cmdActualizarCreditos As Button
    Friend WithEvents cmdGrafica As Button
    Friend WithEvents cmdFallidos As Button
    Friend WithEvents cmdEnviosXCliente As Button
    Friend WithEvents cmdHistEnvios As Button
End Class
