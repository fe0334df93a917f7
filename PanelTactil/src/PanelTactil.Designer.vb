<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelTactil
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelTactil))
        Me.panelBotonesTactil = New System.Windows.Forms.TableLayoutPanel
        Me.lbl_SelColor = New System.Windows.Forms.Label
        Me.cmd_Izq = New System.Windows.Forms.Button
        Me.lbl_SelMovimiento = New System.Windows.Forms.Label
        Me.cmd_Der = New System.Windows.Forms.Button
        Me.panelMovimiento = New System.Windows.Forms.Panel
        Me.Panel_3 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel_2 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel_1 = New System.Windows.Forms.TableLayoutPanel
        Me.tmrMovDerecha = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMovIzquierda = New System.Windows.Forms.Timer(Me.components)
        Me.panelBotonesTactil.SuspendLayout()
        Me.panelMovimiento.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelBotonesTactil
        '
        Me.panelBotonesTactil.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelBotonesTactil.AutoScroll = True
        Me.panelBotonesTactil.ColumnCount = 4
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.panelBotonesTactil.Controls.Add(Me.lbl_SelColor, 2, 0)
        Me.panelBotonesTactil.Controls.Add(Me.cmd_Izq, 0, 1)
        Me.panelBotonesTactil.Controls.Add(Me.lbl_SelMovimiento, 1, 0)
        Me.panelBotonesTactil.Controls.Add(Me.cmd_Der, 3, 1)
        Me.panelBotonesTactil.Controls.Add(Me.panelMovimiento, 0, 1)
        Me.panelBotonesTactil.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.panelBotonesTactil.Location = New System.Drawing.Point(2, 3)
        Me.panelBotonesTactil.Name = "panelBotonesTactil"
        Me.panelBotonesTactil.RowCount = 2
        Me.panelBotonesTactil.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.panelBotonesTactil.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.panelBotonesTactil.Size = New System.Drawing.Size(150, 150)
        Me.panelBotonesTactil.TabIndex = 10
        Me.panelBotonesTactil.Tag = "Main"
        '
        'lbl_SelColor
        '
        Me.lbl_SelColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lbl_SelColor.BackColor = System.Drawing.Color.White
        Me.lbl_SelColor.Location = New System.Drawing.Point(108, 0)
        Me.lbl_SelColor.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_SelColor.Name = "lbl_SelColor"
        Me.lbl_SelColor.Size = New System.Drawing.Size(30, 30)
        Me.lbl_SelColor.TabIndex = 14
        Me.lbl_SelColor.Text = "SI"
        Me.lbl_SelColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_Izq
        '
        Me.cmd_Izq.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.cmd_Izq.FlatAppearance.BorderSize = 0
        Me.cmd_Izq.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Izq.Image = CType(resources.GetObject("cmd_Izq.Image"), System.Drawing.Image)
        Me.cmd_Izq.Location = New System.Drawing.Point(3, 33)
        Me.cmd_Izq.Name = "cmd_Izq"
        Me.cmd_Izq.Size = New System.Drawing.Size(60, 114)
        Me.cmd_Izq.TabIndex = 11
        Me.cmd_Izq.UseVisualStyleBackColor = True
        '
        'lbl_SelMovimiento
        '
        Me.lbl_SelMovimiento.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lbl_SelMovimiento.BackColor = System.Drawing.Color.White
        Me.lbl_SelMovimiento.Location = New System.Drawing.Point(75, 0)
        Me.lbl_SelMovimiento.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_SelMovimiento.Name = "lbl_SelMovimiento"
        Me.lbl_SelMovimiento.Size = New System.Drawing.Size(30, 30)
        Me.lbl_SelMovimiento.TabIndex = 13
        Me.lbl_SelMovimiento.Text = "SI"
        Me.lbl_SelMovimiento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_Der
        '
        Me.cmd_Der.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.cmd_Der.FlatAppearance.BorderSize = 0
        Me.cmd_Der.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Der.Image = CType(resources.GetObject("cmd_Der.Image"), System.Drawing.Image)
        Me.cmd_Der.Location = New System.Drawing.Point(75, 33)
        Me.cmd_Der.Name = "cmd_Der"
        Me.cmd_Der.Size = New System.Drawing.Size(60, 114)
        Me.cmd_Der.TabIndex = 12
        Me.cmd_Der.UseVisualStyleBackColor = True
        '
        'panelMovimiento
        '
        Me.panelMovimiento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelBotonesTactil.SetColumnSpan(Me.panelMovimiento, 3)
        Me.panelMovimiento.Controls.Add(Me.Panel_3)
        Me.panelMovimiento.Controls.Add(Me.Panel_2)
        Me.panelMovimiento.Controls.Add(Me.Panel_1)
        Me.panelMovimiento.Location = New System.Drawing.Point(135, 1)
        Me.panelMovimiento.Name = "panelMovimiento"
        Me.panelMovimiento.Size = New System.Drawing.Size(12, 146)
        Me.panelMovimiento.TabIndex = 18
        Me.panelMovimiento.Tag = "Main"
        '
        'Panel_3
        '
        Me.Panel_3.BackColor = System.Drawing.Color.Red
        Me.Panel_3.ColumnCount = 2
        Me.Panel_3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_3.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.Panel_3.Location = New System.Drawing.Point(0, 0)
        Me.Panel_3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_3.Name = "Panel_3"
        Me.Panel_3.RowCount = 2
        Me.Panel_3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_3.Size = New System.Drawing.Size(12, 146)
        Me.Panel_3.TabIndex = 13
        Me.Panel_3.Visible = False
        '
        'Panel_2
        '
        Me.Panel_2.BackColor = System.Drawing.Color.Yellow
        Me.Panel_2.ColumnCount = 2
        Me.Panel_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.Panel_2.Location = New System.Drawing.Point(0, 0)
        Me.Panel_2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_2.Name = "Panel_2"
        Me.Panel_2.RowCount = 2
        Me.Panel_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.Size = New System.Drawing.Size(12, 146)
        Me.Panel_2.TabIndex = 6
        Me.Panel_2.Visible = False
        '
        'Panel_1
        '
        Me.Panel_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel_1.ColumnCount = 2
        Me.Panel_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.Panel_1.Location = New System.Drawing.Point(0, 0)
        Me.Panel_1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.RowCount = 2
        Me.Panel_1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.Size = New System.Drawing.Size(12, 146)
        Me.Panel_1.TabIndex = 5
        Me.Panel_1.Visible = False
        '
        'tmrMovDerecha
        '
        Me.tmrMovDerecha.Interval = 1
        '
        'tmrMovIzquierda
        '
        Me.tmrMovIzquierda.Interval = 1
        '
        'PanelTactil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(5.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panelBotonesTactil)
        Me.Name = "PanelTactil"
        Me.Size = New System.Drawing.Size(154, 155)
        Me.panelBotonesTactil.ResumeLayout(False)
        Me.panelMovimiento.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelBotonesTactil As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_SelMovimiento As System.Windows.Forms.Label
    Friend WithEvents lbl_SelColor As System.Windows.Forms.Label
    Friend WithEvents cmd_Der As System.Windows.Forms.Button
    Friend WithEvents cmd_Izq As System.Windows.Forms.Button
    Friend WithEvents panelMovimiento As System.Windows.Forms.Panel
    Friend WithEvents Panel_1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tmrMovDerecha As System.Windows.Forms.Timer
    Friend WithEvents tmrMovIzquierda As System.Windows.Forms.Timer

End Class
