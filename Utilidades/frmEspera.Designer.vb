<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEspera
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.progreso = New System.Windows.Forms.ProgressBar()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        Me.lblMensaje.Location = New System.Drawing.Point(12, 9)
        Me.lblMensaje.Size = New System.Drawing.Size(376, 40)
        Me.lblMensaje.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.progreso.Location = New System.Drawing.Point(12, 55)
        Me.progreso.Size = New System.Drawing.Size(376, 20)
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 100
        Me.ClientSize = New System.Drawing.Size(400, 87)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.progreso)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Name = "frmEspera"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents progreso As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
End Class
