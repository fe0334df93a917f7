Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblSinIncidencias = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gridIncidenciasCerradas = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nPrioridadCerrado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescPrioridadCerrado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado_Cierre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha_Cierre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdCerrados = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblCaracteres = New System.Windows.Forms.Label()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optBaja = New System.Windows.Forms.RadioButton()
        Me.optAlta = New System.Windows.Forms.RadioButton()
        Me.optMedia = New System.Windows.Forms.RadioButton()
        Me.lblInfoLabel = New System.Windows.Forms.Label()
        Me.txtDescripcion = New System.Windows.Forms.TextBox()
        Me.lblTipoCliente = New System.Windows.Forms.Label()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.gridIncidencias = New System.Windows.Forms.DataGridView()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodTipoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescTipoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmailClienteGrid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Incidencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.empNotificado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nPrioridad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescPrioridad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sugerencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblInfoGrid = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridIncidenciasCerradas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.gridIncidencias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(176, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(704, 57)
        Me.Panel1.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(0, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(704, 51)
        Me.lblTitulo.TabIndex = 4
        Me.lblTitulo.Text = "Incidencias"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(99, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblSinIncidencias)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Location = New System.Drawing.Point(0, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1082, 51)
        Me.Panel2.TabIndex = 1
        '
        'lblSinIncidencias
        '
        Me.lblSinIncidencias.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSinIncidencias.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblSinIncidencias.Location = New System.Drawing.Point(78, 8)
        Me.lblSinIncidencias.Name = "lblSinIncidencias"
        Me.lblSinIncidencias.Size = New System.Drawing.Size(677, 30)
        Me.lblSinIncidencias.TabIndex = 20
        Me.lblSinIncidencias.Text = "Sin incidencias en el día de la fecha"
        Me.lblSinIncidencias.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSinIncidencias.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(1007, 2)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(70, 46)
        Me.cmdSalir.TabIndex = 3
        Me.cmdSalir.Text = "     Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAyuda.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(1081, 2)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(70, 46)
        Me.cmdAyuda.TabIndex = 14
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAyuda.UseVisualStyleBackColor = True
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdYoutube.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(1155, 2)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(70, 46)
        Me.cmdYoutube.TabIndex = 19
        Me.cmdYoutube.UseVisualStyleBackColor = True
        Me.cmdYoutube.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.gridIncidenciasCerradas)
        Me.Panel3.Controls.Add(Me.cmdCerrados)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.lblTipoCliente)
        Me.Panel3.Controls.Add(Me.lblNomCliente)
        Me.Panel3.Controls.Add(Me.gridIncidencias)
        Me.Panel3.Controls.Add(Me.lblInfoGrid)
        Me.Panel3.Location = New System.Drawing.Point(0, 124)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1080, 528)
        Me.Panel3.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 48)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Últimas incidencias Cerradas:"
        '
        'gridIncidenciasCerradas
        '
        Me.gridIncidenciasCerradas.AllowUserToAddRows = False
        Me.gridIncidenciasCerradas.AllowUserToDeleteRows = False
        Me.gridIncidenciasCerradas.AllowUserToResizeColumns = False
        Me.gridIncidenciasCerradas.AllowUserToResizeRows = False
        Me.gridIncidenciasCerradas.BackgroundColor = System.Drawing.Color.White
        Me.gridIncidenciasCerradas.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(130, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridIncidenciasCerradas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridIncidenciasCerradas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridIncidenciasCerradas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.nPrioridadCerrado, Me.DescPrioridadCerrado, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.Empleado_Cierre, Me.Fecha_Cierre})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(167, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridIncidenciasCerradas.DefaultCellStyle = DataGridViewCellStyle5
        Me.gridIncidenciasCerradas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridIncidenciasCerradas.Location = New System.Drawing.Point(-1, 247)
        Me.gridIncidenciasCerradas.Name = "gridIncidenciasCerradas"
        Me.gridIncidenciasCerradas.ReadOnly = True
        Me.gridIncidenciasCerradas.RowHeadersVisible = False
        Me.gridIncidenciasCerradas.Size = New System.Drawing.Size(1079, 247)
        Me.gridIncidenciasCerradas.TabIndex = 43
        Me.gridIncidenciasCerradas.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Id"
        Me.DataGridViewTextBoxColumn1.FillWeight = 20.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Id"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "NomCliente"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Nom. Cliente"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Incidencia"
        Me.DataGridViewTextBoxColumn3.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Incidencia"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Fecha"
        DataGridViewCellStyle1.Format = "dd/MM/yyyy"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn4.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Hora"
        DataGridViewCellStyle2.Format = "g"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn5.FillWeight = 25.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Hora"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Empleado"
        Me.DataGridViewTextBoxColumn6.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Empleado"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'nPrioridadCerrado
        '
        Me.nPrioridadCerrado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nPrioridadCerrado.DataPropertyName = "nPrioridad"
        Me.nPrioridadCerrado.FillWeight = 15.0!
        Me.nPrioridadCerrado.HeaderText = "nPrioridad"
        Me.nPrioridadCerrado.Name = "nPrioridadCerrado"
        Me.nPrioridadCerrado.ReadOnly = True
        Me.nPrioridadCerrado.Visible = False
        '
        'DescPrioridadCerrado
        '
        Me.DescPrioridadCerrado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescPrioridadCerrado.DataPropertyName = "DescPrioridad"
        Me.DescPrioridadCerrado.FillWeight = 25.0!
        Me.DescPrioridadCerrado.HeaderText = "Prioridad"
        Me.DescPrioridadCerrado.Name = "DescPrioridadCerrado"
        Me.DescPrioridadCerrado.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "descEstado"
        Me.DataGridViewTextBoxColumn9.FillWeight = 15.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Estado"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "Estado"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Estado"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Sugerencia"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Sugerencia"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Visible = False
        '
        'Empleado_Cierre
        '
        Me.Empleado_Cierre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Empleado_Cierre.DataPropertyName = "Empleado_Cierre"
        Me.Empleado_Cierre.HeaderText = "Empleado Cierre"
        Me.Empleado_Cierre.Name = "Empleado_Cierre"
        Me.Empleado_Cierre.ReadOnly = True
        '
        'Fecha_Cierre
        '
        Me.Fecha_Cierre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Fecha_Cierre.DataPropertyName = "Fecha_Cierre"
        Me.Fecha_Cierre.HeaderText = "Fecha Cierre"
        Me.Fecha_Cierre.Name = "Fecha_Cierre"
        Me.Fecha_Cierre.ReadOnly = True
        '
        'cmdCerrados
        '
        Me.cmdCerrados.BackColor = System.Drawing.Color.White
        Me.cmdCerrados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCerrados.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCerrados.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCerrados.ForeColor = System.Drawing.Color.Black
        Me.cmdCerrados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCerrados.Location = New System.Drawing.Point(14, 209)
        Me.cmdCerrados.Name = "cmdCerrados"
        Me.cmdCerrados.Size = New System.Drawing.Size(1051, 34)
        Me.cmdCerrados.TabIndex = 33
        Me.cmdCerrados.Text = "Ultimas incidencias cerradas"
        Me.cmdCerrados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCerrados.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Panel6.Controls.Add(Me.lblCaracteres)
        Me.Panel6.Controls.Add(Me.cmdGuardar)
        Me.Panel6.Controls.Add(Me.GroupBox1)
        Me.Panel6.Controls.Add(Me.lblInfoLabel)
        Me.Panel6.Controls.Add(Me.txtDescripcion)
        Me.Panel6.Location = New System.Drawing.Point(4, 86)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1079, 116)
        Me.Panel6.TabIndex = 32
        '
        'lblCaracteres
        '
        Me.lblCaracteres.AutoSize = True
        Me.lblCaracteres.Location = New System.Drawing.Point(875, 6)
        Me.lblCaracteres.Name = "lblCaracteres"
        Me.lblCaracteres.Size = New System.Drawing.Size(152, 13)
        Me.lblCaracteres.TabIndex = 4
        Me.lblCaracteres.Text = "Disponible 0/500 caracteres"
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGuardar.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGuardar.Location = New System.Drawing.Point(967, 69)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(108, 37)
        Me.cmdGuardar.TabIndex = 34
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdGuardar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optBaja)
        Me.GroupBox1.Controls.Add(Me.optAlta)
        Me.GroupBox1.Controls.Add(Me.optMedia)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(686, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(389, 78)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Prioridad"
        '
        'optBaja
        '
        Me.optBaja.AutoSize = True
        Me.optBaja.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBaja.Location = New System.Drawing.Point(257, 33)
        Me.optBaja.Name = "optBaja"
        Me.optBaja.Size = New System.Drawing.Size(77, 24)
        Me.optBaja.TabIndex = 6
        Me.optBaja.Text = "Baja"
        Me.optBaja.UseVisualStyleBackColor = True
        '
        'optAlta
        '
        Me.optAlta.AutoSize = True
        Me.optAlta.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAlta.Location = New System.Drawing.Point(39, 33)
        Me.optAlta.Name = "optAlta"
        Me.optAlta.Size = New System.Drawing.Size(76, 24)
        Me.optAlta.TabIndex = 4
        Me.optAlta.Text = "Alta"
        Me.optAlta.UseVisualStyleBackColor = True
        '
        'optMedia
        '
        Me.optMedia.AutoSize = True
        Me.optMedia.Checked = True
        Me.optMedia.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMedia.Location = New System.Drawing.Point(148, 33)
        Me.optMedia.Name = "optMedia"
        Me.optMedia.Size = New System.Drawing.Size(90, 24)
        Me.optMedia.TabIndex = 5
        Me.optMedia.TabStop = True
        Me.optMedia.Text = "Media"
        Me.optMedia.UseVisualStyleBackColor = True
        '
        'lblInfoLabel
        '
        Me.lblInfoLabel.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoLabel.ForeColor = System.Drawing.Color.Black
        Me.lblInfoLabel.Location = New System.Drawing.Point(8, 3)
        Me.lblInfoLabel.Name = "lblInfoLabel"
        Me.lblInfoLabel.Size = New System.Drawing.Size(253, 26)
        Me.lblInfoLabel.TabIndex = 2
        Me.lblInfoLabel.Text = "Info. de la incidencia: "
        '
        'txtDescripcion
        '
        Me.txtDescripcion.BackColor = System.Drawing.Color.White
        Me.txtDescripcion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescripcion.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescripcion.ForeColor = System.Drawing.Color.Black
        Me.txtDescripcion.Location = New System.Drawing.Point(8, 33)
        Me.txtDescripcion.MaxLength = 500
        Me.txtDescripcion.Multiline = True
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(671, 73)
        Me.txtDescripcion.TabIndex = 1
        '
        'lblTipoCliente
        '
        Me.lblTipoCliente.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoCliente.ForeColor = System.Drawing.Color.Black
        Me.lblTipoCliente.Location = New System.Drawing.Point(270, 7)
        Me.lblTipoCliente.Name = "lblTipoCliente"
        Me.lblTipoCliente.Size = New System.Drawing.Size(524, 48)
        Me.lblTipoCliente.TabIndex = 30
        Me.lblTipoCliente.Text = "Label"
        Me.lblTipoCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ForeColor = System.Drawing.Color.Black
        Me.lblNomCliente.Location = New System.Drawing.Point(7, 7)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(265, 48)
        Me.lblNomCliente.TabIndex = 31
        Me.lblNomCliente.Text = "Label"
        Me.lblNomCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridIncidencias
        '
        Me.gridIncidencias.AllowUserToAddRows = False
        Me.gridIncidencias.AllowUserToDeleteRows = False
        Me.gridIncidencias.AllowUserToResizeColumns = False
        Me.gridIncidencias.AllowUserToResizeRows = False
        Me.gridIncidencias.BackgroundColor = System.Drawing.Color.White
        Me.gridIncidencias.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(130, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridIncidencias.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.gridIncidencias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridIncidencias.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Eliminar, Me.Id, Me.CodTipoCliente, Me.DescTipoCliente, Me.NomCliente, Me.EmailClienteGrid, Me.Incidencia, Me.Fecha, Me.Hora, Me.Empleado, Me.empNotificado, Me.nPrioridad, Me.DescPrioridad, Me.descEstado, Me.Estado, Me.Sugerencia})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(167, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridIncidencias.DefaultCellStyle = DataGridViewCellStyle7
        Me.gridIncidencias.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridIncidencias.Location = New System.Drawing.Point(-1, 247)
        Me.gridIncidencias.Name = "gridIncidencias"
        Me.gridIncidencias.ReadOnly = True
        Me.gridIncidencias.RowHeadersVisible = False
        Me.gridIncidencias.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridIncidencias.Size = New System.Drawing.Size(1079, 247)
        Me.gridIncidencias.TabIndex = 29
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Eliminar.HeaderText = ""
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.ReadOnly = True
        Me.Eliminar.Width = 25
        '
        'Id
        '
        Me.Id.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Id.DataPropertyName = "Id"
        Me.Id.FillWeight = 20.0!
        Me.Id.HeaderText = "Id"
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        '
        'CodTipoCliente
        '
        Me.CodTipoCliente.DataPropertyName = "CodTipoCliente"
        Me.CodTipoCliente.HeaderText = "CodTipoCliente"
        Me.CodTipoCliente.Name = "CodTipoCliente"
        Me.CodTipoCliente.ReadOnly = True
        Me.CodTipoCliente.Visible = False
        '
        'DescTipoCliente
        '
        Me.DescTipoCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescTipoCliente.DataPropertyName = "DescTipoCliente"
        Me.DescTipoCliente.HeaderText = "Tipo de Cliente"
        Me.DescTipoCliente.Name = "DescTipoCliente"
        Me.DescTipoCliente.ReadOnly = True
        Me.DescTipoCliente.Visible = False
        '
        'NomCliente
        '
        Me.NomCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.NomCliente.DataPropertyName = "NomCliente"
        Me.NomCliente.FillWeight = 35.0!
        Me.NomCliente.HeaderText = "Nom. Cliente"
        Me.NomCliente.Name = "NomCliente"
        Me.NomCliente.ReadOnly = True
        '
        'EmailClienteGrid
        '
        Me.EmailClienteGrid.DataPropertyName = "EmailCliente"
        Me.EmailClienteGrid.HeaderText = "EmailCliente"
        Me.EmailClienteGrid.Name = "EmailClienteGrid"
        Me.EmailClienteGrid.ReadOnly = True
        Me.EmailClienteGrid.Visible = False
        '
        'Incidencia
        '
        Me.Incidencia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Incidencia.DataPropertyName = "Incidencia"
        Me.Incidencia.FillWeight = 35.0!
        Me.Incidencia.HeaderText = "Incidencia"
        Me.Incidencia.Name = "Incidencia"
        Me.Incidencia.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Fecha.DataPropertyName = "Fecha"
        DataGridViewCellStyle3.Format = "dd/MM/yyyy"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Fecha.DefaultCellStyle = DataGridViewCellStyle3
        Me.Fecha.FillWeight = 35.0!
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        '
        'Hora
        '
        Me.Hora.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Hora.DataPropertyName = "Hora"
        DataGridViewCellStyle8.Format = "g"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Hora.DefaultCellStyle = DataGridViewCellStyle8
        Me.Hora.FillWeight = 25.0!
        Me.Hora.HeaderText = "Hora"
        Me.Hora.Name = "Hora"
        Me.Hora.ReadOnly = True
        '
        'Empleado
        '
        Me.Empleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Empleado.DataPropertyName = "Empleado"
        Me.Empleado.FillWeight = 35.0!
        Me.Empleado.HeaderText = "Empleado"
        Me.Empleado.Name = "Empleado"
        Me.Empleado.ReadOnly = True
        '
        'empNotificado
        '
        Me.empNotificado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.empNotificado.DataPropertyName = "empNotificado"
        Me.empNotificado.FillWeight = 35.0!
        Me.empNotificado.HeaderText = "A notificar a:"
        Me.empNotificado.Name = "empNotificado"
        Me.empNotificado.ReadOnly = True
        '
        'nPrioridad
        '
        Me.nPrioridad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nPrioridad.DataPropertyName = "nPrioridad"
        Me.nPrioridad.FillWeight = 15.0!
        Me.nPrioridad.HeaderText = "nPrioridad"
        Me.nPrioridad.Name = "nPrioridad"
        Me.nPrioridad.ReadOnly = True
        Me.nPrioridad.Visible = False
        '
        'DescPrioridad
        '
        Me.DescPrioridad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescPrioridad.DataPropertyName = "DescPrioridad"
        Me.DescPrioridad.HeaderText = "Prioridad"
        Me.DescPrioridad.Name = "DescPrioridad"
        Me.DescPrioridad.ReadOnly = True
        '
        'descEstado
        '
        Me.descEstado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.descEstado.DataPropertyName = "descEstado"
        Me.descEstado.FillWeight = 15.0!
        Me.descEstado.HeaderText = "Estado"
        Me.descEstado.Name = "descEstado"
        Me.descEstado.ReadOnly = True
        '
        'Estado
        '
        Me.Estado.DataPropertyName = "Estado"
        Me.Estado.HeaderText = "Estado"
        Me.Estado.Name = "Estado"
        Me.Estado.ReadOnly = True
        Me.Estado.Visible = False
        '
        'Sugerencia
        '
        Me.Sugerencia.DataPropertyName = "Sugerencia"
        Me.Sugerencia.HeaderText = "Sugerencia"
        Me.Sugerencia.Name = "Sugerencia"
        Me.Sugerencia.ReadOnly = True
        Me.Sugerencia.Visible = False
        '
        'lblInfoGrid
        '
        Me.lblInfoGrid.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoGrid.ForeColor = System.Drawing.Color.Black
        Me.lblInfoGrid.Location = New System.Drawing.Point(7, 4)
        Me.lblInfoGrid.Name = "lblInfoGrid"
        Me.lblInfoGrid.Size = New System.Drawing.Size(420, 26)
        Me.lblInfoGrid.TabIndex = 5
        Me.lblInfoGrid.Text = "Incidencias abiertas desde hoy hacia delante:"
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1081, 650)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1090, 648)
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incidencias"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridIncidenciasCerradas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.gridIncidencias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
