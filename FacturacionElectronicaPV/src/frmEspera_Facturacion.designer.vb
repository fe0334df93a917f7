<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEspera_Facturacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRetardo = New System.Windows.Forms.Timer(Me.components)
        Me.frEspera.SuspendLayout()
        Me.SuspendLayout()
        '
        'frEspera
        '
        Me.frEspera.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frEspera.Controls.Add(Me.lblTitulo)
        Me.frEspera.Controls.Add(Me.ProgressBar1)
        Me.frEspera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frEspera.Location = New System.Drawing.Point(0, 0)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(664, 95)
        Me.frEspera.TabIndex = 2
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(175, 9)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(314, 29)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Procesando datos..."
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Gray
        Me.ProgressBar1.Location = New System.Drawing.Point(39, 51)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(586, 22)
        Me.ProgressBar1.TabIndex = 0
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        '
        'tmrRetardo
        '
        Me.tmrRetardo.Interval = 2000
        '
        'frmEspera_Facturacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 95)
        Me.Controls.Add(Me.frEspera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmEspera_Facturacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.frEspera.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frEspera As Windows.Forms.Panel
    Friend WithEvents lblTitulo As Windows.Forms.Label
    Friend WithEvents ProgressBar1 As Windows.Forms.ProgressBar
    Friend WithEvents tmrEspera As Windows.Forms.Timer
    Friend WithEvents tmrRetardo As Windows.Forms.Timer
End Class
