<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVentasActivas
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVentasActivas))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmd_Salir = New System.Windows.Forms.Button
        Me.lblHora = New System.Windows.Forms.Label
        Me.panelVentasActivas = New PanelTactil.PanelTactil
        Me.cmdBorrar = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdBorrar)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.lblHora)
        Me.Panel1.Controls.Add(Me.panelVentasActivas)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(758, 470)
        Me.Panel1.TabIndex = 1
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(680, 10)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(68, 54)
        Me.cmd_Salir.TabIndex = 20
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'lblHora
        '
        Me.lblHora.Font = New System.Drawing.Font("Arial", 40.0!, System.Drawing.FontStyle.Bold)
        Me.lblHora.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHora.Location = New System.Drawing.Point(29, 13)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(640, 51)
        Me.lblHora.TabIndex = 21
        Me.lblHora.Text = "VENTAS ACTIVAS"
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelVentasActivas
        '
        Me.panelVentasActivas.ColorActivado = True
        Me.panelVentasActivas.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.panelVentasActivas.ColorPanel_2 = System.Drawing.Color.Yellow
        Me.panelVentasActivas.ColorPanel_3 = System.Drawing.Color.Red
        Me.panelVentasActivas.ColorVisible = True
        Me.panelVentasActivas.FlechaDerVisible = True
        Me.panelVentasActivas.FlechaIzqVisible = True
        Me.panelVentasActivas.Location = New System.Drawing.Point(12, 100)
        Me.panelVentasActivas.MovimientoActivado = True
        Me.panelVentasActivas.MovimientoVisible = True
        Me.panelVentasActivas.Name = "panelVentasActivas"
        Me.panelVentasActivas.NumColumnasPanelInterno = CType(3, Long)
        Me.panelVentasActivas.NumFilasPanelInterno = CType(3, Long)
        Me.panelVentasActivas.Size = New System.Drawing.Size(734, 344)
        Me.panelVentasActivas.TabIndex = 10
        '
        'cmdBorrar
        '
        Me.cmdBorrar.BackColor = System.Drawing.Color.White
        Me.cmdBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBorrar.Image = CType(resources.GetObject("cmdBorrar.Image"), System.Drawing.Image)
        Me.cmdBorrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBorrar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBorrar.Location = New System.Drawing.Point(14, 10)
        Me.cmdBorrar.Name = "cmdBorrar"
        Me.cmdBorrar.Size = New System.Drawing.Size(102, 54)
        Me.cmdBorrar.TabIndex = 22
        Me.cmdBorrar.Text = "Eliminar Vta."
        Me.cmdBorrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBorrar.UseVisualStyleBackColor = False
        '
        'frmVentasActivas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(758, 470)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmVentasActivas"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmVentasActivas"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panelVentasActivas As PanelTactil.PanelTactil
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents cmdBorrar As System.Windows.Forms.Button
End Class
