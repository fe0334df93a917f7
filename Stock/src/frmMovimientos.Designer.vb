Partial Class frmMovimientos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMovimientos))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblNomProducto = New System.Windows.Forms.Label()
        Me.cmdLimpiar = New System.Windows.Forms.Button()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.cmdDeshacerFiltro = New System.Windows.Forms.Button()
        Me.frStockActual = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.gridStockActual = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductoActual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CosteActual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codInterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombreTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ticket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdStock = New System.Windows.Forms.Button()
        Me.cmdBajaConsumo = New System.Windows.Forms.Button()
        Me.cmdDevConsumo = New System.Windows.Forms.Button()
        Me.cmdTraspasos = New System.Windows.Forms.Button()
        Me.cmdDevProv = New System.Windows.Forms.Button()
        Me.cmdInventarios = New System.Windows.Forms.Button()
        Me.cmdRegularizaciones = New System.Windows.Forms.Button()
        Me.cmdDevVentas = New System.Windows.Forms.Button()
        Me.cmdVentas = New System.Windows.Forms.Button()
        Me.cmdEntradas = New System.Windows.Forms.Button()
        Me.gridStock = New System.Windows.Forms.DataGridView()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Coste = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Generado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomEmpleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codEmpleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoMov = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fr_cabecera.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frStockActual.SuspendLayout()
        CType(Me.gridStockActual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.lblNomProducto)
        Me.fr_cabecera.Controls.Add(Me.cmdLimpiar)
        Me.fr_cabecera.Controls.Add(Me.cmdBuscar)
        Me.fr_cabecera.Controls.Add(Me.Label2)
        Me.fr_cabecera.Controls.Add(Me.Label1)
        Me.fr_cabecera.Controls.Add(Me.dtpHasta)
        Me.fr_cabecera.Controls.Add(Me.dtpDesde)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Location = New System.Drawing.Point(3, 8)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1114, 74)
        Me.fr_cabecera.TabIndex = 5
        '
        'lblNomProducto
        '
        Me.lblNomProducto.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProducto.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomProducto.Location = New System.Drawing.Point(7, 13)
        Me.lblNomProducto.Name = "lblNomProducto"
        Me.lblNomProducto.Size = New System.Drawing.Size(335, 20)
        Me.lblNomProducto.TabIndex = 23
        Me.lblNomProducto.Tag = "resaltadoGrande"
        Me.lblNomProducto.Text = "NOMBRE PRODUCTO AQUI"
        Me.lblNomProducto.Visible = False
        '
        'cmdLimpiar
        '
        Me.cmdLimpiar.BackColor = System.Drawing.Color.White
        Me.cmdLimpiar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdLimpiar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLimpiar.Image = CType(resources.GetObject("cmdLimpiar.Image"), System.Drawing.Image)
        Me.cmdLimpiar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLimpiar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLimpiar.Location = New System.Drawing.Point(705, 30)
        Me.cmdLimpiar.Name = "cmdLimpiar"
        Me.cmdLimpiar.Size = New System.Drawing.Size(92, 33)
        Me.cmdLimpiar.TabIndex = 20
        Me.cmdLimpiar.Text = "Limpiar"
        Me.cmdLimpiar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLimpiar.UseVisualStyleBackColor = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.Color.White
        Me.cmdBuscar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscar.Image = CType(resources.GetObject("cmdBuscar.Image"), System.Drawing.Image)
        Me.cmdBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBuscar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBuscar.Location = New System.Drawing.Point(607, 30)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.Size = New System.Drawing.Size(92, 33)
        Me.cmdBuscar.TabIndex = 15
        Me.cmdBuscar.Text = "Buscar"
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(346, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "A:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(181, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 20)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Desde:"
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(372, 30)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(218, 30)
        Me.dtpHasta.TabIndex = 4
        '
        'dtpDesde
        '
        Me.dtpDesde.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(248, 30)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(92, 30)
        Me.dtpDesde.TabIndex = 3
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Century Gothic", 12.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(4, 36)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(172, 20)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Movimientos de stock"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button4.Location = New System.Drawing.Point(175, 10)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(170, 40)
        Me.Button4.TabIndex = 21
        Me.Button4.Text = "Ultimos Movimientos"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(4507, 10)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(130, 40)
        Me.cmd_Salir.TabIndex = 9
        Me.cmd_Salir.Text = "SALIR (Esc)"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyuda.Location = New System.Drawing.Point(10, 10)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(157, 40)
        Me.cmdAyuda.TabIndex = 22
        Me.cmdAyuda.Text = "Ayuda (F1)"
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel1.Controls.Add(Me.cmdAyuda)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.cmdYoutube)
        Me.Panel1.Location = New System.Drawing.Point(3, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4659, 60)
        Me.Panel1.TabIndex = 10
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(3638, 10)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(119, 40)
        Me.cmdYoutube.TabIndex = 23
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.frHijo.Controls.Add(Me.cmdDeshacerFiltro)
        Me.frHijo.Controls.Add(Me.frStockActual)
        Me.frHijo.Controls.Add(Me.cmdStock)
        Me.frHijo.Controls.Add(Me.cmdBajaConsumo)
        Me.frHijo.Controls.Add(Me.cmdDevConsumo)
        Me.frHijo.Controls.Add(Me.cmdTraspasos)
        Me.frHijo.Controls.Add(Me.cmdDevProv)
        Me.frHijo.Controls.Add(Me.cmdInventarios)
        Me.frHijo.Controls.Add(Me.cmdRegularizaciones)
        Me.frHijo.Controls.Add(Me.cmdDevVentas)
        Me.frHijo.Controls.Add(Me.cmdVentas)
        Me.frHijo.Controls.Add(Me.cmdEntradas)
        Me.frHijo.Controls.Add(Me.gridStock)
        Me.frHijo.Location = New System.Drawing.Point(3, 61)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1114, 625)
        Me.frHijo.TabIndex = 20
        '
        'cmdDeshacerFiltro
        '
        Me.cmdDeshacerFiltro.BackColor = System.Drawing.Color.White
        Me.cmdDeshacerFiltro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDeshacerFiltro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDeshacerFiltro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeshacerFiltro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDeshacerFiltro.Location = New System.Drawing.Point(245, 576)
        Me.cmdDeshacerFiltro.Name = "cmdDeshacerFiltro"
        Me.cmdDeshacerFiltro.Size = New System.Drawing.Size(323, 31)
        Me.cmdDeshacerFiltro.TabIndex = 57
        Me.cmdDeshacerFiltro.Text = "Deshacer Filtro"
        Me.cmdDeshacerFiltro.UseVisualStyleBackColor = False
        Me.cmdDeshacerFiltro.Visible = False
        '
        'frStockActual
        '
        Me.frStockActual.Controls.Add(Me.Label4)
        Me.frStockActual.Controls.Add(Me.txtTotal)
        Me.frStockActual.Controls.Add(Me.gridStockActual)
        Me.frStockActual.Controls.Add(Me.Label3)
        Me.frStockActual.Location = New System.Drawing.Point(3, 259)
        Me.frStockActual.Name = "frStockActual"
        Me.frStockActual.Size = New System.Drawing.Size(1100, 364)
        Me.frStockActual.TabIndex = 56
        Me.frStockActual.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(351, 333)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(531, 23)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Valor total de esta categoria:"
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(798, 328)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(298, 25)
        Me.txtTotal.TabIndex = 55
        Me.txtTotal.Text = "85222.222"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gridStockActual
        '
        Me.gridStockActual.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridStockActual.AllowUserToAddRows = False
        Me.gridStockActual.AllowUserToDeleteRows = False
        Me.gridStockActual.AllowUserToResizeColumns = False
        Me.gridStockActual.AllowUserToResizeRows = False
        Me.gridStockActual.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridStockActual.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridStockActual.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridStockActual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridStockActual.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.ProductoActual, Me.Stock, Me.CosteActual, Me.Valor, Me.codInterno, Me.nombreTipo, Me.Ticket})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridStockActual.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridStockActual.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridStockActual.Location = New System.Drawing.Point(4, 33)
        Me.gridStockActual.Name = "gridStockActual"
        Me.gridStockActual.ReadOnly = True
        Me.gridStockActual.RowHeadersVisible = False
        Me.gridStockActual.RowTemplate.Height = 18
        Me.gridStockActual.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridStockActual.Size = New System.Drawing.Size(1092, 278)
        Me.gridStockActual.TabIndex = 54
        '
        'Codigo
        '
        Me.Codigo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Codigo.DataPropertyName = "codigo"
        Me.Codigo.FillWeight = 42.0!
        Me.Codigo.HeaderText = "Codigo"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        '
        'ProductoActual
        '
        Me.ProductoActual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ProductoActual.DataPropertyName = "productos"
        Me.ProductoActual.HeaderText = "Producto"
        Me.ProductoActual.Name = "ProductoActual"
        Me.ProductoActual.ReadOnly = True
        '
        'Stock
        '
        Me.Stock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Stock.DataPropertyName = "cantidad"
        Me.Stock.FillWeight = 42.0!
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        '
        'CosteActual
        '
        Me.CosteActual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CosteActual.DataPropertyName = "coste"
        Me.CosteActual.FillWeight = 40.0!
        Me.CosteActual.HeaderText = "Coste"
        Me.CosteActual.Name = "CosteActual"
        Me.CosteActual.ReadOnly = True
        '
        'Valor
        '
        Me.Valor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Valor.DataPropertyName = "Valor"
        DataGridViewCellStyle3.Format = "c2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Valor.DefaultCellStyle = DataGridViewCellStyle3
        Me.Valor.FillWeight = 40.0!
        Me.Valor.HeaderText = "Valor"
        Me.Valor.Name = "Valor"
        Me.Valor.ReadOnly = True
        '
        'codInterno
        '
        Me.codInterno.DataPropertyName = "codInterno"
        Me.codInterno.HeaderText = "codInterno"
        Me.codInterno.Name = "codInterno"
        Me.codInterno.ReadOnly = True
        Me.codInterno.Visible = False
        '
        'nombreTipo
        '
        Me.nombreTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombreTipo.DataPropertyName = "nombreTipo"
        Me.nombreTipo.FillWeight = 40.0!
        Me.nombreTipo.HeaderText = "Tipo"
        Me.nombreTipo.Name = "nombreTipo"
        Me.nombreTipo.ReadOnly = True
        '
        'Ticket
        '
        Me.Ticket.DataPropertyName = "Ticket"
        Me.Ticket.HeaderText = "Ticket"
        Me.Ticket.Name = "Ticket"
        Me.Ticket.ReadOnly = True
        Me.Ticket.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(7, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Stock actual:"
        '
        'cmdStock
        '
        Me.cmdStock.BackColor = System.Drawing.Color.White
        Me.cmdStock.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStock.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStock.Image = CType(resources.GetObject("cmdStock.Image"), System.Drawing.Image)
        Me.cmdStock.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdStock.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdStock.Location = New System.Drawing.Point(10, 155)
        Me.cmdStock.Name = "cmdStock"
        Me.cmdStock.Size = New System.Drawing.Size(229, 26)
        Me.cmdStock.TabIndex = 55
        Me.cmdStock.Text = "Ver Stock Actual"
        Me.cmdStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdStock.UseVisualStyleBackColor = False
        '
        'cmdBajaConsumo
        '
        Me.cmdBajaConsumo.BackColor = System.Drawing.Color.DarkGray
        Me.cmdBajaConsumo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBajaConsumo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBajaConsumo.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBajaConsumo.Image = CType(resources.GetObject("cmdBajaConsumo.Image"), System.Drawing.Image)
        Me.cmdBajaConsumo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBajaConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBajaConsumo.Location = New System.Drawing.Point(10, 246)
        Me.cmdBajaConsumo.Name = "cmdBajaConsumo"
        Me.cmdBajaConsumo.Size = New System.Drawing.Size(229, 26)
        Me.cmdBajaConsumo.TabIndex = 54
        Me.cmdBajaConsumo.Text = "Bajas por consumo"
        Me.cmdBajaConsumo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBajaConsumo.UseVisualStyleBackColor = False
        Me.cmdBajaConsumo.Visible = False
        '
        'cmdDevConsumo
        '
        Me.cmdDevConsumo.BackColor = System.Drawing.Color.LightGray
        Me.cmdDevConsumo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevConsumo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevConsumo.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevConsumo.Image = CType(resources.GetObject("cmdDevConsumo.Image"), System.Drawing.Image)
        Me.cmdDevConsumo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevConsumo.Location = New System.Drawing.Point(10, 216)
        Me.cmdDevConsumo.Name = "cmdDevConsumo"
        Me.cmdDevConsumo.Size = New System.Drawing.Size(229, 26)
        Me.cmdDevConsumo.TabIndex = 53
        Me.cmdDevConsumo.Text = "Dev. por consumo"
        Me.cmdDevConsumo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevConsumo.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdDevConsumo.UseVisualStyleBackColor = False
        Me.cmdDevConsumo.Visible = False
        '
        'cmdTraspasos
        '
        Me.cmdTraspasos.BackColor = System.Drawing.Color.Pink
        Me.cmdTraspasos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTraspasos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTraspasos.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTraspasos.Image = CType(resources.GetObject("cmdTraspasos.Image"), System.Drawing.Image)
        Me.cmdTraspasos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTraspasos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTraspasos.Location = New System.Drawing.Point(10, 125)
        Me.cmdTraspasos.Name = "cmdTraspasos"
        Me.cmdTraspasos.Size = New System.Drawing.Size(229, 26)
        Me.cmdTraspasos.TabIndex = 52
        Me.cmdTraspasos.Text = "Traspasos"
        Me.cmdTraspasos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTraspasos.UseVisualStyleBackColor = False
        Me.cmdTraspasos.Visible = False
        '
        'cmdDevProv
        '
        Me.cmdDevProv.BackColor = System.Drawing.Color.GhostWhite
        Me.cmdDevProv.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevProv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevProv.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevProv.Image = CType(resources.GetObject("cmdDevProv.Image"), System.Drawing.Image)
        Me.cmdDevProv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevProv.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevProv.Location = New System.Drawing.Point(10, 186)
        Me.cmdDevProv.Name = "cmdDevProv"
        Me.cmdDevProv.Size = New System.Drawing.Size(229, 26)
        Me.cmdDevProv.TabIndex = 51
        Me.cmdDevProv.Text = "Dev. a proveedor"
        Me.cmdDevProv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevProv.UseVisualStyleBackColor = False
        Me.cmdDevProv.Visible = False
        '
        'cmdInventarios
        '
        Me.cmdInventarios.BackColor = System.Drawing.Color.Azure
        Me.cmdInventarios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdInventarios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInventarios.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInventarios.Image = CType(resources.GetObject("cmdInventarios.Image"), System.Drawing.Image)
        Me.cmdInventarios.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInventarios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdInventarios.Location = New System.Drawing.Point(10, 36)
        Me.cmdInventarios.Name = "cmdInventarios"
        Me.cmdInventarios.Size = New System.Drawing.Size(229, 26)
        Me.cmdInventarios.TabIndex = 49
        Me.cmdInventarios.Text = "Inventarios"
        Me.cmdInventarios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInventarios.UseVisualStyleBackColor = False
        '
        'cmdRegularizaciones
        '
        Me.cmdRegularizaciones.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdRegularizaciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegularizaciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegularizaciones.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegularizaciones.Image = CType(resources.GetObject("cmdRegularizaciones.Image"), System.Drawing.Image)
        Me.cmdRegularizaciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegularizaciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegularizaciones.Location = New System.Drawing.Point(10, 65)
        Me.cmdRegularizaciones.Name = "cmdRegularizaciones"
        Me.cmdRegularizaciones.Size = New System.Drawing.Size(229, 26)
        Me.cmdRegularizaciones.TabIndex = 48
        Me.cmdRegularizaciones.Text = "Regularizaciones"
        Me.cmdRegularizaciones.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegularizaciones.UseVisualStyleBackColor = False
        '
        'cmdDevVentas
        '
        Me.cmdDevVentas.BackColor = System.Drawing.Color.Honeydew
        Me.cmdDevVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevVentas.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevVentas.Image = CType(resources.GetObject("cmdDevVentas.Image"), System.Drawing.Image)
        Me.cmdDevVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevVentas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevVentas.Location = New System.Drawing.Point(10, 96)
        Me.cmdDevVentas.Name = "cmdDevVentas"
        Me.cmdDevVentas.Size = New System.Drawing.Size(229, 26)
        Me.cmdDevVentas.TabIndex = 14
        Me.cmdDevVentas.Text = "Dev. de ventas"
        Me.cmdDevVentas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevVentas.UseVisualStyleBackColor = False
        '
        'cmdVentas
        '
        Me.cmdVentas.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentas.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentas.Image = CType(resources.GetObject("cmdVentas.Image"), System.Drawing.Image)
        Me.cmdVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVentas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdVentas.Location = New System.Drawing.Point(10, 276)
        Me.cmdVentas.Name = "cmdVentas"
        Me.cmdVentas.Size = New System.Drawing.Size(229, 26)
        Me.cmdVentas.TabIndex = 11
        Me.cmdVentas.Text = "Ventas"
        Me.cmdVentas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVentas.UseVisualStyleBackColor = False
        '
        'cmdEntradas
        '
        Me.cmdEntradas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmdEntradas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEntradas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntradas.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntradas.Image = CType(resources.GetObject("cmdEntradas.Image"), System.Drawing.Image)
        Me.cmdEntradas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntradas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEntradas.Location = New System.Drawing.Point(10, 7)
        Me.cmdEntradas.Name = "cmdEntradas"
        Me.cmdEntradas.Size = New System.Drawing.Size(229, 26)
        Me.cmdEntradas.TabIndex = 7
        Me.cmdEntradas.Text = "Entradas"
        Me.cmdEntradas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntradas.UseVisualStyleBackColor = False
        '
        'gridStock
        '
        Me.gridStock.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridStock.AllowUserToAddRows = False
        Me.gridStock.AllowUserToDeleteRows = False
        Me.gridStock.AllowUserToResizeColumns = False
        Me.gridStock.AllowUserToResizeRows = False
        Me.gridStock.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridStock.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridStock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fecha, Me.Producto, Me.Cantidad, Me.Coste, Me.Tipo, Me.Generado, Me.Pedido, Me.NomEmpleado, Me.codEmpleado, Me.tipoMov, Me.observacion})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridStock.DefaultCellStyle = DataGridViewCellStyle5
        Me.gridStock.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridStock.Location = New System.Drawing.Point(245, 6)
        Me.gridStock.Name = "gridStock"
        Me.gridStock.ReadOnly = True
        Me.gridStock.RowHeadersVisible = False
        Me.gridStock.RowTemplate.Height = 18
        Me.gridStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridStock.Size = New System.Drawing.Size(862, 562)
        Me.gridStock.TabIndex = 4
        '
        'Fecha
        '
        Me.Fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Fecha.DataPropertyName = "fecha"
        DataGridViewCellStyle6.Format = "d"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Fecha.DefaultCellStyle = DataGridViewCellStyle6
        Me.Fecha.FillWeight = 50.0!
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        '
        'Producto
        '
        Me.Producto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Producto.DataPropertyName = "productos"
        Me.Producto.HeaderText = "Producto"
        Me.Producto.Name = "Producto"
        Me.Producto.ReadOnly = True
        '
        'Cantidad
        '
        Me.Cantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Cantidad.DataPropertyName = "cantidad"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.NullValue = Nothing
        Me.Cantidad.DefaultCellStyle = DataGridViewCellStyle7
        Me.Cantidad.FillWeight = 30.0!
        Me.Cantidad.HeaderText = "Cantidad"
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.ReadOnly = True
        '
        'Coste
        '
        Me.Coste.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Coste.DataPropertyName = "coste"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "c2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Coste.DefaultCellStyle = DataGridViewCellStyle8
        Me.Coste.FillWeight = 35.0!
        Me.Coste.HeaderText = "Coste"
        Me.Coste.Name = "Coste"
        Me.Coste.ReadOnly = True
        '
        'Tipo
        '
        Me.Tipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Tipo.DataPropertyName = "tipo"
        Me.Tipo.FillWeight = 45.0!
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.ReadOnly = True
        '
        'Generado
        '
        Me.Generado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Generado.DataPropertyName = "descripcion"
        Me.Generado.FillWeight = 40.0!
        Me.Generado.HeaderText = "Generado Por:"
        Me.Generado.Name = "Generado"
        Me.Generado.ReadOnly = True
        '
        'Pedido
        '
        Me.Pedido.DataPropertyName = "pedidoAsociado"
        Me.Pedido.HeaderText = "Pedido"
        Me.Pedido.Name = "Pedido"
        Me.Pedido.ReadOnly = True
        Me.Pedido.Visible = False
        '
        'NomEmpleado
        '
        Me.NomEmpleado.DataPropertyName = "NombreCompleto"
        Me.NomEmpleado.HeaderText = "NomEmpleado"
        Me.NomEmpleado.Name = "NomEmpleado"
        Me.NomEmpleado.ReadOnly = True
        Me.NomEmpleado.Visible = False
        '
        'codEmpleado
        '
        Me.codEmpleado.DataPropertyName = "codEmpleado"
        Me.codEmpleado.HeaderText = "codEmpleado"
        Me.codEmpleado.Name = "codEmpleado"
        Me.codEmpleado.ReadOnly = True
        Me.codEmpleado.Visible = False
        '
        'tipoMov
        '
        Me.tipoMov.DataPropertyName = "tipoMov"
        Me.tipoMov.HeaderText = "tipoMov"
        Me.tipoMov.Name = "tipoMov"
        Me.tipoMov.ReadOnly = True
        Me.tipoMov.Visible = False
        '
        'observacion
        '
        Me.observacion.DataPropertyName = "observacion"
        Me.observacion.HeaderText = "observacion"
        Me.observacion.Name = "observacion"
        Me.observacion.ReadOnly = True
        Me.observacion.Visible = False
        '
        'frmMovimientos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1125, 690)
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1047, 760)
        Me.Name = "frmMovimientos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Control de Movimientos de Stock."
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.frStockActual.ResumeLayout(False)
        Me.frStockActual.PerformLayout()
        CType(Me.gridStockActual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
