Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDescClonar = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblProdElaborado = New System.Windows.Forms.Label()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdCambioPrecios = New System.Windows.Forms.Button()
        Me.cmdComponentes = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.cmdEliminarProducto = New System.Windows.Forms.Button()
        Me.cmdCancelarEliminar = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.fr_NuevoCodigo = New System.Windows.Forms.Panel()
        Me.fr_NuevoCodigo_2 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblProducto = New System.Windows.Forms.Label()
        Me.cmdCancelarCod = New System.Windows.Forms.Button()
        Me.grid_Codigos = New System.Windows.Forms.DataGridView()
        Me.codbarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechacodbarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtNuevoCodigo = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.frProveedores = New System.Windows.Forms.Panel()
        Me.gridProveedores = New System.Windows.Forms.DataGridView()
        Me.codProveedorAux = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomProveedorAux = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CosteAux = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdSalirProveedor = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmdAddProveedor = New System.Windows.Forms.Button()
        Me.txtCosteAux = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.cbProveedorAux = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.cbSubSeccion = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.panelCR = New System.Windows.Forms.GroupBox()
        Me.cmbCodTarifaImpuesto = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtCodCabys = New System.Windows.Forms.TextBox()
        Me.cmbCodImpCR = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbTipoProdCR = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmdNuevoCodigo = New System.Windows.Forms.Button()
        Me.cmdCopiarProducto = New System.Windows.Forms.Button()
        Me.cmdOtrosProveedores = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.txtStockMinimo = New System.Windows.Forms.TextBox()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbSeccion = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtImpuesto = New System.Windows.Forms.TextBox()
        Me.txtPrecio = New System.Windows.Forms.TextBox()
        Me.txtCoste = New System.Windows.Forms.TextBox()
        Me.cbProveedor = New System.Windows.Forms.ComboBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.txtDescripcion = New System.Windows.Forms.TextBox()
        Me.gridProductos = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkElaborado = New System.Windows.Forms.CheckBox()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.cmdQuitarImagen = New System.Windows.Forms.Button()
        Me.cmdQuitarColor = New System.Windows.Forms.Button()
        Me.picImagenTPV = New System.Windows.Forms.PictureBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.picColorTPV = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtPasillo = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.chkActivo = New System.Windows.Forms.CheckBox()
        Me.txtFila = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtColumna = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.optPeso = New System.Windows.Forms.RadioButton()
        Me.optUnidades = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtBuscaColumna = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtBuscaFila = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtBuscaPasillo = New System.Windows.Forms.TextBox()
        Me.cbSeccionBusca = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.cbProveedorBusca = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtBuscaCodigo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tmrResaltoBoton = New System.Windows.Forms.Timer(Me._components)
        Me.codigo_cli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pasillo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fila = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Columna = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stockminimo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coste = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_interno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.proveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.seccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.subseccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.observaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.color = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.imagen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Activo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.modoVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Producto_Elaborado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.frOkCancel.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frEliminar.SuspendLayout()
        Me.fr_NuevoCodigo.SuspendLayout()
        Me.fr_NuevoCodigo_2.SuspendLayout()
        CType(Me.grid_Codigos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frProveedores.SuspendLayout()
        CType(Me.gridProveedores, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelCR.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.picImagenTPV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblDescClonar)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 83)
        Me.Panel1.TabIndex = 0
        'lblDescClonar
        Me.lblDescClonar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescClonar.ForeColor = System.Drawing.Color.DarkRed
        Me.lblDescClonar.Location = New System.Drawing.Point(51, 54)
        Me.lblDescClonar.Name = "lblDescClonar"
        Me.lblDescClonar.Size = New System.Drawing.Size(916, 22)
        Me.lblDescClonar.TabIndex = 1
        Me.lblDescClonar.Text = "INSERTANDO PRODUCTO CLONADO"
        Me.lblDescClonar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblDescClonar.Visible = False
        'lblTitulo
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(400, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(219, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "PRODUCTOS"
        'Panel2
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblProdElaborado)
        Me.Panel2.Controls.Add(Me.frOkCancel)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        Me.Panel2.Controls.Add(Me.cmdCambioPrecios)
        Me.Panel2.Controls.Add(Me.cmdComponentes)
        Me.Panel2.Location = New System.Drawing.Point(0, 671)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1032, 109)
        Me.Panel2.TabIndex = 1
        'lblProdElaborado
        Me.lblProdElaborado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProdElaborado.ForeColor = System.Drawing.Color.Black
        Me.lblProdElaborado.Location = New System.Drawing.Point(290, 3)
        Me.lblProdElaborado.Name = "lblProdElaborado"
        Me.lblProdElaborado.Size = New System.Drawing.Size(392, 17)
        Me.lblProdElaborado.TabIndex = 250
        Me.lblProdElaborado.Text = "PRODUCTO DE USO ÚNICO PARA ELABORAR"
        Me.lblProdElaborado.Visible = False
        'frOkCancel
        Me.frOkCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.frOkCancel.Location = New System.Drawing.Point(187, 45)
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Size = New System.Drawing.Size(916, 62)
        Me.frOkCancel.TabIndex = 106
        Me.frOkCancel.Visible = False
        'cmdCancelar
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.Location = New System.Drawing.Point(488, 3)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(208, 56)
        Me.cmdCancelar.TabIndex = 81
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelar.UseVisualStyleBackColor = False
        'cmdGuardar
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardar.Location = New System.Drawing.Point(694, 3)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(208, 56)
        Me.cmdGuardar.TabIndex = 80
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardar.UseVisualStyleBackColor = False
        'cmdAyuda
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(54, 20)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(72, 56)
        Me.cmdAyuda.TabIndex = 10
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        'cmdYoutube
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(84, 33)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(71, 56)
        Me.cmdYoutube.TabIndex = 145
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        'cmdSalir
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(834, 20)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(180, 56)
        Me.cmdSalir.TabIndex = 14
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        'cmdNuevo
        Me.cmdNuevo.BackColor = System.Drawing.Color.White
        Me.cmdNuevo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuevo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNuevo.ForeColor = System.Drawing.Color.Black
        Me.cmdNuevo.Image = CType(resources.GetObject("cmdNuevo.Image"), System.Drawing.Image)
        Me.cmdNuevo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNuevo.Location = New System.Drawing.Point(454, 20)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Size = New System.Drawing.Size(157, 56)
        Me.cmdNuevo.TabIndex = 11
        Me.cmdNuevo.Text = "Añadir"
        Me.cmdNuevo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNuevo.UseVisualStyleBackColor = False
        'cmdEliminar
        Me.cmdEliminar.BackColor = System.Drawing.Color.White
        Me.cmdEliminar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminar.ForeColor = System.Drawing.Color.Black
        Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"), System.Drawing.Image)
        Me.cmdEliminar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEliminar.Location = New System.Drawing.Point(131, 20)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(157, 56)
        Me.cmdEliminar.TabIndex = 12
        Me.cmdEliminar.Text = "Eliminar"
        Me.cmdEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEliminar.UseVisualStyleBackColor = False
        'cmdCambioPrecios
        Me.cmdCambioPrecios.BackColor = System.Drawing.Color.White
        Me.cmdCambioPrecios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambioPrecios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCambioPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambioPrecios.ForeColor = System.Drawing.Color.Black
        Me.cmdCambioPrecios.Image = CType(resources.GetObject("cmdCambioPrecios.Image"), System.Drawing.Image)
        Me.cmdCambioPrecios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCambioPrecios.Location = New System.Drawing.Point(615, 20)
        Me.cmdCambioPrecios.Name = "cmdCambioPrecios"
        Me.cmdCambioPrecios.Size = New System.Drawing.Size(216, 56)
        Me.cmdCambioPrecios.TabIndex = 110
        Me.cmdCambioPrecios.Text = "Cambio de precios"
        Me.cmdCambioPrecios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCambioPrecios.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdCambioPrecios.UseVisualStyleBackColor = False
        'cmdComponentes
        Me.cmdComponentes.BackColor = System.Drawing.Color.White
        Me.cmdComponentes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComponentes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComponentes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComponentes.ForeColor = System.Drawing.Color.Black
        Me.cmdComponentes.Image = CType(resources.GetObject("cmdComponentes.Image"), System.Drawing.Image)
        Me.cmdComponentes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComponentes.Location = New System.Drawing.Point(293, 20)
        Me.cmdComponentes.Name = "cmdComponentes"
        Me.cmdComponentes.Size = New System.Drawing.Size(157, 56)
        Me.cmdComponentes.TabIndex = 146
        Me.cmdComponentes.Text = "Componentes"
        Me.cmdComponentes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComponentes.UseVisualStyleBackColor = False
        Me.cmdComponentes.Visible = False
        'Panel3
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.frEliminar)
        Me.Panel3.Controls.Add(Me.fr_NuevoCodigo)
        Me.Panel3.Controls.Add(Me.frProveedores)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(0, 83)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1032, 588)
        Me.Panel3.TabIndex = 2
        'frEliminar
        Me.frEliminar.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frEliminar.Controls.Add(Me.cmdEliminarProducto)
        Me.frEliminar.Controls.Add(Me.cmdCancelarEliminar)
        Me.frEliminar.Controls.Add(Me.lblInfo)
        Me.frEliminar.Controls.Add(Me.lblDescripcion)
        Me.frEliminar.Controls.Add(Me.Label12)
        Me.frEliminar.Location = New System.Drawing.Point(12, 551)
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.Size = New System.Drawing.Size(64, 60)
        Me.frEliminar.TabIndex = 71
        Me.frEliminar.Visible = False
        'cmdEliminarProducto
        Me.cmdEliminarProducto.BackColor = System.Drawing.Color.White
        Me.cmdEliminarProducto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminarProducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEliminarProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminarProducto.ForeColor = System.Drawing.Color.Black
        Me.cmdEliminarProducto.Image = CType(resources.GetObject("cmdEliminarProducto.Image"), System.Drawing.Image)
        Me.cmdEliminarProducto.Location = New System.Drawing.Point(444, 351)
        Me.cmdEliminarProducto.Name = "cmdEliminarProducto"
        Me.cmdEliminarProducto.Size = New System.Drawing.Size(286, 57)
        Me.cmdEliminarProducto.TabIndex = 55
        Me.cmdEliminarProducto.Text = "Eliminar"
        Me.cmdEliminarProducto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEliminarProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEliminarProducto.UseVisualStyleBackColor = False
        'cmdCancelarEliminar
        Me.cmdCancelarEliminar.BackColor = System.Drawing.Color.White
        Me.cmdCancelarEliminar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarEliminar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelarEliminar.Image = CType(resources.GetObject("cmdCancelarEliminar.Image"), System.Drawing.Image)
        Me.cmdCancelarEliminar.Location = New System.Drawing.Point(186, 351)
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.Size = New System.Drawing.Size(259, 57)
        Me.cmdCancelarEliminar.TabIndex = 54
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.cmdCancelarEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarEliminar.UseVisualStyleBackColor = False
        'lblInfo
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(191, 269)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(535, 38)
        Me.lblInfo.TabIndex = 53
        Me.lblInfo.Text = "Esta operación no se reversible."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'lblDescripcion
        Me.lblDescripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcion.ForeColor = System.Drawing.Color.DarkRed
        Me.lblDescripcion.Location = New System.Drawing.Point(143, 146)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(631, 80)
        Me.lblDescripcion.TabIndex = 2
        Me.lblDescripcion.Text = "¿Está ud. seguro de querer eliminar el producto:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cod"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label12
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(139, 35)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(638, 107)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "ATENCIÓN"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'fr_NuevoCodigo
        Me.fr_NuevoCodigo.Controls.Add(Me.fr_NuevoCodigo_2)
        Me.fr_NuevoCodigo.Location = New System.Drawing.Point(904, 10)
        Me.fr_NuevoCodigo.Margin = New System.Windows.Forms.Padding(10)
        Me.fr_NuevoCodigo.Name = "fr_NuevoCodigo"
        Me.fr_NuevoCodigo.Padding = New System.Windows.Forms.Padding(2)
        Me.fr_NuevoCodigo.Size = New System.Drawing.Size(480, 463)
        Me.fr_NuevoCodigo.TabIndex = 111
        Me.fr_NuevoCodigo.Visible = False
        'fr_NuevoCodigo_2
        Me.fr_NuevoCodigo_2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.fr_NuevoCodigo_2.Controls.Add(Me.Label30)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.lblProducto)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.cmdCancelarCod)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.grid_Codigos)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.Label26)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.Label25)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.txtNuevoCodigo)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.Label24)
        Me.fr_NuevoCodigo_2.Controls.Add(Me.Label29)
        Me.fr_NuevoCodigo_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fr_NuevoCodigo_2.Location = New System.Drawing.Point(2, 2)
        Me.fr_NuevoCodigo_2.Name = "fr_NuevoCodigo_2"
        Me.fr_NuevoCodigo_2.Size = New System.Drawing.Size(476, 459)
        Me.fr_NuevoCodigo_2.TabIndex = 722
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label30.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(5, 393)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(193, 14)
        Me.Label30.TabIndex = 30
        Me.Label30.Text = "HISTÓRICO DE CÓDIGOS DEL ART."
        'lblProducto
        Me.lblProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblProducto.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProducto.Location = New System.Drawing.Point(3, 41)
        Me.lblProducto.Name = "lblProducto"
        Me.lblProducto.Size = New System.Drawing.Size(491, 45)
        Me.lblProducto.TabIndex = 28
        Me.lblProducto.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'cmdCancelarCod
        Me.cmdCancelarCod.BackColor = System.Drawing.Color.White
        Me.cmdCancelarCod.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarCod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarCod.Image = CType(resources.GetObject("cmdCancelarCod.Image"), System.Drawing.Image)
        Me.cmdCancelarCod.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarCod.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarCod.Location = New System.Drawing.Point(4, 410)
        Me.cmdCancelarCod.Name = "cmdCancelarCod"
        Me.cmdCancelarCod.Size = New System.Drawing.Size(469, 81)
        Me.cmdCancelarCod.TabIndex = 27
        Me.cmdCancelarCod.Text = "Salir"
        Me.cmdCancelarCod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarCod.UseVisualStyleBackColor = False
        'grid_Codigos
        Me.grid_Codigos.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.grid_Codigos.AllowUserToAddRows = False
        Me.grid_Codigos.AllowUserToDeleteRows = False
        Me.grid_Codigos.AllowUserToOrderColumns = True
        Me.grid_Codigos.AllowUserToResizeColumns = False
        Me.grid_Codigos.AllowUserToResizeRows = False
        Me.grid_Codigos.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Codigos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grid_Codigos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Codigos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codbarras, Me.fechacodbarras})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_Codigos.DefaultCellStyle = DataGridViewCellStyle2
        Me.grid_Codigos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Codigos.Location = New System.Drawing.Point(4, 174)
        Me.grid_Codigos.Name = "grid_Codigos"
        Me.grid_Codigos.ReadOnly = True
        Me.grid_Codigos.RowHeadersVisible = False
        Me.grid_Codigos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_Codigos.Size = New System.Drawing.Size(469, 216)
        Me.grid_Codigos.TabIndex = 26
        'codbarras
        Me.codbarras.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codbarras.DataPropertyName = "codbarras"
        Me.codbarras.HeaderText = "Código"
        Me.codbarras.Name = "codbarras"
        Me.codbarras.ReadOnly = True
        'fechacodbarras
        Me.fechacodbarras.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fechacodbarras.DataPropertyName = "fecha_modificacion"
        Me.fechacodbarras.HeaderText = "Desde fecha"
        Me.fechacodbarras.Name = "fechacodbarras"
        Me.fechacodbarras.ReadOnly = True
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(7, 153)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(289, 18)
        Me.Label26.TabIndex = 25
        Me.Label26.Text = "TODOS LOS CÓDIGOS DEL ART."
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label25.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(378, 109)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 14)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "¿Correcto?"
        'txtNuevoCodigo
        Me.txtNuevoCodigo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNuevoCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold)
        Me.txtNuevoCodigo.Location = New System.Drawing.Point(82, 100)
        Me.txtNuevoCodigo.MaxLength = 30
        Me.txtNuevoCodigo.Name = "txtNuevoCodigo"
        Me.txtNuevoCodigo.Size = New System.Drawing.Size(290, 36)
        Me.txtNuevoCodigo.TabIndex = 22
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label24.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(79, 55)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(209, 14)
        Me.Label24.TabIndex = 23
        Me.Label24.Text = "NUEVO CÓDIGO DE NUESTRO PRODUCTO:"
        'Label29
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label29.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(3, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(491, 29)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "GESTIÓN DE CÓDIGOS"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'frProveedores
        Me.frProveedores.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.frProveedores.Controls.Add(Me.gridProveedores)
        Me.frProveedores.Controls.Add(Me.cmdSalirProveedor)
        Me.frProveedores.Controls.Add(Me.Label22)
        Me.frProveedores.Controls.Add(Me.cmdAddProveedor)
        Me.frProveedores.Controls.Add(Me.txtCosteAux)
        Me.frProveedores.Controls.Add(Me.Label21)
        Me.frProveedores.Controls.Add(Me.PictureBox4)
        Me.frProveedores.Controls.Add(Me.cbProveedorAux)
        Me.frProveedores.Controls.Add(Me.Label20)
        Me.frProveedores.Controls.Add(Me.Label19)
        Me.frProveedores.Location = New System.Drawing.Point(881, -35)
        Me.frProveedores.Name = "frProveedores"
        Me.frProveedores.Size = New System.Drawing.Size(428, 475)
        Me.frProveedores.TabIndex = 110
        Me.frProveedores.Visible = False
        'gridProveedores
        Me.gridProveedores.AllowUserToAddRows = False
        Me.gridProveedores.AllowUserToResizeRows = False
        Me.gridProveedores.BackgroundColor = System.Drawing.Color.White
        Me.gridProveedores.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridProveedores.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gridProveedores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridProveedores.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codProveedorAux, Me.NomProveedorAux, Me.CosteAux})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridProveedores.DefaultCellStyle = DataGridViewCellStyle4
        Me.gridProveedores.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridProveedores.Location = New System.Drawing.Point(8, 214)
        Me.gridProveedores.Name = "gridProveedores"
        Me.gridProveedores.ReadOnly = True
        Me.gridProveedores.RowHeadersVisible = False
        Me.gridProveedores.Size = New System.Drawing.Size(413, 186)
        Me.gridProveedores.TabIndex = 113
        'codProveedorAux
        Me.codProveedorAux.DataPropertyName = "codproveedor"
        Me.codProveedorAux.HeaderText = "codproveedor"
        Me.codProveedorAux.Name = "codProveedorAux"
        Me.codProveedorAux.ReadOnly = True
        Me.codProveedorAux.Visible = False
        'NomProveedorAux
        Me.NomProveedorAux.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomProveedorAux.DataPropertyName = "nombre"
        Me.NomProveedorAux.HeaderText = "Proveedor"
        Me.NomProveedorAux.Name = "NomProveedorAux"
        Me.NomProveedorAux.ReadOnly = True
        'CosteAux
        Me.CosteAux.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CosteAux.DataPropertyName = "coste"
        Me.CosteAux.FillWeight = 20.0!
        Me.CosteAux.HeaderText = "Coste"
        Me.CosteAux.Name = "CosteAux"
        Me.CosteAux.ReadOnly = True
        'cmdSalirProveedor
        Me.cmdSalirProveedor.BackColor = System.Drawing.Color.White
        Me.cmdSalirProveedor.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalirProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalirProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalirProveedor.ForeColor = System.Drawing.Color.Black
        Me.cmdSalirProveedor.Image = CType(resources.GetObject("cmdSalirProveedor.Image"), System.Drawing.Image)
        Me.cmdSalirProveedor.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalirProveedor.Location = New System.Drawing.Point(8, 416)
        Me.cmdSalirProveedor.Name = "cmdSalirProveedor"
        Me.cmdSalirProveedor.Size = New System.Drawing.Size(413, 56)
        Me.cmdSalirProveedor.TabIndex = 114
        Me.cmdSalirProveedor.Text = "Salir"
        Me.cmdSalirProveedor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalirProveedor.UseVisualStyleBackColor = False
        'Label22
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(8, 401)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(200, 20)
        Me.Label22.TabIndex = 116
        Me.Label22.Text = "PROVEEDORES SELECCIONADOS"
        'cmdAddProveedor
        Me.cmdAddProveedor.BackColor = System.Drawing.Color.White
        Me.cmdAddProveedor.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAddProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddProveedor.ForeColor = System.Drawing.Color.Black
        Me.cmdAddProveedor.Image = CType(resources.GetObject("cmdAddProveedor.Image"), System.Drawing.Image)
        Me.cmdAddProveedor.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddProveedor.Location = New System.Drawing.Point(8, 161)
        Me.cmdAddProveedor.Name = "cmdAddProveedor"
        Me.cmdAddProveedor.Size = New System.Drawing.Size(413, 48)
        Me.cmdAddProveedor.TabIndex = 115
        Me.cmdAddProveedor.Text = "Añadir proveedor"
        Me.cmdAddProveedor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddProveedor.UseVisualStyleBackColor = False
        'txtCosteAux
        Me.txtCosteAux.BackColor = System.Drawing.Color.White
        Me.txtCosteAux.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCosteAux.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCosteAux.ForeColor = System.Drawing.Color.Black
        Me.txtCosteAux.Location = New System.Drawing.Point(136, 129)
        Me.txtCosteAux.Name = "txtCosteAux"
        Me.txtCosteAux.Size = New System.Drawing.Size(127, 15)
        Me.txtCosteAux.TabIndex = 111
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(30, 129)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 14)
        Me.Label21.TabIndex = 112
        Me.Label21.Text = "Coste"
        'PictureBox4
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(366, 93)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.TabIndex = 110
        Me.PictureBox4.TabStop = False
        'cbProveedorAux
        Me.cbProveedorAux.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProveedorAux.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbProveedorAux.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProveedorAux.FormattingEnabled = True
        Me.cbProveedorAux.Location = New System.Drawing.Point(136, 94)
        Me.cbProveedorAux.Name = "cbProveedorAux"
        Me.cbProveedorAux.Size = New System.Drawing.Size(224, 22)
        Me.cbProveedorAux.TabIndex = 108
        'Label20
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(30, 95)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(109, 22)
        Me.Label20.TabIndex = 109
        Me.Label20.Text = "Proveedor"
        'Label19
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(26, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(380, 66)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "VARIOS PROVEEDORES PARA EL MISMO PRODUCTO"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Panel4
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel4.Controls.Add(Me.PictureBox5)
        Me.Panel4.Controls.Add(Me.cbSubSeccion)
        Me.Panel4.Controls.Add(Me.Label33)
        Me.Panel4.Controls.Add(Me.panelCR)
        Me.Panel4.Controls.Add(Me.cmdNuevoCodigo)
        Me.Panel4.Controls.Add(Me.cmdCopiarProducto)
        Me.Panel4.Controls.Add(Me.cmdOtrosProveedores)
        Me.Panel4.Controls.Add(Me.PictureBox3)
        Me.Panel4.Controls.Add(Me.PictureBox2)
        Me.Panel4.Controls.Add(Me.txtStockMinimo)
        Me.Panel4.Controls.Add(Me.txtStock)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.cbSeccion)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.txtImpuesto)
        Me.Panel4.Controls.Add(Me.txtPrecio)
        Me.Panel4.Controls.Add(Me.txtCoste)
        Me.Panel4.Controls.Add(Me.cbProveedor)
        Me.Panel4.Controls.Add(Me.txtCodigo)
        Me.Panel4.Controls.Add(Me.txtDescripcion)
        Me.Panel4.Controls.Add(Me.gridProductos)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.GroupBox1)
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Location = New System.Drawing.Point(52, 20)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(916, 561)
        Me.Panel4.TabIndex = 70
        'PictureBox5
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(459, 179)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox5.TabIndex = 238
        Me.PictureBox5.TabStop = False
        'cbSubSeccion
        Me.cbSubSeccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSubSeccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSubSeccion.FormattingEnabled = True
        Me.cbSubSeccion.Location = New System.Drawing.Point(341, 179)
        Me.cbSubSeccion.Name = "cbSubSeccion"
        Me.cbSubSeccion.Size = New System.Drawing.Size(112, 22)
        Me.cbSubSeccion.TabIndex = 236
        'Label33
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(262, 182)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(79, 22)
        Me.Label33.TabIndex = 237
        Me.Label33.Text = "SubSección"
        'panelCR
        Me.panelCR.Controls.Add(Me.cmbCodTarifaImpuesto)
        Me.panelCR.Controls.Add(Me.Label42)
        Me.panelCR.Controls.Add(Me.Label44)
        Me.panelCR.Controls.Add(Me.txtCodCabys)
        Me.panelCR.Controls.Add(Me.cmbCodImpCR)
        Me.panelCR.Controls.Add(Me.Label31)
        Me.panelCR.Controls.Add(Me.cmbTipoProdCR)
        Me.panelCR.Controls.Add(Me.Label32)
        Me.panelCR.Location = New System.Drawing.Point(489, 204)
        Me.panelCR.Name = "panelCR"
        Me.panelCR.Size = New System.Drawing.Size(412, 137)
        Me.panelCR.TabIndex = 235
        Me.panelCR.TabStop = False
        Me.panelCR.Text = "Datos Facturación Electrónica Costa Rica"
        Me.panelCR.Visible = False
        'cmbCodTarifaImpuesto
        Me.cmbCodTarifaImpuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmbCodTarifaImpuesto.FormattingEnabled = True
        Me.cmbCodTarifaImpuesto.Items.AddRange(New Object() {"02 Tarifa 0% (Exento)", "03 Reducida 1%", "04 Reducida 2%", "05 Reducida 4%", "06 Transitorio 0%", "07 Transitorio 4%", "08 Transitorio 8%", "09 Exento según normativa vigente"})
        Me.cmbCodTarifaImpuesto.Location = New System.Drawing.Point(140, 108)
        Me.cmbCodTarifaImpuesto.Name = "cmbCodTarifaImpuesto"
        Me.cmbCodTarifaImpuesto.Size = New System.Drawing.Size(234, 22)
        Me.cmbCodTarifaImpuesto.TabIndex = 714
        'Label42
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(19, 111)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(105, 14)
        Me.Label42.TabIndex = 713
        Me.Label42.Text = "Cód. tarifa impuesto"
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(19, 85)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(94, 14)
        Me.Label44.TabIndex = 712
        Me.Label44.Text = "Código Cabys SM"
        'txtCodCabys
        Me.txtCodCabys.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodCabys.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodCabys.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtCodCabys.Location = New System.Drawing.Point(140, 85)
        Me.txtCodCabys.MaxLength = 150
        Me.txtCodCabys.Name = "txtCodCabys"
        Me.txtCodCabys.Size = New System.Drawing.Size(234, 15)
        Me.txtCodCabys.TabIndex = 711
        'cmbCodImpCR
        Me.cmbCodImpCR.FormattingEnabled = True
        Me.cmbCodImpCR.Items.AddRange(New Object() {"", "07=IVA (Impuesto al Valor Agregado)", "01=Impuesto Selectivo de Consumo", "02=Impuesto Único a los Combustibles", "08=Impuesto específico de bebidas alcohólicas", "12=Impuesto Específico sobre las bebidas envasadas sin contenido alcohólico y jabones de tocador", "03=Impuesto Específico de Cemento", "04=Impuesto Ad-valorem", "05=Impuesto Específico de la actividad de Hidrocarburos", "06=Impuestos de Servicio", "", "", "", "99=Otros"})
        Me.cmbCodImpCR.Location = New System.Drawing.Point(140, 54)
        Me.cmbCodImpCR.Name = "cmbCodImpCR"
        Me.cmbCodImpCR.Size = New System.Drawing.Size(223, 21)
        Me.cmbCodImpCR.TabIndex = 235
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(19, 57)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(115, 14)
        Me.Label31.TabIndex = 234
        Me.Label31.Text = "Código impuesto"
        'cmbTipoProdCR
        Me.cmbTipoProdCR.FormattingEnabled = True
        Me.cmbTipoProdCR.Items.AddRange(New Object() {"01=Código del producto del vendedor", "02=Código del producto del comprador", "03=Código del producto asignado por la industria", "04=Código del producto asignado por el vendedor", "99=Otros"})
        Me.cmbTipoProdCR.Location = New System.Drawing.Point(140, 26)
        Me.cmbTipoProdCR.Name = "cmbTipoProdCR"
        Me.cmbTipoProdCR.Size = New System.Drawing.Size(234, 21)
        Me.cmbTipoProdCR.TabIndex = 233
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(19, 29)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(93, 14)
        Me.Label32.TabIndex = 232
        Me.Label32.Text = "Código producto"
        'cmdNuevoCodigo
        Me.cmdNuevoCodigo.BackColor = System.Drawing.Color.White
        Me.cmdNuevoCodigo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNuevoCodigo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuevoCodigo.Image = CType(resources.GetObject("cmdNuevoCodigo.Image"), System.Drawing.Image)
        Me.cmdNuevoCodigo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdNuevoCodigo.Location = New System.Drawing.Point(269, 4)
        Me.cmdNuevoCodigo.Name = "cmdNuevoCodigo"
        Me.cmdNuevoCodigo.Size = New System.Drawing.Size(123, 44)
        Me.cmdNuevoCodigo.TabIndex = 149
        Me.cmdNuevoCodigo.Text = "Nuevo código"
        Me.cmdNuevoCodigo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNuevoCodigo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNuevoCodigo.UseVisualStyleBackColor = False
        'cmdCopiarProducto
        Me.cmdCopiarProducto.BackColor = System.Drawing.Color.White
        Me.cmdCopiarProducto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCopiarProducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopiarProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopiarProducto.ForeColor = System.Drawing.Color.Black
        Me.cmdCopiarProducto.Image = CType(resources.GetObject("cmdCopiarProducto.Image"), System.Drawing.Image)
        Me.cmdCopiarProducto.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCopiarProducto.Location = New System.Drawing.Point(393, 4)
        Me.cmdCopiarProducto.Name = "cmdCopiarProducto"
        Me.cmdCopiarProducto.Size = New System.Drawing.Size(88, 44)
        Me.cmdCopiarProducto.TabIndex = 147
        Me.cmdCopiarProducto.Text = "Copiar"
        Me.cmdCopiarProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCopiarProducto.UseVisualStyleBackColor = False
        'cmdOtrosProveedores
        Me.cmdOtrosProveedores.BackColor = System.Drawing.Color.White
        Me.cmdOtrosProveedores.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdOtrosProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOtrosProveedores.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOtrosProveedores.ForeColor = System.Drawing.Color.Black
        Me.cmdOtrosProveedores.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOtrosProveedores.Location = New System.Drawing.Point(92, 148)
        Me.cmdOtrosProveedores.Name = "cmdOtrosProveedores"
        Me.cmdOtrosProveedores.Size = New System.Drawing.Size(361, 26)
        Me.cmdOtrosProveedores.TabIndex = 109
        Me.cmdOtrosProveedores.Text = "Varios proveedores"
        Me.cmdOtrosProveedores.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOtrosProveedores.UseVisualStyleBackColor = False
        'PictureBox3
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(232, 179)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox3.TabIndex = 108
        Me.PictureBox3.TabStop = False
        'PictureBox2
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(457, 119)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.TabIndex = 107
        Me.PictureBox2.TabStop = False
        'txtStockMinimo
        Me.txtStockMinimo.BackColor = System.Drawing.Color.White
        Me.txtStockMinimo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStockMinimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStockMinimo.ForeColor = System.Drawing.Color.Black
        Me.txtStockMinimo.Location = New System.Drawing.Point(356, 289)
        Me.txtStockMinimo.Name = "txtStockMinimo"
        Me.txtStockMinimo.Size = New System.Drawing.Size(69, 15)
        Me.txtStockMinimo.TabIndex = 9
        'txtStock
        Me.txtStock.BackColor = System.Drawing.Color.White
        Me.txtStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.ForeColor = System.Drawing.Color.Black
        Me.txtStock.Location = New System.Drawing.Point(96, 289)
        Me.txtStock.Name = "txtStock"
        Me.txtStock.ReadOnly = True
        Me.txtStock.Size = New System.Drawing.Size(76, 15)
        Me.txtStock.TabIndex = 8
        'Label17
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(258, 288)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 22)
        Me.Label17.TabIndex = 88
        Me.Label17.Text = "Stock Mínimo:"
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(8, 289)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 14)
        Me.Label18.TabIndex = 87
        Me.Label18.Text = "Stock"
        'cbSeccion
        Me.cbSeccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSeccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSeccion.FormattingEnabled = True
        Me.cbSeccion.Location = New System.Drawing.Point(96, 181)
        Me.cbSeccion.Name = "cbSeccion"
        Me.cbSeccion.Size = New System.Drawing.Size(127, 22)
        Me.cbSeccion.TabIndex = 4
        'Label15
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(8, 182)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(109, 22)
        Me.Label15.TabIndex = 83
        Me.Label15.Text = "Sección"
        'Label14
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(13, 538)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(176, 17)
        Me.Label14.TabIndex = 81
        Me.Label14.Text = "Precio de venta al cliente:"
        'txtImpuesto
        Me.txtImpuesto.BackColor = System.Drawing.Color.White
        Me.txtImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImpuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpuesto.ForeColor = System.Drawing.Color.Black
        Me.txtImpuesto.Location = New System.Drawing.Point(356, 252)
        Me.txtImpuesto.Name = "txtImpuesto"
        Me.txtImpuesto.Size = New System.Drawing.Size(69, 15)
        Me.txtImpuesto.TabIndex = 7
        'txtPrecio
        Me.txtPrecio.BackColor = System.Drawing.Color.White
        Me.txtPrecio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecio.ForeColor = System.Drawing.Color.Black
        Me.txtPrecio.Location = New System.Drawing.Point(96, 247)
        Me.txtPrecio.Name = "txtPrecio"
        Me.txtPrecio.Size = New System.Drawing.Size(127, 30)
        Me.txtPrecio.TabIndex = 6
        Me.txtPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtCoste
        Me.txtCoste.BackColor = System.Drawing.Color.White
        Me.txtCoste.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCoste.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCoste.ForeColor = System.Drawing.Color.Black
        Me.txtCoste.Location = New System.Drawing.Point(96, 218)
        Me.txtCoste.Name = "txtCoste"
        Me.txtCoste.Size = New System.Drawing.Size(127, 15)
        Me.txtCoste.TabIndex = 5
        'cbProveedor
        Me.cbProveedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProveedor.FormattingEnabled = True
        Me.cbProveedor.Location = New System.Drawing.Point(96, 118)
        Me.cbProveedor.Name = "cbProveedor"
        Me.cbProveedor.Size = New System.Drawing.Size(354, 22)
        Me.cbProveedor.TabIndex = 3
        'txtCodigo
        Me.txtCodigo.BackColor = System.Drawing.Color.White
        Me.txtCodigo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.ForeColor = System.Drawing.Color.Black
        Me.txtCodigo.Location = New System.Drawing.Point(92, 19)
        Me.txtCodigo.MaxLength = 20
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(153, 15)
        Me.txtCodigo.TabIndex = 1
        'txtDescripcion
        Me.txtDescripcion.BackColor = System.Drawing.Color.White
        Me.txtDescripcion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDescripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescripcion.ForeColor = System.Drawing.Color.Black
        Me.txtDescripcion.Location = New System.Drawing.Point(96, 53)
        Me.txtDescripcion.MaxLength = 255
        Me.txtDescripcion.Multiline = True
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(354, 53)
        Me.txtDescripcion.TabIndex = 2
        'gridProductos
        Me.gridProductos.AllowUserToAddRows = False
        Me.gridProductos.AllowUserToResizeRows = False
        Me.gridProductos.BackgroundColor = System.Drawing.Color.White
        Me.gridProductos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridProductos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_cli, Me.Pasillo, Me.Fila, Me.Columna, Me.stockminimo, Me.Descripcion, Me.stock, Me.coste, Me.precio, Me.codigo_interno, Me.proveedor, Me.seccion, Me.subseccion, Me.impuesto, Me.observaciones, Me.color, Me.imagen, Me.Activo, Me.modoVenta, Me.Producto_Elaborado})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridProductos.DefaultCellStyle = DataGridViewCellStyle6
        Me.gridProductos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridProductos.Location = New System.Drawing.Point(489, 28)
        Me.gridProductos.Name = "gridProductos"
        Me.gridProductos.ReadOnly = True
        Me.gridProductos.RowHeadersVisible = False
        Me.gridProductos.Size = New System.Drawing.Size(413, 313)
        Me.gridProductos.TabIndex = 75
        'Label7
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(258, 252)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 22)
        Me.Label7.TabIndex = 73
        Me.Label7.Text = "Impuesto:"
        'Label6
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(8, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 41)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Precio de venta sin impuesto:"
        'Label13
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(431, 252)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 22)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "Kg"
        'Label5
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 22)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Descripción:"
        'Label2
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 15)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Código"
        'Label9
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(8, 218)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(183, 22)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Coste del producto sin impuesto:"
        'Label3
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(8, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 22)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Proveedor:"
        'Label8
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(488, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(248, 26)
        Me.Label8.TabIndex = 76
        Me.Label8.Text = "* LISTADO DE ARTÍCULOS"
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.chkElaborado)
        Me.GroupBox1.Controls.Add(Me.txtSerie)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtPasillo)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.chkActivo)
        Me.GroupBox1.Controls.Add(Me.txtFila)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.txtColumna)
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.txtObservaciones)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 312)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 219)
        Me.GroupBox1.TabIndex = 248
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos adicionales"
        'chkElaborado
        Me.chkElaborado.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkElaborado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkElaborado.Location = New System.Drawing.Point(316, 197)
        Me.chkElaborado.Name = "chkElaborado"
        Me.chkElaborado.Size = New System.Drawing.Size(150, 23)
        Me.chkElaborado.TabIndex = 248
        Me.chkElaborado.Text = "Producto para elaborar"
        Me.chkElaborado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkElaborado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkElaborado.UseVisualStyleBackColor = True
        Me.chkElaborado.Visible = False
        'txtSerie
        Me.txtSerie.BackColor = System.Drawing.Color.White
        Me.txtSerie.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerie.ForeColor = System.Drawing.Color.Black
        Me.txtSerie.Location = New System.Drawing.Point(92, 197)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Size = New System.Drawing.Size(76, 15)
        Me.txtSerie.TabIndex = 246
        'Panel6
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel6.Controls.Add(Me.cmdQuitarImagen)
        Me.Panel6.Controls.Add(Me.cmdQuitarColor)
        Me.Panel6.Controls.Add(Me.picImagenTPV)
        Me.Panel6.Controls.Add(Me.Label28)
        Me.Panel6.Controls.Add(Me.Label27)
        Me.Panel6.Controls.Add(Me.picColorTPV)
        Me.Panel6.Location = New System.Drawing.Point(296, 28)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(168, 121)
        Me.Panel6.TabIndex = 111
        'cmdQuitarImagen
        Me.cmdQuitarImagen.BackColor = System.Drawing.Color.White
        Me.cmdQuitarImagen.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdQuitarImagen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuitarImagen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuitarImagen.ForeColor = System.Drawing.Color.Black
        Me.cmdQuitarImagen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdQuitarImagen.Location = New System.Drawing.Point(93, 88)
        Me.cmdQuitarImagen.Name = "cmdQuitarImagen"
        Me.cmdQuitarImagen.Size = New System.Drawing.Size(68, 25)
        Me.cmdQuitarImagen.TabIndex = 249
        Me.cmdQuitarImagen.Text = "Quitar"
        Me.cmdQuitarImagen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdQuitarImagen.UseVisualStyleBackColor = False
        'cmdQuitarColor
        Me.cmdQuitarColor.BackColor = System.Drawing.Color.White
        Me.cmdQuitarColor.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdQuitarColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuitarColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuitarColor.ForeColor = System.Drawing.Color.Black
        Me.cmdQuitarColor.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdQuitarColor.Location = New System.Drawing.Point(9, 88)
        Me.cmdQuitarColor.Name = "cmdQuitarColor"
        Me.cmdQuitarColor.Size = New System.Drawing.Size(67, 25)
        Me.cmdQuitarColor.TabIndex = 248
        Me.cmdQuitarColor.Text = "Quitar"
        Me.cmdQuitarColor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdQuitarColor.UseVisualStyleBackColor = False
        'picImagenTPV
        Me.picImagenTPV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picImagenTPV.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picImagenTPV.Location = New System.Drawing.Point(93, 23)
        Me.picImagenTPV.Name = "picImagenTPV"
        Me.picImagenTPV.Size = New System.Drawing.Size(67, 61)
        Me.picImagenTPV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImagenTPV.TabIndex = 9
        Me.picImagenTPV.TabStop = False
        'Label28
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(9, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(68, 15)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Color TPV:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label27
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(90, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 15)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Imágen TPV:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'picColorTPV
        Me.picColorTPV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picColorTPV.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picColorTPV.Location = New System.Drawing.Point(9, 23)
        Me.picColorTPV.Name = "picColorTPV"
        Me.picColorTPV.Size = New System.Drawing.Size(67, 61)
        Me.picColorTPV.TabIndex = 6
        Me.picColorTPV.UseVisualStyleBackColor = True
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(4, 200)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(69, 14)
        Me.Label43.TabIndex = 247
        Me.Label43.Text = "Nº de Serie:"
        'Label34
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(4, 154)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(81, 22)
        Me.Label34.TabIndex = 240
        Me.Label34.Text = "Ubicación"
        'txtPasillo
        Me.txtPasillo.BackColor = System.Drawing.Color.White
        Me.txtPasillo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPasillo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPasillo.ForeColor = System.Drawing.Color.Black
        Me.txtPasillo.Location = New System.Drawing.Point(92, 154)
        Me.txtPasillo.MaxLength = 3
        Me.txtPasillo.Name = "txtPasillo"
        Me.txtPasillo.Size = New System.Drawing.Size(69, 15)
        Me.txtPasillo.TabIndex = 11
        Me.txtPasillo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label35
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(89, 172)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 22)
        Me.Label35.TabIndex = 241
        Me.Label35.Text = "Pasillo"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'chkActivo
        Me.chkActivo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivo.Location = New System.Drawing.Point(177, 196)
        Me.chkActivo.Name = "chkActivo"
        Me.chkActivo.Size = New System.Drawing.Size(130, 24)
        Me.chkActivo.TabIndex = 146
        Me.chkActivo.Text = "En stock"
        Me.chkActivo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkActivo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkActivo.UseVisualStyleBackColor = True
        'txtFila
        Me.txtFila.BackColor = System.Drawing.Color.White
        Me.txtFila.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFila.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFila.ForeColor = System.Drawing.Color.Black
        Me.txtFila.Location = New System.Drawing.Point(167, 154)
        Me.txtFila.MaxLength = 3
        Me.txtFila.Name = "txtFila"
        Me.txtFila.Size = New System.Drawing.Size(69, 15)
        Me.txtFila.TabIndex = 12
        Me.txtFila.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label36
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(164, 172)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 22)
        Me.Label36.TabIndex = 243
        Me.Label36.Text = "Fila"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'txtColumna
        Me.txtColumna.BackColor = System.Drawing.Color.White
        Me.txtColumna.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtColumna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColumna.ForeColor = System.Drawing.Color.Black
        Me.txtColumna.Location = New System.Drawing.Point(242, 154)
        Me.txtColumna.MaxLength = 3
        Me.txtColumna.Name = "txtColumna"
        Me.txtColumna.Size = New System.Drawing.Size(69, 15)
        Me.txtColumna.TabIndex = 13
        Me.txtColumna.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Panel7
        Me.Panel7.Controls.Add(Me.optPeso)
        Me.Panel7.Controls.Add(Me.optUnidades)
        Me.Panel7.Controls.Add(Me.Label23)
        Me.Panel7.Location = New System.Drawing.Point(7, 24)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(267, 41)
        Me.Panel7.TabIndex = 148
        'optPeso
        Me.optPeso.AutoSize = True
        Me.optPeso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPeso.Location = New System.Drawing.Point(171, 20)
        Me.optPeso.Name = "optPeso"
        Me.optPeso.Size = New System.Drawing.Size(52, 17)
        Me.optPeso.TabIndex = 90
        Me.optPeso.Text = "Peso"
        Me.optPeso.UseVisualStyleBackColor = True
        'optUnidades
        Me.optUnidades.AutoSize = True
        Me.optUnidades.Checked = True
        Me.optUnidades.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUnidades.Location = New System.Drawing.Point(43, 20)
        Me.optUnidades.Name = "optUnidades"
        Me.optUnidades.Size = New System.Drawing.Size(77, 17)
        Me.optUnidades.TabIndex = 89
        Me.optUnidades.TabStop = True
        Me.optUnidades.Text = "Unidades"
        Me.optUnidades.UseVisualStyleBackColor = True
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(4, -2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(178, 14)
        Me.Label23.TabIndex = 88
        Me.Label23.Text = "Este producto se vende por a:"
        'Label37
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(239, 172)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 22)
        Me.Label37.TabIndex = 245
        Me.Label37.Text = "Columna"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'txtObservaciones
        Me.txtObservaciones.BackColor = System.Drawing.Color.White
        Me.txtObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtObservaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservaciones.ForeColor = System.Drawing.Color.Black
        Me.txtObservaciones.Location = New System.Drawing.Point(7, 85)
        Me.txtObservaciones.MaxLength = 255
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(267, 56)
        Me.txtObservaciones.TabIndex = 10
        'Label4
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(4, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 24)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Observaciones"
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(487, 352)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(421, 179)
        Me.GroupBox2.TabIndex = 249
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Búsqueda avanzada"
        'Panel5
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel5.Controls.Add(Me.PictureBox7)
        Me.Panel5.Controls.Add(Me.PictureBox6)
        Me.Panel5.Controls.Add(Me.Label39)
        Me.Panel5.Controls.Add(Me.txtBuscaColumna)
        Me.Panel5.Controls.Add(Me.Label40)
        Me.Panel5.Controls.Add(Me.txtBuscaFila)
        Me.Panel5.Controls.Add(Me.Label41)
        Me.Panel5.Controls.Add(Me.txtBuscaPasillo)
        Me.Panel5.Controls.Add(Me.cbSeccionBusca)
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        Me.Panel5.Controls.Add(Me.cbProveedorBusca)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.txtBuscaCodigo)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Label38)
        Me.Panel5.Location = New System.Drawing.Point(6, 25)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(413, 141)
        Me.Panel5.TabIndex = 80
        'PictureBox7
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(7, 94)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 19)
        Me.PictureBox7.TabIndex = 253
        Me.PictureBox7.TabStop = False
        'PictureBox6
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(6, 55)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(24, 19)
        Me.PictureBox6.TabIndex = 252
        Me.PictureBox6.TabStop = False
        'Label39
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(180, 116)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(72, 22)
        Me.Label39.TabIndex = 251
        Me.Label39.Text = "Columna"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'txtBuscaColumna
        Me.txtBuscaColumna.BackColor = System.Drawing.Color.White
        Me.txtBuscaColumna.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaColumna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaColumna.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaColumna.Location = New System.Drawing.Point(183, 98)
        Me.txtBuscaColumna.MaxLength = 3
        Me.txtBuscaColumna.Name = "txtBuscaColumna"
        Me.txtBuscaColumna.Size = New System.Drawing.Size(69, 15)
        Me.txtBuscaColumna.TabIndex = 248
        Me.txtBuscaColumna.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label40
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(105, 116)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(72, 22)
        Me.Label40.TabIndex = 250
        Me.Label40.Text = "Fila"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'txtBuscaFila
        Me.txtBuscaFila.BackColor = System.Drawing.Color.White
        Me.txtBuscaFila.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaFila.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaFila.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaFila.Location = New System.Drawing.Point(108, 98)
        Me.txtBuscaFila.MaxLength = 3
        Me.txtBuscaFila.Name = "txtBuscaFila"
        Me.txtBuscaFila.Size = New System.Drawing.Size(69, 15)
        Me.txtBuscaFila.TabIndex = 247
        Me.txtBuscaFila.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label41
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(30, 116)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(72, 22)
        Me.Label41.TabIndex = 249
        Me.Label41.Text = "Pasillo"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'txtBuscaPasillo
        Me.txtBuscaPasillo.BackColor = System.Drawing.Color.White
        Me.txtBuscaPasillo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaPasillo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaPasillo.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaPasillo.Location = New System.Drawing.Point(33, 98)
        Me.txtBuscaPasillo.MaxLength = 3
        Me.txtBuscaPasillo.Name = "txtBuscaPasillo"
        Me.txtBuscaPasillo.Size = New System.Drawing.Size(69, 15)
        Me.txtBuscaPasillo.TabIndex = 246
        Me.txtBuscaPasillo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'cbSeccionBusca
        Me.cbSeccionBusca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSeccionBusca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSeccionBusca.FormattingEnabled = True
        Me.cbSeccionBusca.Location = New System.Drawing.Point(252, 55)
        Me.cbSeccionBusca.Name = "cbSeccionBusca"
        Me.cbSeccionBusca.Size = New System.Drawing.Size(154, 22)
        Me.cbSeccionBusca.TabIndex = 74
        'Label16
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(253, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(153, 20)
        Me.Label16.TabIndex = 73
        Me.Label16.Text = "Sección (seleccionar)"
        'txtBuscaNombre
        Me.txtBuscaNombre.BackColor = System.Drawing.Color.White
        Me.txtBuscaNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaNombre.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaNombre.Location = New System.Drawing.Point(33, 24)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(207, 15)
        Me.txtBuscaNombre.TabIndex = 8
        'cbProveedorBusca
        Me.cbProveedorBusca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbProveedorBusca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProveedorBusca.FormattingEnabled = True
        Me.cbProveedorBusca.Location = New System.Drawing.Point(33, 55)
        Me.cbProveedorBusca.Name = "cbProveedorBusca"
        Me.cbProveedorBusca.Size = New System.Drawing.Size(207, 22)
        Me.cbProveedorBusca.TabIndex = 72
        'Label1
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(30, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 20)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Proveedor (seleccionar)"
        'PictureBox1
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 19)
        Me.PictureBox1.TabIndex = 70
        Me.PictureBox1.TabStop = False
        'txtBuscaCodigo
        Me.txtBuscaCodigo.BackColor = System.Drawing.Color.White
        Me.txtBuscaCodigo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaCodigo.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaCodigo.Location = New System.Drawing.Point(252, 24)
        Me.txtBuscaCodigo.Name = "txtBuscaCodigo"
        Me.txtBuscaCodigo.Size = New System.Drawing.Size(154, 15)
        Me.txtBuscaCodigo.TabIndex = 9
        'Label11
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(253, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 20)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Código barras"
        'Label10
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(30, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 20)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "Descripción"
        'Label38
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(30, 81)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(197, 20)
        Me.Label38.TabIndex = 75
        Me.Label38.Text = "Proveedor (buscar)"
        'tmrResaltoBoton
        Me.tmrResaltoBoton.Interval = 500
        'codigo_cli
        Me.codigo_cli.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codigo_cli.DataPropertyName = "codigo"
        Me.codigo_cli.FillWeight = 130.0!
        Me.codigo_cli.HeaderText = "Código"
        Me.codigo_cli.Name = "codigo_cli"
        Me.codigo_cli.ReadOnly = True
        'Pasillo
        Me.Pasillo.DataPropertyName = "pasillo"
        Me.Pasillo.HeaderText = "Pasillo"
        Me.Pasillo.Name = "Pasillo"
        Me.Pasillo.ReadOnly = True
        Me.Pasillo.Visible = False
        'Fila
        Me.Fila.DataPropertyName = "fila"
        Me.Fila.HeaderText = "Fila"
        Me.Fila.Name = "Fila"
        Me.Fila.ReadOnly = True
        Me.Fila.Visible = False
        'Columna
        Me.Columna.DataPropertyName = "columna"
        Me.Columna.HeaderText = "Columna"
        Me.Columna.Name = "Columna"
        Me.Columna.ReadOnly = True
        Me.Columna.Visible = False
        'stockminimo
        Me.stockminimo.DataPropertyName = "stockminimo"
        Me.stockminimo.HeaderText = "stockminimo"
        Me.stockminimo.Name = "stockminimo"
        Me.stockminimo.ReadOnly = True
        Me.stockminimo.Visible = False
        'Descripcion
        Me.Descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Descripcion.DataPropertyName = "descripcion"
        Me.Descripcion.FillWeight = 250.0!
        Me.Descripcion.HeaderText = "Descripcion"
        Me.Descripcion.Name = "Descripcion"
        Me.Descripcion.ReadOnly = True
        'stock
        Me.stock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.stock.DataPropertyName = "stock"
        Me.stock.FillWeight = 60.0!
        Me.stock.HeaderText = "Stock"
        Me.stock.Name = "stock"
        Me.stock.ReadOnly = True
        'coste
        Me.coste.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.coste.DataPropertyName = "coste"
        Me.coste.FillWeight = 80.0!
        Me.coste.HeaderText = "Coste"
        Me.coste.Name = "coste"
        Me.coste.ReadOnly = True
        'precio
        Me.precio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.precio.DataPropertyName = "precio"
        Me.precio.FillWeight = 70.0!
        Me.precio.HeaderText = "Precio (s/iva)"
        Me.precio.Name = "precio"
        Me.precio.ReadOnly = True
        'codigo_interno
        Me.codigo_interno.DataPropertyName = "codbarras"
        Me.codigo_interno.HeaderText = "codigo_interno"
        Me.codigo_interno.Name = "codigo_interno"
        Me.codigo_interno.ReadOnly = True
        Me.codigo_interno.Visible = False
        'proveedor
        Me.proveedor.DataPropertyName = "proveedor"
        Me.proveedor.HeaderText = "proveedor"
        Me.proveedor.Name = "proveedor"
        Me.proveedor.ReadOnly = True
        Me.proveedor.Visible = False
        'seccion
        Me.seccion.DataPropertyName = "seccion"
        Me.seccion.HeaderText = "seccion"
        Me.seccion.Name = "seccion"
        Me.seccion.ReadOnly = True
        Me.seccion.Visible = False
        'subseccion
        Me.subseccion.DataPropertyName = "subseccion"
        Me.subseccion.HeaderText = "subseccion"
        Me.subseccion.Name = "subseccion"
        Me.subseccion.ReadOnly = True
        Me.subseccion.Visible = False
        'impuesto
        Me.impuesto.DataPropertyName = "impuesto"
        Me.impuesto.HeaderText = "impuesto"
        Me.impuesto.Name = "impuesto"
        Me.impuesto.ReadOnly = True
        Me.impuesto.Visible = False
        'observaciones
        Me.observaciones.DataPropertyName = "observaciones"
        Me.observaciones.HeaderText = "observaciones"
        Me.observaciones.Name = "observaciones"
        Me.observaciones.ReadOnly = True
        Me.observaciones.Visible = False
        'color
        Me.color.DataPropertyName = "color"
        Me.color.HeaderText = "color"
        Me.color.Name = "color"
        Me.color.ReadOnly = True
        Me.color.Visible = False
        'imagen
        Me.imagen.DataPropertyName = "imagen"
        Me.imagen.HeaderText = "imagen"
        Me.imagen.Name = "imagen"
        Me.imagen.ReadOnly = True
        Me.imagen.Visible = False
        'Activo
        Me.Activo.DataPropertyName = "Activo"
        Me.Activo.HeaderText = "Activo"
        Me.Activo.Name = "Activo"
        Me.Activo.ReadOnly = True
        Me.Activo.Visible = False
        'modoVenta
        Me.modoVenta.DataPropertyName = "modoVenta"
        Me.modoVenta.HeaderText = "modoVenta"
        Me.modoVenta.Name = "modoVenta"
        Me.modoVenta.ReadOnly = True
        Me.modoVenta.Visible = False
        'Producto_Elaborado
        Me.Producto_Elaborado.DataPropertyName = "Producto_Elaborado"
        Me.Producto_Elaborado.HeaderText = "Producto_Elaborado"
        Me.Producto_Elaborado.Name = "Producto_Elaborado"
        Me.Producto_Elaborado.ReadOnly = True
        Me.Producto_Elaborado.Visible = False
        'frmPrincipal
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Productos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.frOkCancel.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.frEliminar.ResumeLayout(False)
        Me.fr_NuevoCodigo.ResumeLayout(False)
        Me.fr_NuevoCodigo_2.ResumeLayout(False)
        Me.fr_NuevoCodigo_2.PerformLayout()
        CType(Me.grid_Codigos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frProveedores.ResumeLayout(False)
        Me.frProveedores.PerformLayout()
        CType(Me.gridProveedores, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelCR.ResumeLayout(False)
        Me.panelCR.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.picImagenTPV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
