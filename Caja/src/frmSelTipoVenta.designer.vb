<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelTipoVenta
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(System.Type.GetTypeFromHandle(CajaHelpers.SelTipoVentaFormHandle.GetTypeHandle()))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdBoletas = New System.Windows.Forms.Button()
        Me.cmdFacturas = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = CType(CajaHelpers.Constants.GetInt(20216), System.Windows.Forms.DockStyle)
        Me.Panel1.Location = New System.Drawing.Point(CajaHelpers.Constants.GetInt(20220), CajaHelpers.Constants.GetInt(20224))
        Me.Panel1.Name = CajaHelpers.EncodedStringTable.DecodeString(5223)
        Me.Panel1.Size = New System.Drawing.Size(CajaHelpers.Constants.GetInt(20228), CajaHelpers.Constants.GetInt(20232))
        Me.Panel1.TabIndex = CajaHelpers.Constants.GetInt(20236)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdBoletas)
        Me.Panel2.Controls.Add(Me.cmdFacturas)
        Me.Panel2.Location = New System.Drawing.Point(CajaHelpers.Constants.GetInt(20240), CajaHelpers.Constants.GetInt(20244))
        Me.Panel2.Name = CajaHelpers.EncodedStringTable.DecodeString(1889)
        Me.Panel2.Size = New System.Drawing.Size(CajaHelpers.Constants.GetInt(20248), CajaHelpers.Constants.GetInt(20252))
        Me.Panel2.TabIndex = CajaHelpers.Constants.GetInt(20256)
        '
        'cmdBoletas
        '
        Me.cmdBoletas.BackColor = System.Drawing.Color.White
        Me.cmdBoletas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBoletas.FlatStyle = CType(CajaHelpers.Constants.GetInt(20260), System.Windows.Forms.FlatStyle)
        Me.cmdBoletas.Font = New System.Drawing.Font(CajaHelpers.EncodedStringTable.DecodeString(1566), CajaHelpers.Constants.GetSingle(20264), CType(CajaHelpers.Constants.GetInt(20268), System.Drawing.FontStyle), CType(CajaHelpers.Constants.GetInt(20272), System.Drawing.GraphicsUnit), CByte(CajaHelpers.Constants.GetInt(20276)))
        Me.cmdBoletas.Image = CType(resources.GetObject(CajaHelpers.EncodedStringTable.DecodeString(30191)), System.Drawing.Image)
        Me.cmdBoletas.ImageAlign = CType(CajaHelpers.Constants.GetInt(20280), System.Drawing.ContentAlignment)
        Me.cmdBoletas.ImeMode = CType(CajaHelpers.Constants.GetInt(20284), System.Windows.Forms.ImeMode)
        Me.cmdBoletas.Location = New System.Drawing.Point(CajaHelpers.Constants.GetInt(20288), CajaHelpers.Constants.GetInt(20292))
        Me.cmdBoletas.Name = CajaHelpers.EncodedStringTable.DecodeString(30224)
        Me.cmdBoletas.Size = New System.Drawing.Size(CajaHelpers.Constants.GetInt(20296), CajaHelpers.Constants.GetInt(20300))
        Me.cmdBoletas.TabIndex = CajaHelpers.Constants.GetInt(20304)
        Me.cmdBoletas.Text = CajaHelpers.EncodedStringTable.DecodeString(30245)
        Me.cmdBoletas.UseVisualStyleBackColor = CajaHelpers.Constants.GetInt(20308) <> 0
        '
        'cmdFacturas
        '
        Me.cmdFacturas.BackColor = System.Drawing.Color.White
        Me.cmdFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFacturas.FlatStyle = CType(CajaHelpers.Constants.GetInt(20312), System.Windows.Forms.FlatStyle)
        Me.cmdFacturas.Font = New System.Drawing.Font(CajaHelpers.EncodedStringTable.DecodeString(1566), CajaHelpers.Constants.GetSingle(20316), CType(CajaHelpers.Constants.GetInt(20320), System.Drawing.FontStyle), CType(CajaHelpers.Constants.GetInt(20324), System.Drawing.GraphicsUnit), CByte(CajaHelpers.Constants.GetInt(20328)))
        Me.cmdFacturas.Image = CType(resources.GetObject(CajaHelpers.EncodedStringTable.DecodeString(30260)), System.Drawing.Image)
        Me.cmdFacturas.ImageAlign = CType(CajaHelpers.Constants.GetInt(20332), System.Drawing.ContentAlignment)
        Me.cmdFacturas.ImeMode = CType(CajaHelpers.Constants.GetInt(20336), System.Windows.Forms.ImeMode)
        Me.cmdFacturas.Location = New System.Drawing.Point(CajaHelpers.Constants.GetInt(20340), CajaHelpers.Constants.GetInt(20344))
        Me.cmdFacturas.Name = CajaHelpers.EncodedStringTable.DecodeString(30295)
        Me.cmdFacturas.Size = New System.Drawing.Size(CajaHelpers.Constants.GetInt(20348), CajaHelpers.Constants.GetInt(20352))
        Me.cmdFacturas.TabIndex = CajaHelpers.Constants.GetInt(20356)
        Me.cmdFacturas.Text = CajaHelpers.EncodedStringTable.DecodeString(30318)
        Me.cmdFacturas.UseVisualStyleBackColor = CajaHelpers.Constants.GetInt(20360) <> 0
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = CType(CajaHelpers.Constants.GetInt(20364), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Image = CType(resources.GetObject(CajaHelpers.EncodedStringTable.DecodeString(5156)), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = CType(CajaHelpers.Constants.GetInt(20368), System.Drawing.ContentAlignment)
        Me.cmd_Salir.ImeMode = CType(CajaHelpers.Constants.GetInt(20372), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(CajaHelpers.Constants.GetInt(20376), CajaHelpers.Constants.GetInt(20380))
        Me.cmd_Salir.Name = CajaHelpers.EncodedStringTable.DecodeString(5187)
        Me.cmd_Salir.Size = New System.Drawing.Size(CajaHelpers.Constants.GetInt(20384), CajaHelpers.Constants.GetInt(20388))
        Me.cmd_Salir.TabIndex = CajaHelpers.Constants.GetInt(20392)
        Me.cmd_Salir.Text = CajaHelpers.EncodedStringTable.DecodeString(2384)
        Me.cmd_Salir.TextAlign = CType(CajaHelpers.Constants.GetInt(20396), System.Drawing.ContentAlignment)
        Me.cmd_Salir.UseVisualStyleBackColor = CajaHelpers.Constants.GetInt(20400) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font(CajaHelpers.EncodedStringTable.DecodeString(1566), CajaHelpers.Constants.GetSingle(20404), CType(CajaHelpers.Constants.GetInt(20408), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = CType(CajaHelpers.Constants.GetInt(20412), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(CajaHelpers.Constants.GetInt(20416), CajaHelpers.Constants.GetInt(20420))
        Me.lblTitulo.Name = CajaHelpers.EncodedStringTable.DecodeString(14668)
        Me.lblTitulo.Size = New System.Drawing.Size(CajaHelpers.Constants.GetInt(20424), CajaHelpers.Constants.GetInt(20428))
        Me.lblTitulo.TabIndex = CajaHelpers.Constants.GetInt(20432)
        Me.lblTitulo.Text = CajaHelpers.EncodedStringTable.DecodeString(30335)
        Me.lblTitulo.TextAlign = CType(CajaHelpers.Constants.GetInt(20436), System.Drawing.ContentAlignment)
        '
        'frmSelTipoVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(CajaHelpers.Constants.GetSingle(20440), CajaHelpers.Constants.GetSingle(20444))
        Me.AutoScaleMode = CType(CajaHelpers.Constants.GetInt(20448), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(CajaHelpers.Constants.GetInt(20452), CajaHelpers.Constants.GetInt(20456))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(CajaHelpers.Constants.GetInt(20460), System.Windows.Forms.FormBorderStyle)
        Me.Name = CajaHelpers.EncodedStringTable.DecodeString(30390)
        Me.ShowInTaskbar = CajaHelpers.Constants.GetInt(20464) <> 0
        Me.StartPosition = CType(CajaHelpers.Constants.GetInt(20468), System.Windows.Forms.FormStartPosition)
        Me.Text = CajaHelpers.EncodedStringTable.DecodeString(30390)
        Me.Panel1.ResumeLayout(CajaHelpers.Constants.GetInt(20472) <> 0)
        Me.Panel2.ResumeLayout(CajaHelpers.Constants.GetInt(20476) <> 0)
        Me.ResumeLayout(CajaHelpers.Constants.GetInt(20480) <> 0)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdBoletas As System.Windows.Forms.Button
    Friend WithEvents cmdFacturas As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
End Class
