<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmacionRegistro
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTipoPrograma = New System.Windows.Forms.Label()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Location = New System.Drawing.Point(12, 9)
        Me.lblTipoPrograma.Name = "lblTipoPrograma"
        Me.lblTipoPrograma.Size = New System.Drawing.Size(400, 23)
        '
        'lblMensaje
        '
        Me.lblMensaje.Location = New System.Drawing.Point(12, 40)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(400, 50)
        Me.lblMensaje.Text = "Confirme el registro de su licencia."
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Location = New System.Drawing.Point(312, 100)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(100, 30)
        Me.cmdAceptar.Text = "Aceptar"
        '
        'frmConfirmacionRegistro
        '
        Me.ClientSize = New System.Drawing.Size(424, 142)
        Me.Controls.Add(Me.lblTipoPrograma)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.cmdAceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmConfirmacionRegistro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registro"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
End Class
