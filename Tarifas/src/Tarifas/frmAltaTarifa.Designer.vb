Namespace Tarifas
Partial Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAltaTarifa))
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
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.frProductos = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.frGrupo = New System.Windows.Forms.Panel()
        Me.lblPcent = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdCancelarGrupo = New System.Windows.Forms.Button()
        Me.cmdAceptarGrupo = New System.Windows.Forms.Button()
        Me.txtNuevoPrecioGrupo = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmdSeleccionarTodos = New System.Windows.Forms.Button()
        Me.frNuevoProducto = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.gridItemsDescuento = New System.Windows.Forms.DataGridView()
        Me.CodigoBarrasSel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionSel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecioSel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoSel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescuentoSel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoItemSel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPCentInd = New System.Windows.Forms.Label()
        Me.txtNuevoPrecio = New System.Windows.Forms.TextBox()
        Me.txtPrecioStandar = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.frDatosProducto = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblCodProducto = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblNomProducto = New System.Windows.Forms.Label()
        Me.cmdCancelarProducto = New System.Windows.Forms.Button()
        Me.cmdAceptarProducto = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdAceptarFechas = New System.Windows.Forms.Button()
        Me.dtpHastaAux = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesdeAux = New System.Windows.Forms.DateTimePicker()
        Me.cmdCambiarFechas = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNomTarifa = New System.Windows.Forms.Label()
        Me.gridSeleccionados = New System.Windows.Forms.DataGridView()
        Me.codCliSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombreSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.precioSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.proveedorSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.seccionSeleccionada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoItemSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdCancelarDescuento = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelProveedores = New PanelTactil.PanelTactil()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.gridProductos = New System.Windows.Forms.DataGridView()
        Me.CodigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codInterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Proveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.frBusquedas = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ct_buscar_n = New System.Windows.Forms.TextBox()
        Me.ct_buscar_c = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdCancelarNombre = New System.Windows.Forms.Button()
        Me.frNombre = New System.Windows.Forms.Panel()
        Me.lblTipoTarifa = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNomTarifa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAceptarNombre = New System.Windows.Forms.Button()
        Me.cmdYoutube2 = New System.Windows.Forms.Button()
        Me.fr_cabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frProductos.SuspendLayout()
        Me.frGrupo.SuspendLayout()
        Me.frNuevoProducto.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridItemsDescuento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.frDatosProducto.SuspendLayout()
        CType(Me.gridSeleccionados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frBusquedas.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frNombre.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Location = New System.Drawing.Point(14, 11)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(996, 62)
        Me.fr_cabecera.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(80, 15)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(606, 32)
        Me.lblTitulo.TabIndex = 16
        Me.lblTitulo.Text = "NUEVO DESCUENTO"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(2, 1)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(75, 59)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Bandera.TabIndex = 10
        Me.Bandera.TabStop = False
        '
        'frProductos
        '
        Me.frProductos.BackColor = System.Drawing.Color.Silver
        Me.frProductos.Controls.Add(Me.Label21)
        Me.frProductos.Controls.Add(Me.frGrupo)
        Me.frProductos.Controls.Add(Me.cmdSeleccionarTodos)
        Me.frProductos.Controls.Add(Me.frNuevoProducto)
        Me.frProductos.Controls.Add(Me.Label17)
        Me.frProductos.Controls.Add(Me.cmdAceptarFechas)
        Me.frProductos.Controls.Add(Me.dtpHastaAux)
        Me.frProductos.Controls.Add(Me.dtpDesdeAux)
        Me.frProductos.Controls.Add(Me.cmdCambiarFechas)
        Me.frProductos.Controls.Add(Me.Label14)
        Me.frProductos.Controls.Add(Me.lblHasta)
        Me.frProductos.Controls.Add(Me.Label13)
        Me.frProductos.Controls.Add(Me.lblDesde)
        Me.frProductos.Controls.Add(Me.Label2)
        Me.frProductos.Controls.Add(Me.lblNomTarifa)
        Me.frProductos.Controls.Add(Me.gridSeleccionados)
        Me.frProductos.Controls.Add(Me.cmdAyuda)
        Me.frProductos.Controls.Add(Me.cmdCancelarDescuento)
        Me.frProductos.Controls.Add(Me.Panel1)
        Me.frProductos.Controls.Add(Me.cmdAceptar)
        Me.frProductos.Controls.Add(Me.gridProductos)
        Me.frProductos.Controls.Add(Me.frBusquedas)
        Me.frProductos.Controls.Add(Me.cmdServicios)
        Me.frProductos.Controls.Add(Me.cmdProductos)
        Me.frProductos.Controls.Add(Me.cmdYoutube)
        Me.frProductos.Location = New System.Drawing.Point(14, 81)
        Me.frProductos.Name = "frProductos"
        Me.frProductos.Size = New System.Drawing.Size(996, 622)
        Me.frProductos.TabIndex = 3
        Me.frProductos.Visible = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Arial", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(372, 83)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(153, 47)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Producto:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frGrupo
        '
        Me.frGrupo.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.frGrupo.Controls.Add(Me.lblPcent)
        Me.frGrupo.Controls.Add(Me.Label23)
        Me.frGrupo.Controls.Add(Me.cmdCancelarGrupo)
        Me.frGrupo.Controls.Add(Me.cmdAceptarGrupo)
        Me.frGrupo.Controls.Add(Me.txtNuevoPrecioGrupo)
        Me.frGrupo.Controls.Add(Me.Label22)
        Me.frGrupo.Location = New System.Drawing.Point(26, 490)
        Me.frGrupo.Name = "frGrupo"
        Me.frGrupo.Size = New System.Drawing.Size(462, 82)
        Me.frGrupo.TabIndex = 170
        Me.frGrupo.Visible = False
        '
        'lblPcent
        '
        Me.lblPcent.AutoSize = True
        Me.lblPcent.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcent.Location = New System.Drawing.Point(345, 117)
        Me.lblPcent.Name = "lblPcent"
        Me.lblPcent.Size = New System.Drawing.Size(34, 30)
        Me.lblPcent.TabIndex = 180
        Me.lblPcent.Text = "%"
        Me.lblPcent.Visible = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(12, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(438, 33)
        Me.Label23.TabIndex = 182
        Me.Label23.Text = "CAMBIAR PRECIO DEL PRODUCTO DESCRITO"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCancelarGrupo
        '
        Me.cmdCancelarGrupo.BackColor = System.Drawing.Color.White
        Me.cmdCancelarGrupo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarGrupo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelarGrupo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarGrupo.Image = CType(resources.GetObject("cmdCancelarGrupo.Image"), System.Drawing.Image)
        Me.cmdCancelarGrupo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarGrupo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarGrupo.Location = New System.Drawing.Point(13, 44)
        Me.cmdCancelarGrupo.Name = "cmdCancelarGrupo"
        Me.cmdCancelarGrupo.Size = New System.Drawing.Size(185, 32)
        Me.cmdCancelarGrupo.TabIndex = 179
        Me.cmdCancelarGrupo.Text = "Cancelar"
        Me.cmdCancelarGrupo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarGrupo.UseVisualStyleBackColor = False
        '
        'cmdAceptarGrupo
        '
        Me.cmdAceptarGrupo.BackColor = System.Drawing.Color.White
        Me.cmdAceptarGrupo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarGrupo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptarGrupo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarGrupo.Image = CType(resources.GetObject("cmdAceptarGrupo.Image"), System.Drawing.Image)
        Me.cmdAceptarGrupo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarGrupo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarGrupo.Location = New System.Drawing.Point(231, 44)
        Me.cmdAceptarGrupo.Name = "cmdAceptarGrupo"
        Me.cmdAceptarGrupo.Size = New System.Drawing.Size(219, 32)
        Me.cmdAceptarGrupo.TabIndex = 178
        Me.cmdAceptarGrupo.Text = "Aceptar"
        Me.cmdAceptarGrupo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarGrupo.UseVisualStyleBackColor = False
        '
        'txtNuevoPrecioGrupo
        '
        Me.txtNuevoPrecioGrupo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNuevoPrecioGrupo.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNuevoPrecioGrupo.Location = New System.Drawing.Point(231, 113)
        Me.txtNuevoPrecioGrupo.Name = "txtNuevoPrecioGrupo"
        Me.txtNuevoPrecioGrupo.Size = New System.Drawing.Size(112, 36)
        Me.txtNuevoPrecioGrupo.TabIndex = 1
        Me.txtNuevoPrecioGrupo.Text = ""
        Me.txtNuevoPrecioGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(132, 109)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(99, 40)
        Me.Label22.TabIndex = 173
        Me.Label22.Text = "Nuevo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " precio:"
        '
        'cmdSeleccionarTodos
        '
        Me.cmdSeleccionarTodos.BackColor = System.Drawing.Color.Yellow
        Me.cmdSeleccionarTodos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSeleccionarTodos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSeleccionarTodos.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSeleccionarTodos.Image = CType(resources.GetObject("cmdSeleccionarTodos.Image"), System.Drawing.Image)
        Me.cmdSeleccionarTodos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSeleccionarTodos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSeleccionarTodos.Location = New System.Drawing.Point(661, 204)
        Me.cmdSeleccionarTodos.Name = "cmdSeleccionarTodos"
        Me.cmdSeleccionarTodos.Size = New System.Drawing.Size(316, 34)
        Me.cmdSeleccionarTodos.TabIndex = 180
        Me.cmdSeleccionarTodos.Tag = "Sel"
        Me.cmdSeleccionarTodos.Text = "Seleccionar Todos todos"
        Me.cmdSeleccionarTodos.UseVisualStyleBackColor = False
        Me.cmdSeleccionarTodos.Visible = False
        '
        'frNuevoProducto
        '
        Me.frNuevoProducto.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.frNuevoProducto.Controls.Add(Me.Panel3)
        Me.frNuevoProducto.Controls.Add(Me.Panel2)
        Me.frNuevoProducto.Controls.Add(Me.frDatosProducto)
        Me.frNuevoProducto.Controls.Add(Me.cmdCancelarProducto)
        Me.frNuevoProducto.Controls.Add(Me.cmdAceptarProducto)
        Me.frNuevoProducto.Location = New System.Drawing.Point(21, 125)
        Me.frNuevoProducto.Name = "frNuevoProducto"
        Me.frNuevoProducto.Size = New System.Drawing.Size(564, 348)
        Me.frNuevoProducto.TabIndex = 170
        Me.frNuevoProducto.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.gridItemsDescuento)
        Me.Panel3.Location = New System.Drawing.Point(11, 64)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(547, 184)
        Me.Panel3.TabIndex = 99
        Me.Panel3.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(543, 27)
        Me.Label20.TabIndex = 155
        Me.Label20.Text = "PRODUCTOS SELECCIONADOS DEL DESCUENTO"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 16.0!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(3, 29)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(303, 24)
        Me.Label19.TabIndex = 154
        Me.Label19.Text = "Que se aplicará el descuento:"
        '
        'gridItemsDescuento
        '
        Me.gridItemsDescuento.AccessibleRole = System.Windows.Forms.AccessibleRole.Graphic
        Me.gridItemsDescuento.AllowUserToAddRows = False
        Me.gridItemsDescuento.AllowUserToDeleteRows = False
        Me.gridItemsDescuento.AllowUserToOrderColumns = True
        Me.gridItemsDescuento.AllowUserToResizeColumns = False
        Me.gridItemsDescuento.AllowUserToResizeRows = False
        Me.gridItemsDescuento.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridItemsDescuento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridItemsDescuento.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridItemsDescuento.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridItemsDescuento.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoBarrasSel, Me.DescripcionSel, Me.PrecioSel, Me.codigoSel, Me.DescuentoSel, Me.tipoItemSel})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridItemsDescuento.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridItemsDescuento.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridItemsDescuento.Location = New System.Drawing.Point(2, 52)
        Me.gridItemsDescuento.Name = "gridItemsDescuento"
        Me.gridItemsDescuento.ReadOnly = True
        Me.gridItemsDescuento.RowHeadersVisible = False
        Me.gridItemsDescuento.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridItemsDescuento.Size = New System.Drawing.Size(538, 128)
        Me.gridItemsDescuento.TabIndex = 14
        '
        'CodigoBarrasSel
        '
        Me.CodigoBarrasSel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CodigoBarrasSel.DefaultCellStyle = DataGridViewCellStyle3
        Me.CodigoBarrasSel.FillWeight = 130.0!
        Me.CodigoBarrasSel.HeaderText = "Codigo Barras"
        Me.CodigoBarrasSel.Name = "CodigoBarrasSel"
        Me.CodigoBarrasSel.ReadOnly = True
        '
        'DescripcionSel
        '
        Me.DescripcionSel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescripcionSel.HeaderText = "Descripcion"
        Me.DescripcionSel.Name = "DescripcionSel"
        Me.DescripcionSel.ReadOnly = True
        '
        'PrecioSel
        '
        Me.PrecioSel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PrecioSel.DefaultCellStyle = DataGridViewCellStyle4
        Me.PrecioSel.FillWeight = 120.0!
        Me.PrecioSel.HeaderText = "Precio"
        Me.PrecioSel.Name = "PrecioSel"
        Me.PrecioSel.ReadOnly = True
        '
        'codigoSel
        '
        Me.codigoSel.HeaderText = "CodInterno"
        Me.codigoSel.Name = "codigoSel"
        Me.codigoSel.ReadOnly = True
        Me.codigoSel.Visible = False
        '
        'DescuentoSel
        '
        Me.DescuentoSel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescuentoSel.FillWeight = 140.0!
        Me.DescuentoSel.HeaderText = "Descuento Actual"
        Me.DescuentoSel.Name = "DescuentoSel"
        Me.DescuentoSel.ReadOnly = True
        '
        'tipoItemSel
        '
        Me.tipoItemSel.HeaderText = "tipoItemSel"
        Me.tipoItemSel.Name = "tipoItemSel"
        Me.tipoItemSel.ReadOnly = True
        Me.tipoItemSel.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblPCentInd)
        Me.Panel2.Controls.Add(Me.txtNuevoPrecio)
        Me.Panel2.Controls.Add(Me.txtPrecioStandar)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Location = New System.Drawing.Point(16, 252)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(543, 84)
        Me.Panel2.TabIndex = 99
        '
        'lblPCentInd
        '
        Me.lblPCentInd.AutoSize = True
        Me.lblPCentInd.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCentInd.Location = New System.Drawing.Point(322, 44)
        Me.lblPCentInd.Name = "lblPCentInd"
        Me.lblPCentInd.Size = New System.Drawing.Size(34, 30)
        Me.lblPCentInd.TabIndex = 181
        Me.lblPCentInd.Text = "%"
        Me.lblPCentInd.Visible = False
        '
        'txtNuevoPrecio
        '
        Me.txtNuevoPrecio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNuevoPrecio.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNuevoPrecio.Location = New System.Drawing.Point(155, 39)
        Me.txtNuevoPrecio.Name = "txtNuevoPrecio"
        Me.txtNuevoPrecio.Size = New System.Drawing.Size(157, 36)
        Me.txtNuevoPrecio.TabIndex = 1
        Me.txtNuevoPrecio.Text = ""
        Me.txtNuevoPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrecioStandar
        '
        Me.txtPrecioStandar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrecioStandar.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecioStandar.Location = New System.Drawing.Point(415, 11)
        Me.txtPrecioStandar.Name = "txtPrecioStandar"
        Me.txtPrecioStandar.ReadOnly = True
        Me.txtPrecioStandar.Size = New System.Drawing.Size(117, 36)
        Me.txtPrecioStandar.TabIndex = 111
        Me.txtPrecioStandar.Text = ""
        Me.txtPrecioStandar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(315, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 40)
        Me.Label16.TabIndex = 110
        Me.Label16.Text = "Precio" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "actual:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(18, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(138, 40)
        Me.Label15.TabIndex = 106
        Me.Label15.Text = "% adicional a " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aplicar:"
        '
        'frDatosProducto
        '
        Me.frDatosProducto.Controls.Add(Me.Label12)
        Me.frDatosProducto.Controls.Add(Me.lblCodProducto)
        Me.frDatosProducto.Controls.Add(Me.Label9)
        Me.frDatosProducto.Controls.Add(Me.lblNomProducto)
        Me.frDatosProducto.Location = New System.Drawing.Point(12, 12)
        Me.frDatosProducto.Name = "frDatosProducto"
        Me.frDatosProducto.Size = New System.Drawing.Size(274, 44)
        Me.frDatosProducto.TabIndex = 98
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(26, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 27)
        Me.Label12.TabIndex = 151
        Me.Label12.Text = "Código"
        '
        'lblCodProducto
        '
        Me.lblCodProducto.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodProducto.ForeColor = System.Drawing.Color.Black
        Me.lblCodProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCodProducto.Location = New System.Drawing.Point(99, 9)
        Me.lblCodProducto.Name = "lblCodProducto"
        Me.lblCodProducto.Size = New System.Drawing.Size(139, 30)
        Me.lblCodProducto.TabIndex = 98
        Me.lblCodProducto.Text = "11111111111"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(260, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 27)
        Me.Label9.TabIndex = 152
        Me.Label9.Text = "Producto"
        '
        'lblNomProducto
        '
        Me.lblNomProducto.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProducto.ForeColor = System.Drawing.Color.Black
        Me.lblNomProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomProducto.Location = New System.Drawing.Point(353, 9)
        Me.lblNomProducto.Name = "lblNomProducto"
        Me.lblNomProducto.Size = New System.Drawing.Size(922, 30)
        Me.lblNomProducto.TabIndex = 100
        Me.lblNomProducto.Text = "asdasdasasdasdasd"
        '
        'cmdCancelarProducto
        '
        Me.cmdCancelarProducto.BackColor = System.Drawing.Color.White
        Me.cmdCancelarProducto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarProducto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelarProducto.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarProducto.Image = CType(resources.GetObject("cmdCancelarProducto.Image"), System.Drawing.Image)
        Me.cmdCancelarProducto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarProducto.Location = New System.Drawing.Point(12, 309)
        Me.cmdCancelarProducto.Name = "cmdCancelarProducto"
        Me.cmdCancelarProducto.Size = New System.Drawing.Size(185, 32)
        Me.cmdCancelarProducto.TabIndex = 102
        Me.cmdCancelarProducto.Text = "Cancelar"
        Me.cmdCancelarProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarProducto.UseVisualStyleBackColor = False
        '
        'cmdAceptarProducto
        '
        Me.cmdAceptarProducto.BackColor = System.Drawing.Color.White
        Me.cmdAceptarProducto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarProducto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptarProducto.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarProducto.Image = CType(resources.GetObject("cmdAceptarProducto.Image"), System.Drawing.Image)
        Me.cmdAceptarProducto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarProducto.Location = New System.Drawing.Point(330, 309)
        Me.cmdAceptarProducto.Name = "cmdAceptarProducto"
        Me.cmdAceptarProducto.Size = New System.Drawing.Size(219, 32)
        Me.cmdAceptarProducto.TabIndex = 101
        Me.cmdAceptarProducto.Text = "Aceptar"
        Me.cmdAceptarProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarProducto.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(203, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(598, 27)
        Me.Label17.TabIndex = 172
        Me.Label17.Text = "   SELECCIONAR PRODUCTOS y/o SECCIONES sobre las que aplicar el nuevo precio."
        '
        'cmdAceptarFechas
        '
        Me.cmdAceptarFechas.BackColor = System.Drawing.Color.White
        Me.cmdAceptarFechas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarFechas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptarFechas.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarFechas.Image = CType(resources.GetObject("cmdAceptarFechas.Image"), System.Drawing.Image)
        Me.cmdAceptarFechas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarFechas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarFechas.Location = New System.Drawing.Point(686, 84)
        Me.cmdAceptarFechas.Name = "cmdAceptarFechas"
        Me.cmdAceptarFechas.Size = New System.Drawing.Size(291, 32)
        Me.cmdAceptarFechas.TabIndex = 110
        Me.cmdAceptarFechas.Text = "Cambiar fechas"
        Me.cmdAceptarFechas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarFechas.UseVisualStyleBackColor = False
        Me.cmdAceptarFechas.Visible = False
        '
        'dtpHastaAux
        '
        Me.dtpHastaAux.CalendarFont = New System.Drawing.Font("Arial", 14.0!)
        Me.dtpHastaAux.CustomFormat = "dd-MM-yyyy"
        Me.dtpHastaAux.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHastaAux.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHastaAux.Location = New System.Drawing.Point(254, 84)
        Me.dtpHastaAux.Name = "dtpHastaAux"
        Me.dtpHastaAux.Size = New System.Drawing.Size(174, 36)
        Me.dtpHastaAux.TabIndex = 107
        Me.dtpHastaAux.Visible = False
        '
        'dtpDesdeAux
        '
        Me.dtpDesdeAux.CalendarFont = New System.Drawing.Font("Arial", 14.0!)
        Me.dtpDesdeAux.CustomFormat = "dd-MM-yyyy"
        Me.dtpDesdeAux.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesdeAux.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesdeAux.Location = New System.Drawing.Point(32, 84)
        Me.dtpDesdeAux.Name = "dtpDesdeAux"
        Me.dtpDesdeAux.Size = New System.Drawing.Size(174, 36)
        Me.dtpDesdeAux.TabIndex = 106
        Me.dtpDesdeAux.Visible = False
        '
        'cmdCambiarFechas
        '
        Me.cmdCambiarFechas.BackColor = System.Drawing.Color.White
        Me.cmdCambiarFechas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambiarFechas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCambiarFechas.Image = CType(resources.GetObject("cmdCambiarFechas.Image"), System.Drawing.Image)
        Me.cmdCambiarFechas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCambiarFechas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCambiarFechas.Location = New System.Drawing.Point(740, 57)
        Me.cmdCambiarFechas.Name = "cmdCambiarFechas"
        Me.cmdCambiarFechas.Size = New System.Drawing.Size(237, 32)
        Me.cmdCambiarFechas.TabIndex = 109
        Me.cmdCambiarFechas.Text = "Cambiar fechas"
        Me.cmdCambiarFechas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCambiarFechas.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(224, 91)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 27)
        Me.Label14.TabIndex = 108
        Me.Label14.Text = "Al"
        '
        'lblHasta
        '
        Me.lblHasta.AutoSize = True
        Me.lblHasta.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHasta.Location = New System.Drawing.Point(434, 43)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(159, 27)
        Me.lblHasta.TabIndex = 105
        Me.lblHasta.Text = "DD-mm-yyyy"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(375, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 27)
        Me.Label13.TabIndex = 104
        Me.Label13.Text = "Hasta"
        '
        'lblDesde
        '
        Me.lblDesde.AutoSize = True
        Me.lblDesde.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesde.Location = New System.Drawing.Point(149, 43)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(159, 27)
        Me.lblDesde.TabIndex = 103
        Me.lblDesde.Text = "DD-mm-yyyy"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(297, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 27)
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "Desde"
        '
        'lblNomTarifa
        '
        Me.lblNomTarifa.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lblNomTarifa.ForeColor = System.Drawing.Color.Black
        Me.lblNomTarifa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomTarifa.Location = New System.Drawing.Point(147, 9)
        Me.lblNomTarifa.Name = "lblNomTarifa"
        Me.lblNomTarifa.Size = New System.Drawing.Size(830, 30)
        Me.lblNomTarifa.TabIndex = 101
        Me.lblNomTarifa.Text = "titulo"
        '
        'gridSeleccionados
        '
        Me.gridSeleccionados.AccessibleRole = System.Windows.Forms.AccessibleRole.Graphic
        Me.gridSeleccionados.AllowUserToAddRows = False
        Me.gridSeleccionados.AllowUserToDeleteRows = False
        Me.gridSeleccionados.AllowUserToOrderColumns = True
        Me.gridSeleccionados.AllowUserToResizeColumns = False
        Me.gridSeleccionados.AllowUserToResizeRows = False
        Me.gridSeleccionados.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridSeleccionados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSeleccionados.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridSeleccionados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridSeleccionados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codCliSeleccionado, Me.nombreSeleccionado, Me.precioSeleccionado, Me.proveedorSeleccionado, Me.seccionSeleccionada, Me.codSeleccionado, Me.tipoItemSeleccionado})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSeleccionados.DefaultCellStyle = DataGridViewCellStyle6
        Me.gridSeleccionados.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridSeleccionados.Location = New System.Drawing.Point(662, 239)
        Me.gridSeleccionados.Name = "gridSeleccionados"
        Me.gridSeleccionados.ReadOnly = True
        Me.gridSeleccionados.RowHeadersVisible = False
        Me.gridSeleccionados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridSeleccionados.Size = New System.Drawing.Size(318, 354)
        Me.gridSeleccionados.TabIndex = 13
        '
        'codCliSeleccionado
        '
        Me.codCliSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codCliSeleccionado.DataPropertyName = "cod"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.codCliSeleccionado.DefaultCellStyle = DataGridViewCellStyle7
        Me.codCliSeleccionado.FillWeight = 130.0!
        Me.codCliSeleccionado.HeaderText = "Codigo Barras"
        Me.codCliSeleccionado.Name = "codCliSeleccionado"
        Me.codCliSeleccionado.ReadOnly = True
        '
        'nombreSeleccionado
        '
        Me.nombreSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nombreSeleccionado.DataPropertyName = "Descripcion"
        Me.nombreSeleccionado.HeaderText = "Descripcion"
        Me.nombreSeleccionado.Name = "nombreSeleccionado"
        Me.nombreSeleccionado.ReadOnly = True
        '
        'precioSeleccionado
        '
        Me.precioSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.precioSeleccionado.DataPropertyName = "Precio"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.precioSeleccionado.DefaultCellStyle = DataGridViewCellStyle8
        Me.precioSeleccionado.FillWeight = 120.0!
        Me.precioSeleccionado.HeaderText = "Precio"
        Me.precioSeleccionado.Name = "precioSeleccionado"
        Me.precioSeleccionado.ReadOnly = True
        '
        'proveedorSeleccionado
        '
        Me.proveedorSeleccionado.HeaderText = "proveedorSeleccionado"
        Me.proveedorSeleccionado.Name = "proveedorSeleccionado"
        Me.proveedorSeleccionado.ReadOnly = True
        Me.proveedorSeleccionado.Visible = False
        '
        'seccionSeleccionada
        '
        Me.seccionSeleccionada.HeaderText = "seccionSeleccionada"
        Me.seccionSeleccionada.Name = "seccionSeleccionada"
        Me.seccionSeleccionada.ReadOnly = True
        Me.seccionSeleccionada.Visible = False
        '
        'codSeleccionado
        '
        Me.codSeleccionado.DataPropertyName = "padre"
        Me.codSeleccionado.HeaderText = "CodInterno"
        Me.codSeleccionado.Name = "codSeleccionado"
        Me.codSeleccionado.ReadOnly = True
        Me.codSeleccionado.Visible = False
        '
        'tipoItemSeleccionado
        '
        Me.tipoItemSeleccionado.HeaderText = "tipoItemSeleccionado"
        Me.tipoItemSeleccionado.Name = "tipoItemSeleccionado"
        Me.tipoItemSeleccionado.ReadOnly = True
        Me.tipoItemSeleccionado.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAyuda.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyuda.Location = New System.Drawing.Point(741, 16)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(236, 32)
        Me.cmdAyuda.TabIndex = 18
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAyuda.UseVisualStyleBackColor = False
        '
        'cmdCancelarDescuento
        '
        Me.cmdCancelarDescuento.BackColor = System.Drawing.Color.White
        Me.cmdCancelarDescuento.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelarDescuento.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarDescuento.Image = CType(resources.GetObject("cmdCancelarDescuento.Image"), System.Drawing.Image)
        Me.cmdCancelarDescuento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarDescuento.Location = New System.Drawing.Point(685, 593)
        Me.cmdCancelarDescuento.Name = "cmdCancelarDescuento"
        Me.cmdCancelarDescuento.Size = New System.Drawing.Size(208, 32)
        Me.cmdCancelarDescuento.TabIndex = 15
        Me.cmdCancelarDescuento.Text = "Cancelar"
        Me.cmdCancelarDescuento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarDescuento.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.panelProveedores)
        Me.Panel1.Location = New System.Drawing.Point(-617, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(664, 621)
        Me.Panel1.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 16.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(482, 27)
        Me.Label1.TabIndex = 165
        Me.Label1.Text = "Buscar tarifas por los proveedores de ITEMS que contiene:"
        '
        'panelProveedores
        '
        Me.panelProveedores.ColorActivado = True
        Me.panelProveedores.ColorPanel_1 = System.Drawing.Color.Transparent
        Me.panelProveedores.ColorPanel_2 = System.Drawing.Color.Transparent
        Me.panelProveedores.ColorPanel_3 = System.Drawing.Color.Transparent
        Me.panelProveedores.ColorVisible = True
        Me.panelProveedores.FlechaDerVisible = True
        Me.panelProveedores.FlechaIzqVisible = True
        Me.panelProveedores.Location = New System.Drawing.Point(4, 44)
        Me.panelProveedores.MovimientoActivado = True
        Me.panelProveedores.MovimientoVisible = True
        Me.panelProveedores.Name = "panelProveedores"
        Me.panelProveedores.NumColumnasPanelInterno = 6
        Me.panelProveedores.NumFilasPanelInterno = 4
        Me.panelProveedores.Size = New System.Drawing.Size(658, 174)
        Me.panelProveedores.TabIndex = 161
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(50, 592)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(185, 32)
        Me.cmdAceptar.TabIndex = 2
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'gridProductos
        '
        Me.gridProductos.AccessibleRole = System.Windows.Forms.AccessibleRole.Graphic
        Me.gridProductos.AllowUserToAddRows = False
        Me.gridProductos.AllowUserToDeleteRows = False
        Me.gridProductos.AllowUserToOrderColumns = True
        Me.gridProductos.AllowUserToResizeColumns = False
        Me.gridProductos.AllowUserToResizeRows = False
        Me.gridProductos.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridProductos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridProductos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.gridProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoBarras, Me.Descripcion, Me.Precio, Me.codInterno, Me.Proveedor})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridProductos.DefaultCellStyle = DataGridViewCellStyle10
        Me.gridProductos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridProductos.Location = New System.Drawing.Point(5, 239)
        Me.gridProductos.Name = "gridProductos"
        Me.gridProductos.ReadOnly = True
        Me.gridProductos.RowHeadersVisible = False
        Me.gridProductos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridProductos.Size = New System.Drawing.Size(649, 334)
        Me.gridProductos.TabIndex = 12
        '
        'CodigoBarras
        '
        Me.CodigoBarras.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CodigoBarras.DataPropertyName = "CodigoBarras"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CodigoBarras.DefaultCellStyle = DataGridViewCellStyle11
        Me.CodigoBarras.FillWeight = 130.0!
        Me.CodigoBarras.HeaderText = "Codigo Barras"
        Me.CodigoBarras.Name = "CodigoBarras"
        Me.CodigoBarras.ReadOnly = True
        '
        'Descripcion
        '
        Me.Descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Descripcion.DataPropertyName = "Descripcion"
        Me.Descripcion.HeaderText = "Descripcion"
        Me.Descripcion.Name = "Descripcion"
        Me.Descripcion.ReadOnly = True
        '
        'Precio
        '
        Me.Precio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Precio.DataPropertyName = "Precio"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Precio.DefaultCellStyle = DataGridViewCellStyle12
        Me.Precio.FillWeight = 120.0!
        Me.Precio.HeaderText = "Precio"
        Me.Precio.Name = "Precio"
        Me.Precio.ReadOnly = True
        '
        'codInterno
        '
        Me.codInterno.DataPropertyName = "padre"
        Me.codInterno.HeaderText = "CodInterno"
        Me.codInterno.Name = "codInterno"
        Me.codInterno.ReadOnly = True
        Me.codInterno.Visible = False
        '
        'Proveedor
        '
        Me.Proveedor.DataPropertyName = "Proveedor"
        Me.Proveedor.HeaderText = "Proveedor"
        Me.Proveedor.Name = "Proveedor"
        Me.Proveedor.ReadOnly = True
        Me.Proveedor.Visible = False
        '
        'frBusquedas
        '
        Me.frBusquedas.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.frBusquedas.Controls.Add(Me.Label8)
        Me.frBusquedas.Controls.Add(Me.ct_buscar_n)
        Me.frBusquedas.Controls.Add(Me.ct_buscar_c)
        Me.frBusquedas.Controls.Add(Me.Label7)
        Me.frBusquedas.Controls.Add(Me.Label6)
        Me.frBusquedas.Controls.Add(Me.Label5)
        Me.frBusquedas.Controls.Add(Me.Label4)
        Me.frBusquedas.Location = New System.Drawing.Point(662, 77)
        Me.frBusquedas.Name = "frBusquedas"
        Me.frBusquedas.Size = New System.Drawing.Size(318, 120)
        Me.frBusquedas.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 16.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(110, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 20)
        Me.Label8.TabIndex = 160
        Me.Label8.Text = "Nombre"
        '
        'ct_buscar_n
        '
        Me.ct_buscar_n.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ct_buscar_n.Font = New System.Drawing.Font("Arial", 18.0!)
        Me.ct_buscar_n.Location = New System.Drawing.Point(177, 43)
        Me.ct_buscar_n.MaxLength = 20
        Me.ct_buscar_n.Name = "ct_buscar_n"
        Me.ct_buscar_n.Size = New System.Drawing.Size(133, 31)
        Me.ct_buscar_n.TabIndex = 159
        '
        'ct_buscar_c
        '
        Me.ct_buscar_c.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ct_buscar_c.Font = New System.Drawing.Font("Arial", 18.0!)
        Me.ct_buscar_c.Location = New System.Drawing.Point(177, 6)
        Me.ct_buscar_c.MaxLength = 20
        Me.ct_buscar_c.Name = "ct_buscar_c"
        Me.ct_buscar_c.Size = New System.Drawing.Size(133, 31)
        Me.ct_buscar_c.TabIndex = 158
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(108, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 20)
        Me.Label7.TabIndex = 157
        Me.Label7.Text = "Código:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(32, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(280, 25)
        Me.Label6.TabIndex = 156
        Me.Label6.Text = "Búsqueda por  código o nombre"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 16.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(2, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(168, 20)
        Me.Label5.TabIndex = 155
        Me.Label5.Text = "Busqueda por Nombre:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 16.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(7, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 20)
        Me.Label4.TabIndex = 154
        Me.Label4.Text = "Busqueda por Codigo"
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.White
        Me.cmdServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServicios.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdServicios.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServicios.Image = CType(resources.GetObject("cmdServicios.Image"), System.Drawing.Image)
        Me.cmdServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServicios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdServicios.Location = New System.Drawing.Point(929, 34)
        Me.cmdServicios.Name = "cmdServicios"
        Me.cmdServicios.Size = New System.Drawing.Size(48, 32)
        Me.cmdServicios.TabIndex = 1
        Me.cmdServicios.Text = "Buscador"
        Me.cmdServicios.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdProductos.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductos.Image = CType(resources.GetObject("cmdProductos.Image"), System.Drawing.Image)
        Me.cmdProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProductos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProductos.Location = New System.Drawing.Point(6, 34)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(92, 32)
        Me.cmdProductos.TabIndex = 0
        Me.cmdProductos.Text = "Categorías"
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdYoutube.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdYoutube.Location = New System.Drawing.Point(734, 34)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(162, 32)
        Me.cmdYoutube.TabIndex = 10
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Button1)
        Me.frHijo.Controls.Add(Me.cmdCancelarNombre)
        Me.frHijo.Controls.Add(Me.frNombre)
        Me.frHijo.Controls.Add(Me.cmdAceptarNombre)
        Me.frHijo.Controls.Add(Me.cmdYoutube2)
        Me.frHijo.Location = New System.Drawing.Point(8, 84)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(992, 619)
        Me.frHijo.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(714, 387)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(155, 32)
        Me.Button1.TabIndex = 87
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'cmdCancelarNombre
        '
        Me.cmdCancelarNombre.BackColor = System.Drawing.Color.White
        Me.cmdCancelarNombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarNombre.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelarNombre.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarNombre.Image = CType(resources.GetObject("cmdCancelarNombre.Image"), System.Drawing.Image)
        Me.cmdCancelarNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarNombre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarNombre.Location = New System.Drawing.Point(69, 325)
        Me.cmdCancelarNombre.Name = "cmdCancelarNombre"
        Me.cmdCancelarNombre.Size = New System.Drawing.Size(219, 32)
        Me.cmdCancelarNombre.TabIndex = 86
        Me.cmdCancelarNombre.Text = "Cancelar"
        Me.cmdCancelarNombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarNombre.UseVisualStyleBackColor = False
        '
        'frNombre
        '
        Me.frNombre.Controls.Add(Me.lblTipoTarifa)
        Me.frNombre.Controls.Add(Me.Label18)
        Me.frNombre.Controls.Add(Me.dtpHasta)
        Me.frNombre.Controls.Add(Me.dtpDesde)
        Me.frNombre.Controls.Add(Me.Label11)
        Me.frNombre.Controls.Add(Me.Label10)
        Me.frNombre.Controls.Add(Me.txtNomTarifa)
        Me.frNombre.Controls.Add(Me.Label3)
        Me.frNombre.Location = New System.Drawing.Point(48, 78)
        Me.frNombre.Name = "frNombre"
        Me.frNombre.Size = New System.Drawing.Size(898, 200)
        Me.frNombre.TabIndex = 3
        '
        'lblTipoTarifa
        '
        Me.lblTipoTarifa.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoTarifa.ForeColor = System.Drawing.Color.Black
        Me.lblTipoTarifa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipoTarifa.Location = New System.Drawing.Point(9, 143)
        Me.lblTipoTarifa.Name = "lblTipoTarifa"
        Me.lblTipoTarifa.Size = New System.Drawing.Size(861, 48)
        Me.lblTipoTarifa.TabIndex = 111
        Me.lblTipoTarifa.Text = "Cliente: Clientsssssssssssssssssssssseeeeeeeeeeeeeeeeeeeeeeeee eeeeessssssssssss"
        Me.lblTipoTarifa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(10, 143)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(860, 48)
        Me.Label18.TabIndex = 110
        Me.Label18.Text = "Cliente: Clientsssssssssssssssssssssseeeeeeeeeeeeeeeeeeeeeeeee eeeeessssssssssss"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpHasta
        '
        Me.dtpHasta.CalendarFont = New System.Drawing.Font("Arial", 16.0!)
        Me.dtpHasta.CustomFormat = "dd-MM-yyyy"
        Me.dtpHasta.Font = New System.Drawing.Font("Arial", 18.0!)
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHasta.Location = New System.Drawing.Point(372, 88)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(205, 41)
        Me.dtpHasta.TabIndex = 109
        '
        'dtpDesde
        '
        Me.dtpDesde.CalendarFont = New System.Drawing.Font("Arial", 16.0!)
        Me.dtpDesde.CustomFormat = "dd-MM-yyyy"
        Me.dtpDesde.Font = New System.Drawing.Font("Arial", 18.0!)
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesde.Location = New System.Drawing.Point(97, 88)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(205, 41)
        Me.dtpDesde.TabIndex = 108
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(312, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 20)
        Me.Label11.TabIndex = 107
        Me.Label11.Text = "Hasta:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(11, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 20)
        Me.Label10.TabIndex = 106
        Me.Label10.Text = "Desde:"
        '
        'txtNomTarifa
        '
        Me.txtNomTarifa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNomTarifa.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomTarifa.Location = New System.Drawing.Point(97, 24)
        Me.txtNomTarifa.MaxLength = 50
        Me.txtNomTarifa.Name = "txtNomTarifa"
        Me.txtNomTarifa.Size = New System.Drawing.Size(437, 33)
        Me.txtNomTarifa.TabIndex = 101
        Me.txtNomTarifa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(291, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(290, 20)
        Me.Label3.TabIndex = 105
        Me.Label3.Text = "Introduzca el nombre de la tarifa:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAceptarNombre
        '
        Me.cmdAceptarNombre.BackColor = System.Drawing.Color.White
        Me.cmdAceptarNombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarNombre.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptarNombre.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarNombre.Image = CType(resources.GetObject("cmdAceptarNombre.Image"), System.Drawing.Image)
        Me.cmdAceptarNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarNombre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarNombre.Location = New System.Drawing.Point(689, 325)
        Me.cmdAceptarNombre.Name = "cmdAceptarNombre"
        Me.cmdAceptarNombre.Size = New System.Drawing.Size(216, 32)
        Me.cmdAceptarNombre.TabIndex = 85
        Me.cmdAceptarNombre.Text = "Aceptar"
        Me.cmdAceptarNombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarNombre.UseVisualStyleBackColor = False
        '
        'cmdYoutube2
        '
        Me.cmdYoutube2.BackColor = System.Drawing.Color.White
        Me.cmdYoutube2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdYoutube2.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.cmdYoutube2.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube2.Image = CType(resources.GetObject("cmdYoutube2.Image"), System.Drawing.Image)
        Me.cmdYoutube2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdYoutube2.Location = New System.Drawing.Point(714, 12)
        Me.cmdYoutube2.Name = "cmdYoutube2"
        Me.cmdYoutube2.Size = New System.Drawing.Size(162, 32)
        Me.cmdYoutube2.TabIndex = 11
        Me.cmdYoutube2.UseVisualStyleBackColor = False
        Me.cmdYoutube2.Visible = False
        '
        'frmAltaTarifa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1024, 758)
        Me.Controls.Add(Me.frProductos)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.frHijo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 720)
        Me.Name = "frmAltaTarifa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tienda Ejemplo - Listado Descuentos PVP"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_cabecera.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frProductos.ResumeLayout(False)
        Me.frProductos.PerformLayout()
        Me.frGrupo.ResumeLayout(False)
        Me.frGrupo.PerformLayout()
        Me.frNuevoProducto.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.gridItemsDescuento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.frDatosProducto.ResumeLayout(False)
        Me.frDatosProducto.PerformLayout()
        CType(Me.gridSeleccionados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frBusquedas.ResumeLayout(False)
        Me.frBusquedas.PerformLayout()
        Me.frHijo.ResumeLayout(False)
        Me.frNombre.ResumeLayout(False)
        Me.frNombre.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
