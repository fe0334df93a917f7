<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEliminarCBarras
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 20)
        Me.Label1.Text = "¿Eliminar el código de barras?"
        Me.Controls.Add(Me.Label1)
        Me.lblCodigo.Location = New System.Drawing.Point(10, 40)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(380, 25)
        Me.Controls.Add(Me.lblCodigo)
        Me.cmdEliminar.Location = New System.Drawing.Point(10, 90)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(180, 50)
        Me.cmdEliminar.Text = "Eliminar"
        Me.Controls.Add(Me.cmdEliminar)
        Me.cmdCancelar.Location = New System.Drawing.Point(200, 90)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.Controls.Add(Me.cmdCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ClientSize = New System.Drawing.Size(400, 160)
        Me.Name = "frmEliminarCBarras"
        Me.Text = "Eliminar código de barras"
        Me.ResumeLayout(False)
    End Sub
End Class
