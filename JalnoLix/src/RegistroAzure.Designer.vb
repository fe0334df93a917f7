<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistroAzure
    Inherits System.Windows.Forms.UserControl

    'UserControl esto sobrescribe a Dispose para limpiar la lista de componentes.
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
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cmdCambiarPrograma = New System.Windows.Forms.Button()
        Me.lblPrograma = New System.Windows.Forms.Label()
        Me.calFechaCaducidad = New System.Windows.Forms.MonthCalendar()
        Me.frSolver = New System.Windows.Forms.Panel()
        Me.cmdDefinitivo = New System.Windows.Forms.Button()
        Me.cmdMantenimiento = New System.Windows.Forms.Button()
        Me.cmdAnual = New System.Windows.Forms.Button()
        Me.fr123 = New System.Windows.Forms.Panel()
        Me.cmdCompleta = New System.Windows.Forms.Button()
        Me.cmdBasica = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.frProgramas = New System.Windows.Forms.Panel()
        Me.cmdAceptarProg = New System.Windows.Forms.Button()
        Me.cmdCancelarProg = New System.Windows.Forms.Button()
        Me.panelProgramas = New PanelTactil.PanelTactil()
        Me.lblNumRegistro = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.frSolver.SuspendLayout()
        Me.fr123.SuspendLayout()
        Me.frProgramas.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(332, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(122, 23)
        Me.Button5.TabIndex = 132
        Me.Button5.Text = " Atrás"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'cmdCambiarPrograma
        '
        Me.cmdCambiarPrograma.BackColor = System.Drawing.Color.White
        Me.cmdCambiarPrograma.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambiarPrograma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCambiarPrograma.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiarPrograma.ForeColor = System.Drawing.Color.Black
        Me.cmdCambiarPrograma.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCambiarPrograma.Location = New System.Drawing.Point(3, 3)
        Me.cmdCambiarPrograma.Name = "cmdCambiarPrograma"
        Me.cmdCambiarPrograma.Size = New System.Drawing.Size(122, 23)
        Me.cmdCambiarPrograma.TabIndex = 131
        Me.cmdCambiarPrograma.Text = "Cambiar programa"
        Me.cmdCambiarPrograma.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCambiarPrograma.UseVisualStyleBackColor = False
        '
        'lblPrograma
        '
        Me.lblPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrograma.Location = New System.Drawing.Point(3, 28)
        Me.lblPrograma.Name = "lblPrograma"
        Me.lblPrograma.Size = New System.Drawing.Size(451, 24)
        Me.lblPrograma.TabIndex = 133
        Me.lblPrograma.Text = "Gestión integral de clientes. Versión avanzada"
        Me.lblPrograma.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'calFechaCaducidad
        '
        Me.calFechaCaducidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calFechaCaducidad.Location = New System.Drawing.Point(132, 51)
        Me.calFechaCaducidad.Name = "calFechaCaducidad"
        Me.calFechaCaducidad.TabIndex = 134
        '
        'frSolver
        '
        Me.frSolver.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.frSolver.Controls.Add(Me.cmdDefinitivo)
        Me.frSolver.Controls.Add(Me.cmdMantenimiento)
        Me.frSolver.Controls.Add(Me.cmdAnual)
        Me.frSolver.Location = New System.Drawing.Point(7, 249)
        Me.frSolver.Name = "frSolver"
        Me.frSolver.Size = New System.Drawing.Size(396, 34)
        Me.frSolver.TabIndex = 135
        '
        'cmdDefinitivo
        '
        Me.cmdDefinitivo.BackColor = System.Drawing.Color.White
        Me.cmdDefinitivo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDefinitivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDefinitivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefinitivo.ForeColor = System.Drawing.Color.Black
        Me.cmdDefinitivo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDefinitivo.Location = New System.Drawing.Point(267, 5)
        Me.cmdDefinitivo.Name = "cmdDefinitivo"
        Me.cmdDefinitivo.Size = New System.Drawing.Size(128, 24)
        Me.cmdDefinitivo.TabIndex = 115
        Me.cmdDefinitivo.Text = "Definitivo"
        Me.cmdDefinitivo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDefinitivo.UseVisualStyleBackColor = False
        '
        'cmdMantenimiento
        '
        Me.cmdMantenimiento.BackColor = System.Drawing.Color.White
        Me.cmdMantenimiento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMantenimiento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMantenimiento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMantenimiento.ForeColor = System.Drawing.Color.Black
        Me.cmdMantenimiento.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMantenimiento.Location = New System.Drawing.Point(136, 5)
        Me.cmdMantenimiento.Name = "cmdMantenimiento"
        Me.cmdMantenimiento.Size = New System.Drawing.Size(128, 24)
        Me.cmdMantenimiento.TabIndex = 114
        Me.cmdMantenimiento.Text = "Mantenimiento"
        Me.cmdMantenimiento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMantenimiento.UseVisualStyleBackColor = False
        '
        'cmdAnual
        '
        Me.cmdAnual.BackColor = System.Drawing.Color.White
        Me.cmdAnual.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAnual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAnual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnual.ForeColor = System.Drawing.Color.Black
        Me.cmdAnual.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnual.Location = New System.Drawing.Point(5, 5)
        Me.cmdAnual.Name = "cmdAnual"
        Me.cmdAnual.Size = New System.Drawing.Size(128, 24)
        Me.cmdAnual.TabIndex = 113
        Me.cmdAnual.Text = "Anual"
        Me.cmdAnual.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAnual.UseVisualStyleBackColor = False
        '
        'fr123
        '
        Me.fr123.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fr123.Controls.Add(Me.cmdCompleta)
        Me.fr123.Controls.Add(Me.cmdBasica)
        Me.fr123.Location = New System.Drawing.Point(28, 249)
        Me.fr123.Name = "fr123"
        Me.fr123.Size = New System.Drawing.Size(400, 34)
        Me.fr123.TabIndex = 136
        '
        'cmdCompleta
        '
        Me.cmdCompleta.BackColor = System.Drawing.Color.White
        Me.cmdCompleta.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCompleta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCompleta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCompleta.ForeColor = System.Drawing.Color.Black
        Me.cmdCompleta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCompleta.Location = New System.Drawing.Point(202, 5)
        Me.cmdCompleta.Name = "cmdCompleta"
        Me.cmdCompleta.Size = New System.Drawing.Size(194, 24)
        Me.cmdCompleta.TabIndex = 114
        Me.cmdCompleta.Text = "Version profesional completa"
        Me.cmdCompleta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCompleta.UseVisualStyleBackColor = False
        '
        'cmdBasica
        '
        Me.cmdBasica.BackColor = System.Drawing.Color.White
        Me.cmdBasica.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBasica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBasica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBasica.ForeColor = System.Drawing.Color.Black
        Me.cmdBasica.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBasica.Location = New System.Drawing.Point(5, 5)
        Me.cmdBasica.Name = "cmdBasica"
        Me.cmdBasica.Size = New System.Drawing.Size(194, 24)
        Me.cmdBasica.TabIndex = 113
        Me.cmdBasica.Text = "Version gratuita"
        Me.cmdBasica.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBasica.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(274, 327)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(174, 24)
        Me.Button3.TabIndex = 137
        Me.Button3.Text = "Generar licencia"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'frProgramas
        '
        Me.frProgramas.Controls.Add(Me.cmdAceptarProg)
        Me.frProgramas.Controls.Add(Me.cmdCancelarProg)
        Me.frProgramas.Controls.Add(Me.panelProgramas)
        Me.frProgramas.Location = New System.Drawing.Point(12, 55)
        Me.frProgramas.Name = "frProgramas"
        Me.frProgramas.Size = New System.Drawing.Size(34, 188)
        Me.frProgramas.TabIndex = 138
        Me.frProgramas.Visible = False
        '
        'cmdAceptarProg
        '
        Me.cmdAceptarProg.BackColor = System.Drawing.Color.White
        Me.cmdAceptarProg.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarProg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarProg.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptarProg.Location = New System.Drawing.Point(227, 157)
        Me.cmdAceptarProg.Name = "cmdAceptarProg"
        Me.cmdAceptarProg.Size = New System.Drawing.Size(219, 34)
        Me.cmdAceptarProg.TabIndex = 739
        Me.cmdAceptarProg.Text = "Aceptar"
        Me.cmdAceptarProg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarProg.UseVisualStyleBackColor = False
        '
        'cmdCancelarProg
        '
        Me.cmdCancelarProg.BackColor = System.Drawing.Color.White
        Me.cmdCancelarProg.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarProg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarProg.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelarProg.Location = New System.Drawing.Point(7, 157)
        Me.cmdCancelarProg.Name = "cmdCancelarProg"
        Me.cmdCancelarProg.Size = New System.Drawing.Size(219, 34)
        Me.cmdCancelarProg.TabIndex = 738
        Me.cmdCancelarProg.Text = "Cancelar"
        Me.cmdCancelarProg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarProg.UseVisualStyleBackColor = False
        '
        'panelProgramas
        '
        Me.panelProgramas.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorActivado = True
        Me.panelProgramas.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.panelProgramas.ColorVisible = False
        Me.panelProgramas.FlechaDerVisible = True
        Me.panelProgramas.FlechaIzqVisible = True
        Me.panelProgramas.Location = New System.Drawing.Point(2, 2)
        Me.panelProgramas.MovimientoActivado = True
        Me.panelProgramas.MovimientoVisible = True
        Me.panelProgramas.Name = "panelProgramas"
        Me.panelProgramas.NumColumnasPanelInterno = 2
        Me.panelProgramas.NumFilasPanelInterno = 5
        Me.panelProgramas.Size = New System.Drawing.Size(448, 152)
        Me.panelProgramas.TabIndex = 737
        '
        'lblNumRegistro
        '
        Me.lblNumRegistro.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumRegistro.Location = New System.Drawing.Point(8, 303)
        Me.lblNumRegistro.Name = "lblNumRegistro"
        Me.lblNumRegistro.Size = New System.Drawing.Size(440, 23)
        Me.lblNumRegistro.TabIndex = 139
        Me.lblNumRegistro.Text = "Number"
        '
        'lblEmail
        '
        Me.lblEmail.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(8, 282)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(440, 23)
        Me.lblEmail.TabIndex = 140
        Me.lblEmail.Text = "Number"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(7, 327)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(264, 24)
        Me.Button1.TabIndex = 141
        Me.Button1.Text = "Enviar licencia por E-Mail"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.Location = New System.Drawing.Point(6, 104)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(157, 29)
        Me.lblTipo.TabIndex = 142
        Me.lblTipo.Text = "Tipo licencia"
        Me.lblTipo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.Location = New System.Drawing.Point(326, 106)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(183, 29)
        Me.lblFecha.TabIndex = 143
        Me.lblFecha.Text = "mm/dd/aaaa"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(326, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 16)
        Me.Label3.TabIndex = 144
        Me.Label3.Text = "Fecha caducidad"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtId
        '
        Me.txtId.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtId.Location = New System.Drawing.Point(15, 223)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(341, 20)
        Me.txtId.TabIndex = 145
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(362, 223)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(92, 23)
        Me.Button2.TabIndex = 146
        Me.Button2.Text = "Seleccionar "
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'RegistroAzure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.frProgramas)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblFecha)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblNumRegistro)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.fr123)
        Me.Controls.Add(Me.frSolver)
        Me.Controls.Add(Me.calFechaCaducidad)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.cmdCambiarPrograma)
        Me.Controls.Add(Me.lblPrograma)
        Me.Name = "RegistroAzure"
        Me.Size = New System.Drawing.Size(457, 359)
        Me.frSolver.ResumeLayout(False)
        Me.fr123.ResumeLayout(False)
        Me.frProgramas.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button5 As Button
    Friend WithEvents cmdCambiarPrograma As Button
    Friend WithEvents lblPrograma As Label
    Friend WithEvents calFechaCaducidad As MonthCalendar
    Friend WithEvents frSolver As Panel
    Friend WithEvents cmdDefinitivo As Button
    Friend WithEvents cmdMantenimiento As Button
    Friend WithEvents cmdAnual As Button
    Friend WithEvents fr123 As Panel
    Friend WithEvents cmdCompleta As Button
    Friend WithEvents cmdBasica As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents frProgramas As Panel
    Friend WithEvents cmdAceptarProg As Button
    Friend WithEvents cmdCancelarProg As Button
    Friend WithEvents panelProgramas As PanelTactil.PanelTactil
    Friend WithEvents lblNumRegistro As Label
    Friend WithEvents lblEmail As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lblTipo As Label
    Friend WithEvents lblFecha As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtId As TextBox
    Friend WithEvents Button2 As Button
End Class
