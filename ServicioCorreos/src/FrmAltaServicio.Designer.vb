<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAltaServicio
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
        Me.lblTitulo = New System.Windows.Forms.Label() With {.Name = "lblTitulo", .Text = "Alta en el servicio de correos", .Location = New System.Drawing.Point(20, 15), .Size = New System.Drawing.Size(450, 25), .Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)}
        Me.lblNombre = New System.Windows.Forms.Label() With {.Name = "lblNombre", .Text = "Nombre", .Location = New System.Drawing.Point(20, 63), .Size = New System.Drawing.Size(140, 20)}
        Me.txtNombre = New System.Windows.Forms.TextBox() With {.Name = "txtNombre", .Location = New System.Drawing.Point(170, 60), .Size = New System.Drawing.Size(300, 20), .TabIndex = 0}
        Me.lblEmail = New System.Windows.Forms.Label() With {.Name = "lblEmail", .Text = "Correo electrónico", .Location = New System.Drawing.Point(20, 95), .Size = New System.Drawing.Size(140, 20)}
        Me.txtEmail = New System.Windows.Forms.TextBox() With {.Name = "txtEmail", .Location = New System.Drawing.Point(170, 92), .Size = New System.Drawing.Size(300, 20), .TabIndex = 1}
        Me.lblTelefono = New System.Windows.Forms.Label() With {.Name = "lblTelefono", .Text = "Teléfono", .Location = New System.Drawing.Point(20, 127), .Size = New System.Drawing.Size(140, 20)}
        Me.txtTelefono = New System.Windows.Forms.TextBox() With {.Name = "txtTelefono", .Location = New System.Drawing.Point(170, 124), .Size = New System.Drawing.Size(300, 20), .TabIndex = 2}
        Me.lblPais = New System.Windows.Forms.Label() With {.Name = "lblPais", .Text = "País", .Location = New System.Drawing.Point(20, 159), .Size = New System.Drawing.Size(140, 20)}
        Me.txtPais = New System.Windows.Forms.TextBox() With {.Name = "txtPais", .Location = New System.Drawing.Point(170, 156), .Size = New System.Drawing.Size(300, 20), .TabIndex = 3}
        Me.lblCiudad = New System.Windows.Forms.Label() With {.Name = "lblCiudad", .Text = "Ciudad", .Location = New System.Drawing.Point(20, 191), .Size = New System.Drawing.Size(140, 20)}
        Me.txtCiudad = New System.Windows.Forms.TextBox() With {.Name = "txtCiudad", .Location = New System.Drawing.Point(170, 188), .Size = New System.Drawing.Size(300, 20), .TabIndex = 4}
        Me.lblDireccion = New System.Windows.Forms.Label() With {.Name = "lblDireccion", .Text = "Dirección", .Location = New System.Drawing.Point(20, 223), .Size = New System.Drawing.Size(140, 20)}
        Me.txtDireccion = New System.Windows.Forms.TextBox() With {.Name = "txtDireccion", .Location = New System.Drawing.Point(170, 220), .Size = New System.Drawing.Size(300, 20), .TabIndex = 5}
        Me.cmdAceptar = New System.Windows.Forms.Button() With {.Name = "cmdAceptar", .Text = "ACEPTAR", .Location = New System.Drawing.Point(170, 267), .Size = New System.Drawing.Size(140, 40)}
        Me.cmdCancelar = New System.Windows.Forms.Button() With {.Name = "cmdCancelar", .Text = "CANCELAR", .Location = New System.Drawing.Point(330, 267), .Size = New System.Drawing.Size(140, 40)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitulo, Me.lblNombre, Me.txtNombre, Me.lblEmail, Me.txtEmail, Me.lblTelefono, Me.txtTelefono, Me.lblPais, Me.txtPais, Me.lblCiudad, Me.txtCiudad, Me.lblDireccion, Me.txtDireccion, Me.cmdAceptar, Me.cmdCancelar})
        Me.ClientSize = New System.Drawing.Size(500, 327)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FrmAltaServicio"
        Me.Text = "Alta del servicio"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblTelefono As System.Windows.Forms.Label
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents lblPais As System.Windows.Forms.Label
    Friend WithEvents txtPais As System.Windows.Forms.TextBox
    Friend WithEvents lblCiudad As System.Windows.Forms.Label
    Friend WithEvents txtCiudad As System.Windows.Forms.TextBox
    Friend WithEvents lblDireccion As System.Windows.Forms.Label
    Friend WithEvents txtDireccion As System.Windows.Forms.TextBox
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
End Class
