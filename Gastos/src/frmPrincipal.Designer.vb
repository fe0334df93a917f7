<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmdAltaGastos = New System.Windows.Forms.Button()
        Me.cmdHistorico = New System.Windows.Forms.Button()
        Me.cmdPagarGastos = New System.Windows.Forms.Button()
        Me.cmdPrevision = New System.Windows.Forms.Button()
        Me.cmdDevoluciones = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(420, 60)
        Me.lblTitulo.Text = "Gastos"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAltaGastos
        '
        Me.cmdAltaGastos.BackColor = System.Drawing.Color.White
        Me.cmdAltaGastos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAltaGastos.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdAltaGastos.Location = New System.Drawing.Point(40, 75)
        Me.cmdAltaGastos.Name = "cmdAltaGastos"
        Me.cmdAltaGastos.Size = New System.Drawing.Size(340, 45)
        Me.cmdAltaGastos.TabIndex = 0
        Me.cmdAltaGastos.Text = "Gastos"
        Me.cmdAltaGastos.UseVisualStyleBackColor = False
        '
        'cmdHistorico
        '
        Me.cmdHistorico.BackColor = System.Drawing.Color.White
        Me.cmdHistorico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistorico.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdHistorico.Location = New System.Drawing.Point(40, 130)
        Me.cmdHistorico.Name = "cmdHistorico"
        Me.cmdHistorico.Size = New System.Drawing.Size(340, 45)
        Me.cmdHistorico.TabIndex = 1
        Me.cmdHistorico.Text = "Historico de Gastos"
        Me.cmdHistorico.UseVisualStyleBackColor = False
        '
        'cmdPagarGastos
        '
        Me.cmdPagarGastos.BackColor = System.Drawing.Color.White
        Me.cmdPagarGastos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPagarGastos.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdPagarGastos.Location = New System.Drawing.Point(40, 185)
        Me.cmdPagarGastos.Name = "cmdPagarGastos"
        Me.cmdPagarGastos.Size = New System.Drawing.Size(340, 45)
        Me.cmdPagarGastos.TabIndex = 2
        Me.cmdPagarGastos.Text = "Seleccion de Gastos a pagar"
        Me.cmdPagarGastos.UseVisualStyleBackColor = False
        '
        'cmdPrevision
        '
        Me.cmdPrevision.BackColor = System.Drawing.Color.White
        Me.cmdPrevision.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrevision.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdPrevision.Location = New System.Drawing.Point(40, 240)
        Me.cmdPrevision.Name = "cmdPrevision"
        Me.cmdPrevision.Size = New System.Drawing.Size(340, 45)
        Me.cmdPrevision.TabIndex = 3
        Me.cmdPrevision.Text = "Previsión de pagos"
        Me.cmdPrevision.UseVisualStyleBackColor = False
        '
        'cmdDevoluciones
        '
        Me.cmdDevoluciones.BackColor = System.Drawing.Color.White
        Me.cmdDevoluciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevoluciones.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdDevoluciones.Location = New System.Drawing.Point(40, 295)
        Me.cmdDevoluciones.Name = "cmdDevoluciones"
        Me.cmdDevoluciones.Size = New System.Drawing.Size(340, 45)
        Me.cmdDevoluciones.TabIndex = 4
        Me.cmdDevoluciones.Text = "Devolución de Gasto"
        Me.cmdDevoluciones.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdSalir.Location = New System.Drawing.Point(40, 350)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(340, 45)
        Me.cmdSalir.TabIndex = 5
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'frmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(420, 425)
        Me.Controls.Add(Me.cmdSalir)
        Me.Controls.Add(Me.cmdDevoluciones)
        Me.Controls.Add(Me.cmdPrevision)
        Me.Controls.Add(Me.cmdPagarGastos)
        Me.Controls.Add(Me.cmdHistorico)
        Me.Controls.Add(Me.cmdAltaGastos)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gastos"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmdAltaGastos As System.Windows.Forms.Button
    Friend WithEvents cmdHistorico As System.Windows.Forms.Button
    Friend WithEvents cmdPagarGastos As System.Windows.Forms.Button
    Friend WithEvents cmdPrevision As System.Windows.Forms.Button
    Friend WithEvents cmdDevoluciones As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
End Class
