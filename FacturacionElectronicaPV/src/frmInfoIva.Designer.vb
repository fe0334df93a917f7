<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoIva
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfoIva))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.picVF = New System.Windows.Forms.PictureBox()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.picTB = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picIgic = New System.Windows.Forms.PictureBox()
        Me.Panel3.SuspendLayout()
        CType(Me.picVF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIgic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.picIgic)
        Me.Panel3.Controls.Add(Me.picVF)
        Me.Panel3.Controls.Add(Me.cmd_Salir)
        Me.Panel3.Controls.Add(Me.picTB)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Location = New System.Drawing.Point(-6, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1020, 728)
        Me.Panel3.TabIndex = 20
        '
        'picVF
        '
        Me.picVF.Image = CType(resources.GetObject("picVF.Image"), System.Drawing.Image)
        Me.picVF.Location = New System.Drawing.Point(98, 48)
        Me.picVF.Name = "picVF"
        Me.picVF.Size = New System.Drawing.Size(763, 605)
        Me.picVF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picVF.TabIndex = 151
        Me.picVF.TabStop = False
        Me.picVF.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(842, 657)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(160, 60)
        Me.cmd_Salir.TabIndex = 150
        Me.cmd_Salir.Text = "Cancelar"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'picTB
        '
        Me.picTB.Image = CType(resources.GetObject("picTB.Image"), System.Drawing.Image)
        Me.picTB.Location = New System.Drawing.Point(90, 40)
        Me.picTB.Name = "picTB"
        Me.picTB.Size = New System.Drawing.Size(750, 647)
        Me.picTB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTB.TabIndex = 149
        Me.picTB.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(11, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1000, 38)
        Me.Label1.TabIndex = 148
        Me.Label1.Text = "Automatización de documentos: Broto en IVA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picIgic
        '
        Me.picIgic.Image = CType(resources.GetObject("picIgic.Image"), System.Drawing.Image)
        Me.picIgic.Location = New System.Drawing.Point(254, 56)
        Me.picIgic.Name = "picIgic"
        Me.picIgic.Size = New System.Drawing.Size(763, 550)
        Me.picIgic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIgic.TabIndex = 152
        Me.picIgic.TabStop = False
        Me.picIgic.Visible = False
        '
        'frmInfoIva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "frmInfoIva"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "INFO BROTO EN IVA"
        Me.Panel3.ResumeLayout(False)
        CType(Me.picVF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIgic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picTB As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents picVF As PictureBox
    Friend WithEvents picIgic As PictureBox
End Class
