<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotificar
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNotificar))
        Me.frSugerencia = New System.Windows.Forms.Panel()
        Me.lblEmpleados = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frIncidencias = New System.Windows.Forms.Panel()
        Me.chkEmail2 = New System.Windows.Forms.CheckBox()
        Me.chkEmail1 = New System.Windows.Forms.CheckBox()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEmail1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDescripcion = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdNotificarIncidencia = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.panelEmpleadosIncidencia = New PanelTactil.PanelTactil()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblEmpleadosIncidencias = New System.Windows.Forms.Label()
        Me.chkEnviarNotificacion = New System.Windows.Forms.CheckBox()
        Me.frSugerencia.SuspendLayout()
        Me.frIncidencias.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'frSugerencia
        '
        Me.frSugerencia.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.frSugerencia.Controls.Add(Me.lblEmpleados)
        Me.frSugerencia.Controls.Add(Me.cmdSalir)
        Me.frSugerencia.Controls.Add(Me.panelEmpleados)
        Me.frSugerencia.Controls.Add(Me.Label1)
        Me.frSugerencia.Location = New System.Drawing.Point(0, 0)
        Me.frSugerencia.Name = "frSugerencia"
        Me.frSugerencia.Size = New System.Drawing.Size(422, 438)
        Me.frSugerencia.TabIndex = 18
        '
        'lblEmpleados
        '
        Me.lblEmpleados.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpleados.ForeColor = System.Drawing.Color.Gray
        Me.lblEmpleados.Location = New System.Drawing.Point(13, 25)
        Me.lblEmpleados.Name = "lblEmpleados"
        Me.lblEmpleados.Size = New System.Drawing.Size(399, 30)
        Me.lblEmpleados.TabIndex = 83
        Me.lblEmpleados.Text = "Sin empleados seleccionados"
        Me.lblEmpleados.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(227, 383)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(185, 46)
        Me.cmdSalir.TabIndex = 22
        Me.cmdSalir.Text = " Enviar incidencias"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'panelEmpleados
        '
        Me.panelEmpleados.ColorActivado = True
        Me.panelEmpleados.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.panelEmpleados.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.panelEmpleados.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.panelEmpleados.ColorVisible = True
        Me.panelEmpleados.FlechaDerVisible = True
        Me.panelEmpleados.FlechaIzqVisible = True
        Me.panelEmpleados.Location = New System.Drawing.Point(19, 73)
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = 2
        Me.panelEmpleados.NumFilasPanelInterno = 4
        Me.panelEmpleados.Size = New System.Drawing.Size(391, 294)
        Me.panelEmpleados.TabIndex = 79
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(396, 42)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Seleccionar empleados"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frIncidencias
        '
        Me.frIncidencias.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.frIncidencias.Controls.Add(Me.chkEmail2)
        Me.frIncidencias.Controls.Add(Me.chkEmail1)
        Me.frIncidencias.Controls.Add(Me.txtEmail2)
        Me.frIncidencias.Controls.Add(Me.Label8)
        Me.frIncidencias.Controls.Add(Me.txtEmail1)
        Me.frIncidencias.Controls.Add(Me.Label7)
        Me.frIncidencias.Controls.Add(Me.lblCliente)
        Me.frIncidencias.Controls.Add(Me.Label4)
        Me.frIncidencias.Controls.Add(Me.txtDescripcion)
        Me.frIncidencias.Controls.Add(Me.Label5)
        Me.frIncidencias.Controls.Add(Me.lblID)
        Me.frIncidencias.Controls.Add(Me.Label6)
        Me.frIncidencias.Controls.Add(Me.cmdNotificarIncidencia)
        Me.frIncidencias.Controls.Add(Me.Panel3)
        Me.frIncidencias.Controls.Add(Me.chkEnviarNotificacion)
        Me.frIncidencias.Location = New System.Drawing.Point(428, 2)
        Me.frIncidencias.Name = "frIncidencias"
        Me.frIncidencias.Size = New System.Drawing.Size(1024, 764)
        Me.frIncidencias.TabIndex = 19
        '
        'chkEmail2
        '
        Me.chkEmail2.AutoSize = True
        Me.chkEmail2.Checked = True
        Me.chkEmail2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmail2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmail2.Location = New System.Drawing.Point(787, 8)
        Me.chkEmail2.Name = "chkEmail2"
        Me.chkEmail2.Size = New System.Drawing.Size(15, 14)
        Me.chkEmail2.TabIndex = 62
        Me.chkEmail2.UseVisualStyleBackColor = True
        '
        'chkEmail1
        '
        Me.chkEmail1.AutoSize = True
        Me.chkEmail1.Checked = True
        Me.chkEmail1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmail1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmail1.Location = New System.Drawing.Point(517, 8)
        Me.chkEmail1.Name = "chkEmail1"
        Me.chkEmail1.Size = New System.Drawing.Size(15, 14)
        Me.chkEmail1.TabIndex = 5
        Me.chkEmail1.UseVisualStyleBackColor = True
        '
        'txtEmail2
        '
        Me.txtEmail2.Location = New System.Drawing.Point(820, 3)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.ReadOnly = True
        Me.txtEmail2.Size = New System.Drawing.Size(177, 20)
        Me.txtEmail2.TabIndex = 61
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(703, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 19)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Email 2 cliente"
        '
        'txtEmail1
        '
        Me.txtEmail1.Location = New System.Drawing.Point(549, 3)
        Me.txtEmail1.Name = "txtEmail1"
        Me.txtEmail1.ReadOnly = True
        Me.txtEmail1.Size = New System.Drawing.Size(153, 20)
        Me.txtEmail1.TabIndex = 57
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(415, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 19)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Email 1 cliente"
        '
        'lblCliente
        '
        Me.lblCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.ForeColor = System.Drawing.Color.Gray
        Me.lblCliente.Location = New System.Drawing.Point(185, 6)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(224, 19)
        Me.lblCliente.TabIndex = 53
        Me.lblCliente.Text = "---"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(103, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 18)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Cliente:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Location = New System.Drawing.Point(414, 38)
        Me.txtDescripcion.Multiline = True
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.ReadOnly = True
        Me.txtDescripcion.Size = New System.Drawing.Size(583, 313)
        Me.txtDescripcion.TabIndex = 54
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(416, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(159, 15)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Descripcion de la incidencia"
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.Color.Gray
        Me.lblID.Location = New System.Drawing.Point(906, 4)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(92, 19)
        Me.lblID.TabIndex = 51
        Me.lblID.Text = "---"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(830, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 18)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "ID:"
        '
        'cmdNotificarIncidencia
        '
        Me.cmdNotificarIncidencia.BackColor = System.Drawing.Color.White
        Me.cmdNotificarIncidencia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNotificarIncidencia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNotificarIncidencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNotificarIncidencia.ForeColor = System.Drawing.Color.Black
        Me.cmdNotificarIncidencia.Image = CType(resources.GetObject("cmdNotificarIncidencia.Image"), System.Drawing.Image)
        Me.cmdNotificarIncidencia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNotificarIncidencia.Location = New System.Drawing.Point(784, 716)
        Me.cmdNotificarIncidencia.Name = "cmdNotificarIncidencia"
        Me.cmdNotificarIncidencia.Size = New System.Drawing.Size(213, 46)
        Me.cmdNotificarIncidencia.TabIndex = 23
        Me.cmdNotificarIncidencia.Text = " Enviar Notificación"
        Me.cmdNotificarIncidencia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNotificarIncidencia.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel3.Controls.Add(Me.panelEmpleadosIncidencia)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.lblEmpleadosIncidencias)
        Me.Panel3.Location = New System.Drawing.Point(416, 358)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(581, 349)
        Me.Panel3.TabIndex = 59
        '
        'panelEmpleadosIncidencia
        '
        Me.panelEmpleadosIncidencia.ColorActivado = True
        Me.panelEmpleadosIncidencia.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.panelEmpleadosIncidencia.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.panelEmpleadosIncidencia.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.panelEmpleadosIncidencia.ColorVisible = True
        Me.panelEmpleadosIncidencia.FlechaDerVisible = True
        Me.panelEmpleadosIncidencia.FlechaIzqVisible = True
        Me.panelEmpleadosIncidencia.Location = New System.Drawing.Point(10, 58)
        Me.panelEmpleadosIncidencia.MovimientoActivado = True
        Me.panelEmpleadosIncidencia.MovimientoVisible = True
        Me.panelEmpleadosIncidencia.Name = "panelEmpleadosIncidencia"
        Me.panelEmpleadosIncidencia.NumColumnasPanelInterno = 2
        Me.panelEmpleadosIncidencia.NumFilasPanelInterno = 4
        Me.panelEmpleadosIncidencia.Size = New System.Drawing.Size(561, 276)
        Me.panelEmpleadosIncidencia.TabIndex = 114
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(561, 40)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Seleccionar empleados"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmpleadosIncidencias
        '
        Me.lblEmpleadosIncidencias.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpleadosIncidencias.ForeColor = System.Drawing.Color.Gray
        Me.lblEmpleadosIncidencias.Location = New System.Drawing.Point(8, 20)
        Me.lblEmpleadosIncidencias.Name = "lblEmpleadosIncidencias"
        Me.lblEmpleadosIncidencias.Size = New System.Drawing.Size(564, 33)
        Me.lblEmpleadosIncidencias.TabIndex = 82
        Me.lblEmpleadosIncidencias.Text = "Sin empleados seleccionados"
        Me.lblEmpleadosIncidencias.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkEnviarNotificacion
        '
        Me.chkEnviarNotificacion.AutoSize = True
        Me.chkEnviarNotificacion.Checked = True
        Me.chkEnviarNotificacion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnviarNotificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnviarNotificacion.Location = New System.Drawing.Point(414, 340)
        Me.chkEnviarNotificacion.Name = "chkEnviarNotificacion"
        Me.chkEnviarNotificacion.Size = New System.Drawing.Size(239, 17)
        Me.chkEnviarNotificacion.TabIndex = 58
        Me.chkEnviarNotificacion.Text = "Enviar notificacion al cliente de la incidencia"
        Me.chkEnviarNotificacion.UseVisualStyleBackColor = True
        '
        'frmNotificar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1440, 766)
        Me.Controls.Add(Me.frIncidencias)
        Me.Controls.Add(Me.frSugerencia)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNotificar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmNotificar"
        Me.frSugerencia.ResumeLayout(False)
        Me.frIncidencias.ResumeLayout(False)
        Me.frIncidencias.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frSugerencia As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents lblEmpleados As System.Windows.Forms.Label
    Friend WithEvents frIncidencias As System.Windows.Forms.Panel
    Friend WithEvents cmdNotificarIncidencia As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents panelEmpleadosIncidencia As PanelTactil.PanelTactil
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblEmpleadosIncidencias As System.Windows.Forms.Label
    Friend WithEvents chkEnviarNotificacion As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmail2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmail1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmail2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEmail1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
