<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjetoPanel
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    ''objetos del panel
    Friend WithEvents picImagen As System.Windows.Forms.PictureBox
    Friend WithEvents cmdBoton As System.Windows.Forms.Button
    Friend WithEvents lblTexto As System.Windows.Forms.Label

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picImagen = New System.Windows.Forms.PictureBox()
        Me.lblTexto = New System.Windows.Forms.Label()
        Me.cmdBoton = New System.Windows.Forms.Button()
        CType(Me.picImagen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picImagen
        '
        Me.picImagen.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picImagen.Location = New System.Drawing.Point(8, 12)
        Me.picImagen.Name = "picImagen"
        Me.picImagen.Size = New System.Drawing.Size(16, 20)
        Me.picImagen.TabIndex = 0
        Me.picImagen.TabStop = True
        Me.picImagen.Tag = "3885"
        '
        'lblTexto
        '
        Me.lblTexto.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblTexto.Location = New System.Drawing.Point(36, 40)
        Me.lblTexto.Name = "lblTexto"
        Me.lblTexto.Size = New System.Drawing.Size(44, 48)
        Me.lblTexto.TabIndex = 1
        Me.lblTexto.Tag = "3885"
        '
        'cmdBoton
        '
        Me.cmdBoton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdBoton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBoton.Location = New System.Drawing.Point(64, 68)
        Me.cmdBoton.Name = "cmdBoton"
        Me.cmdBoton.Size = New System.Drawing.Size(72, 76)
        Me.cmdBoton.TabIndex = 2
        Me.cmdBoton.Tag = "3885"
        Me.cmdBoton.UseVisualStyleBackColor = True
        '
        'ObjetoPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(4.0!, 8.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdBoton)
        Me.Controls.Add(Me.lblTexto)
        Me.Controls.Add(Me.picImagen)
        Me.Name = "ObjetoPanel"
        CType(Me.picImagen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
