<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpciones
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
        Me.lblTitulo = New System.Windows.Forms.Label() With {.Name = "lblTitulo", .Text = "Correo electrónico saliente", .Location = New System.Drawing.Point(20, 15), .Size = New System.Drawing.Size(450, 25), .Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)}
        Me.lblAviso = New System.Windows.Forms.Label() With {.Name = "lblAviso", .Text = "Configure la cuenta de correo para poder enviar.", .Location = New System.Drawing.Point(20, 45), .Size = New System.Drawing.Size(450, 20), .Visible = False}
        Me.lblServidor = New System.Windows.Forms.Label() With {.Name = "lblServidor", .Text = "Servidor SMTP", .Location = New System.Drawing.Point(20, 83), .Size = New System.Drawing.Size(150, 20)}
        Me.txtServidor = New System.Windows.Forms.TextBox() With {.Name = "txtServidor", .Location = New System.Drawing.Point(180, 80), .Size = New System.Drawing.Size(290, 20), .TabIndex = 0}
        Me.lblUsuario = New System.Windows.Forms.Label() With {.Name = "lblUsuario", .Text = "Usuario (correo)", .Location = New System.Drawing.Point(20, 115), .Size = New System.Drawing.Size(150, 20)}
        Me.txtUsuario = New System.Windows.Forms.TextBox() With {.Name = "txtUsuario", .Location = New System.Drawing.Point(180, 112), .Size = New System.Drawing.Size(290, 20), .TabIndex = 1}
        Me.lblClave = New System.Windows.Forms.Label() With {.Name = "lblClave", .Text = "Contraseña", .Location = New System.Drawing.Point(20, 147), .Size = New System.Drawing.Size(150, 20)}
        Me.txtClave = New System.Windows.Forms.TextBox() With {.Name = "txtClave", .Location = New System.Drawing.Point(180, 144), .Size = New System.Drawing.Size(290, 20), .TabIndex = 2, .UseSystemPasswordChar = True}
        Me.lblRemitente = New System.Windows.Forms.Label() With {.Name = "lblRemitente", .Text = "Nombre del remitente", .Location = New System.Drawing.Point(20, 179), .Size = New System.Drawing.Size(150, 20)}
        Me.txtRemitente = New System.Windows.Forms.TextBox() With {.Name = "txtRemitente", .Location = New System.Drawing.Point(180, 176), .Size = New System.Drawing.Size(290, 20), .TabIndex = 3}
        Me.cmdGuardar = New System.Windows.Forms.Button() With {.Name = "cmdGuardar", .Text = "GUARDAR", .Location = New System.Drawing.Point(180, 223), .Size = New System.Drawing.Size(140, 40)}
        Me.cmdCancelar = New System.Windows.Forms.Button() With {.Name = "cmdCancelar", .Text = "CANCELAR", .Location = New System.Drawing.Point(330, 223), .Size = New System.Drawing.Size(140, 40)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitulo, Me.lblAviso, Me.lblServidor, Me.txtServidor, Me.lblUsuario, Me.txtUsuario, Me.lblClave, Me.txtClave, Me.lblRemitente, Me.txtRemitente, Me.cmdGuardar, Me.cmdCancelar})
        Me.ClientSize = New System.Drawing.Size(500, 283)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmOpciones"
        Me.Text = "Correo electrónico"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents lblServidor As System.Windows.Forms.Label
    Friend WithEvents txtServidor As System.Windows.Forms.TextBox
    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents lblClave As System.Windows.Forms.Label
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    Friend WithEvents lblRemitente As System.Windows.Forms.Label
    Friend WithEvents txtRemitente As System.Windows.Forms.TextBox
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
End Class
