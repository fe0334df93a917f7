<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoInfoDestino
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoInfoDestino))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdSalir = New System.Windows.Forms.Button
        Me.optConservar = New System.Windows.Forms.RadioButton
        Me.optEliminar = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.cmdSalir)
        Me.Panel1.Controls.Add(Me.optConservar)
        Me.Panel1.Controls.Add(Me.optEliminar)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(8, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 216)
        Me.Panel1.TabIndex = 24
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(52, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 64)
        Me.Button1.TabIndex = 68
        Me.Button1.Text = "OK"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(104, 56)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(112, 116)
        Me.cmdSalir.TabIndex = 67
        Me.cmdSalir.Text = "CANCELAR"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'optConservar
        '
        Me.optConservar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optConservar.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optConservar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.optConservar.Location = New System.Drawing.Point(152, 156)
        Me.optConservar.Name = "optConservar"
        Me.optConservar.Size = New System.Drawing.Size(160, 164)
        Me.optConservar.TabIndex = 46
        Me.optConservar.TabStop = True
        Me.optConservar.Text = "CONSERVAR"
        Me.optConservar.UseVisualStyleBackColor = True
        '
        'optEliminar
        '
        Me.optEliminar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optEliminar.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEliminar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.optEliminar.Location = New System.Drawing.Point(200, 204)
        Me.optEliminar.Name = "optEliminar"
        Me.optEliminar.Size = New System.Drawing.Size(208, 212)
        Me.optEliminar.TabIndex = 45
        Me.optEliminar.TabStop = True
        Me.optEliminar.Text = "ELIMINAR"
        Me.optEliminar.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(244, 248)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 256)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "¿Que operación desea realizar dentro de la aplicación?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(284, 288)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(292, 296)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Tabla [and] han sido movidos a fichero externo, ¿desea eliminar los registros de " & _
            "las tablas?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAvisoInfoDestino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(308.0!, 312.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(320, 324)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAvisoInfoDestino"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAvisoInfoDestino"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents optConservar As System.Windows.Forms.RadioButton
    Friend WithEvents optEliminar As System.Windows.Forms.RadioButton
End Class
