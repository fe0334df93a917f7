Partial Class frmPedidos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPedidos))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdEliminarPedido = New System.Windows.Forms.Button()
        Me.cmdNuevoPedido = New System.Windows.Forms.Button()
        Me.cmdGrabarPedido = New System.Windows.Forms.Button()
        Me.cmdCancelarPedido = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdEnviar = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtImpuesto = New System.Windows.Forms.TextBox()
        Me.frFinPedido = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNeto = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.frDatosProducto = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblUltPedido = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblUltCoste = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblStockActual = New System.Windows.Forms.Label()
        Me.lblFechaUltPedido = New System.Windows.Forms.Label()
        Me.lblNomProducto = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtUnidades = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdPedir = New System.Windows.Forms.Button()
        Me.txtCoste = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridOtrosProveedores = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.frDetallesPedido = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gridPedido = New System.Windows.Forms.DataGridView()
        Me.codigo_producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomprod_pedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Importe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblNumPedido = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frProductos = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtBuscaCodigo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.gridProductos = New System.Windows.Forms.DataGridView()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coste = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ult_Pedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codprod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codprov = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomprov = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoExtra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codHijo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblNomProveedor = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.frProveedores = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.panelProveedor = New PanelTactil.PanelTactil()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picBuscaProveedor = New System.Windows.Forms.PictureBox()
        Me.picNuevoProveedor = New System.Windows.Forms.PictureBox()
        Me.fr_botones.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frFinPedido.SuspendLayout()
        Me.frDatosProducto.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.gridOtrosProveedores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frDetallesPedido.SuspendLayout()
        CType(Me.gridPedido, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frProductos.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frProveedores.SuspendLayout()
        CType(Me.picBuscaProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNuevoProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmdEliminarPedido)
        Me.fr_botones.Controls.Add(Me.cmdNuevoPedido)
        Me.fr_botones.Controls.Add(Me.cmdGrabarPedido)
        Me.fr_botones.Controls.Add(Me.cmdCancelarPedido)
        Me.fr_botones.Controls.Add(Me.cmdImprimir)
        Me.fr_botones.Controls.Add(Me.cmdEnviar)
        Me.fr_botones.Controls.Add(Me.cmdAyuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdYoutube)
        Me.fr_botones.Location = New System.Drawing.Point(11, 6)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1079, 48)
        Me.fr_botones.TabIndex = 0
        '
        'cmdEliminarPedido
        '
        Me.cmdEliminarPedido.BackColor = System.Drawing.Color.White
        Me.cmdEliminarPedido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminarPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEliminarPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminarPedido.Image = CType(resources.GetObject("cmdEliminarPedido.Image"), System.Drawing.Image)
        Me.cmdEliminarPedido.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEliminarPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEliminarPedido.Location = New System.Drawing.Point(304, 5)
        Me.cmdEliminarPedido.Name = "cmdEliminarPedido"
        Me.cmdEliminarPedido.Size = New System.Drawing.Size(91, 37)
        Me.cmdEliminarPedido.TabIndex = 7
        Me.cmdEliminarPedido.Text = "Borrar"
        Me.cmdEliminarPedido.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEliminarPedido.UseVisualStyleBackColor = False
        Me.cmdEliminarPedido.Visible = False
        '
        'cmdNuevoPedido
        '
        Me.cmdNuevoPedido.BackColor = System.Drawing.Color.White
        Me.cmdNuevoPedido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNuevoPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuevoPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNuevoPedido.Image = CType(resources.GetObject("cmdNuevoPedido.Image"), System.Drawing.Image)
        Me.cmdNuevoPedido.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNuevoPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdNuevoPedido.Location = New System.Drawing.Point(7, 5)
        Me.cmdNuevoPedido.Name = "cmdNuevoPedido"
        Me.cmdNuevoPedido.Size = New System.Drawing.Size(115, 37)
        Me.cmdNuevoPedido.TabIndex = 6
        Me.cmdNuevoPedido.Text = "&Nuevo"
        Me.cmdNuevoPedido.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNuevoPedido.UseVisualStyleBackColor = False
        Me.cmdNuevoPedido.Visible = False
        '
        'cmdGrabarPedido
        '
        Me.cmdGrabarPedido.BackColor = System.Drawing.Color.White
        Me.cmdGrabarPedido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGrabarPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGrabarPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGrabarPedido.Image = CType(resources.GetObject("cmdGrabarPedido.Image"), System.Drawing.Image)
        Me.cmdGrabarPedido.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGrabarPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGrabarPedido.Location = New System.Drawing.Point(127, 5)
        Me.cmdGrabarPedido.Name = "cmdGrabarPedido"
        Me.cmdGrabarPedido.Size = New System.Drawing.Size(88, 37)
        Me.cmdGrabarPedido.TabIndex = 5
        Me.cmdGrabarPedido.Text = "&Save"
        Me.cmdGrabarPedido.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGrabarPedido.UseVisualStyleBackColor = False
        Me.cmdGrabarPedido.Visible = False
        '
        'cmdCancelarPedido
        '
        Me.cmdCancelarPedido.BackColor = System.Drawing.Color.White
        Me.cmdCancelarPedido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarPedido.Image = CType(resources.GetObject("cmdCancelarPedido.Image"), System.Drawing.Image)
        Me.cmdCancelarPedido.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarPedido.Location = New System.Drawing.Point(216, 5)
        Me.cmdCancelarPedido.Name = "cmdCancelarPedido"
        Me.cmdCancelarPedido.Size = New System.Drawing.Size(87, 37)
        Me.cmdCancelarPedido.TabIndex = 4
        Me.cmdCancelarPedido.Text = "E&xit"
        Me.cmdCancelarPedido.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarPedido.UseVisualStyleBackColor = False
        Me.cmdCancelarPedido.Visible = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdImprimir.Location = New System.Drawing.Point(401, 5)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(98, 37)
        Me.cmdImprimir.TabIndex = 5
        Me.cmdImprimir.Text = "Print"
        Me.cmdImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImprimir.UseVisualStyleBackColor = False
        Me.cmdImprimir.Visible = False
        '
        'cmdEnviar
        '
        Me.cmdEnviar.BackColor = System.Drawing.Color.White
        Me.cmdEnviar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviar.Image = CType(resources.GetObject("cmdEnviar.Image"), System.Drawing.Image)
        Me.cmdEnviar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnviar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviar.Location = New System.Drawing.Point(500, 5)
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Size = New System.Drawing.Size(90, 37)
        Me.cmdEnviar.TabIndex = 4
        Me.cmdEnviar.Text = "Enviar"
        Me.cmdEnviar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEnviar.UseVisualStyleBackColor = False
        Me.cmdEnviar.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyuda.Location = New System.Drawing.Point(819, 5)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(82, 37)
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
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(896, 5)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(112, 37)
        Me.cmd_Salir.TabIndex = 3
        Me.cmd_Salir.Text = "&Exit"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(600, 5)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(214, 37)
        Me.cmdYoutube.TabIndex = 2
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(12, 60)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1074, 29)
        Me.fr_cabecera.TabIndex = 1
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(9, 3)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(580, 27)
        Me.lblTitulo.TabIndex = 3
        Me.lblTitulo.Text = "Orders Management"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.Panel1.Controls.Add(Me.txtImpuesto)
        Me.Panel1.Controls.Add(Me.frFinPedido)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtNeto)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.frDatosProducto)
        Me.Panel1.Controls.Add(Me.txtTotal)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.frDetallesPedido)
        Me.Panel1.Controls.Add(Me.frProductos)
        Me.Panel1.Controls.Add(Me.frProveedores)
        Me.Panel1.Location = New System.Drawing.Point(12, 94)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1071, 462)
        Me.Panel1.TabIndex = 2
        '
        'txtImpuesto
        '
        Me.txtImpuesto.BackColor = System.Drawing.Color.White
        Me.txtImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImpuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpuesto.Location = New System.Drawing.Point(991, 403)
        Me.txtImpuesto.Name = "txtImpuesto"
        Me.txtImpuesto.ReadOnly = True
        Me.txtImpuesto.Size = New System.Drawing.Size(64, 16)
        Me.txtImpuesto.TabIndex = 19
        Me.txtImpuesto.Text = "0"
        Me.txtImpuesto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtImpuesto.Visible = False
        '
        'frFinPedido
        '
        Me.frFinPedido.BackColor = System.Drawing.Color.Maroon
        Me.frFinPedido.Controls.Add(Me.Label20)
        Me.frFinPedido.Controls.Add(Me.Label19)
        Me.frFinPedido.Controls.Add(Me.Label18)
        Me.frFinPedido.Controls.Add(Me.Label17)
        Me.frFinPedido.Location = New System.Drawing.Point(22, 390)
        Me.frFinPedido.Name = "frFinPedido"
        Me.frFinPedido.Size = New System.Drawing.Size(354, 54)
        Me.frFinPedido.TabIndex = 18
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(257, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(14, 18)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "€"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(83, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(14, 18)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "€"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(10, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 18)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "%"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(120, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(125, 23)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Total"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(918, 404)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 14)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Impuesto"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label9.Visible = False
        '
        'txtNeto
        '
        Me.txtNeto.BackColor = System.Drawing.Color.White
        Me.txtNeto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNeto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNeto.Location = New System.Drawing.Point(827, 396)
        Me.txtNeto.Name = "txtNeto"
        Me.txtNeto.ReadOnly = True
        Me.txtNeto.Size = New System.Drawing.Size(60, 16)
        Me.txtNeto.TabIndex = 14
        Me.txtNeto.Text = "0"
        Me.txtNeto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNeto.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(754, 397)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 14)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Net"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label7.Visible = False
        '
        'frDatosProducto
        '
        Me.frDatosProducto.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.frDatosProducto.Controls.Add(Me.GroupBox1)
        Me.frDatosProducto.Controls.Add(Me.lblNomProducto)
        Me.frDatosProducto.Controls.Add(Me.Label4)
        Me.frDatosProducto.Controls.Add(Me.Panel6)
        Me.frDatosProducto.Controls.Add(Me.cmdPedir)
        Me.frDatosProducto.Controls.Add(Me.txtCoste)
        Me.frDatosProducto.Controls.Add(Me.Label8)
        Me.frDatosProducto.Controls.Add(Me.gridOtrosProveedores)
        Me.frDatosProducto.Location = New System.Drawing.Point(561, 219)
        Me.frDatosProducto.Name = "frDatosProducto"
        Me.frDatosProducto.Size = New System.Drawing.Size(503, 155)
        Me.frDatosProducto.TabIndex = 7
        Me.frDatosProducto.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblUltPedido)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblUltCoste)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblStockActual)
        Me.GroupBox1.Controls.Add(Me.lblFechaUltPedido)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(497, 104)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Last order & cost"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(5, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 16)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Stock: "
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblUltPedido
        '
        Me.lblUltPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUltPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUltPedido.Location = New System.Drawing.Point(122, 45)
        Me.lblUltPedido.Name = "lblUltPedido"
        Me.lblUltPedido.Size = New System.Drawing.Size(134, 16)
        Me.lblUltPedido.TabIndex = 14
        Me.lblUltPedido.Text = "..."
        Me.lblUltPedido.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(7, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Last order value: "
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblUltCoste
        '
        Me.lblUltCoste.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUltCoste.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUltCoste.Location = New System.Drawing.Point(122, 61)
        Me.lblUltCoste.Name = "lblUltCoste"
        Me.lblUltCoste.Size = New System.Drawing.Size(134, 16)
        Me.lblUltCoste.TabIndex = 18
        Me.lblUltCoste.Text = "..."
        Me.lblUltCoste.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(16, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Last cost:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblStockActual
        '
        Me.lblStockActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockActual.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStockActual.Location = New System.Drawing.Point(122, 20)
        Me.lblStockActual.Name = "lblStockActual"
        Me.lblStockActual.Size = New System.Drawing.Size(134, 16)
        Me.lblStockActual.TabIndex = 16
        Me.lblStockActual.Text = "..."
        Me.lblStockActual.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblFechaUltPedido
        '
        Me.lblFechaUltPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaUltPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFechaUltPedido.Location = New System.Drawing.Point(281, 45)
        Me.lblFechaUltPedido.Name = "lblFechaUltPedido"
        Me.lblFechaUltPedido.Size = New System.Drawing.Size(205, 16)
        Me.lblFechaUltPedido.TabIndex = 15
        Me.lblFechaUltPedido.Text = "..."
        Me.lblFechaUltPedido.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblNomProducto
        '
        Me.lblNomProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProducto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNomProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomProducto.Location = New System.Drawing.Point(168, 5)
        Me.lblNomProducto.Name = "lblNomProducto"
        Me.lblNomProducto.Size = New System.Drawing.Size(321, 19)
        Me.lblNomProducto.TabIndex = 11
        Me.lblNomProducto.Text = "..."
        Me.lblNomProducto.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(19, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(142, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Product:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.Panel6.Controls.Add(Me.lblTotal)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.txtUnidades)
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Location = New System.Drawing.Point(117, 135)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(205, 25)
        Me.Panel6.TabIndex = 24
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTotal.Location = New System.Drawing.Point(105, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(100, 19)
        Me.lblTotal.TabIndex = 30
        Me.lblTotal.Text = "..."
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(4, 2)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 16)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Total in base:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtUnidades
        '
        Me.txtUnidades.BackColor = System.Drawing.Color.White
        Me.txtUnidades.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnidades.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidades.Location = New System.Drawing.Point(166, 3)
        Me.txtUnidades.Name = "txtUnidades"
        Me.txtUnidades.Size = New System.Drawing.Size(36, 16)
        Me.txtUnidades.TabIndex = 1
        Me.txtUnidades.Text = "1"
        Me.txtUnidades.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(122, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 16)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Units:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'cmdPedir
        '
        Me.cmdPedir.BackColor = System.Drawing.Color.White
        Me.cmdPedir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPedir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPedir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPedir.Image = CType(resources.GetObject("cmdPedir.Image"), System.Drawing.Image)
        Me.cmdPedir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPedir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPedir.Location = New System.Drawing.Point(327, 133)
        Me.cmdPedir.Name = "cmdPedir"
        Me.cmdPedir.Size = New System.Drawing.Size(164, 29)
        Me.cmdPedir.TabIndex = 5
        Me.cmdPedir.Text = "Move to order"
        Me.cmdPedir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPedir.UseVisualStyleBackColor = False
        Me.cmdPedir.Visible = False
        '
        'txtCoste
        '
        Me.txtCoste.BackColor = System.Drawing.Color.White
        Me.txtCoste.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCoste.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCoste.Location = New System.Drawing.Point(166, 138)
        Me.txtCoste.Name = "txtCoste"
        Me.txtCoste.Size = New System.Drawing.Size(33, 16)
        Me.txtCoste.TabIndex = 13
        Me.txtCoste.Text = "1"
        Me.txtCoste.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(78, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 16)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Price:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gridOtrosProveedores
        '
        Me.gridOtrosProveedores.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridOtrosProveedores.AllowUserToAddRows = False
        Me.gridOtrosProveedores.AllowUserToDeleteRows = False
        Me.gridOtrosProveedores.AllowUserToResizeColumns = False
        Me.gridOtrosProveedores.AllowUserToResizeRows = False
        Me.gridOtrosProveedores.BackgroundColor = System.Drawing.Color.White
        Me.gridOtrosProveedores.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridOtrosProveedores.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridOtrosProveedores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridOtrosProveedores.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridOtrosProveedores.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridOtrosProveedores.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridOtrosProveedores.Location = New System.Drawing.Point(3, 329)
        Me.gridOtrosProveedores.Name = "gridOtrosProveedores"
        Me.gridOtrosProveedores.ReadOnly = True
        Me.gridOtrosProveedores.RowHeadersVisible = False
        Me.gridOtrosProveedores.RowTemplate.Height = 25
        Me.gridOtrosProveedores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridOtrosProveedores.Size = New System.Drawing.Size(160, 155)
        Me.gridOtrosProveedores.TabIndex = 23
        Me.gridOtrosProveedores.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "codproveedor"
        Me.DataGridViewTextBoxColumn2.HeaderText = "codigo"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Unidad_compra"
        Me.DataGridViewTextBoxColumn3.FillWeight = 73.33415!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Unidad"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(738, 420)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(317, 16)
        Me.txtTotal.TabIndex = 16
        Me.txtTotal.Text = "0,00"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(572, 420)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 14)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Total"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label2.Visible = False
        '
        'frDetallesPedido
        '
        Me.frDetallesPedido.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.frDetallesPedido.Controls.Add(Me.Label16)
        Me.frDetallesPedido.Controls.Add(Me.Label6)
        Me.frDetallesPedido.Controls.Add(Me.gridPedido)
        Me.frDetallesPedido.Controls.Add(Me.lblNumPedido)
        Me.frDetallesPedido.Controls.Add(Me.Label1)
        Me.frDetallesPedido.Location = New System.Drawing.Point(569, 18)
        Me.frDetallesPedido.Name = "frDetallesPedido"
        Me.frDetallesPedido.Size = New System.Drawing.Size(486, 198)
        Me.frDetallesPedido.TabIndex = 9
        Me.frDetallesPedido.Visible = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(327, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(147, 16)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "Back to order"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(7, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(157, 16)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Order detail "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'gridPedido
        '
        Me.gridPedido.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridPedido.AllowUserToAddRows = False
        Me.gridPedido.AllowUserToDeleteRows = False
        Me.gridPedido.AllowUserToResizeColumns = False
        Me.gridPedido.AllowUserToResizeRows = False
        Me.gridPedido.BackgroundColor = System.Drawing.Color.White
        Me.gridPedido.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPedido.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gridPedido.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPedido.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_producto, Me.nomprod_pedido, Me.Cant, Me.Importe, Me.Impuesto})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridPedido.DefaultCellStyle = DataGridViewCellStyle4
        Me.gridPedido.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridPedido.Location = New System.Drawing.Point(4, 42)
        Me.gridPedido.Name = "gridPedido"
        Me.gridPedido.ReadOnly = True
        Me.gridPedido.RowHeadersVisible = False
        Me.gridPedido.RowTemplate.Height = 25
        Me.gridPedido.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridPedido.Size = New System.Drawing.Size(475, 146)
        Me.gridPedido.TabIndex = 26
        '
        'codigo_producto
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.codigo_producto.DefaultCellStyle = DataGridViewCellStyle5
        Me.codigo_producto.HeaderText = "Código"
        Me.codigo_producto.Name = "codigo_producto"
        Me.codigo_producto.ReadOnly = True
        Me.codigo_producto.Visible = False
        '
        'nomprod_pedido
        '
        Me.nomprod_pedido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nomprod_pedido.DataPropertyName = "name"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.nomprod_pedido.DefaultCellStyle = DataGridViewCellStyle6
        Me.nomprod_pedido.HeaderText = "Nombre"
        Me.nomprod_pedido.Name = "nomprod_pedido"
        Me.nomprod_pedido.ReadOnly = True
        '
        'Cant
        '
        Me.Cant.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.Cant.DefaultCellStyle = DataGridViewCellStyle7
        Me.Cant.FillWeight = 73.33415!
        Me.Cant.HeaderText = "Qty"
        Me.Cant.Name = "Cant"
        Me.Cant.ReadOnly = True
        '
        'Importe
        '
        Me.Importe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Importe.DefaultCellStyle = DataGridViewCellStyle8
        Me.Importe.FillWeight = 73.33415!
        Me.Importe.HeaderText = "Importe"
        Me.Importe.Name = "Importe"
        Me.Importe.ReadOnly = True
        '
        'Impuesto
        '
        Me.Impuesto.HeaderText = "Impuesto"
        Me.Impuesto.Name = "Impuesto"
        Me.Impuesto.ReadOnly = True
        Me.Impuesto.Visible = False
        '
        'lblNumPedido
        '
        Me.lblNumPedido.AutoSize = True
        Me.lblNumPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumPedido.Location = New System.Drawing.Point(227, 87)
        Me.lblNumPedido.Name = "lblNumPedido"
        Me.lblNumPedido.Size = New System.Drawing.Size(33, 16)
        Me.lblNumPedido.TabIndex = 25
        Me.lblNumPedido.Text = "0"
        Me.lblNumPedido.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(103, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Purchase Nr:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'frProductos
        '
        Me.frProductos.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.frProductos.Controls.Add(Me.Panel7)
        Me.frProductos.Controls.Add(Me.gridProductos)
        Me.frProductos.Controls.Add(Me.lblNomProveedor)
        Me.frProductos.Controls.Add(Me.Label24)
        Me.frProductos.Location = New System.Drawing.Point(223, 17)
        Me.frProductos.Name = "frProductos"
        Me.frProductos.Size = New System.Drawing.Size(337, 399)
        Me.frProductos.TabIndex = 6
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.Panel7.Controls.Add(Me.txtBuscaNombre)
        Me.Panel7.Controls.Add(Me.PictureBox1)
        Me.Panel7.Controls.Add(Me.txtBuscaCodigo)
        Me.Panel7.Controls.Add(Me.Label11)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(328, 75)
        Me.Panel7.TabIndex = 4
        '
        'txtBuscaNombre
        '
        Me.txtBuscaNombre.BackColor = System.Drawing.Color.White
        Me.txtBuscaNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaNombre.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaNombre.Location = New System.Drawing.Point(96, 50)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(228, 16)
        Me.txtBuscaNombre.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(7, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 32)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'txtBuscaCodigo
        '
        Me.txtBuscaCodigo.BackColor = System.Drawing.Color.White
        Me.txtBuscaCodigo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaCodigo.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaCodigo.Location = New System.Drawing.Point(96, 18)
        Me.txtBuscaCodigo.Name = "txtBuscaCodigo"
        Me.txtBuscaCodigo.Size = New System.Drawing.Size(91, 16)
        Me.txtBuscaCodigo.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(50, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Name"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(50, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Code"
        '
        'gridProductos
        '
        Me.gridProductos.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridProductos.AllowUserToAddRows = False
        Me.gridProductos.AllowUserToDeleteRows = False
        Me.gridProductos.AllowUserToResizeColumns = False
        Me.gridProductos.AllowUserToResizeRows = False
        Me.gridProductos.BackgroundColor = System.Drawing.Color.White
        Me.gridProductos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridProductos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.gridProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nombre, Me.coste, Me.ult_Pedido, Me.Stock, Me.CodigoCliente, Me.codprod, Me.codprov, Me.nomprov, Me.codigoExtra, Me.codHijo, Me.tipoImpuesto})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridProductos.DefaultCellStyle = DataGridViewCellStyle10
        Me.gridProductos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridProductos.Location = New System.Drawing.Point(4, 80)
        Me.gridProductos.Name = "gridProductos"
        Me.gridProductos.ReadOnly = True
        Me.gridProductos.RowHeadersVisible = False
        Me.gridProductos.RowTemplate.Height = 25
        Me.gridProductos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridProductos.Size = New System.Drawing.Size(328, 316)
        Me.gridProductos.TabIndex = 0
        '
        'Nombre
        '
        Me.Nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Nombre.DataPropertyName = "name"
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        '
        'coste
        '
        Me.coste.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.coste.DataPropertyName = "coste"
        Me.coste.FillWeight = 73.33415!
        Me.coste.HeaderText = "Cost"
        Me.coste.Name = "coste"
        Me.coste.ReadOnly = True
        '
        'ult_Pedido
        '
        Me.ult_Pedido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ult_Pedido.FillWeight = 73.33415!
        Me.ult_Pedido.HeaderText = "Last order value: "
        Me.ult_Pedido.Name = "ult_Pedido"
        Me.ult_Pedido.ReadOnly = True
        '
        'Stock
        '
        Me.Stock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Stock.DataPropertyName = "Stock"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Stock.DefaultCellStyle = DataGridViewCellStyle11
        Me.Stock.FillWeight = 73.33415!
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        '
        'CodigoCliente
        '
        Me.CodigoCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CodigoCliente.DataPropertyName = "codigo_Cliente"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CodigoCliente.DefaultCellStyle = DataGridViewCellStyle12
        Me.CodigoCliente.FillWeight = 73.33415!
        Me.CodigoCliente.HeaderText = "Codigo"
        Me.CodigoCliente.Name = "CodigoCliente"
        Me.CodigoCliente.ReadOnly = True
        Me.CodigoCliente.Visible = False
        '
        'codprod
        '
        Me.codprod.DataPropertyName = "codprod"
        Me.codprod.HeaderText = "codprod"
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
        'codigoExtra
        '
        Me.codigoExtra.DataPropertyName = "codigoExtra"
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
        'tipoImpuesto
        '
        Me.tipoImpuesto.DataPropertyName = "Impuesto"
        Me.tipoImpuesto.HeaderText = "tipoImpuesto"
        Me.tipoImpuesto.Name = "tipoImpuesto"
        Me.tipoImpuesto.ReadOnly = True
        Me.tipoImpuesto.Visible = False
        '
        'lblNomProveedor
        '
        Me.lblNomProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProveedor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNomProveedor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomProveedor.Location = New System.Drawing.Point(75, 396)
        Me.lblNomProveedor.Name = "lblNomProveedor"
        Me.lblNomProveedor.Size = New System.Drawing.Size(159, 16)
        Me.lblNomProveedor.TabIndex = 11
        Me.lblNomProveedor.Text = "..."
        Me.lblNomProveedor.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(3, 396)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 14)
        Me.Label24.TabIndex = 10
        Me.Label24.Text = "Products:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'frProveedores
        '
        Me.frProveedores.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.frProveedores.Controls.Add(Me.Label22)
        Me.frProveedores.Controls.Add(Me.Label21)
        Me.frProveedores.Controls.Add(Me.panelProveedor)
        Me.frProveedores.Controls.Add(Me.Label3)
        Me.frProveedores.Controls.Add(Me.picBuscaProveedor)
        Me.frProveedores.Controls.Add(Me.picNuevoProveedor)
        Me.frProveedores.Location = New System.Drawing.Point(15, 18)
        Me.frProveedores.Name = "frProveedores"
        Me.frProveedores.Size = New System.Drawing.Size(199, 398)
        Me.frProveedores.TabIndex = 13
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(34, 31)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(130, 16)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "New Provider +"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(80, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(114, 14)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "Providers"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'panelProveedor
        '
        Me.panelProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.panelProveedor.ColorActivado = True
        Me.panelProveedor.ColorPanel_1 = System.Drawing.Color.Transparent
        Me.panelProveedor.ColorPanel_2 = System.Drawing.Color.Transparent
        Me.panelProveedor.ColorPanel_3 = System.Drawing.Color.Transparent
        Me.panelProveedor.ColorVisible = True
        Me.panelProveedor.FlechaDerVisible = True
        Me.panelProveedor.FlechaIzqVisible = True
        Me.panelProveedor.Location = New System.Drawing.Point(11, 77)
        Me.panelProveedor.MovimientoActivado = True
        Me.panelProveedor.MovimientoVisible = True
        Me.panelProveedor.Name = "panelProveedor"
        Me.panelProveedor.NumColumnasPanelInterno = 1
        Me.panelProveedor.NumFilasPanelInterno = 4
        Me.panelProveedor.Size = New System.Drawing.Size(172, 317)
        Me.panelProveedor.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Provider"
        '
        'picBuscaProveedor
        '
        Me.picBuscaProveedor.Image = CType(resources.GetObject("picBuscaProveedor.Image"), System.Drawing.Image)
        Me.picBuscaProveedor.Location = New System.Drawing.Point(166, 42)
        Me.picBuscaProveedor.Name = "picBuscaProveedor"
        Me.picBuscaProveedor.Size = New System.Drawing.Size(17, 29)
        Me.picBuscaProveedor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBuscaProveedor.TabIndex = 7
        Me.picBuscaProveedor.TabStop = False
        '
        'picNuevoProveedor
        '
        Me.picNuevoProveedor.Image = CType(resources.GetObject("picNuevoProveedor.Image"), System.Drawing.Image)
        Me.picNuevoProveedor.Location = New System.Drawing.Point(6, 22)
        Me.picNuevoProveedor.Name = "picNuevoProveedor"
        Me.picNuevoProveedor.Size = New System.Drawing.Size(25, 25)
        Me.picNuevoProveedor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNuevoProveedor.TabIndex = 6
        Me.picNuevoProveedor.TabStop = False
        '
        'frmPedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1099, 566)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1105, 595)
        Me.Name = "frmPedidos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Orders Management"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_botones.ResumeLayout(False)
        Me.fr_cabecera.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frFinPedido.ResumeLayout(False)
        Me.frFinPedido.PerformLayout()
        Me.frDatosProducto.ResumeLayout(False)
        Me.frDatosProducto.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.gridOtrosProveedores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frDetallesPedido.ResumeLayout(False)
        Me.frDetallesPedido.PerformLayout()
        CType(Me.gridPedido, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frProductos.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frProveedores.ResumeLayout(False)
        Me.frProveedores.PerformLayout()
        CType(Me.picBuscaProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNuevoProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
