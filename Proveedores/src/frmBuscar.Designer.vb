<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuscar
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBuscar))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.gridProveedores = New System.Windows.Forms.DataGridView()
        Me.cif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.observaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_prov = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.direccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.poblacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.provincia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pais = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.web = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomcontacto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.emailcontacto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.movilcontacto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombanco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iban = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuenta1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.swift = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.cmdNuevaBusqueda = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBuscaTelefono = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBuscaCif = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.lblSelProd = New System.Windows.Forms.Label()
        Me.lblListaProd = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridProveedores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.Panel2.Location = New System.Drawing.Point(16, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 28)
        Me.Panel2.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(48, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(56, 60)
        Me.Panel1.TabIndex = 1
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(166, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(96, 100)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(104, 108)
        Me.lblTitulo.TabIndex = 112
        Me.lblTitulo.Text = "Proveedores"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.Panel3.Controls.Add(Me.gridProveedores)
        Me.Panel3.Controls.Add(Me.cmdBuscar)
        Me.Panel3.Controls.Add(Me.cmdNuevaBusqueda)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.lblSelProd)
        Me.Panel3.Controls.Add(Me.lblListaProd)
        Me.Panel3.Controls.Add(Me.Button15)
        Me.Panel3.Location = New System.Drawing.Point(132, 136)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(140, 144)
        Me.Panel3.TabIndex = 83
        '
        'gridProveedores
        '
        Me.gridProveedores.AllowUserToAddRows = False
        Me.gridProveedores.AllowUserToDeleteRows = False
        Me.gridProveedores.AllowUserToResizeColumns = False
        Me.gridProveedores.AllowUserToResizeRows = False
        Me.gridProveedores.BackgroundColor = System.Drawing.Color.White
        Me.gridProveedores.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(108, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridProveedores.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridProveedores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridProveedores.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cif, Me.observaciones, Me.nombre, Me.codigo_prov, Me.telefono, Me.direccion, Me.poblacion, Me.provincia, Me.cp, Me.pais, Me.web, Me.nomcontacto, Me.emailcontacto, Me.movilcontacto, Me.nombanco, Me.iban, Me.cuenta1, Me.swift})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridProveedores.DefaultCellStyle = DataGridViewCellStyle6
        Me.gridProveedores.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridProveedores.Location = New System.Drawing.Point(312, 316)
        Me.gridProveedores.Name = "gridProveedores"
        Me.gridProveedores.ReadOnly = True
        Me.gridProveedores.RowHeadersVisible = False
        Me.gridProveedores.Size = New System.Drawing.Size(328, 332)
        Me.gridProveedores.TabIndex = 336
        '
        'cif
        '
        Me.cif.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cif.DataPropertyName = "cif"
        Me.cif.HeaderText = "C.I.F."
        Me.cif.Name = "cif"
        Me.cif.ReadOnly = True
        '
        'observaciones
        '
        Me.observaciones.DataPropertyName = "observaciones"
        Me.observaciones.HeaderText = "observaciones"
        Me.observaciones.Name = "observaciones"
        Me.observaciones.ReadOnly = True
        Me.observaciones.Visible = False
        '
        'nombre
        '
        Me.nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nombre.DataPropertyName = "nombre"
        Me.nombre.FillWeight = 250.0!
        Me.nombre.HeaderText = "Nombre"
        Me.nombre.Name = "nombre"
        Me.nombre.ReadOnly = True
        '
        'codigo_prov
        '
        Me.codigo_prov.DataPropertyName = "codigo_prov"
        Me.codigo_prov.HeaderText = "codigo_prov"
        Me.codigo_prov.Name = "codigo_prov"
        Me.codigo_prov.ReadOnly = True
        Me.codigo_prov.Visible = False
        '
        'telefono
        '
        Me.telefono.DataPropertyName = "telefono"
        Me.telefono.HeaderText = "telefono"
        Me.telefono.Name = "telefono"
        Me.telefono.ReadOnly = True
        Me.telefono.Visible = False
        '
        'direccion
        '
        Me.direccion.DataPropertyName = "direccion"
        Me.direccion.HeaderText = "direccion"
        Me.direccion.Name = "direccion"
        Me.direccion.ReadOnly = True
        Me.direccion.Visible = False
        '
        'poblacion
        '
        Me.poblacion.DataPropertyName = "poblacion"
        Me.poblacion.HeaderText = "poblacion"
        Me.poblacion.Name = "poblacion"
        Me.poblacion.ReadOnly = True
        Me.poblacion.Visible = False
        '
        'provincia
        '
        Me.provincia.DataPropertyName = "provincia"
        Me.provincia.HeaderText = "provincia"
        Me.provincia.Name = "provincia"
        Me.provincia.ReadOnly = True
        Me.provincia.Visible = False
        '
        'cp
        '
        Me.cp.DataPropertyName = "cp"
        Me.cp.HeaderText = "cp"
        Me.cp.Name = "cp"
        Me.cp.ReadOnly = True
        Me.cp.Visible = False
        '
        'pais
        '
        Me.pais.DataPropertyName = "pais"
        Me.pais.HeaderText = "pais"
        Me.pais.Name = "pais"
        Me.pais.ReadOnly = True
        Me.pais.Visible = False
        '
        'web
        '
        Me.web.DataPropertyName = "web"
        Me.web.HeaderText = "web"
        Me.web.Name = "web"
        Me.web.ReadOnly = True
        Me.web.Visible = False
        '
        'nomcontacto
        '
        Me.nomcontacto.DataPropertyName = "nomcontacto"
        Me.nomcontacto.HeaderText = "nomcontacto"
        Me.nomcontacto.Name = "nomcontacto"
        Me.nomcontacto.ReadOnly = True
        Me.nomcontacto.Visible = False
        '
        'emailcontacto
        '
        Me.emailcontacto.DataPropertyName = "emailcontacto"
        Me.emailcontacto.HeaderText = "emailcontacto"
        Me.emailcontacto.Name = "emailcontacto"
        Me.emailcontacto.ReadOnly = True
        Me.emailcontacto.Visible = False
        '
        'movilcontacto
        '
        Me.movilcontacto.DataPropertyName = "movilcontacto"
        Me.movilcontacto.HeaderText = "movilcontacto"
        Me.movilcontacto.Name = "movilcontacto"
        Me.movilcontacto.ReadOnly = True
        Me.movilcontacto.Visible = False
        '
        'nombanco
        '
        Me.nombanco.DataPropertyName = "nombanco"
        Me.nombanco.HeaderText = "nombanco"
        Me.nombanco.Name = "nombanco"
        Me.nombanco.ReadOnly = True
        Me.nombanco.Visible = False
        '
        'iban
        '
        Me.iban.DataPropertyName = "iban"
        Me.iban.HeaderText = "iban"
        Me.iban.Name = "iban"
        Me.iban.ReadOnly = True
        Me.iban.Visible = False
        '
        'cuenta1
        '
        Me.cuenta1.DataPropertyName = "cuenta1"
        Me.cuenta1.HeaderText = "cuenta1"
        Me.cuenta1.Name = "cuenta1"
        Me.cuenta1.ReadOnly = True
        Me.cuenta1.Visible = False
        '
        'swift
        '
        Me.swift.DataPropertyName = "swift"
        Me.swift.HeaderText = "swift"
        Me.swift.Name = "swift"
        Me.swift.ReadOnly = True
        Me.swift.Visible = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.Color.White
        Me.cmdBuscar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscar.Font = New System.Drawing.Font("Comic Sans MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscar.ForeColor = System.Drawing.Color.Black
        Me.cmdBuscar.Image = CType(resources.GetObject("cmdBuscar.Image"), System.Drawing.Image)
        Me.cmdBuscar.Location = New System.Drawing.Point(508, 232)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.Size = New System.Drawing.Size(516, 72)
        Me.cmdBuscar.TabIndex = 524
        Me.cmdBuscar.Text = "BUSCAR"
        Me.cmdBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdBuscar.UseVisualStyleBackColor = True
        '
        'cmdNuevaBusqueda
        '
        Me.cmdNuevaBusqueda.BackColor = System.Drawing.Color.White
        Me.cmdNuevaBusqueda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNuevaBusqueda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuevaBusqueda.Font = New System.Drawing.Font("Comic Sans MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNuevaBusqueda.ForeColor = System.Drawing.Color.Black
        Me.cmdNuevaBusqueda.Image = CType(resources.GetObject("cmdNuevaBusqueda.Image"), System.Drawing.Image)
        Me.cmdNuevaBusqueda.Location = New System.Drawing.Point(556, 560)
        Me.cmdNuevaBusqueda.Name = "cmdNuevaBusqueda"
        Me.cmdNuevaBusqueda.Size = New System.Drawing.Size(564, 72)
        Me.cmdNuevaBusqueda.TabIndex = 572
        Me.cmdNuevaBusqueda.Text = "NUEVA BUSQUEDA"
        Me.cmdNuevaBusqueda.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdNuevaBusqueda.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.Panel5.Controls.Add(Me.GroupBox3)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Location = New System.Drawing.Point(596, 600)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(604, 608)
        Me.Panel5.TabIndex = 612
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtBuscaTelefono)
        Me.GroupBox3.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(632, 636)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(640, 644)
        Me.GroupBox3.TabIndex = 648
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Buscar por teléfono"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Comic Sans MS", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(672, 676)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(680, 684)
        Me.Label2.TabIndex = 688
        Me.Label2.Text = "Teléfono, teléfono alternativo, email, móvil:"
        '
        'txtBuscaTelefono
        '
        Me.txtBuscaTelefono.BackColor = System.Drawing.Color.White
        Me.txtBuscaTelefono.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaTelefono.Font = New System.Drawing.Font("Comic Sans MS", 13.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaTelefono.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaTelefono.Location = New System.Drawing.Point(712, 716)
        Me.txtBuscaTelefono.MaxLength = 60
        Me.txtBuscaTelefono.Name = "txtBuscaTelefono"
        Me.txtBuscaTelefono.Size = New System.Drawing.Size(724, 728)
        Me.txtBuscaTelefono.TabIndex = 732
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtBuscaCif)
        Me.GroupBox2.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(752, 756)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(760, 764)
        Me.GroupBox2.TabIndex = 768
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Buscar por C.I.F./D.N.I."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(792, 796)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(800, 804)
        Me.Label1.TabIndex = 808
        Me.Label1.Text = "C.I.F./D.N.I.:"
        '
        'txtBuscaCif
        '
        Me.txtBuscaCif.BackColor = System.Drawing.Color.White
        Me.txtBuscaCif.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaCif.Font = New System.Drawing.Font("Comic Sans MS", 13.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaCif.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaCif.Location = New System.Drawing.Point(832, 836)
        Me.txtBuscaCif.MaxLength = 20
        Me.txtBuscaCif.Name = "txtBuscaCif"
        Me.txtBuscaCif.Size = New System.Drawing.Size(844, 848)
        Me.txtBuscaCif.TabIndex = 852
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtBuscaNombre)
        Me.GroupBox1.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(872, 876)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 884)
        Me.GroupBox1.TabIndex = 888
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Buscar por nombre o razón social"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Comic Sans MS", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(912, 916)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(920, 924)
        Me.Label10.TabIndex = 928
        Me.Label10.Text = "Nombre o razón social:"
        '
        'txtBuscaNombre
        '
        Me.txtBuscaNombre.BackColor = System.Drawing.Color.White
        Me.txtBuscaNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaNombre.Font = New System.Drawing.Font("Comic Sans MS", 13.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaNombre.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaNombre.Location = New System.Drawing.Point(952, 956)
        Me.txtBuscaNombre.MaxLength = 30
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(964, 968)
        Me.txtBuscaNombre.TabIndex = 972
        '
        'lblSelProd
        '
        Me.lblSelProd.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelProd.ForeColor = System.Drawing.Color.Black
        Me.lblSelProd.Location = New System.Drawing.Point(992, 996)
        Me.lblSelProd.Name = "lblSelProd"
        Me.lblSelProd.Size = New System.Drawing.Size(1000, 1004)
        Me.lblSelProd.TabIndex = 1008
        Me.lblSelProd.Text = "(seleccione un proveedor)"
        '
        'lblListaProd
        '
        Me.lblListaProd.Font = New System.Drawing.Font("Comic Sans MS", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListaProd.ForeColor = System.Drawing.Color.Black
        Me.lblListaProd.Location = New System.Drawing.Point(1028, 1032)
        Me.lblListaProd.Name = "lblListaProd"
        Me.lblListaProd.Size = New System.Drawing.Size(1036, 1040)
        Me.lblListaProd.TabIndex = 1044
        Me.lblListaProd.Text = "Lista de proveedores"
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Comic Sans MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(1072, 1080)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(1080, 1088)
        Me.Button15.TabIndex = 1088
        Me.Button15.Text = "CANCELAR"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button15.UseVisualStyleBackColor = True
        '
        'frmBuscar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1120, 1124)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1128, 1132)
        Me.Name = "frmBuscar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buscar proveedor"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridProveedores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtBuscaNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSelProd As System.Windows.Forms.Label
    Friend WithEvents lblListaProd As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaBusqueda As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaCif As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaTelefono As System.Windows.Forms.TextBox
    Friend WithEvents gridProveedores As System.Windows.Forms.DataGridView
    Friend WithEvents cif As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents observaciones As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_prov As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents telefono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents direccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents poblacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents provincia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pais As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents web As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomcontacto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents emailcontacto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents movilcontacto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombanco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iban As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuenta1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents swift As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
