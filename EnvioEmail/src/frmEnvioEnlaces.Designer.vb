<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvioEnlaces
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
        Me.lblCliente = New System.Windows.Forms.Label() With {.Name = "lblCliente", .Location = New System.Drawing.Point(20, 15), .Size = New System.Drawing.Size(450, 25), .Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)}
        Me.lblEmail = New System.Windows.Forms.Label() With {.Name = "lblEmail", .Text = "Correo del cliente", .Location = New System.Drawing.Point(20, 63), .Size = New System.Drawing.Size(140, 20)}
        Me.txtEmail = New System.Windows.Forms.TextBox() With {.Name = "txtEmail", .Location = New System.Drawing.Point(170, 60), .Size = New System.Drawing.Size(300, 20), .TabIndex = 0}
        Me.lblDescripcion = New System.Windows.Forms.Label() With {.Name = "lblDescripcion", .Text = "Descripción", .Location = New System.Drawing.Point(20, 95), .Size = New System.Drawing.Size(140, 20)}
        Me.txtDescripcion = New System.Windows.Forms.TextBox() With {.Name = "txtDescripcion", .Location = New System.Drawing.Point(170, 92), .Size = New System.Drawing.Size(300, 20), .TabIndex = 1}
        Me.lblEnlace = New System.Windows.Forms.Label() With {.Name = "lblEnlace", .Text = "Enlace", .Location = New System.Drawing.Point(20, 127), .Size = New System.Drawing.Size(140, 20)}
        Me.txtEnlace = New System.Windows.Forms.TextBox() With {.Name = "txtEnlace", .Location = New System.Drawing.Point(170, 124), .Size = New System.Drawing.Size(300, 20), .TabIndex = 2}
        Me.lblMensaje = New System.Windows.Forms.Label() With {.Name = "lblMensaje", .Text = "Mensaje", .Location = New System.Drawing.Point(20, 159), .Size = New System.Drawing.Size(140, 20)}
        Me.txtMensaje = New System.Windows.Forms.TextBox() With {.Name = "txtMensaje", .Location = New System.Drawing.Point(170, 156), .Size = New System.Drawing.Size(300, 90), .TabIndex = 3, .Multiline = True}
        Me.cmdEnviar = New System.Windows.Forms.Button() With {.Name = "cmdEnviar", .Text = "ENVIAR", .Location = New System.Drawing.Point(170, 273), .Size = New System.Drawing.Size(140, 40)}
        Me.cmdCancelar = New System.Windows.Forms.Button() With {.Name = "cmdCancelar", .Text = "CANCELAR", .Location = New System.Drawing.Point(330, 273), .Size = New System.Drawing.Size(140, 40)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCliente, Me.lblEmail, Me.txtEmail, Me.lblDescripcion, Me.txtDescripcion, Me.lblEnlace, Me.txtEnlace, Me.lblMensaje, Me.txtMensaje, Me.cmdEnviar, Me.cmdCancelar})
        Me.ClientSize = New System.Drawing.Size(500, 333)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmEnvioEnlaces"
        Me.Text = "Envío de enlaces"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents lblEnlace As System.Windows.Forms.Label
    Friend WithEvents txtEnlace As System.Windows.Forms.TextBox
    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents txtMensaje As System.Windows.Forms.TextBox
    Friend WithEvents cmdEnviar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
End Class
