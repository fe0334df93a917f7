Partial Class frmStockBase
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockBase))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.frBotones = New System.Windows.Forms.Panel()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.cmdComenzarInventario = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.ChildPanel = New System.Windows.Forms.Panel()
        Me.frDatos = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblPrecioActual = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCosteActual = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPrecio = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblEntrada = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblUd = New System.Windows.Forms.Label()
        Me.text_Unidades = New System.Windows.Forms.TextBox()
        Me.txtCoste = New System.Windows.Forms.TextBox()
        Me.txtStocActual = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtProveedor = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNomProd = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.panelProveedor = New PanelTactil.PanelTactil()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdBuscarCodigo = New System.Windows.Forms.Button()
        Me.cmdLimpiarCodigo = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdBuscarNombre = New System.Windows.Forms.Button()
        Me.cmdLimpiarNombre = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grid_Stock = New System.Windows.Forms.DataGridView()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codprod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codprov = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomprov = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codsec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomsec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coste = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoExtra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codHijo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.fr_cabecera.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.frBotones.SuspendLayout()
        Me.ChildPanel.SuspendLayout()
        Me.frDatos.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grid_Stock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(2, -1)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(896, 60)
        Me.fr_cabecera.TabIndex = 11
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.75!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(3, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(889, 58)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Stocks"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.frBotones)
        Me.fr_botones.Controls.Add(Me.cmdComenzarInventario)
        Me.fr_botones.Controls.Add(Me.cmdAyuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdYoutube)
        Me.fr_botones.Location = New System.Drawing.Point(-1, 390)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(898, 41)
        Me.fr_botones.TabIndex = 10
        '
        'frBotones
        '
        Me.frBotones.Controls.Add(Me.cmdCancelar)
        Me.frBotones.Controls.Add(Me.cmdAceptar)
        Me.frBotones.Location = New System.Drawing.Point(85, 0)
        Me.frBotones.Name = "frBotones"
        Me.frBotones.Size = New System.Drawing.Size(364, 41)
        Me.frBotones.TabIndex = 1
        Me.frBotones.Visible = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelar.Location = New System.Drawing.Point(186, 4)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(142, 34)
        Me.cmdCancelar.TabIndex = 102
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(36, 4)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(144, 34)
        Me.cmdAceptar.TabIndex = 101
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'cmdComenzarInventario
        '
        Me.cmdComenzarInventario.BackColor = System.Drawing.Color.White
        Me.cmdComenzarInventario.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComenzarInventario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComenzarInventario.Image = CType(resources.GetObject("cmdComenzarInventario.Image"), System.Drawing.Image)
        Me.cmdComenzarInventario.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComenzarInventario.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComenzarInventario.Location = New System.Drawing.Point(681, 0)
        Me.cmdComenzarInventario.Name = "cmdComenzarInventario"
        Me.cmdComenzarInventario.Size = New System.Drawing.Size(178, 41)
        Me.cmdComenzarInventario.TabIndex = 99
        Me.cmdComenzarInventario.Text = "Comenzar inventario"
        Me.cmdComenzarInventario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComenzarInventario.UseVisualStyleBackColor = False
        Me.cmdComenzarInventario.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyuda.Location = New System.Drawing.Point(485, 0)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(58, 41)
        Me.cmdAyuda.TabIndex = 3
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(864, 0)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(34, 41)
        Me.cmd_Salir.TabIndex = 2
        Me.cmd_Salir.Text = "X"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(10, 0)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(68, 40)
        Me.cmdYoutube.TabIndex = 98
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'ChildPanel
        '
        Me.ChildPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.ChildPanel.Controls.Add(Me.frDatos)
        Me.ChildPanel.Controls.Add(Me.Panel4)
        Me.ChildPanel.Controls.Add(Me.Panel3)
        Me.ChildPanel.Controls.Add(Me.Panel2)
        Me.ChildPanel.Controls.Add(Me.Panel1)
        Me.ChildPanel.Location = New System.Drawing.Point(2, 58)
        Me.ChildPanel.Name = "frHijo"
        Me.ChildPanel.Size = New System.Drawing.Size(896, 329)
        Me.ChildPanel.TabIndex = 12
        '
        'frDatos
        '
        Me.frDatos.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.frDatos.Controls.Add(Me.GroupBox2)
        Me.frDatos.Controls.Add(Me.GroupBox1)
        Me.frDatos.Controls.Add(Me.Label11)
        Me.frDatos.Controls.Add(Me.txtPrecio)
        Me.frDatos.Controls.Add(Me.Label10)
        Me.frDatos.Controls.Add(Me.Label14)
        Me.frDatos.Controls.Add(Me.lblEntrada)
        Me.frDatos.Controls.Add(Me.Label12)
        Me.frDatos.Controls.Add(Me.lblUd)
        Me.frDatos.Controls.Add(Me.text_Unidades)
        Me.frDatos.Controls.Add(Me.txtCoste)
        Me.frDatos.Controls.Add(Me.txtStocActual)
        Me.frDatos.Controls.Add(Me.Label7)
        Me.frDatos.Controls.Add(Me.txtProveedor)
        Me.frDatos.Controls.Add(Me.Label6)
        Me.frDatos.Controls.Add(Me.txtNomProd)
        Me.frDatos.Controls.Add(Me.Label5)
        Me.frDatos.Location = New System.Drawing.Point(-1, 0)
        Me.frDatos.Name = "frDatos"
        Me.frDatos.Size = New System.Drawing.Size(898, 329)
        Me.frDatos.TabIndex = 9
        Me.frDatos.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblPrecioActual)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(472, 206)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(167, 51)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Precio actual"
        '
        'lblPrecioActual
        '
        Me.lblPrecioActual.BackColor = System.Drawing.Color.Transparent
        Me.lblPrecioActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecioActual.ForeColor = System.Drawing.Color.Black
        Me.lblPrecioActual.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrecioActual.Location = New System.Drawing.Point(4, 10)
        Me.lblPrecioActual.Name = "lblPrecioActual"
        Me.lblPrecioActual.Size = New System.Drawing.Size(157, 33)
        Me.lblPrecioActual.TabIndex = 1
        Me.lblPrecioActual.Text = "99999.99"
        Me.lblPrecioActual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCosteActual)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(472, 154)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(167, 51)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Coste actual"
        '
        'lblCosteActual
        '
        Me.lblCosteActual.BackColor = System.Drawing.Color.Transparent
        Me.lblCosteActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCosteActual.ForeColor = System.Drawing.Color.Black
        Me.lblCosteActual.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCosteActual.Location = New System.Drawing.Point(4, 11)
        Me.lblCosteActual.Name = "lblCosteActual"
        Me.lblCosteActual.Size = New System.Drawing.Size(157, 33)
        Me.lblCosteActual.TabIndex = 1
        Me.lblCosteActual.Text = "99999.99"
        Me.lblCosteActual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(650, 311)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 17)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "Precio:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrecio
        '
        Me.txtPrecio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecio.Location = New System.Drawing.Point(649, 277)
        Me.txtPrecio.Name = "txtPrecio"
        Me.txtPrecio.Size = New System.Drawing.Size(38, 26)
        Me.txtPrecio.TabIndex = 11
        Me.txtPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(438, 278)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 17)
        Me.Label10.TabIndex = 98
        Me.Label10.Text = "Coste:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(275, 278)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 17)
        Me.Label14.TabIndex = 93
        Me.Label14.Text = "Stock:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label14.Visible = False
        '
        'lblEntrada
        '
        Me.lblEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntrada.ForeColor = System.Drawing.Color.Black
        Me.lblEntrada.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEntrada.Location = New System.Drawing.Point(10, 246)
        Me.lblEntrada.Name = "lblEntrada"
        Me.lblEntrada.Size = New System.Drawing.Size(66, 17)
        Me.lblEntrada.TabIndex = 92
        Me.lblEntrada.Text = "Entrada:"
        Me.lblEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEntrada.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(-3, 207)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 17)
        Me.Label12.TabIndex = 91
        Me.Label12.Text = "Unidades:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label12.Visible = False
        '
        'lblUd
        '
        Me.lblUd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUd.ForeColor = System.Drawing.Color.Black
        Me.lblUd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUd.Location = New System.Drawing.Point(128, 209)
        Me.lblUd.Name = "lblUd"
        Me.lblUd.Size = New System.Drawing.Size(80, 13)
        Me.lblUd.TabIndex = 89
        Me.lblUd.Text = "Unidades:"
        Me.lblUd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'text_Unidades
        '
        Me.text_Unidades.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.text_Unidades.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.text_Unidades.Location = New System.Drawing.Point(271, 202)
        Me.text_Unidades.MaxLength = 6
        Me.text_Unidades.Name = "text_Unidades"
        Me.text_Unidades.Size = New System.Drawing.Size(73, 26)
        Me.text_Unidades.TabIndex = 10
        Me.text_Unidades.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCoste
        '
        Me.txtCoste.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCoste.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCoste.Location = New System.Drawing.Point(472, 276)
        Me.txtCoste.Name = "txtCoste"
        Me.txtCoste.Size = New System.Drawing.Size(158, 26)
        Me.txtCoste.TabIndex = 6
        Me.txtCoste.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStocActual
        '
        Me.txtStocActual.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStocActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStocActual.Location = New System.Drawing.Point(79, 243)
        Me.txtStocActual.Name = "txtStocActual"
        Me.txtStocActual.ReadOnly = True
        Me.txtStocActual.Size = New System.Drawing.Size(156, 26)
        Me.txtStocActual.TabIndex = 9
        Me.txtStocActual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(62, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 13)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Proveedor del producto:"
        '
        'txtProveedor
        '
        Me.txtProveedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProveedor.Location = New System.Drawing.Point(214, 165)
        Me.txtProveedor.Name = "txtProveedor"
        Me.txtProveedor.ReadOnly = True
        Me.txtProveedor.Size = New System.Drawing.Size(430, 26)
        Me.txtProveedor.TabIndex = 5
        Me.txtProveedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(13, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(195, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Nombre del producto:"
        '
        'txtNomProd
        '
        Me.txtNomProd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNomProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomProd.Location = New System.Drawing.Point(214, 127)
        Me.txtNomProd.Name = "txtNomProd"
        Me.txtNomProd.ReadOnly = True
        Me.txtNomProd.Size = New System.Drawing.Size(431, 26)
        Me.txtNomProd.TabIndex = 4
        Me.txtNomProd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(492, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(129, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Código Artículo:"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.Panel4.Controls.Add(Me.panelProveedor)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Location = New System.Drawing.Point(-1, -66)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(898, 64)
        Me.Panel4.TabIndex = 13
        '
        'panelProveedor
        '
        Me.panelProveedor.ColorActivado = True
        Me.panelProveedor.ColorPanel_1 = System.Drawing.Color.Transparent
        Me.panelProveedor.ColorPanel_2 = System.Drawing.Color.Transparent
        Me.panelProveedor.ColorPanel_3 = System.Drawing.Color.Transparent
        Me.panelProveedor.ColorVisible = True
        Me.panelProveedor.FlechaDerVisible = True
        Me.panelProveedor.FlechaIzqVisible = True
        Me.panelProveedor.Location = New System.Drawing.Point(264, 9)
        Me.panelProveedor.MovimientoActivado = True
        Me.panelProveedor.MovimientoVisible = True
        Me.panelProveedor.Name = "panelProveedor"
        Me.panelProveedor.NumColumnasPanelInterno = 3
        Me.panelProveedor.NumFilasPanelInterno = 1
        Me.panelProveedor.Size = New System.Drawing.Size(387, 46)
        Me.panelProveedor.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(13, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(247, 17)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "PROVEEDORES DISPONIBLES:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.cmdBuscarCodigo)
        Me.Panel3.Controls.Add(Me.cmdLimpiarCodigo)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txtCodigo)
        Me.Panel3.Location = New System.Drawing.Point(-1, -4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(898, 68)
        Me.Panel3.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(13, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(234, 17)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "BUSCAR POR CÓDIGO DE BARRAS"
        '
        'cmdBuscarCodigo
        '
        Me.cmdBuscarCodigo.BackColor = System.Drawing.Color.White
        Me.cmdBuscarCodigo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscarCodigo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscarCodigo.Image = CType(resources.GetObject("cmdBuscarCodigo.Image"), System.Drawing.Image)
        Me.cmdBuscarCodigo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBuscarCodigo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBuscarCodigo.Location = New System.Drawing.Point(339, 26)
        Me.cmdBuscarCodigo.Name = "cmdBuscarCodigo"
        Me.cmdBuscarCodigo.Size = New System.Drawing.Size(119, 28)
        Me.cmdBuscarCodigo.TabIndex = 88
        Me.cmdBuscarCodigo.Text = "Buscar"
        Me.cmdBuscarCodigo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBuscarCodigo.UseVisualStyleBackColor = False
        '
        'cmdLimpiarCodigo
        '
        Me.cmdLimpiarCodigo.BackColor = System.Drawing.Color.White
        Me.cmdLimpiarCodigo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdLimpiarCodigo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLimpiarCodigo.Image = CType(resources.GetObject("cmdLimpiarCodigo.Image"), System.Drawing.Image)
        Me.cmdLimpiarCodigo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLimpiarCodigo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLimpiarCodigo.Location = New System.Drawing.Point(745, 26)
        Me.cmdLimpiarCodigo.Name = "cmdLimpiarCodigo"
        Me.cmdLimpiarCodigo.Size = New System.Drawing.Size(120, 28)
        Me.cmdLimpiarCodigo.TabIndex = 89
        Me.cmdLimpiarCodigo.Text = "Limpiar"
        Me.cmdLimpiarCodigo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLimpiarCodigo.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(474, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 17)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Cod.:"
        '
        'txtCodigo
        '
        Me.txtCodigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.Location = New System.Drawing.Point(522, 10)
        Me.txtCodigo.MaxLength = 150
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(343, 26)
        Me.txtCodigo.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.cmdBuscarNombre)
        Me.Panel2.Controls.Add(Me.cmdLimpiarNombre)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtnombre)
        Me.Panel2.Location = New System.Drawing.Point(-1, 65)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(898, 68)
        Me.Panel2.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(191, 17)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "POR NOMBRE O CATEGORÍA"
        '
        'cmdBuscarNombre
        '
        Me.cmdBuscarNombre.BackColor = System.Drawing.Color.White
        Me.cmdBuscarNombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscarNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscarNombre.Image = CType(resources.GetObject("cmdBuscarNombre.Image"), System.Drawing.Image)
        Me.cmdBuscarNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBuscarNombre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBuscarNombre.Location = New System.Drawing.Point(339, 26)
        Me.cmdBuscarNombre.Name = "cmdBuscarNombre"
        Me.cmdBuscarNombre.Size = New System.Drawing.Size(119, 28)
        Me.cmdBuscarNombre.TabIndex = 98
        Me.cmdBuscarNombre.Text = "Buscar"
        Me.cmdBuscarNombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBuscarNombre.UseVisualStyleBackColor = False
        '
        'cmdLimpiarNombre
        '
        Me.cmdLimpiarNombre.BackColor = System.Drawing.Color.White
        Me.cmdLimpiarNombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdLimpiarNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLimpiarNombre.Image = CType(resources.GetObject("cmdLimpiarNombre.Image"), System.Drawing.Image)
        Me.cmdLimpiarNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLimpiarNombre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLimpiarNombre.Location = New System.Drawing.Point(745, 26)
        Me.cmdLimpiarNombre.Name = "cmdLimpiarNombre"
        Me.cmdLimpiarNombre.Size = New System.Drawing.Size(120, 28)
        Me.cmdLimpiarNombre.TabIndex = 97
        Me.cmdLimpiarNombre.Text = "Limpiar"
        Me.cmdLimpiarNombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLimpiarNombre.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(105, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Obj.:"
        '
        'txtnombre
        '
        Me.txtnombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtnombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnombre.Location = New System.Drawing.Point(156, 12)
        Me.txtnombre.MaxLength = 150
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Size = New System.Drawing.Size(709, 26)
        Me.txtnombre.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.Panel1.Controls.Add(Me.grid_Stock)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Location = New System.Drawing.Point(-1, 132)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(898, 196)
        Me.Panel1.TabIndex = 10
        '
        'grid_Stock
        '
        Me.grid_Stock.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.grid_Stock.AllowUserToAddRows = False
        Me.grid_Stock.AllowUserToDeleteRows = False
        Me.grid_Stock.AllowUserToResizeColumns = False
        Me.grid_Stock.AllowUserToResizeRows = False
        Me.grid_Stock.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Stock.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grid_Stock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Stock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nombre, Me.Stock, Me.CodigoCliente, Me.codprod, Me.codprov, Me.nomprov, Me.codsec, Me.nomsec, Me.coste, Me.precio, Me.codigoExtra, Me.codHijo})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_Stock.DefaultCellStyle = DataGridViewCellStyle4
        Me.grid_Stock.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Stock.Location = New System.Drawing.Point(4, 17)
        Me.grid_Stock.Name = "grid_Stock"
        Me.grid_Stock.ReadOnly = True
        Me.grid_Stock.RowHeadersVisible = False
        Me.grid_Stock.RowTemplate.Height = 40
        Me.grid_Stock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_Stock.Size = New System.Drawing.Size(890, 174)
        Me.grid_Stock.TabIndex = 4
        '
        'Nombre
        '
        Me.Nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Nombre.DataPropertyName = "Prod_des"
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        '
        'Stock
        '
        Me.Stock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Stock.DataPropertyName = "Stock"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Stock.DefaultCellStyle = DataGridViewCellStyle2
        Me.Stock.FillWeight = 206.599!
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        '
        'CodigoCliente
        '
        Me.CodigoCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CodigoCliente.DataPropertyName = "codcom"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CodigoCliente.DefaultCellStyle = DataGridViewCellStyle3
        Me.CodigoCliente.FillWeight = 206.599!
        Me.CodigoCliente.HeaderText = "codcom"
        Me.CodigoCliente.Name = "CodigoCliente"
        Me.CodigoCliente.ReadOnly = True
        Me.CodigoCliente.Visible = False
        '
        'codprod
        '
        Me.codprod.DataPropertyName = "codprod"
        Me.codprod.HeaderText = "cprod"
        Me.codprod.Name = "codprod"
        Me.codprod.ReadOnly = True
        Me.codprod.Visible = False
        '
        'codprov
        '
        Me.codprov.DataPropertyName = "codprov"
        Me.codprov.HeaderText = "codprov"
        Me.codprov.Name = "codprov"
        Me.codprov.ReadOnly = True
        Me.codprov.Visible = False
        '
        'nomprov
        '
        Me.nomprov.DataPropertyName = "nomprov"
        Me.nomprov.HeaderText = "nomprov"
        Me.nomprov.Name = "nomprov"
        Me.nomprov.ReadOnly = True
        Me.nomprov.Visible = False
        '
        'codsec
        '
        Me.codsec.DataPropertyName = "codsec"
        Me.codsec.HeaderText = "codsec"
        Me.codsec.Name = "codsec"
        Me.codsec.ReadOnly = True
        Me.codsec.Visible = False
        '
        'nomsec
        '
        Me.nomsec.DataPropertyName = "nomsec"
        Me.nomsec.HeaderText = "nomsec"
        Me.nomsec.Name = "nomsec"
        Me.nomsec.ReadOnly = True
        Me.nomsec.Visible = False
        '
        'coste
        '
        Me.coste.DataPropertyName = "coste"
        Me.coste.HeaderText = "coste"
        Me.coste.Name = "coste"
        Me.coste.ReadOnly = True
        Me.coste.Visible = False
        '
        'precio
        '
        Me.precio.DataPropertyName = "precio"
        Me.precio.HeaderText = "precio"
        Me.precio.Name = "precio"
        Me.precio.ReadOnly = True
        Me.precio.Visible = False
        '
        'codigoExtra
        '
        Me.codigoExtra.DataPropertyName = "CItemExtra"
        Me.codigoExtra.HeaderText = "codigoExtra"
        Me.codigoExtra.Name = "codigoExtra"
        Me.codigoExtra.ReadOnly = True
        Me.codigoExtra.Visible = False
        '
        'codHijo
        '
        Me.codHijo.DataPropertyName = "codHijo"
        Me.codHijo.HeaderText = "codHijo"
        Me.codHijo.Name = "codHijo"
        Me.codHijo.ReadOnly = True
        Me.codHijo.Visible = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(703, 1)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(191, 17)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "LISTA DE RESULTADOS"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmStock2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(898, 427)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.ChildPanel)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(906, 461)
        Me.Name = "frmStock2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmStock2"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_botones.ResumeLayout(False)
        Me.frBotones.ResumeLayout(False)
        Me.ChildPanel.ResumeLayout(False)
        Me.frDatos.ResumeLayout(False)
        Me.frDatos.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.grid_Stock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
