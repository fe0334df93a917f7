Partial Class frmHacerPrevision
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHacerPrevision))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.coste = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoItemDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.preciounitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.seccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bruto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_interno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridDetalles = New System.Windows.Forms.DataGridView()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.desc_unitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_Albaran = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_albaran = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.subseccion_prod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.seccion_prod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.impuestoprod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecioProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrEmpleados = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.lblEmpSeleccionados = New System.Windows.Forms.Label()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.frEmpleados = New System.Windows.Forms.Panel()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gridImpuesto = New System.Windows.Forms.DataGridView()
        Me.baseImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuotaImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridTotales = New System.Windows.Forms.DataGridView()
        Me.TotalBruto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalDescuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Neto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IRPF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.REquiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalGeneral = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridProductos = New System.Windows.Forms.DataGridView()
        Me.codigoBarrasProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescripcionProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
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
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.txtNomPrevision = New System.Windows.Forms.TextBox()
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.frEmpleados.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridImpuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridTotales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'coste
        '
        Me.coste.DataPropertyName = "coste"
        Me.coste.HeaderText = "coste"
        Me.coste.Name = "coste"
        Me.coste.Visible = False
        '
        'TipoItemDetalle
        '
        Me.TipoItemDetalle.HeaderText = "TipoItemDetalle"
        Me.TipoItemDetalle.Name = "TipoItemDetalle"
        Me.TipoItemDetalle.Visible = False
        Me.TipoItemDetalle.Width = 60
        '
        'Total
        '
        Me.Total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Total.DefaultCellStyle = DataGridViewCellStyle1
        Me.Total.FillWeight = 60.0!
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        Me.Total.Visible = False
        '
        'importeImpuesto
        '
        Me.importeImpuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.importeImpuesto.DefaultCellStyle = DataGridViewCellStyle2
        Me.importeImpuesto.FillWeight = 60.0!
        Me.importeImpuesto.HeaderText = "Imp. Impuesto"
        Me.importeImpuesto.Name = "importeImpuesto"
        Me.importeImpuesto.ReadOnly = True
        Me.importeImpuesto.Visible = False
        '
        'impuesto
        '
        Me.impuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.impuesto.DefaultCellStyle = DataGridViewCellStyle3
        Me.impuesto.FillWeight = 30.0!
        Me.impuesto.HeaderText = "Imp."
        Me.impuesto.Name = "impuesto"
        Me.impuesto.Visible = False
        '
        'preciounitario
        '
        Me.preciounitario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.preciounitario.DefaultCellStyle = DataGridViewCellStyle4
        Me.preciounitario.FillWeight = 60.0!
        Me.preciounitario.HeaderText = "Precio Unit."
        Me.preciounitario.Name = "preciounitario"
        Me.preciounitario.Visible = False
        '
        'descuento
        '
        Me.descuento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.descuento.DefaultCellStyle = DataGridViewCellStyle5
        Me.descuento.FillWeight = 60.0!
        Me.descuento.HeaderText = "Desc.%"
        Me.descuento.Name = "descuento"
        Me.descuento.Visible = False
        '
        'seccion
        '
        Me.seccion.DataPropertyName = "seccion"
        Me.seccion.HeaderText = "seccion"
        Me.seccion.Name = "seccion"
        Me.seccion.Visible = False
        '
        'indice
        '
        Me.indice.HeaderText = "indice"
        Me.indice.Name = "indice"
        Me.indice.Visible = False
        Me.indice.Width = 60
        '
        'bruto
        '
        Me.bruto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.bruto.DefaultCellStyle = DataGridViewCellStyle6
        Me.bruto.FillWeight = 60.0!
        Me.bruto.HeaderText = "Bruto"
        Me.bruto.Name = "bruto"
        Me.bruto.ReadOnly = True
        Me.bruto.Visible = False
        '
        'descripcion
        '
        Me.descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.descripcion.FillWeight = 170.0!
        Me.descripcion.HeaderText = "Descripcion"
        Me.descripcion.MaxInputLength = 150
        Me.descripcion.Name = "descripcion"
        '
        'codigo_interno
        '
        Me.codigo_interno.HeaderText = "Cod. Interno"
        Me.codigo_interno.Name = "codigo_interno"
        Me.codigo_interno.Visible = False
        Me.codigo_interno.Width = 80
        '
        'codigoBarras
        '
        Me.codigoBarras.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codigoBarras.FillWeight = 120.0!
        Me.codigoBarras.HeaderText = "Cod.Barras"
        Me.codigoBarras.Name = "codigoBarras"
        '
        'gridDetalles
        '
        Me.gridDetalles.AllowUserToAddRows = False
        Me.gridDetalles.AllowUserToDeleteRows = False
        Me.gridDetalles.AllowUserToResizeColumns = False
        Me.gridDetalles.AllowUserToResizeRows = False
        Me.gridDetalles.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.gridDetalles.BackgroundColor = System.Drawing.Color.White
        Me.gridDetalles.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.gridDetalles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDetalles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Eliminar, Me.codigoBarras, Me.codigo_interno, Me.descripcion, Me.cantidad, Me.bruto, Me.seccion, Me.descuento, Me.preciounitario, Me.impuesto, Me.importeImpuesto, Me.Total, Me.TipoItemDetalle, Me.indice, Me.desc_unitario, Me.num_Albaran, Me.fecha_albaran})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Nirmala UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles.DefaultCellStyle = DataGridViewCellStyle8
        Me.gridDetalles.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridDetalles.Location = New System.Drawing.Point(3, 0)
        Me.gridDetalles.Name = "gridDetalles"
        Me.gridDetalles.RowHeadersVisible = False
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridDetalles.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.gridDetalles.RowTemplate.Height = 25
        Me.gridDetalles.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDetalles.Size = New System.Drawing.Size(863, 225)
        Me.gridDetalles.TabIndex = 334
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.NullValue = CType(resources.GetObject("DataGridViewCellStyle10.NullValue"), Object)
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.White
        Me.Eliminar.DefaultCellStyle = DataGridViewCellStyle10
        Me.Eliminar.FillWeight = 65.0!
        Me.Eliminar.HeaderText = ""
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        '
        'cantidad
        '
        Me.cantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cantidad.DefaultCellStyle = DataGridViewCellStyle11
        Me.cantidad.FillWeight = 60.0!
        Me.cantidad.HeaderText = "Cant."
        Me.cantidad.Name = "cantidad"
        '
        'desc_unitario
        '
        Me.desc_unitario.HeaderText = "desc_unitario"
        Me.desc_unitario.Name = "desc_unitario"
        Me.desc_unitario.Visible = False
        '
        'num_Albaran
        '
        Me.num_Albaran.DataPropertyName = "num_Albaran"
        Me.num_Albaran.HeaderText = "num_Albaran"
        Me.num_Albaran.Name = "num_Albaran"
        Me.num_Albaran.Visible = False
        '
        'fecha_albaran
        '
        Me.fecha_albaran.DataPropertyName = "fecha_albaran"
        Me.fecha_albaran.HeaderText = "fecha_albaran"
        Me.fecha_albaran.Name = "fecha_albaran"
        Me.fecha_albaran.Visible = False
        '
        'subseccion_prod
        '
        Me.subseccion_prod.DataPropertyName = "Sub_Seccion"
        Me.subseccion_prod.HeaderText = "Sub_Seccion"
        Me.subseccion_prod.Name = "subseccion_prod"
        Me.subseccion_prod.Visible = False
        '
        'seccion_prod
        '
        Me.seccion_prod.DataPropertyName = "seccion"
        Me.seccion_prod.HeaderText = "seccion"
        Me.seccion_prod.Name = "seccion_prod"
        Me.seccion_prod.Visible = False
        '
        'impuestoprod
        '
        Me.impuestoprod.DataPropertyName = "impuesto"
        Me.impuestoprod.HeaderText = "impuestoprod"
        Me.impuestoprod.Name = "impuestoprod"
        Me.impuestoprod.Visible = False
        '
        'PrecioProd
        '
        Me.PrecioProd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PrecioProd.DataPropertyName = "Precio"
        Me.PrecioProd.FillWeight = 50.0!
        Me.PrecioProd.HeaderText = "Precio"
        Me.PrecioProd.Name = "PrecioProd"
        Me.PrecioProd.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(1, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1200, 75)
        Me.Panel1.TabIndex = 2
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(1129, 10)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(50, 50)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 195
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(390, 5)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(400, 60)
        Me.lblTitulo.TabIndex = 192
        Me.lblTitulo.Text = "Hacer Prevision"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrEmpleados
        '
        Me.tmrEmpleados.Enabled = True
        Me.tmrEmpleados.Interval = 800
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(99, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdGuardar)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Location = New System.Drawing.Point(0, 690)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1200, 85)
        Me.Panel2.TabIndex = 4
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGuardar.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.Location = New System.Drawing.Point(399, 14)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(96, 57)
        Me.cmdGuardar.TabIndex = 258
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardar.UseVisualStyleBackColor = True
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(586, 13)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(104, 59)
        Me.cmdSalir.TabIndex = 257
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'lblEmpSeleccionados
        '
        Me.lblEmpSeleccionados.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpSeleccionados.Location = New System.Drawing.Point(31, 4)
        Me.lblEmpSeleccionados.Name = "lblEmpSeleccionados"
        Me.lblEmpSeleccionados.Size = New System.Drawing.Size(297, 31)
        Me.lblEmpSeleccionados.TabIndex = 275
        Me.lblEmpSeleccionados.Text = "Empleados Seleccionados"
        Me.lblEmpSeleccionados.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpFecha
        '
        Me.dtpFecha.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(560, 7)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(100, 26)
        Me.dtpFecha.TabIndex = 336
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(500, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 20)
        Me.Label14.TabIndex = 335
        Me.Label14.Text = "Fecha "
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(1023, 447)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 20)
        Me.Label2.TabIndex = 340
        Me.Label2.Text = "/"
        '
        'frEmpleados
        '
        Me.frEmpleados.Controls.Add(Me.txtNomPrevision)
        Me.frEmpleados.Controls.Add(Me.lblEmpSeleccionados)
        Me.frEmpleados.Location = New System.Drawing.Point(429, 477)
        Me.frEmpleados.Name = "frEmpleados"
        Me.frEmpleados.Size = New System.Drawing.Size(339, 39)
        Me.frEmpleados.TabIndex = 342
        '
        'Stock
        '
        Me.Stock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Stock.DataPropertyName = "Stock"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Stock.DefaultCellStyle = DataGridViewCellStyle12
        Me.Stock.FillWeight = 80.0!
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.gridImpuesto)
        Me.Panel3.Controls.Add(Me.gridTotales)
        Me.Panel3.Controls.Add(Me.DataGridView1)
        Me.Panel3.Controls.Add(Me.gridProductos)
        Me.Panel3.Controls.Add(Me.gridDetalles)
        Me.Panel3.Controls.Add(Me.dtpFecha)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.frEmpleados)
        Me.Panel3.Location = New System.Drawing.Point(1, 79)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1200, 560)
        Me.Panel3.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(6, 279)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 16)
        Me.Label3.TabIndex = 447
        Me.Label3.Text = "Total"
        '
        'gridImpuesto
        '
        Me.gridImpuesto.AllowUserToAddRows = False
        Me.gridImpuesto.AllowUserToDeleteRows = False
        Me.gridImpuesto.AllowUserToResizeColumns = False
        Me.gridImpuesto.AllowUserToResizeRows = False
        Me.gridImpuesto.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.gridImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridImpuesto.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Nirmala UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuesto.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.gridImpuesto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridImpuesto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.baseImp, Me.tipoImp, Me.cuotaImp, Me.TotalImpuesto})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuesto.DefaultCellStyle = DataGridViewCellStyle14
        Me.gridImpuesto.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridImpuesto.Location = New System.Drawing.Point(1006, 11)
        Me.gridImpuesto.Name = "gridImpuesto"
        Me.gridImpuesto.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Nirmala UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuesto.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.gridImpuesto.RowHeadersVisible = False
        Me.gridImpuesto.RowTemplate.Height = 10
        Me.gridImpuesto.Size = New System.Drawing.Size(72, 49)
        Me.gridImpuesto.TabIndex = 446
        Me.gridImpuesto.Visible = False
        '
        'baseImp
        '
        Me.baseImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.baseImp.DataPropertyName = "bruto"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.baseImp.DefaultCellStyle = DataGridViewCellStyle16
        Me.baseImp.HeaderText = " Imp. Base"
        Me.baseImp.Name = "baseImp"
        Me.baseImp.ReadOnly = True
        '
        'tipoImp
        '
        Me.tipoImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.tipoImp.DataPropertyName = "Porcentaje_I"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tipoImp.DefaultCellStyle = DataGridViewCellStyle17
        Me.tipoImp.HeaderText = "Tipo Impuesto"
        Me.tipoImp.Name = "tipoImp"
        Me.tipoImp.ReadOnly = True
        '
        'cuotaImp
        '
        Me.cuotaImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cuotaImp.DataPropertyName = "total_iva"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.cuotaImp.DefaultCellStyle = DataGridViewCellStyle18
        Me.cuotaImp.HeaderText = "Cuota"
        Me.cuotaImp.Name = "cuotaImp"
        Me.cuotaImp.ReadOnly = True
        '
        'TotalImpuesto
        '
        Me.TotalImpuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalImpuesto.DataPropertyName = "Total"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N2"
        DataGridViewCellStyle19.NullValue = Nothing
        Me.TotalImpuesto.DefaultCellStyle = DataGridViewCellStyle19
        Me.TotalImpuesto.FillWeight = 60.0!
        Me.TotalImpuesto.HeaderText = "Total"
        Me.TotalImpuesto.Name = "TotalImpuesto"
        Me.TotalImpuesto.ReadOnly = True
        '
        'gridTotales
        '
        Me.gridTotales.AllowUserToAddRows = False
        Me.gridTotales.AllowUserToDeleteRows = False
        Me.gridTotales.AllowUserToResizeColumns = False
        Me.gridTotales.AllowUserToResizeRows = False
        Me.gridTotales.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.gridTotales.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridTotales.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridTotales.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.gridTotales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridTotales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TotalBruto, Me.TotalDescuento, Me.Neto, Me.IRPF, Me.REquiv, Me.ImpTotal, Me.totalGeneral})
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridTotales.DefaultCellStyle = DataGridViewCellStyle21
        Me.gridTotales.GridColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.gridTotales.Location = New System.Drawing.Point(3, 290)
        Me.gridTotales.Name = "gridTotales"
        Me.gridTotales.ReadOnly = True
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Nirmala UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridTotales.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.gridTotales.RowHeadersVisible = False
        Me.gridTotales.Size = New System.Drawing.Size(863, 43)
        Me.gridTotales.TabIndex = 445
        Me.gridTotales.Visible = False
        '
        'TotalBruto
        '
        Me.TotalBruto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.Format = "N2"
        DataGridViewCellStyle23.NullValue = Nothing
        Me.TotalBruto.DefaultCellStyle = DataGridViewCellStyle23
        Me.TotalBruto.HeaderText = "Bruto"
        Me.TotalBruto.Name = "TotalBruto"
        Me.TotalBruto.ReadOnly = True
        '
        'TotalDescuento
        '
        Me.TotalDescuento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDescuento.DefaultCellStyle = DataGridViewCellStyle24
        Me.TotalDescuento.HeaderText = "Descuento"
        Me.TotalDescuento.Name = "TotalDescuento"
        Me.TotalDescuento.ReadOnly = True
        '
        'Neto
        '
        Me.Neto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.Format = "N2"
        DataGridViewCellStyle25.NullValue = Nothing
        Me.Neto.DefaultCellStyle = DataGridViewCellStyle25
        Me.Neto.HeaderText = "Neto"
        Me.Neto.Name = "Neto"
        Me.Neto.ReadOnly = True
        '
        'IRPF
        '
        Me.IRPF.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.Format = "N2"
        DataGridViewCellStyle26.NullValue = Nothing
        Me.IRPF.DefaultCellStyle = DataGridViewCellStyle26
        Me.IRPF.FillWeight = 60.0!
        Me.IRPF.HeaderText = "IRPF"
        Me.IRPF.Name = "IRPF"
        Me.IRPF.ReadOnly = True
        Me.IRPF.Visible = False
        '
        'REquiv
        '
        Me.REquiv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.Format = "N2"
        DataGridViewCellStyle27.NullValue = Nothing
        Me.REquiv.DefaultCellStyle = DataGridViewCellStyle27
        Me.REquiv.HeaderText = "R.Equiv"
        Me.REquiv.Name = "REquiv"
        Me.REquiv.ReadOnly = True
        Me.REquiv.Visible = False
        '
        'ImpTotal
        '
        Me.ImpTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.Format = "C2"
        DataGridViewCellStyle28.NullValue = Nothing
        Me.ImpTotal.DefaultCellStyle = DataGridViewCellStyle28
        Me.ImpTotal.HeaderText = "Total"
        Me.ImpTotal.Name = "ImpTotal"
        Me.ImpTotal.ReadOnly = True
        '
        'totalGeneral
        '
        Me.totalGeneral.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.Format = "N2"
        DataGridViewCellStyle29.NullValue = Nothing
        Me.totalGeneral.DefaultCellStyle = DataGridViewCellStyle29
        Me.totalGeneral.HeaderText = "Total FActura"
        Me.totalGeneral.Name = "totalGeneral"
        Me.totalGeneral.ReadOnly = True
        Me.totalGeneral.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7})
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.DataGridView1.Location = New System.Drawing.Point(3, 291)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Nirmala UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 10
        Me.DataGridView1.Size = New System.Drawing.Size(863, 46)
        Me.DataGridView1.TabIndex = 444
        Me.DataGridView1.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.Format = "N2"
        DataGridViewCellStyle33.NullValue = Nothing
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn7.HeaderText = "Total FActura"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'gridProductos
        '
        Me.gridProductos.AllowUserToAddRows = False
        Me.gridProductos.AllowUserToDeleteRows = False
        Me.gridProductos.AllowUserToResizeColumns = False
        Me.gridProductos.AllowUserToResizeRows = False
        Me.gridProductos.BackgroundColor = System.Drawing.Color.White
        Me.gridProductos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridProductos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.gridProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigoBarrasProd, Me.codigo, Me.DescripcionProd, Me.Stock, Me.PrecioProd, Me.coste, Me.impuestoprod, Me.seccion_prod, Me.subseccion_prod})
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridProductos.DefaultCellStyle = DataGridViewCellStyle35
        Me.gridProductos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridProductos.Location = New System.Drawing.Point(3, 0)
        Me.gridProductos.Name = "gridProductos"
        Me.gridProductos.RowHeadersVisible = False
        Me.gridProductos.Size = New System.Drawing.Size(863, 225)
        Me.gridProductos.TabIndex = 443
        '
        'codigoBarrasProd
        '
        Me.codigoBarrasProd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codigoBarrasProd.DataPropertyName = "codigoBarras"
        Me.codigoBarrasProd.FillWeight = 120.0!
        Me.codigoBarrasProd.HeaderText = "Cod.Barras"
        Me.codigoBarrasProd.Name = "codigoBarrasProd"
        '
        'codigo
        '
        Me.codigo.DataPropertyName = "codigo"
        Me.codigo.HeaderText = "codigo"
        Me.codigo.Name = "codigo"
        Me.codigo.Visible = False
        '
        'DescripcionProd
        '
        Me.DescripcionProd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescripcionProd.DataPropertyName = "Descripcion"
        Me.DescripcionProd.FillWeight = 170.0!
        Me.DescripcionProd.HeaderText = "Descripcion"
        Me.DescripcionProd.Name = "DescripcionProd"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(459, 447)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 20)
        Me.Label8.TabIndex = 341
        Me.Label8.Text = "Página "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(165, 335)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(868, 80)
        Me.GroupBox1.TabIndex = 344
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Detalle de Productos"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(99, Byte), Integer))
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
        Me.Panel5.Location = New System.Drawing.Point(2, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(863, 75)
        Me.Panel5.TabIndex = 391
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(805, 19)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(45, 40)
        Me.PictureBox7.TabIndex = 554
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(663, 19)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(45, 40)
        Me.PictureBox6.TabIndex = 552
        Me.PictureBox6.TabStop = False
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(449, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 19)
        Me.Label39.TabIndex = 522
        Me.Label39.Text = "Columna"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBuscaColumna
        '
        Me.txtBuscaColumna.BackColor = System.Drawing.Color.White
        Me.txtBuscaColumna.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuscaColumna.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaColumna.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaColumna.Location = New System.Drawing.Point(507, 12)
        Me.txtBuscaColumna.MaxLength = 5
        Me.txtBuscaColumna.Name = "txtBuscaColumna"
        Me.txtBuscaColumna.Size = New System.Drawing.Size(46, 26)
        Me.txtBuscaColumna.TabIndex = 521
        Me.txtBuscaColumna.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(559, 15)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(40, 20)
        Me.Label40.TabIndex = 520
        Me.Label40.Text = "Fila"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBuscaFila
        '
        Me.txtBuscaFila.BackColor = System.Drawing.Color.White
        Me.txtBuscaFila.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuscaFila.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaFila.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaFila.Location = New System.Drawing.Point(600, 13)
        Me.txtBuscaFila.MaxLength = 5
        Me.txtBuscaFila.Name = "txtBuscaFila"
        Me.txtBuscaFila.Size = New System.Drawing.Size(46, 26)
        Me.txtBuscaFila.TabIndex = 519
        Me.txtBuscaFila.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(150, 17)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(56, 16)
        Me.Label41.TabIndex = 518
        Me.Label41.Text = "Pasillo"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBuscaPasillo
        '
        Me.txtBuscaPasillo.BackColor = System.Drawing.Color.White
        Me.txtBuscaPasillo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuscaPasillo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaPasillo.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaPasillo.Location = New System.Drawing.Point(200, 12)
        Me.txtBuscaPasillo.MaxLength = 5
        Me.txtBuscaPasillo.Name = "txtBuscaPasillo"
        Me.txtBuscaPasillo.Size = New System.Drawing.Size(46, 26)
        Me.txtBuscaPasillo.TabIndex = 517
        Me.txtBuscaPasillo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbSeccionBusca
        '
        Me.cbSeccionBusca.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbSeccionBusca.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSeccionBusca.FormattingEnabled = True
        Me.cbSeccionBusca.Location = New System.Drawing.Point(389, 50)
        Me.cbSeccionBusca.Name = "cbSeccionBusca"
        Me.cbSeccionBusca.Size = New System.Drawing.Size(262, 28)
        Me.cbSeccionBusca.TabIndex = 516
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(321, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 26)
        Me.Label16.TabIndex = 515
        Me.Label16.Text = "Seccion"
        '
        'txtBuscaNombre
        '
        Me.txtBuscaNombre.BackColor = System.Drawing.Color.White
        Me.txtBuscaNombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuscaNombre.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaNombre.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaNombre.Location = New System.Drawing.Point(64, 47)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(230, 26)
        Me.txtBuscaNombre.TabIndex = 514
        '
        'cbProveedorBusca
        '
        Me.cbProveedorBusca.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbProveedorBusca.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProveedorBusca.FormattingEnabled = True
        Me.cbProveedorBusca.Location = New System.Drawing.Point(97, 11)
        Me.cbProveedorBusca.Name = "cbProveedorBusca"
        Me.cbProveedorBusca.Size = New System.Drawing.Size(233, 28)
        Me.cbProveedorBusca.TabIndex = 513
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 24)
        Me.Label1.TabIndex = 512
        Me.Label1.Text = "Proveedor"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(623, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(42, 38)
        Me.PictureBox1.TabIndex = 374
        Me.PictureBox1.TabStop = False
        '
        'txtBuscaCodigo
        '
        Me.txtBuscaCodigo.BackColor = System.Drawing.Color.White
        Me.txtBuscaCodigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuscaCodigo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaCodigo.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaCodigo.Location = New System.Drawing.Point(783, 22)
        Me.txtBuscaCodigo.Name = "txtBuscaCodigo"
        Me.txtBuscaCodigo.Size = New System.Drawing.Size(66, 26)
        Me.txtBuscaCodigo.TabIndex = 512
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(4, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 19)
        Me.Label11.TabIndex = 507
        Me.Label11.Text = "Nombre"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(665, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 29)
        Me.Label10.TabIndex = 110
        Me.Label10.Text = "Código Producto"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(321, 13)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(118, 29)
        Me.Label38.TabIndex = 509
        Me.Label38.Text = "Cod. Barras"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.NullValue = CType(resources.GetObject("DataGridViewCellStyle36.NullValue"), Object)
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewImageColumn1.FillWeight = 65.0!
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        '
        'txtNomPrevision
        '
        Me.txtNomPrevision.BackColor = System.Drawing.Color.White
        Me.txtNomPrevision.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNomPrevision.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomPrevision.ForeColor = System.Drawing.Color.Black
        Me.txtNomPrevision.Location = New System.Drawing.Point(335, 4)
        Me.txtNomPrevision.MaxLength = 5
        Me.txtNomPrevision.Name = "txtNomPrevision"
        Me.txtNomPrevision.Size = New System.Drawing.Size(135, 26)
        Me.txtNomPrevision.TabIndex = 276
        '
        'frmHacerPrevision
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1199, 775)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "frmHacerPrevision"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dar Presupuesto"
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.frEmpleados.ResumeLayout(False)
        Me.frEmpleados.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridImpuesto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridTotales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
