<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBonoDenda
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBonoDenda))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdAplicaTRegalo = New System.Windows.Forms.Button()
        Me.cmdCancelaTRegalo = New System.Windows.Forms.Button()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdAplicaTRegalo)
        Me.Panel1.Controls.Add(Me.cmdCancelaTRegalo)
        Me.Panel1.Controls.Add(Me.txtImporte)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(544, 620)
        Me.Panel1.TabIndex = 2
        '
        'cmdAplicaTRegalo
        '
        Me.cmdAplicaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdAplicaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAplicaTRegalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAplicaTRegalo.Image = CType(resources.GetObject("cmdAplicaTRegalo.Image"), System.Drawing.Image)
        Me.cmdAplicaTRegalo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAplicaTRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAplicaTRegalo.Location = New System.Drawing.Point(205, 507)
        Me.cmdAplicaTRegalo.Name = "cmdAplicaTRegalo"
        Me.cmdAplicaTRegalo.Size = New System.Drawing.Size(283, 78)
        Me.cmdAplicaTRegalo.TabIndex = 88
        Me.cmdAplicaTRegalo.Text = "Aplicar"
        Me.cmdAplicaTRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAplicaTRegalo.UseVisualStyleBackColor = False
        '
        'cmdCancelaTRegalo
        '
        Me.cmdCancelaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdCancelaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelaTRegalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelaTRegalo.Image = CType(resources.GetObject("cmdCancelaTRegalo.Image"), System.Drawing.Image)
        Me.cmdCancelaTRegalo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancelaTRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelaTRegalo.Location = New System.Drawing.Point(57, 507)
        Me.cmdCancelaTRegalo.Name = "cmdCancelaTRegalo"
        Me.cmdCancelaTRegalo.Size = New System.Drawing.Size(149, 78)
        Me.cmdCancelaTRegalo.TabIndex = 87
        Me.cmdCancelaTRegalo.Text = "Cancelar"
        Me.cmdCancelaTRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancelaTRegalo.UseVisualStyleBackColor = False
        '
        'txtImporte
        '
        Me.txtImporte.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.Location = New System.Drawing.Point(141, 146)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(261, 59)
        Me.txtImporte.TabIndex = 85
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(117, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(311, 99)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "Inserte el importe del bono :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmBonoDenda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 620)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmBonoDenda"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmBonoDenda"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdAplicaTRegalo As System.Windows.Forms.Button
    Friend WithEvents cmdCancelaTRegalo As System.Windows.Forms.Button
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
