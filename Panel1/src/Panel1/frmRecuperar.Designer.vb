Imports Licensing

Namespace Panel1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecuperar
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecuperar))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.frAvisoGratuitos = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.fr_Principal = New System.Windows.Forms.Panel()
        Me.fr_number = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbl_numero = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_cabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frAvisoGratuitos.SuspendLayout()
        Me.fr_Principal.SuspendLayout()
        Me.fr_number.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(760), EmbeddedData.ReadInt32(764), EmbeddedData.ReadInt32(768))
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(772), EmbeddedData.ReadInt32(776))
        Me.fr_cabecera.Name = StringTable.GetString(257)
        Me.fr_cabecera.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(780), EmbeddedData.ReadInt32(784))
        Me.fr_cabecera.TabIndex = EmbeddedData.ReadInt32(788)
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ImagenTitulo.FlatStyle = CType(EmbeddedData.ReadInt32(792), System.Windows.Forms.FlatStyle)
        Me.ImagenTitulo.Image = CType(resources.GetObject(StringTable.GetString(280)), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = CType(EmbeddedData.ReadInt32(796), System.Windows.Forms.ImeMode)
        Me.ImagenTitulo.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(800), EmbeddedData.ReadInt32(804))
        Me.ImagenTitulo.Name = StringTable.GetString(317)
        Me.ImagenTitulo.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(808), EmbeddedData.ReadInt32(812))
        Me.ImagenTitulo.TabIndex = EmbeddedData.ReadInt32(816)
        Me.ImagenTitulo.UseVisualStyleBackColor = EmbeddedData.ReadInt32(820) <> 0
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject(StringTable.GetString(342)), System.Drawing.Image)
        Me.Bandera.ImeMode = CType(EmbeddedData.ReadInt32(824), System.Windows.Forms.ImeMode)
        Me.Bandera.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(828), EmbeddedData.ReadInt32(832))
        Me.Bandera.Name = StringTable.GetString(369)
        Me.Bandera.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(836), EmbeddedData.ReadInt32(840))
        Me.Bandera.SizeMode = CType(EmbeddedData.ReadInt32(844), System.Windows.Forms.PictureBoxSizeMode)
        Me.Bandera.TabIndex = EmbeddedData.ReadInt32(848)
        Me.Bandera.TabStop = EmbeddedData.ReadInt32(852) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = EmbeddedData.ReadInt32(856) <> 0
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(860), CType(EmbeddedData.ReadInt32(864), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = CType(EmbeddedData.ReadInt32(868), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(872), EmbeddedData.ReadInt32(876))
        Me.lblTitulo.Name = StringTable.GetString(399)
        Me.lblTitulo.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(880), EmbeddedData.ReadInt32(884))
        Me.lblTitulo.TabIndex = EmbeddedData.ReadInt32(888)
        Me.lblTitulo.Text = StringTable.GetString(418)
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(892), EmbeddedData.ReadInt32(896), EmbeddedData.ReadInt32(900))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(904), EmbeddedData.ReadInt32(908))
        Me.fr_botones.Name = StringTable.GetString(461)
        Me.fr_botones.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(912), EmbeddedData.ReadInt32(916))
        Me.fr_botones.TabIndex = EmbeddedData.ReadInt32(920)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = CType(EmbeddedData.ReadInt32(924), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.GetString(482)), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = CType(EmbeddedData.ReadInt32(928), System.Drawing.ContentAlignment)
        Me.cmd_Salir.ImeMode = CType(EmbeddedData.ReadInt32(932), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(936), EmbeddedData.ReadInt32(940))
        Me.cmd_Salir.Name = StringTable.GetString(513)
        Me.cmd_Salir.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(944), EmbeddedData.ReadInt32(948))
        Me.cmd_Salir.TabIndex = EmbeddedData.ReadInt32(952)
        Me.cmd_Salir.Text = StringTable.GetString(532)
        Me.cmd_Salir.TextAlign = CType(EmbeddedData.ReadInt32(956), System.Drawing.ContentAlignment)
        Me.cmd_Salir.UseVisualStyleBackColor = EmbeddedData.ReadInt32(960) <> 0
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(964), EmbeddedData.ReadInt32(968), EmbeddedData.ReadInt32(972))
        Me.frHijo.Controls.Add(Me.frAvisoGratuitos)
        Me.frHijo.Controls.Add(Me.fr_Principal)
        Me.frHijo.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(976), EmbeddedData.ReadInt32(980))
        Me.frHijo.Name = StringTable.GetString(543)
        Me.frHijo.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(984), EmbeddedData.ReadInt32(988))
        Me.frHijo.TabIndex = EmbeddedData.ReadInt32(992)
        '
        'frAvisoGratuitos
        '
        Me.frAvisoGratuitos.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(996), EmbeddedData.ReadInt32(1000), EmbeddedData.ReadInt32(1004))
        Me.frAvisoGratuitos.Controls.Add(Me.Label10)
        Me.frAvisoGratuitos.Controls.Add(Me.Label9)
        Me.frAvisoGratuitos.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1008), EmbeddedData.ReadInt32(1012))
        Me.frAvisoGratuitos.Name = StringTable.GetString(1692)
        Me.frAvisoGratuitos.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1016), EmbeddedData.ReadInt32(1020))
        Me.frAvisoGratuitos.TabIndex = EmbeddedData.ReadInt32(1024)
        Me.frAvisoGratuitos.Visible = EmbeddedData.ReadInt32(1028) <> 0
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1032), CType(EmbeddedData.ReadInt32(1036), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1040), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1044)))
        Me.Label10.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1048), EmbeddedData.ReadInt32(1052))
        Me.Label10.Name = StringTable.GetString(1725)
        Me.Label10.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1056), EmbeddedData.ReadInt32(1060))
        Me.Label10.TabIndex = EmbeddedData.ReadInt32(1064)
        Me.Label10.Text = StringTable.GetString(1740)
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1068), CType(EmbeddedData.ReadInt32(1072), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1076), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1080)))
        Me.Label9.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1084), EmbeddedData.ReadInt32(1088))
        Me.Label9.Name = StringTable.GetString(1900)
        Me.Label9.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1092), EmbeddedData.ReadInt32(1096))
        Me.Label9.TabIndex = EmbeddedData.ReadInt32(1100)
        Me.Label9.Text = StringTable.GetString(1913)
        Me.Label9.TextAlign = CType(EmbeddedData.ReadInt32(1104), System.Drawing.ContentAlignment)
        '
        'fr_Principal
        '
        Me.fr_Principal.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(1108), EmbeddedData.ReadInt32(1112), EmbeddedData.ReadInt32(1116))
        Me.fr_Principal.Controls.Add(Me.fr_number)
        Me.fr_Principal.Controls.Add(Me.cmdAceptar)
        Me.fr_Principal.Controls.Add(Me.Panel1)
        Me.fr_Principal.Controls.Add(Me.Label1)
        Me.fr_Principal.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1120), EmbeddedData.ReadInt32(1124))
        Me.fr_Principal.Name = StringTable.GetString(556)
        Me.fr_Principal.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1128), EmbeddedData.ReadInt32(1132))
        Me.fr_Principal.TabIndex = EmbeddedData.ReadInt32(1136)
        '
        'fr_number
        '
        Me.fr_number.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(1140), EmbeddedData.ReadInt32(1144), EmbeddedData.ReadInt32(1148))
        Me.fr_number.Controls.Add(Me.Label8)
        Me.fr_number.Controls.Add(Me.lbl_numero)
        Me.fr_number.Controls.Add(Me.Label7)
        Me.fr_number.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1152), EmbeddedData.ReadInt32(1156))
        Me.fr_number.Name = StringTable.GetString(1962)
        Me.fr_number.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1160), EmbeddedData.ReadInt32(1164))
        Me.fr_number.TabIndex = EmbeddedData.ReadInt32(1168)
        Me.fr_number.Visible = EmbeddedData.ReadInt32(1172) <> 0
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1176), CType(EmbeddedData.ReadInt32(1180), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1184), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1188)))
        Me.Label8.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1192), EmbeddedData.ReadInt32(1196))
        Me.Label8.Name = StringTable.GetString(1981)
        Me.Label8.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1200), EmbeddedData.ReadInt32(1204))
        Me.Label8.TabIndex = EmbeddedData.ReadInt32(1208)
        Me.Label8.Text = StringTable.GetString(1994)
        '
        'lbl_numero
        '
        Me.lbl_numero.BorderStyle = CType(EmbeddedData.ReadInt32(1212), System.Windows.Forms.BorderStyle)
        Me.lbl_numero.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1216), CType(EmbeddedData.ReadInt32(1220), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1224), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1228)))
        Me.lbl_numero.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1232), EmbeddedData.ReadInt32(1236))
        Me.lbl_numero.Name = StringTable.GetString(2192)
        Me.lbl_numero.ReadOnly = EmbeddedData.ReadInt32(1240) <> 0
        Me.lbl_numero.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1244), EmbeddedData.ReadInt32(1248))
        Me.lbl_numero.TabIndex = EmbeddedData.ReadInt32(1252)
        Me.lbl_numero.TextAlign = CType(EmbeddedData.ReadInt32(1256), System.Windows.Forms.HorizontalAlignment)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1260), CType(EmbeddedData.ReadInt32(1264), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1268), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1272)))
        Me.Label7.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1276), EmbeddedData.ReadInt32(1280))
        Me.Label7.Name = StringTable.GetString(2213)
        Me.Label7.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1284), EmbeddedData.ReadInt32(1288))
        Me.Label7.TabIndex = EmbeddedData.ReadInt32(1292)
        Me.Label7.Text = StringTable.GetString(2226)
        Me.Label7.TextAlign = CType(EmbeddedData.ReadInt32(1296), System.Drawing.ContentAlignment)
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = CType(EmbeddedData.ReadInt32(1300), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Image = CType(resources.GetObject(StringTable.GetString(2287)), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = CType(EmbeddedData.ReadInt32(1304), System.Drawing.ContentAlignment)
        Me.cmdAceptar.ImeMode = CType(EmbeddedData.ReadInt32(1308), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1312), EmbeddedData.ReadInt32(1316))
        Me.cmdAceptar.Name = StringTable.GetString(2320)
        Me.cmdAceptar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1320), EmbeddedData.ReadInt32(1324))
        Me.cmdAceptar.TabIndex = EmbeddedData.ReadInt32(1328)
        Me.cmdAceptar.Text = StringTable.GetString(2341)
        Me.cmdAceptar.TextAlign = CType(EmbeddedData.ReadInt32(1332), System.Drawing.ContentAlignment)
        Me.cmdAceptar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(1336) <> 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(1340), EmbeddedData.ReadInt32(1344), EmbeddedData.ReadInt32(1348))
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1352), EmbeddedData.ReadInt32(1356))
        Me.Panel1.Name = StringTable.GetString(1221)
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1360), EmbeddedData.ReadInt32(1364))
        Me.Panel1.TabIndex = EmbeddedData.ReadInt32(1368)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1372), CType(EmbeddedData.ReadInt32(1376), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1380), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1384)))
        Me.Label5.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1388), EmbeddedData.ReadInt32(1392))
        Me.Label5.Name = StringTable.GetString(2356)
        Me.Label5.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1396), EmbeddedData.ReadInt32(1400))
        Me.Label5.TabIndex = EmbeddedData.ReadInt32(1404)
        Me.Label5.Text = StringTable.GetString(2369)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1408), CType(EmbeddedData.ReadInt32(1412), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1416), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1420)))
        Me.Label6.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1424), EmbeddedData.ReadInt32(1428))
        Me.Label6.Name = StringTable.GetString(2733)
        Me.Label6.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1432), EmbeddedData.ReadInt32(1436))
        Me.Label6.TabIndex = EmbeddedData.ReadInt32(1440)
        Me.Label6.Text = StringTable.GetString(2746)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1444), CType(EmbeddedData.ReadInt32(1448), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1452), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1456)))
        Me.Label4.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1460), EmbeddedData.ReadInt32(1464))
        Me.Label4.Name = StringTable.GetString(594)
        Me.Label4.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1468), EmbeddedData.ReadInt32(1472))
        Me.Label4.TabIndex = EmbeddedData.ReadInt32(1476)
        Me.Label4.Text = StringTable.GetString(3074)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1480), CType(EmbeddedData.ReadInt32(1484), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1488), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1492)))
        Me.Label3.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1496), EmbeddedData.ReadInt32(1500))
        Me.Label3.Name = StringTable.GetString(961)
        Me.Label3.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1504), EmbeddedData.ReadInt32(1508))
        Me.Label3.TabIndex = EmbeddedData.ReadInt32(1512)
        Me.Label3.Text = StringTable.GetString(3183)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1516), CType(EmbeddedData.ReadInt32(1520), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1524), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1528)))
        Me.Label2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1532), EmbeddedData.ReadInt32(1536))
        Me.Label2.Name = StringTable.GetString(1564)
        Me.Label2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1540), EmbeddedData.ReadInt32(1544))
        Me.Label2.TabIndex = EmbeddedData.ReadInt32(1548)
        Me.Label2.Text = StringTable.GetString(3375)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(384), EmbeddedData.ReadSingle(1552), CType(EmbeddedData.ReadInt32(1556), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(1560), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(1564)))
        Me.Label1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(1568), EmbeddedData.ReadInt32(1572))
        Me.Label1.Name = StringTable.GetString(1234)
        Me.Label1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(1576), EmbeddedData.ReadInt32(1580))
        Me.Label1.TabIndex = EmbeddedData.ReadInt32(1584)
        Me.Label1.Text = StringTable.GetString(1913)
        Me.Label1.TextAlign = CType(EmbeddedData.ReadInt32(1588), System.Drawing.ContentAlignment)
        '
        'frmRecuperar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedData.ReadSingle(1592), EmbeddedData.ReadSingle(1596))
        Me.AutoScaleMode = CType(EmbeddedData.ReadInt32(1600), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(EmbeddedData.ReadInt32(1604), EmbeddedData.ReadInt32(1608))
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frHijo)
        Me.MinimumSize = New System.Drawing.Size(EmbeddedData.ReadInt32(1612), EmbeddedData.ReadInt32(1616))
        Me.Name = StringTable.GetString(3539)
        Me.StartPosition = CType(EmbeddedData.ReadInt32(1620), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(911)
        Me.fr_cabecera.ResumeLayout(EmbeddedData.ReadInt32(1624) <> 0)
        Me.fr_cabecera.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(EmbeddedData.ReadInt32(1628) <> 0)
        Me.frHijo.ResumeLayout(EmbeddedData.ReadInt32(1632) <> 0)
        Me.frAvisoGratuitos.ResumeLayout(EmbeddedData.ReadInt32(1636) <> 0)
        Me.fr_Principal.ResumeLayout(EmbeddedData.ReadInt32(1640) <> 0)
        Me.fr_number.ResumeLayout(EmbeddedData.ReadInt32(1644) <> 0)
        Me.fr_number.PerformLayout()
        Me.Panel1.ResumeLayout(EmbeddedData.ReadInt32(1648) <> 0)
        Me.ResumeLayout(EmbeddedData.ReadInt32(1652) <> 0)

    End Sub

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_Principal As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents fr_number As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbl_numero As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents frAvisoGratuitos As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
End Namespace
