<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReActivacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReActivacion))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.txt_Email = New System.Windows.Forms.TextBox()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_Nombre = New System.Windows.Forms.TextBox()
        Me.frDescuento = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.frFechas = New System.Windows.Forms.Panel()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.frInfoDescuento = New System.Windows.Forms.Panel()
        Me.picDescuento30 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblVale = New System.Windows.Forms.Label()
        Me.picDescuento50 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picGoogleMas = New System.Windows.Forms.PictureBox()
        Me.picLinkedin = New System.Windows.Forms.PictureBox()
        Me.picFacebook = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblFechaCad = New System.Windows.Forms.Label()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrMovDescuento = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frDescuento.SuspendLayout()
        Me.frFechas.SuspendLayout()
        Me.frInfoDescuento.SuspendLayout()
        CType(Me.picDescuento30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDescuento50, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGoogleMas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkedin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Panel1.Controls.Add(Me.frHijo)
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(393, 530)
        Me.Panel1.TabIndex = 13
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.Lavender
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Controls.Add(Me.frDescuento)
        Me.frHijo.Controls.Add(Me.Panel3)
        Me.frHijo.Controls.Add(Me.Label9)
        Me.frHijo.Controls.Add(Me.lblFechaCad)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH2)
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.cmd_Salir)
        Me.frHijo.Location = New System.Drawing.Point(56, 72)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(291, 372)
        Me.frHijo.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.txt_Email)
        Me.Panel2.Controls.Add(Me.cmdAceptar)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txt_Nombre)
        Me.Panel2.Location = New System.Drawing.Point(59, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(173, 166)
        Me.Panel2.TabIndex = 111
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(115, 17)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 47)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 143
        Me.PictureBox2.TabStop = False
        '
        'txt_Email
        '
        Me.txt_Email.BackColor = System.Drawing.Color.Yellow
        Me.txt_Email.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Email.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Email.Location = New System.Drawing.Point(15, 95)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(150, 23)
        Me.txt_Email.TabIndex = 105
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!)
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(60, 134)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(54, 27)
        Me.cmdAceptar.TabIndex = 106
        Me.cmdAceptar.Text = "OK"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(6, 108)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(9, 24)
        Me.Label16.TabIndex = 109
        Me.Label16.Text = "?"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(6, 66)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(9, 24)
        Me.Label17.TabIndex = 108
        Me.Label17.Text = "?"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(6, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(9, 24)
        Me.Label14.TabIndex = 107
        Me.Label14.Text = "?"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(12, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 14)
        Me.Label1.TabIndex = 106
        Me.Label1.Text = "Activar descuento ..."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(14, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 26)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "*"
        '
        'txt_Nombre
        '
        Me.txt_Nombre.BackColor = System.Drawing.Color.Yellow
        Me.txt_Nombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Nombre.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Nombre.Location = New System.Drawing.Point(15, 49)
        Me.txt_Nombre.MaxLength = 12
        Me.txt_Nombre.Name = "txt_Nombre"
        Me.txt_Nombre.Size = New System.Drawing.Size(150, 23)
        Me.txt_Nombre.TabIndex = 28
        '
        'frDescuento
        '
        Me.frDescuento.Controls.Add(Me.Button2)
        Me.frDescuento.Controls.Add(Me.frFechas)
        Me.frDescuento.Controls.Add(Me.Label5)
        Me.frDescuento.Controls.Add(Me.frInfoDescuento)
        Me.frDescuento.Location = New System.Drawing.Point(6, 248)
        Me.frDescuento.Name = "frDescuento"
        Me.frDescuento.Size = New System.Drawing.Size(279, 117)
        Me.frDescuento.TabIndex = 109
        Me.frDescuento.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(103, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 30)
        Me.Button2.TabIndex = 111
        Me.Button2.Text = "Cerrar"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'frFechas
        '
        Me.frFechas.BackColor = System.Drawing.Color.White
        Me.frFechas.Controls.Add(Me.lblHasta)
        Me.frFechas.Controls.Add(Me.lblDesde)
        Me.frFechas.Controls.Add(Me.Label8)
        Me.frFechas.Controls.Add(Me.Label6)
        Me.frFechas.Location = New System.Drawing.Point(10, 34)
        Me.frFechas.Name = "frFechas"
        Me.frFechas.Size = New System.Drawing.Size(255, 60)
        Me.frFechas.TabIndex = 110
        '
        'lblHasta
        '
        Me.lblHasta.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHasta.ForeColor = System.Drawing.Color.Black
        Me.lblHasta.Location = New System.Drawing.Point(107, 33)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(110, 20)
        Me.lblHasta.TabIndex = 80
        Me.lblHasta.Text = "20-02-2015"
        '
        'lblDesde
        '
        Me.lblDesde.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesde.ForeColor = System.Drawing.Color.Black
        Me.lblDesde.Location = New System.Drawing.Point(107, 9)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(110, 20)
        Me.lblDesde.TabIndex = 79
        Me.lblDesde.Text = "20-02-2015"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(9, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 20)
        Me.Label8.TabIndex = 78
        Me.Label8.Text = "Hasta"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(8, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 20)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "Desde"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(7, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, 22)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Su nuevo vale ..."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frInfoDescuento
        '
        Me.frInfoDescuento.Controls.Add(Me.picDescuento30)
        Me.frInfoDescuento.Controls.Add(Me.Label15)
        Me.frInfoDescuento.Controls.Add(Me.Label13)
        Me.frInfoDescuento.Controls.Add(Me.cmdImprimir)
        Me.frInfoDescuento.Controls.Add(Me.Label10)
        Me.frInfoDescuento.Controls.Add(Me.lblVale)
        Me.frInfoDescuento.Controls.Add(Me.picDescuento50)
        Me.frInfoDescuento.Controls.Add(Me.Label12)
        Me.frInfoDescuento.Controls.Add(Me.Label11)
        Me.frInfoDescuento.Location = New System.Drawing.Point(10, 2)
        Me.frInfoDescuento.Name = "frInfoDescuento"
        Me.frInfoDescuento.Size = New System.Drawing.Size(263, 258)
        Me.frInfoDescuento.TabIndex = 78
        '
        'picDescuento30
        '
        Me.picDescuento30.Image = CType(resources.GetObject("picDescuento30.Image"), System.Drawing.Image)
        Me.picDescuento30.Location = New System.Drawing.Point(107, 126)
        Me.picDescuento30.Name = "picDescuento30"
        Me.picDescuento30.Size = New System.Drawing.Size(68, 72)
        Me.picDescuento30.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDescuento30.TabIndex = 120
        Me.picDescuento30.TabStop = False
        Me.picDescuento30.Tag = ""
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(5, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(250, 21)
        Me.Label15.TabIndex = 110
        Me.Label15.Text = "Si vuelves a ser cliente, ..."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(5, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(252, 50)
        Me.Label13.TabIndex = 93
        Me.Label13.Text = resources.GetString("Label13.Text")
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.LightYellow
        Me.cmdImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimir.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!)
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdImprimir.Location = New System.Drawing.Point(63, 220)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(135, 30)
        Me.cmdImprimir.TabIndex = 103
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(5, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(252, 32)
        Me.Label10.TabIndex = 100
        Me.Label10.Text = "Tu Cupón   [  %  ]"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVale
        '
        Me.lblVale.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVale.ForeColor = System.Drawing.Color.Black
        Me.lblVale.Location = New System.Drawing.Point(6, 175)
        Me.lblVale.Name = "lblVale"
        Me.lblVale.Size = New System.Drawing.Size(250, 42)
        Me.lblVale.TabIndex = 99
        Me.lblVale.Text = "D-1-222-00000"
        Me.lblVale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picDescuento50
        '
        Me.picDescuento50.Image = CType(resources.GetObject("picDescuento50.Image"), System.Drawing.Image)
        Me.picDescuento50.Location = New System.Drawing.Point(108, 126)
        Me.picDescuento50.Name = "picDescuento50"
        Me.picDescuento50.Size = New System.Drawing.Size(67, 72)
        Me.picDescuento50.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDescuento50.TabIndex = 121
        Me.picDescuento50.TabStop = False
        Me.picDescuento50.Tag = ""
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(4, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(252, 32)
        Me.Label12.TabIndex = 102
        Me.Label12.Text = "Copia el siguiente número"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(3, 200)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(252, 32)
        Me.Label11.TabIndex = 101
        Me.Label11.Text = "Ve a caja y di  [ RACO ]"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Controls.Add(Me.picGoogleMas)
        Me.Panel3.Controls.Add(Me.picLinkedin)
        Me.Panel3.Controls.Add(Me.picFacebook)
        Me.Panel3.Location = New System.Drawing.Point(59, 191)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(173, 51)
        Me.Panel3.TabIndex = 108
        Me.Panel3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(34, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 111
        Me.PictureBox1.TabStop = False
        '
        'picGoogleMas
        '
        Me.picGoogleMas.Image = CType(resources.GetObject("picGoogleMas.Image"), System.Drawing.Image)
        Me.picGoogleMas.Location = New System.Drawing.Point(63, 10)
        Me.picGoogleMas.Name = "picGoogleMas"
        Me.picGoogleMas.Size = New System.Drawing.Size(40, 31)
        Me.picGoogleMas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picGoogleMas.TabIndex = 112
        Me.picGoogleMas.TabStop = False
        '
        'picLinkedin
        '
        Me.picLinkedin.Image = CType(resources.GetObject("picLinkedin.Image"), System.Drawing.Image)
        Me.picLinkedin.Location = New System.Drawing.Point(112, 12)
        Me.picLinkedin.Name = "picLinkedin"
        Me.picLinkedin.Size = New System.Drawing.Size(34, 29)
        Me.picLinkedin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLinkedin.TabIndex = 111
        Me.picLinkedin.TabStop = False
        '
        'picFacebook
        '
        Me.picFacebook.BackColor = System.Drawing.Color.Transparent
        Me.picFacebook.Image = CType(resources.GetObject("picFacebook.Image"), System.Drawing.Image)
        Me.picFacebook.Location = New System.Drawing.Point(151, 7)
        Me.picFacebook.Name = "picFacebook"
        Me.picFacebook.Size = New System.Drawing.Size(15, 35)
        Me.picFacebook.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFacebook.TabIndex = 110
        Me.picFacebook.TabStop = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(28, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 32)
        Me.Label9.TabIndex = 106
        Me.Label9.Text = "P"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFechaCad
        '
        Me.lblFechaCad.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaCad.ForeColor = System.Drawing.Color.Black
        Me.lblFechaCad.Location = New System.Drawing.Point(12, 208)
        Me.lblFechaCad.Name = "lblFechaCad"
        Me.lblFechaCad.Size = New System.Drawing.Size(47, 140)
        Me.lblFechaCad.TabIndex = 105
        Me.lblFechaCad.Text = "FECHA_CADUCIDAD"
        Me.lblFechaCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFechaCad.Visible = False
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(59, 92)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(176, 2)
        Me.fr_SeparacionH2.TabIndex = 103
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 38)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Activó la"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(135, 338)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(100, 30)
        Me.cmd_Salir.TabIndex = 105
        Me.cmd_Salir.Text = "Cerrar"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        Me.cmd_Salir.Visible = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(0, 0)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(47, 48)
        Me.Bandera.TabIndex = 6
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.Location = New System.Drawing.Point(48, 6)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(70, 24)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Marcas"
        '
        'tmrMovDescuento
        '
        Me.tmrMovDescuento.Interval = 20
        '
        'frmReActivacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 530)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Name = "frmReActivacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ávanzando a buen ritmo ..."
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frHijo.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frDescuento.ResumeLayout(False)
        Me.frFechas.ResumeLayout(False)
        Me.frInfoDescuento.ResumeLayout(False)
        Me.frInfoDescuento.PerformLayout()
        CType(Me.picDescuento30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDescuento50, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGoogleMas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkedin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frDescuento As System.Windows.Forms.Panel
    Friend WithEvents lblVale As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents picDescuento50 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblHasta As System.Windows.Forms.Label
    Friend WithEvents lblDesde As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents txt_Email As System.Windows.Forms.TextBox
    Friend WithEvents txt_Nombre As System.Windows.Forms.TextBox
    Friend WithEvents lblFechaCad As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmrMovDescuento As System.Windows.Forms.Timer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents frFechas As System.Windows.Forms.Panel
    Friend WithEvents frInfoDescuento As System.Windows.Forms.Panel
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents picGoogleMas As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkedin As System.Windows.Forms.PictureBox
    Friend WithEvents picFacebook As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents picDescuento30 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
