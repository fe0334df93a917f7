<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelTipoImpresora
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPowerPacks = New System.Windows.Forms.Button()
        Me.btnOtros = New System.Windows.Forms.Button()
        Me.btnImpresionGeerica = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        Me.Panel1.Controls.Add(Me.btnPowerPacks)
        Me.Panel1.Controls.Add(Me.btnOtros)
        Me.Panel1.Controls.Add(Me.btnImpresionGeerica)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = CType(Lookups.NumericConstants.GetInteger(4596), System.Windows.Forms.DockStyle)
        Me.Panel1.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInteger(4600), Lookups.NumericConstants.GetInteger(4604))
        Me.Panel1.Name = Lookups.StringTable.GetString(6377)
        Me.Panel1.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInteger(4608), Lookups.NumericConstants.GetInteger(4612))
        Me.Panel1.TabIndex = Lookups.NumericConstants.GetInteger(4616)
        Me.btnPowerPacks.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnPowerPacks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPowerPacks.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnPowerPacks.FlatStyle = CType(Lookups.NumericConstants.GetInteger(4620), System.Windows.Forms.FlatStyle)
        Me.btnPowerPacks.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(4624), CType(Lookups.NumericConstants.GetInteger(4628), System.Drawing.FontStyle), CType(Lookups.NumericConstants.GetInteger(4632), System.Drawing.GraphicsUnit), CByte(Lookups.NumericConstants.GetInteger(4636)))
        Me.btnPowerPacks.ForeColor = System.Drawing.Color.Black
        Me.btnPowerPacks.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInteger(4640), Lookups.NumericConstants.GetInteger(4644))
        Me.btnPowerPacks.Name = Lookups.StringTable.GetString(9180)
        Me.btnPowerPacks.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInteger(4648), Lookups.NumericConstants.GetInteger(4652))
        Me.btnPowerPacks.TabIndex = Lookups.NumericConstants.GetInteger(4656)
        Me.btnPowerPacks.Text = Lookups.StringTable.GetString(9207)
        Me.btnPowerPacks.TextImageRelation = CType(Lookups.NumericConstants.GetInteger(4660), System.Windows.Forms.TextImageRelation)
        Me.btnPowerPacks.UseVisualStyleBackColor = Lookups.NumericConstants.GetInteger(4664) <> 0
        Me.btnPowerPacks.Visible = Lookups.NumericConstants.GetInteger(4668) <> 0
        Me.btnOtros.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnOtros.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOtros.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnOtros.FlatStyle = CType(Lookups.NumericConstants.GetInteger(4672), System.Windows.Forms.FlatStyle)
        Me.btnOtros.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(4676), CType(Lookups.NumericConstants.GetInteger(4680), System.Drawing.FontStyle), CType(Lookups.NumericConstants.GetInteger(4684), System.Drawing.GraphicsUnit), CByte(Lookups.NumericConstants.GetInteger(4688)))
        Me.btnOtros.ForeColor = System.Drawing.Color.Black
        Me.btnOtros.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInteger(4692), Lookups.NumericConstants.GetInteger(4696))
        Me.btnOtros.Name = Lookups.StringTable.GetString(9252)
        Me.btnOtros.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInteger(4700), Lookups.NumericConstants.GetInteger(4704))
        Me.btnOtros.TabIndex = Lookups.NumericConstants.GetInteger(4708)
        Me.btnOtros.Text = Lookups.StringTable.GetString(9269)
        Me.btnOtros.TextImageRelation = CType(Lookups.NumericConstants.GetInteger(4712), System.Windows.Forms.TextImageRelation)
        Me.btnOtros.UseVisualStyleBackColor = Lookups.NumericConstants.GetInteger(4716) <> 0
        Me.btnImpresionGeerica.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnImpresionGeerica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImpresionGeerica.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnImpresionGeerica.FlatStyle = CType(Lookups.NumericConstants.GetInteger(4720), System.Windows.Forms.FlatStyle)
        Me.btnImpresionGeerica.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(4724), CType(Lookups.NumericConstants.GetInteger(4728), System.Drawing.FontStyle), CType(Lookups.NumericConstants.GetInteger(4732), System.Drawing.GraphicsUnit), CByte(Lookups.NumericConstants.GetInteger(4736)))
        Me.btnImpresionGeerica.ForeColor = System.Drawing.Color.Black
        Me.btnImpresionGeerica.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInteger(4740), Lookups.NumericConstants.GetInteger(4744))
        Me.btnImpresionGeerica.Name = Lookups.StringTable.GetString(9318)
        Me.btnImpresionGeerica.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInteger(4748), Lookups.NumericConstants.GetInteger(4752))
        Me.btnImpresionGeerica.TabIndex = Lookups.NumericConstants.GetInteger(4756)
        Me.btnImpresionGeerica.Text = Lookups.StringTable.GetString(9357)
        Me.btnImpresionGeerica.TextImageRelation = CType(Lookups.NumericConstants.GetInteger(4760), System.Windows.Forms.TextImageRelation)
        Me.btnImpresionGeerica.UseVisualStyleBackColor = Lookups.NumericConstants.GetInteger(4764) <> 0
        Me.Label1.Font = New System.Drawing.Font(Lookups.StringTable.GetString(101), Lookups.NumericConstants.GetSingle(4768), CType(Lookups.NumericConstants.GetInteger(4772), System.Drawing.FontStyle), CType(Lookups.NumericConstants.GetInteger(4776), System.Drawing.GraphicsUnit), CByte(Lookups.NumericConstants.GetInteger(4780)))
        Me.Label1.Location = New System.Drawing.Point(Lookups.NumericConstants.GetInteger(4784), Lookups.NumericConstants.GetInteger(4788))
        Me.Label1.Name = Lookups.StringTable.GetString(1347)
        Me.Label1.Size = New System.Drawing.Size(Lookups.NumericConstants.GetInteger(4792), Lookups.NumericConstants.GetInteger(4796))
        Me.Label1.TabIndex = Lookups.NumericConstants.GetInteger(4800)
        Me.Label1.Text = Lookups.StringTable.GetString(9396)
        Me.Label1.TextAlign = CType(Lookups.NumericConstants.GetInteger(4804), System.Drawing.ContentAlignment)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(Lookups.NumericConstants.GetSingle(4808), Lookups.NumericConstants.GetSingle(4812))
        Me.AutoScaleMode = CType(Lookups.NumericConstants.GetInteger(4816), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(Lookups.NumericConstants.GetInteger(4820), Lookups.NumericConstants.GetInteger(4824))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(Lookups.NumericConstants.GetInteger(4828), System.Windows.Forms.FormBorderStyle)
        Me.Name = Lookups.StringTable.GetString(9455)
        Me.StartPosition = CType(Lookups.NumericConstants.GetInteger(4832), System.Windows.Forms.FormStartPosition)
        Me.Panel1.ResumeLayout(Lookups.NumericConstants.GetInteger(4836) <> 0)
        Me.ResumeLayout(Lookups.NumericConstants.GetInteger(4840) <> 0)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnPowerPacks As Button
    Friend WithEvents btnOtros As Button
    Friend WithEvents btnImpresionGeerica As Button
    Friend WithEvents Label1 As Label
End Class
