<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelAño
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitulo = New System.Windows.Forms.Label() With {.Name = "lblTitulo", .Text = "Año del gráfico", .Location = New System.Drawing.Point(20, 15), .Size = New System.Drawing.Size(260, 23), .Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)}
        Me.cbAño = New System.Windows.Forms.ComboBox() With {.Name = "cbAño", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(20, 50), .Size = New System.Drawing.Size(260, 21)}
        Me.cmdAceptar = New System.Windows.Forms.Button() With {.Name = "cmdAceptar", .Text = "ACEPTAR", .Location = New System.Drawing.Point(20, 90), .Size = New System.Drawing.Size(125, 40)}
        Me.cmdCancelar = New System.Windows.Forms.Button() With {.Name = "cmdCancelar", .Text = "CANCELAR", .Location = New System.Drawing.Point(155, 90), .Size = New System.Drawing.Size(125, 40)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitulo, Me.cbAño, Me.cmdAceptar, Me.cmdCancelar})
        Me.ClientSize = New System.Drawing.Size(300, 145)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSelAño"
        Me.Text = "Gráfico de envíos"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cbAño As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
End Class
