<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmEliminarEntrada
    Inherits System.Windows.Forms.Form

    Friend WithEvents frEliminacionEntrada As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblNomProductoEliminar As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEliminarEntrada))
        Me.frEliminacionEntrada = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblNomProductoEliminar = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.frEliminacionEntrada.SuspendLayout()
        Me.SuspendLayout()
        '
        'frEliminacionEntrada
        '
        Me.frEliminacionEntrada.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.frEliminacionEntrada.Controls.Add(Me.Button4)
        Me.frEliminacionEntrada.Controls.Add(Me.Button3)
        Me.frEliminacionEntrada.Controls.Add(Me.Label27)
        Me.frEliminacionEntrada.Controls.Add(Me.lblNomProductoEliminar)
        Me.frEliminacionEntrada.Controls.Add(Me.Label23)
        Me.frEliminacionEntrada.Location = New System.Drawing.Point(0, 0)
        Me.frEliminacionEntrada.Name = "frEliminacionEntrada"
        Me.frEliminacionEntrada.Size = New System.Drawing.Size(650, 108)
        Me.frEliminacionEntrada.TabIndex = 0
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Verdana", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button4.Location = New System.Drawing.Point(288, 40)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(104, 34)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Sí"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Verdana", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(8, 40)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 34)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "No"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(8, 80)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(622, 16)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Para confirmar la eliminación se necesita contraseña" & Global.Microsoft.VisualBasic.ChrW(10) & " de un usuario con permisos" & _
    " de gerente."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNomProductoEliminar
        '
        Me.lblNomProductoEliminar.BackColor = System.Drawing.Color.Silver
        Me.lblNomProductoEliminar.Font = New System.Drawing.Font("Verdana", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProductoEliminar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomProductoEliminar.Location = New System.Drawing.Point(512, 40)
        Me.lblNomProductoEliminar.Name = "lblNomProductoEliminar"
        Me.lblNomProductoEliminar.Size = New System.Drawing.Size(120, 32)
        Me.lblNomProductoEliminar.TabIndex = 1
        Me.lblNomProductoEliminar.Text = "Nombre Producto"
        Me.lblNomProductoEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(400, 40)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 32)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Producto"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'frmEliminarEntrada
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 106)
        Me.Controls.Add(Me.frEliminacionEntrada)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmEliminarEntrada"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmEliminarEntrada"
        Me.frEliminacionEntrada.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
