<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCambiaEstadoIncidencia
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCambiaEstadoIncidencia))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdSi = New System.Windows.Forms.Button
        Me.lblNotifCerrada = New System.Windows.Forms.Label
        Me.lblNotifProceso = New System.Windows.Forms.Label
        Me.lblNotifAbierto = New System.Windows.Forms.Label
        Me.chkCerrado = New System.Windows.Forms.CheckBox
        Me.chkProceso = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.lblID = New System.Windows.Forms.Label
        Me.lblEmpleados = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(8, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 20)
        Me.Panel1.TabIndex = 24
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.cmdSi)
        Me.Panel2.Controls.Add(Me.lblNotifCerrada)
        Me.Panel2.Controls.Add(Me.lblNotifProceso)
        Me.Panel2.Controls.Add(Me.lblNotifAbierto)
        Me.Panel2.Controls.Add(Me.chkCerrado)
        Me.Panel2.Controls.Add(Me.chkProceso)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.lblID)
        Me.Panel2.Controls.Add(Me.lblEmpleados)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(28, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(36, 40)
        Me.Panel2.TabIndex = 44
        '
        'cmdSi
        '
        Me.cmdSi.BackColor = System.Drawing.Color.White
        Me.cmdSi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSi.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSi.ForeColor = System.Drawing.Color.Black
        Me.cmdSi.Image = CType(resources.GetObject("cmdSi.Image"), System.Drawing.Image)
        Me.cmdSi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSi.Location = New System.Drawing.Point(72, 76)
        Me.cmdSi.Name = "cmdSi"
        Me.cmdSi.Size = New System.Drawing.Size(80, 84)
        Me.cmdSi.TabIndex = 88
        Me.cmdSi.Text = "Guardar"
        Me.cmdSi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSi.UseVisualStyleBackColor = True
        '
        'lblNotifCerrada
        '
        Me.lblNotifCerrada.AutoSize = True
        Me.lblNotifCerrada.Font = New System.Drawing.Font("Calibri", 14.0!)
        Me.lblNotifCerrada.Location = New System.Drawing.Point(108, 112)
        Me.lblNotifCerrada.Name = "lblNotifCerrada"
        Me.lblNotifCerrada.Size = New System.Drawing.Size(116, 120)
        Me.lblNotifCerrada.TabIndex = 124
        Me.lblNotifCerrada.Text = "."
        '
        'lblNotifProceso
        '
        Me.lblNotifProceso.AutoSize = True
        Me.lblNotifProceso.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotifProceso.Location = New System.Drawing.Point(148, 152)
        Me.lblNotifProceso.Name = "lblNotifProceso"
        Me.lblNotifProceso.Size = New System.Drawing.Size(156, 160)
        Me.lblNotifProceso.TabIndex = 164
        Me.lblNotifProceso.Text = "."
        '
        'lblNotifAbierto
        '
        Me.lblNotifAbierto.AutoSize = True
        Me.lblNotifAbierto.Font = New System.Drawing.Font("Calibri", 14.0!)
        Me.lblNotifAbierto.Location = New System.Drawing.Point(176, 180)
        Me.lblNotifAbierto.Name = "lblNotifAbierto"
        Me.lblNotifAbierto.Size = New System.Drawing.Size(184, 188)
        Me.lblNotifAbierto.TabIndex = 192
        Me.lblNotifAbierto.Text = "."
        '
        'chkCerrado
        '
        Me.chkCerrado.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCerrado.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCerrado.Location = New System.Drawing.Point(216, 220)
        Me.chkCerrado.Name = "chkCerrado"
        Me.chkCerrado.Size = New System.Drawing.Size(224, 228)
        Me.chkCerrado.TabIndex = 232
        Me.chkCerrado.Text = "Marcar Cerrada"
        Me.chkCerrado.UseVisualStyleBackColor = True
        '
        'chkProceso
        '
        Me.chkProceso.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProceso.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkProceso.Location = New System.Drawing.Point(260, 264)
        Me.chkProceso.Name = "chkProceso"
        Me.chkProceso.Size = New System.Drawing.Size(268, 276)
        Me.chkProceso.TabIndex = 276
        Me.chkProceso.Text = "Poner en Proceso"
        Me.chkProceso.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(316, 320)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(324, 328)
        Me.CheckBox1.TabIndex = 332
        Me.CheckBox1.Text = "Poner en Proceso"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.Color.Gray
        Me.lblID.Location = New System.Drawing.Point(356, 360)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(364, 368)
        Me.lblID.TabIndex = 372
        Me.lblID.Text = "ID:"
        '
        'lblEmpleados
        '
        Me.lblEmpleados.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpleados.ForeColor = System.Drawing.Color.Gray
        Me.lblEmpleados.Location = New System.Drawing.Point(392, 396)
        Me.lblEmpleados.Name = "lblEmpleados"
        Me.lblEmpleados.Size = New System.Drawing.Size(400, 404)
        Me.lblEmpleados.TabIndex = 408
        Me.lblEmpleados.Text = "Empleados:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(428, 432)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(436, 440)
        Me.Label1.TabIndex = 444
        Me.Label1.Text = "ORDEN DE TRABAJO:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCambiaEstadoIncidencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(37.0!, 37.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 480)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCambiaEstadoIncidencia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCambiaEstadoIncidencia"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblEmpleados As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCerrado As System.Windows.Forms.CheckBox
    Friend WithEvents chkProceso As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblNotifCerrada As System.Windows.Forms.Label
    Friend WithEvents lblNotifProceso As System.Windows.Forms.Label
    Friend WithEvents lblNotifAbierto As System.Windows.Forms.Label
    Friend WithEvents cmdSi As System.Windows.Forms.Button
End Class
