<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipalSolver))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH3 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.cmdDevVentas = New System.Windows.Forms.Button()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_Telefonos = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.frEntrada = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmdDevolucionAProveedor = New System.Windows.Forms.Button()
        Me.cmdMovimientos = New System.Windows.Forms.Button()
        Me.cmdHistorico = New System.Windows.Forms.Button()
        Me.cmdPedidos = New System.Windows.Forms.Button()
        Me.cmdEntrada = New System.Windows.Forms.Button()
        Me.cmdRegularizacion = New System.Windows.Forms.Button()
        Me.cmdInventario = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.frEntrada.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(149, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.Panel3.Controls.Add(Me.fr_SeparacionH3)
        Me.Panel3.Controls.Add(Me.fr_SeparacionH2)
        Me.Panel3.Controls.Add(Me.cmdDevVentas)
        Me.Panel3.Controls.Add(Me.fr_SeparacionV)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Button15)
        Me.Panel3.Location = New System.Drawing.Point(195, 115)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1000, 500)
        Me.Panel3.TabIndex = 2
        '
        'fr_SeparacionH3
        '
        Me.fr_SeparacionH3.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.fr_SeparacionH3.Location = New System.Drawing.Point(5, 35)
        Me.fr_SeparacionH3.Name = "fr_SeparacionH3"
        Me.fr_SeparacionH3.Size = New System.Drawing.Size(300, 2)
        Me.fr_SeparacionH3.TabIndex = 14
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(305, 35)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(200, 2)
        Me.fr_SeparacionH2.TabIndex = 13
        '
        'cmdDevVentas
        '
        Me.cmdDevVentas.BackColor = System.Drawing.Color.White
        Me.cmdDevVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevVentas.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevVentas.ForeColor = System.Drawing.Color.Black
        Me.cmdDevVentas.Image = CType(resources.GetObject("cmdDevVentas.Image"), System.Drawing.Image)
        Me.cmdDevVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevVentas.Location = New System.Drawing.Point(30, 335)
        Me.cmdDevVentas.Name = "cmdDevVentas"
        Me.cmdDevVentas.Size = New System.Drawing.Size(255, 40)
        Me.cmdDevVentas.TabIndex = 16
        Me.cmdDevVentas.Text = "DEV. VENTAS"
        Me.cmdDevVentas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevVentas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDevVentas.UseVisualStyleBackColor = False
        Me.cmdDevVentas.Visible = False
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.fr_SeparacionV.Location = New System.Drawing.Point(225, 5)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(2, 300)
        Me.fr_SeparacionV.TabIndex = 15
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(149, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Location = New System.Drawing.Point(510, 95)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(485, 345)
        Me.Panel2.TabIndex = 13
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.picLogo)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.lbl_Telefonos)
        Me.Panel5.Location = New System.Drawing.Point(10, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(465, 325)
        Me.Panel5.TabIndex = 8
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLogo.Location = New System.Drawing.Point(105, 95)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(250, 100)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 31
        Me.picLogo.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(135, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(190, 40)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Versión 4.0"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 24.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(95, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(275, 46)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "SOLVER 1"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Telefonos
        '
        Me.lbl_Telefonos.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.lbl_Telefonos.ForeColor = System.Drawing.Color.Black
        Me.lbl_Telefonos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Telefonos.Location = New System.Drawing.Point(95, 212)
        Me.lbl_Telefonos.Name = "lbl_Telefonos"
        Me.lbl_Telefonos.Size = New System.Drawing.Size(275, 40)
        Me.lbl_Telefonos.TabIndex = 28
        Me.lbl_Telefonos.Text = "Telf: 900 000000"
        Me.lbl_Telefonos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.frEntrada)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Location = New System.Drawing.Point(10, 95)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(485, 345)
        Me.Panel4.TabIndex = 15
        '
        'frEntrada
        '
        Me.frEntrada.Controls.Add(Me.Label11)
        Me.frEntrada.Controls.Add(Me.Button9)
        Me.frEntrada.Controls.Add(Me.Button10)
        Me.frEntrada.Location = New System.Drawing.Point(240, 40)
        Me.frEntrada.Name = "frEntrada"
        Me.frEntrada.Size = New System.Drawing.Size(225, 160)
        Me.frEntrada.TabIndex = 33
        Me.frEntrada.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(-5, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(230, 30)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "ENTRADAS"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button9.Location = New System.Drawing.Point(-1, 25)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(225, 40)
        Me.Button9.TabIndex = 31
        Me.Button9.Text = "DIRECTA"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.Location = New System.Drawing.Point(-1, 60)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(225, 40)
        Me.Button10.TabIndex = 32
        Me.Button10.Text = "PEDIDO"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button11)
        Me.Panel6.Controls.Add(Me.cmdDevolucionAProveedor)
        Me.Panel6.Controls.Add(Me.cmdMovimientos)
        Me.Panel6.Controls.Add(Me.cmdHistorico)
        Me.Panel6.Controls.Add(Me.cmdPedidos)
        Me.Panel6.Controls.Add(Me.cmdEntrada)
        Me.Panel6.Controls.Add(Me.cmdRegularizacion)
        Me.Panel6.Controls.Add(Me.cmdInventario)
        Me.Panel6.Location = New System.Drawing.Point(10, 40)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(225, 295)
        Me.Panel6.TabIndex = 32
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button11.Location = New System.Drawing.Point(0, 255)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(225, 40)
        Me.Button11.TabIndex = 25
        Me.Button11.Text = "LISTADOS"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button11.UseVisualStyleBackColor = False
        '
        'cmdDevolucionAProveedor
        '
        Me.cmdDevolucionAProveedor.BackColor = System.Drawing.Color.White
        Me.cmdDevolucionAProveedor.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevolucionAProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevolucionAProveedor.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevolucionAProveedor.ForeColor = System.Drawing.Color.Black
        Me.cmdDevolucionAProveedor.Image = CType(resources.GetObject("cmdDevolucionAProveedor.Image"), System.Drawing.Image)
        Me.cmdDevolucionAProveedor.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevolucionAProveedor.Location = New System.Drawing.Point(0, 180)
        Me.cmdDevolucionAProveedor.Name = "cmdDevolucionAProveedor"
        Me.cmdDevolucionAProveedor.Size = New System.Drawing.Size(225, 40)
        Me.cmdDevolucionAProveedor.TabIndex = 24
        Me.cmdDevolucionAProveedor.Text = "DEV. PROVEEDOR"
        Me.cmdDevolucionAProveedor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevolucionAProveedor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDevolucionAProveedor.UseVisualStyleBackColor = False
        Me.cmdDevolucionAProveedor.Visible = False
        '
        'cmdMovimientos
        '
        Me.cmdMovimientos.BackColor = System.Drawing.Color.White
        Me.cmdMovimientos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMovimientos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMovimientos.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMovimientos.ForeColor = System.Drawing.Color.Black
        Me.cmdMovimientos.Image = CType(resources.GetObject("cmdMovimientos.Image"), System.Drawing.Image)
        Me.cmdMovimientos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMovimientos.Location = New System.Drawing.Point(0, 215)
        Me.cmdMovimientos.Name = "cmdMovimientos"
        Me.cmdMovimientos.Size = New System.Drawing.Size(225, 40)
        Me.cmdMovimientos.TabIndex = 27
        Me.cmdMovimientos.Text = "MOVIMIENTOS"
        Me.cmdMovimientos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMovimientos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMovimientos.UseVisualStyleBackColor = False
        '
        'cmdHistorico
        '
        Me.cmdHistorico.BackColor = System.Drawing.Color.White
        Me.cmdHistorico.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistorico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistorico.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistorico.Image = CType(resources.GetObject("cmdHistorico.Image"), System.Drawing.Image)
        Me.cmdHistorico.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHistorico.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHistorico.Location = New System.Drawing.Point(0, 145)
        Me.cmdHistorico.Name = "cmdHistorico"
        Me.cmdHistorico.Size = New System.Drawing.Size(225, 40)
        Me.cmdHistorico.TabIndex = 23
        Me.cmdHistorico.Text = "HISTORICO"
        Me.cmdHistorico.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHistorico.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHistorico.UseVisualStyleBackColor = False
        '
        'cmdPedidos
        '
        Me.cmdPedidos.BackColor = System.Drawing.Color.White
        Me.cmdPedidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPedidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPedidos.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPedidos.ForeColor = System.Drawing.Color.Black
        Me.cmdPedidos.Image = CType(resources.GetObject("cmdPedidos.Image"), System.Drawing.Image)
        Me.cmdPedidos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPedidos.Location = New System.Drawing.Point(0, 110)
        Me.cmdPedidos.Name = "cmdPedidos"
        Me.cmdPedidos.Size = New System.Drawing.Size(225, 40)
        Me.cmdPedidos.TabIndex = 22
        Me.cmdPedidos.Text = "PEDIDOS"
        Me.cmdPedidos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPedidos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPedidos.UseVisualStyleBackColor = False
        '
        'cmdEntrada
        '
        Me.cmdEntrada.BackColor = System.Drawing.Color.White
        Me.cmdEntrada.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEntrada.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntrada.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntrada.ForeColor = System.Drawing.Color.Black
        Me.cmdEntrada.Image = CType(resources.GetObject("cmdEntrada.Image"), System.Drawing.Image)
        Me.cmdEntrada.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEntrada.Location = New System.Drawing.Point(0, 75)
        Me.cmdEntrada.Name = "cmdEntrada"
        Me.cmdEntrada.Size = New System.Drawing.Size(225, 40)
        Me.cmdEntrada.TabIndex = 21
        Me.cmdEntrada.Text = "ENTRADAS"
        Me.cmdEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntrada.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEntrada.UseVisualStyleBackColor = False
        '
        'cmdRegularizacion
        '
        Me.cmdRegularizacion.BackColor = System.Drawing.Color.White
        Me.cmdRegularizacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegularizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegularizacion.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegularizacion.ForeColor = System.Drawing.Color.Black
        Me.cmdRegularizacion.Image = CType(resources.GetObject("cmdRegularizacion.Image"), System.Drawing.Image)
        Me.cmdRegularizacion.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRegularizacion.Location = New System.Drawing.Point(0, 5)
        Me.cmdRegularizacion.Name = "cmdRegularizacion"
        Me.cmdRegularizacion.Size = New System.Drawing.Size(225, 40)
        Me.cmdRegularizacion.TabIndex = 1
        Me.cmdRegularizacion.Text = "REGULARIZACIÓN"
        Me.cmdRegularizacion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegularizacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRegularizacion.UseVisualStyleBackColor = False
        '
        'cmdInventario
        '
        Me.cmdInventario.BackColor = System.Drawing.Color.White
        Me.cmdInventario.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdInventario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInventario.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInventario.ForeColor = System.Drawing.Color.Black
        Me.cmdInventario.Image = CType(resources.GetObject("cmdInventario.Image"), System.Drawing.Image)
        Me.cmdInventario.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdInventario.Location = New System.Drawing.Point(0, 40)
        Me.cmdInventario.Name = "cmdInventario"
        Me.cmdInventario.Size = New System.Drawing.Size(225, 40)
        Me.cmdInventario.TabIndex = 10
        Me.cmdInventario.Text = "INVENTARIO"
        Me.cmdInventario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInventario.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdInventario.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(475, 35)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "TABLERO PRINCIPAL"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button15.Location = New System.Drawing.Point(895, 5)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(100, 25)
        Me.Button15.TabIndex = 31
        Me.Button15.Text = "SALIR"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1400, 745)
        Me.Panel1.TabIndex = 1
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(10, 5)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(100, 100)
        Me.Bandera.TabIndex = 2
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 28.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(145, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1176, 54)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "                                                                             " & _
    "  "
        '
        'frmPrincipalSolver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1400, 745)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "frmPrincipalSolver"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "                                                                             " & _
    "  "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.frEntrada.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Telefonos As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents frEntrada As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cmdDevolucionAProveedor As System.Windows.Forms.Button
    Friend WithEvents cmdDevVentas As System.Windows.Forms.Button
    Friend WithEvents cmdMovimientos As System.Windows.Forms.Button
    Friend WithEvents cmdHistorico As System.Windows.Forms.Button
    Friend WithEvents cmdPedidos As System.Windows.Forms.Button
    Friend WithEvents cmdEntrada As System.Windows.Forms.Button
    Friend WithEvents cmdRegularizacion As System.Windows.Forms.Button
    Friend WithEvents cmdInventario As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button

End Class
