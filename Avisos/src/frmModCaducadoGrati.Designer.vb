<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModCaducadoGrati
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents frPadre As System.Windows.Forms.Panel
    Friend WithEvents frhijo As System.Windows.Forms.Panel
    Friend WithEvents frNieto As System.Windows.Forms.Panel
    Friend WithEvents frTPV As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModCaducadoGrati))
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.frPadre = New System.Windows.Forms.Panel
        Me.frhijo = New System.Windows.Forms.Panel
        Me.frNieto = New System.Windows.Forms.Panel
        Me.frTPV = New System.Windows.Forms.Panel
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.cmdComprar = New System.Windows.Forms.Button
        Me.cmd_Salir = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.frPadre.SuspendLayout()
        Me.frhijo.SuspendLayout()
        Me.frNieto.SuspendLayout()
        Me.frTPV.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrResalto
        '
        Me.tmrResalto.Enabled = True
        Me.tmrResalto.Interval = 400
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(553, 221)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(185, 11)
        Me.Panel1.TabIndex = 58
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Location = New System.Drawing.Point(553, 188)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(185, 11)
        Me.Panel8.TabIndex = 57
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Location = New System.Drawing.Point(553, 155)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(185, 11)
        Me.Panel7.TabIndex = 56
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Location = New System.Drawing.Point(553, 122)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(185, 11)
        Me.Panel6.TabIndex = 55
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(548, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(188, 28)
        Me.Label28.TabIndex = 52
        Me.Label28.Text = "Antes de 24 meses"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(548, 44)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(188, 28)
        Me.Label29.TabIndex = 53
        Me.Label29.Text = "Mensualmente"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(548, 220)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(188, 30)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Tarifa Plana Jóvenes"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(548, 187)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(188, 30)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "Datos Extra Ilimitados"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(548, 155)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(188, 30)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "Segura un 20% + barata"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(548, 122)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(188, 33)
        Me.Label24.TabIndex = 17
        Me.Label24.Text = "Simplemente llámanos al 600 123 456 o al 600 654 321"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(9, 364)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(188, 30)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Resto de Usuarios"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(9, 269)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(188, 28)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "Resto de Usuarios"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(9, 220)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(188, 30)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "Resto de Usuarios"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(9, 187)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(188, 30)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "A partir de 18 meses"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(9, 155)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(188, 30)
        Me.Label31.TabIndex = 12
        Me.Label31.Text = "A partir de 6 meses"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(9, 122)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(188, 33)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "Dentro del periodo de portabilidad"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frPadre
        '
        Me.frPadre.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.frPadre.Controls.Add(Me.frhijo)
        Me.frPadre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frPadre.Location = New System.Drawing.Point(0, 0)
        Me.frPadre.Name = "frPadre"
        Me.frPadre.Size = New System.Drawing.Size(753, 514)
        Me.frPadre.TabIndex = 55
        '
        'frhijo
        '
        Me.frhijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.frhijo.Controls.Add(Me.frNieto)
        Me.frhijo.Location = New System.Drawing.Point(11, 11)
        Me.frhijo.Name = "frhijo"
        Me.frhijo.Size = New System.Drawing.Size(731, 492)
        Me.frhijo.TabIndex = 48
        '
        'frNieto
        '
        Me.frNieto.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.frNieto.Controls.Add(Me.frTPV)
        Me.frNieto.Location = New System.Drawing.Point(39, 3)
        Me.frNieto.Name = "frNieto"
        Me.frNieto.Size = New System.Drawing.Size(692, 489)
        Me.frNieto.TabIndex = 45
        '
        'frTPV
        '
        Me.frTPV.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.frTPV.Controls.Add(Me.Panel1)
        Me.frTPV.Controls.Add(Me.Panel8)
        Me.frTPV.Controls.Add(Me.Panel7)
        Me.frTPV.Controls.Add(Me.Panel6)
        Me.frTPV.Controls.Add(Me.Label28)
        Me.frTPV.Controls.Add(Me.Label29)
        Me.frTPV.Controls.Add(Me.Label21)
        Me.frTPV.Controls.Add(Me.Label22)
        Me.frTPV.Controls.Add(Me.Label23)
        Me.frTPV.Controls.Add(Me.Label24)
        Me.frTPV.Controls.Add(Me.Label25)
        Me.frTPV.Controls.Add(Me.Label26)
        Me.frTPV.Controls.Add(Me.Label27)
        Me.frTPV.Controls.Add(Me.Label30)
        Me.frTPV.Controls.Add(Me.Label31)
        Me.frTPV.Controls.Add(Me.Label32)
        Me.frTPV.Controls.Add(Me.Label33)
        Me.frTPV.Controls.Add(Me.Label34)
        Me.frTPV.Controls.Add(Me.Label35)
        Me.frTPV.Controls.Add(Me.Label36)
        Me.frTPV.Controls.Add(Me.Panel5)
        Me.frTPV.Controls.Add(Me.Label37)
        Me.frTPV.Controls.Add(Me.Label38)
        Me.frTPV.Controls.Add(Me.cmdComprar)
        Me.frTPV.Controls.Add(Me.cmd_Salir)
        Me.frTPV.Controls.Add(Me.Label10)
        Me.frTPV.Controls.Add(Me.Label9)
        Me.frTPV.Controls.Add(Me.Label8)
        Me.frTPV.Controls.Add(Me.Label7)
        Me.frTPV.Controls.Add(Me.Label6)
        Me.frTPV.Controls.Add(Me.Label5)
        Me.frTPV.Controls.Add(Me.Label4)
        Me.frTPV.Controls.Add(Me.Label3)
        Me.frTPV.Controls.Add(Me.Label2)
        Me.frTPV.Controls.Add(Me.Label1)
        Me.frTPV.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frTPV.Location = New System.Drawing.Point(58, 17)
        Me.frTPV.Name = "frTPV"
        Me.frTPV.Size = New System.Drawing.Size(570, 400)
        Me.frTPV.TabIndex = 44
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(548, 298)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(188, 20)
        Me.Label33.TabIndex = 27
        Me.Label33.Text = "100 €"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(548, 332)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(188, 20)
        Me.Label34.TabIndex = 26
        Me.Label34.Text = "75 €"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(548, 366)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(188, 20)
        Me.Label35.TabIndex = 25
        Me.Label35.Text = "50 €"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(9, 298)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(188, 20)
        Me.Label36.TabIndex = 24
        Me.Label36.Text = "100 €"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Location = New System.Drawing.Point(184, 188)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(192, 423)
        Me.Panel5.TabIndex = 23
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(10, 332)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(188, 20)
        Me.Label37.TabIndex = 20
        Me.Label37.Text = "75 €"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(10, 366)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(188, 20)
        Me.Label38.TabIndex = 21
        Me.Label38.Text = "50 €"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdComprar.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.cmdComprar.Image = CType(resources.GetObject("cmdComprar.Image"), System.Drawing.Image)
        Me.cmdComprar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComprar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprar.Location = New System.Drawing.Point(426, 102)
        Me.cmdComprar.Name = "cmdComprar"
        Me.cmdComprar.Size = New System.Drawing.Size(134, 389)
        Me.cmdComprar.TabIndex = 0
        Me.cmdComprar.Text = "Comprar"
        Me.cmdComprar.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Salir.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(311, 102)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(108, 389)
        Me.cmd_Salir.TabIndex = 1
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(493, -50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 32)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Label1"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(37, 223)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 20)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "NOVIEMBRE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(152, 223)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 20)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "OCT"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(262, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(277, 44)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Billetes navidad 6036"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(184, 223)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 20)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "SEP"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(237, 50)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Portabilidad"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(216, 223)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "AGO"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(248, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "DIC"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(373, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Promoción válida del 15 de noviembre al 15 diciembre."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 254)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(562, 144)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "NOV 20% de descuento BASE/VOZ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmModCaducadoGrati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(5.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 514)
        Me.Controls.Add(Me.frPadre)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmModCaducadoGrati"
        Me.Text = "Oferta Disponible"
        Me.frPadre.ResumeLayout(False)
        Me.frhijo.ResumeLayout(False)
        Me.frNieto.ResumeLayout(False)
        Me.frTPV.ResumeLayout(False)
        Me.frTPV.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
