<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMenu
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
        Me.cmdGraficas = New System.Windows.Forms.Button()
        Me.cmdVentasDia = New System.Windows.Forms.Button()
        Me.cmdVentasAnuales = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(420, 60)
        Me.lblTitulo.Text = "Estadísticas"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdGraficas
        '
        Me.cmdGraficas.BackColor = System.Drawing.Color.White
        Me.cmdGraficas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGraficas.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdGraficas.Location = New System.Drawing.Point(40, 75)
        Me.cmdGraficas.Name = "cmdGraficas"
        Me.cmdGraficas.Size = New System.Drawing.Size(340, 45)
        Me.cmdGraficas.TabIndex = 0
        Me.cmdGraficas.Text = "Estadísticas"
        Me.cmdGraficas.UseVisualStyleBackColor = False
        '
        'cmdVentasDia
        '
        Me.cmdVentasDia.BackColor = System.Drawing.Color.White
        Me.cmdVentasDia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasDia.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdVentasDia.Location = New System.Drawing.Point(40, 130)
        Me.cmdVentasDia.Name = "cmdVentasDia"
        Me.cmdVentasDia.Size = New System.Drawing.Size(340, 45)
        Me.cmdVentasDia.TabIndex = 1
        Me.cmdVentasDia.Text = "Ventas del día"
        Me.cmdVentasDia.UseVisualStyleBackColor = False
        '
        'cmdVentasAnuales
        '
        Me.cmdVentasAnuales.BackColor = System.Drawing.Color.White
        Me.cmdVentasAnuales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasAnuales.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdVentasAnuales.Location = New System.Drawing.Point(40, 185)
        Me.cmdVentasAnuales.Name = "cmdVentasAnuales"
        Me.cmdVentasAnuales.Size = New System.Drawing.Size(340, 45)
        Me.cmdVentasAnuales.TabIndex = 2
        Me.cmdVentasAnuales.Text = "Ventas anuales"
        Me.cmdVentasAnuales.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdSalir.Location = New System.Drawing.Point(40, 240)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(340, 45)
        Me.cmdSalir.TabIndex = 3
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'frmMenu
        '
        Me.ClientSize = New System.Drawing.Size(420, 315)
        Me.Controls.Add(Me.cmdSalir)
        Me.Controls.Add(Me.cmdVentasAnuales)
        Me.Controls.Add(Me.cmdVentasDia)
        Me.Controls.Add(Me.cmdGraficas)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Estadísticas"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmdGraficas As System.Windows.Forms.Button
    Friend WithEvents cmdVentasDia As System.Windows.Forms.Button
    Friend WithEvents cmdVentasAnuales As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
End Class
