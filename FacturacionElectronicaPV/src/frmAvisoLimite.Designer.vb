<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoLimite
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoLimite))
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.frbisnieto = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frNieto = New System.Windows.Forms.Panel()
        Me.frhijo = New System.Windows.Forms.Panel()
        Me.frPadre = New System.Windows.Forms.Panel()
        Me.frbisnieto.SuspendLayout()
        Me.frNieto.SuspendLayout()
        Me.frhijo.SuspendLayout()
        Me.frPadre.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrResalto
        '
        Me.tmrResalto.Enabled = True
        Me.tmrResalto.Interval = 500
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(81, 435)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(596, 66)
        Me.Button2.TabIndex = 43
        Me.Button2.Text = "Cerrar"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(29, 58)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(704, 361)
        Me.Label38.TabIndex = 42
        Me.Label38.Text = resources.GetString("Label38.Text")
        '
        'frbisnieto
        '
        Me.frbisnieto.Controls.Add(Me.Button2)
        Me.frbisnieto.Controls.Add(Me.Label38)
        Me.frbisnieto.Controls.Add(Me.Label1)
        Me.frbisnieto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frbisnieto.Location = New System.Drawing.Point(44, 41)
        Me.frbisnieto.Name = "frbisnieto"
        Me.frbisnieto.Size = New System.Drawing.Size(752, 502)
        Me.frbisnieto.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(710, 41)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Aviso de Pedido Excedido"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frNieto
        '
        Me.frNieto.Controls.Add(Me.frbisnieto)
        Me.frNieto.Location = New System.Drawing.Point(40, 40)
        Me.frNieto.Name = "frNieto"
        Me.frNieto.Size = New System.Drawing.Size(843, 579)
        Me.frNieto.TabIndex = 1
        '
        'frhijo
        '
        Me.frhijo.Controls.Add(Me.frNieto)
        Me.frhijo.Location = New System.Drawing.Point(44, 42)
        Me.frhijo.Name = "frhijo"
        Me.frhijo.Size = New System.Drawing.Size(929, 656)
        Me.frhijo.TabIndex = 0
        '
        'frPadre
        '
        Me.frPadre.Controls.Add(Me.frhijo)
        Me.frPadre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frPadre.Location = New System.Drawing.Point(0, 0)
        Me.frPadre.Name = "frPadre"
        Me.frPadre.Size = New System.Drawing.Size(1016, 741)
        Me.frPadre.TabIndex = 45
        '
        'frmAvisoLimite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.frPadre)
        Me.Name = "frmAvisoLimite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Aviso de mail excedido"
        Me.frbisnieto.ResumeLayout(False)
        Me.frNieto.ResumeLayout(False)
        Me.frhijo.ResumeLayout(False)
        Me.frPadre.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents Button2 As Button
    Friend WithEvents Label38 As Label
    Friend WithEvents frbisnieto As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents frNieto As Panel
    Friend WithEvents frhijo As Panel
    Friend WithEvents frPadre As Panel
End Class
