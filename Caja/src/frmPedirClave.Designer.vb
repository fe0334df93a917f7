<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPedirClave
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPedirClave))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frEmpleado = New System.Windows.Forms.Panel()
        Me.lblEmpSeleccionado = New System.Windows.Forms.Label()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtClaveEmpleado = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.frDirector = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtClave = New System.Windows.Forms.TextBox()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.frEmpleado.SuspendLayout()
        Me.frDirector.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.frEmpleado)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.frDirector)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(294, 126)
        Me.Panel1.TabIndex = 0
        '
        'frEmpleado
        '
        Me.frEmpleado.Controls.Add(Me.lblEmpSeleccionado)
        Me.frEmpleado.Controls.Add(Me.panelEmpleados)
        Me.frEmpleado.Controls.Add(Me.Label3)
        Me.frEmpleado.Controls.Add(Me.txtClaveEmpleado)
        Me.frEmpleado.Controls.Add(Me.Label6)
        Me.frEmpleado.Location = New System.Drawing.Point(137, 9)
        Me.frEmpleado.Name = "frEmpleado"
        Me.frEmpleado.Size = New System.Drawing.Size(78, 60)
        Me.frEmpleado.TabIndex = 12
        Me.frEmpleado.Visible = False
        '
        'lblEmpSeleccionado
        '
        Me.lblEmpSeleccionado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpSeleccionado.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblEmpSeleccionado.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEmpSeleccionado.Location = New System.Drawing.Point(4, 4)
        Me.lblEmpSeleccionado.Name = "lblEmpSeleccionado"
        Me.lblEmpSeleccionado.Size = New System.Drawing.Size(70, 19)
        Me.lblEmpSeleccionado.TabIndex = 15
        Me.lblEmpSeleccionado.Text = "Zenmezo"
        Me.lblEmpSeleccionado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelEmpleados
        '
        Me.panelEmpleados.ColorActivado = True
        Me.panelEmpleados.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.panelEmpleados.ColorPanel_2 = System.Drawing.Color.Yellow
        Me.panelEmpleados.ColorPanel_3 = System.Drawing.Color.Red
        Me.panelEmpleados.ColorVisible = True
        Me.panelEmpleados.FlechaDerVisible = True
        Me.panelEmpleados.FlechaIzqVisible = True
        Me.panelEmpleados.Location = New System.Drawing.Point(135, 156)
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = CType(1, Byte)
        Me.panelEmpleados.NumFilasPanelInterno = CType(2, Byte)
        Me.panelEmpleados.Size = New System.Drawing.Size(21, 13)
        Me.panelEmpleados.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(4, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 19)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Contraseña"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtClaveEmpleado
        '
        Me.txtClaveEmpleado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaveEmpleado.Location = New System.Drawing.Point(77, 33)
        Me.txtClaveEmpleado.Name = "txtClaveEmpleado"
        Me.txtClaveEmpleado.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveEmpleado.Size = New System.Drawing.Size(90, 22)
        Me.txtClaveEmpleado.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(4, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 19)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Empleado"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(7, 34)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 78)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "&Enviar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frDirector
        '
        Me.frDirector.Controls.Add(Me.Label2)
        Me.frDirector.Controls.Add(Me.Label1)
        Me.frDirector.Controls.Add(Me.Label13)
        Me.frDirector.Controls.Add(Me.txtClave)
        Me.frDirector.Controls.Add(Me.lblHora)
        Me.frDirector.Location = New System.Drawing.Point(13, 0)
        Me.frDirector.Name = "frDirector"
        Me.frDirector.Size = New System.Drawing.Size(266, 31)
        Me.frDirector.TabIndex = 10
        Me.frDirector.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(25, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 19)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Listo"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(196, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 19)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Hola"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(103, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 19)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Contraseña"
        '
        'txtClave
        '
        Me.txtClave.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClave.Location = New System.Drawing.Point(98, 5)
        Me.txtClave.Name = "txtClave"
        Me.txtClave.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClave.Size = New System.Drawing.Size(97, 22)
        Me.txtClave.TabIndex = 1
        '
        'lblHora
        '
        Me.lblHora.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHora.Location = New System.Drawing.Point(4, 5)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(70, 19)
        Me.lblHora.TabIndex = 12
        Me.lblHora.Text = "12:00 am"
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(89, 34)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(181, 78)
        Me.cmd_Salir.TabIndex = 4
        Me.cmd_Salir.Text = "Cancelar"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = True
        '
        'frmPedirClave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 126)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPedirClave"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPedirClave"
        Me.Panel1.ResumeLayout(False)
        Me.frEmpleado.ResumeLayout(False)
        Me.frEmpleado.PerformLayout()
        Me.frDirector.ResumeLayout(False)
        Me.frDirector.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents frDirector As System.Windows.Forms.Panel
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents frEmpleado As System.Windows.Forms.Panel
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtClaveEmpleado As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEmpSeleccionado As System.Windows.Forms.Label
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
End Class
