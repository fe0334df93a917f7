<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEstadisticas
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
        Me.lblFechas = New System.Windows.Forms.Label() With {.Name = "lblFechas", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(500, 23), .Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)}
        Me.gridCorreos = New System.Windows.Forms.DataGridView() With {.Name = "gridCorreos", .Location = New System.Drawing.Point(12, 45), .Size = New System.Drawing.Size(760, 400), .ReadOnly = True, .AllowUserToAddRows = False, .AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill}
        Me.lblTotal = New System.Windows.Forms.Label() With {.Name = "lblTotal", .Location = New System.Drawing.Point(12, 460), .Size = New System.Drawing.Size(400, 23)}
        Me.bt_salir = New System.Windows.Forms.Button() With {.Name = "bt_salir", .Text = "SALIR", .Location = New System.Drawing.Point(652, 455), .Size = New System.Drawing.Size(120, 35)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFechas, Me.gridCorreos, Me.lblTotal, Me.bt_salir})
        Me.ClientSize = New System.Drawing.Size(784, 500)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FrmEstadisticas"
        Me.Text = "Correos enviados"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblFechas As System.Windows.Forms.Label
    Friend WithEvents gridCorreos As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents bt_salir As System.Windows.Forms.Button
End Class
