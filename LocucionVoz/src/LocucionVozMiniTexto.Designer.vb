<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocucionVozMiniTexto
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.boton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'boton
        '
        Me.boton.BackColor = System.Drawing.Color.Yellow
        Me.boton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.boton.FlatAppearance.BorderSize = 0
        Me.boton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.boton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boton.Location = New System.Drawing.Point(0, 0)
        Me.boton.Name = "boton"
        Me.boton.Size = New System.Drawing.Size(11, 11)
        Me.boton.TabIndex = 1
        Me.boton.Tag = "VOZ"
        Me.boton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.boton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.boton.UseVisualStyleBackColor = False
        '
        'LocucionVozMiniTexto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.boton)
        Me.Name = "LocucionVozMiniTexto"
        Me.Size = New System.Drawing.Size(11, 11)
        Me.Tag = "VOZ"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents boton As Button
End Class
