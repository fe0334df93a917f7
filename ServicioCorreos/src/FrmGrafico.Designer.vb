<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGrafico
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
        Me.grafico = New System.Windows.Forms.Panel() With {.Name = "grafico", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(760, 430), .BackColor = System.Drawing.Color.White}
        Me.bt_salir = New System.Windows.Forms.Button() With {.Name = "bt_salir", .Text = "SALIR", .Location = New System.Drawing.Point(652, 455), .Size = New System.Drawing.Size(120, 35)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.grafico, Me.bt_salir})
        Me.ClientSize = New System.Drawing.Size(784, 500)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FrmGrafico"
        Me.Text = "Gráfico de correos enviados"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents grafico As System.Windows.Forms.Panel
    Friend WithEvents bt_salir As System.Windows.Forms.Button
End Class
