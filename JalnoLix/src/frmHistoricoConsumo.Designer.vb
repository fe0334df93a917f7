<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistoricoConsumo
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistoricoConsumo))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frPresupuestos = New System.Windows.Forms.Panel()
        Me.cmdFiltroVentas = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.gridVentas = New System.Windows.Forms.DataGridView()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datoscliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalPresupuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valirpf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.irpf_porcentaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valrEquiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rEquiv_porcentaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ver = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Enviar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.frPresupuestos.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 70)
        Me.Panel1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(242, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(537, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Historico de Facturas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frPresupuestos
        '
        Me.frPresupuestos.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frPresupuestos.Controls.Add(Me.cmdFiltroVentas)
        Me.frPresupuestos.Controls.Add(Me.GroupBox4)
        Me.frPresupuestos.Controls.Add(Me.GroupBox5)
        Me.frPresupuestos.Controls.Add(Me.gridVentas)
        Me.frPresupuestos.Location = New System.Drawing.Point(0, 71)
        Me.frPresupuestos.Name = "frPresupuestos"
        Me.frPresupuestos.Size = New System.Drawing.Size(1032, 596)
        Me.frPresupuestos.TabIndex = 103
        '
        'cmdFiltroVentas
        '
        Me.cmdFiltroVentas.BackColor = System.Drawing.Color.White
        Me.cmdFiltroVentas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFiltroVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFiltroVentas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFiltroVentas.ForeColor = System.Drawing.Color.Black
        Me.cmdFiltroVentas.Image = CType(resources.GetObject("cmdFiltroVentas.Image"), System.Drawing.Image)
        Me.cmdFiltroVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFiltroVentas.Location = New System.Drawing.Point(900, 12)
        Me.cmdFiltroVentas.Name = "cmdFiltroVentas"
        Me.cmdFiltroVentas.Size = New System.Drawing.Size(99, 57)
        Me.cmdFiltroVentas.TabIndex = 91
        Me.cmdFiltroVentas.Text = "Filtrar"
        Me.cmdFiltroVentas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFiltroVentas.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtNumero)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(506, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(351, 64)
        Me.GroupBox4.TabIndex = 90
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Búsqueda por nº"
        '
        'txtNumero
        '
        Me.txtNumero.BackColor = System.Drawing.Color.White
        Me.txtNumero.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumero.ForeColor = System.Drawing.Color.Black
        Me.txtNumero.Location = New System.Drawing.Point(238, 26)
        Me.txtNumero.MaxLength = 255
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(104, 24)
        Me.txtNumero.TabIndex = 74
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(7, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(241, 38)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "El número de la venta"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.dtpHasta)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.dtpDesde)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(15, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(436, 64)
        Me.GroupBox5.TabIndex = 89
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Filtrar por Fecha"
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(301, 25)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(130, 23)
        Me.dtpHasta.TabIndex = 74
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(230, 27)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(54, 16)
        Me.Label39.TabIndex = 73
        Me.Label39.Text = "Hasta:"
        '
        'dtpDesde
        '
        Me.dtpDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(74, 26)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(130, 23)
        Me.dtpDesde.TabIndex = 72
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(3, 28)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(54, 16)
        Me.Label40.TabIndex = 71
        Me.Label40.Text = "Desde:"
        '
        'gridVentas
        '
        Me.gridVentas.AllowUserToAddRows = False
        Me.gridVentas.AllowUserToDeleteRows = False
        Me.gridVentas.AllowUserToResizeColumns = False
        Me.gridVentas.AllowUserToResizeRows = False
        Me.gridVentas.BackgroundColor = System.Drawing.Color.White
        Me.gridVentas.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVentas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.gridVentas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridVentas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numero, Me.fechaVenta, Me.datoscliente, Me.cliente, Me.estado, Me.totalPresupuesto, Me.valirpf, Me.irpf_porcentaje, Me.valrEquiv, Me.rEquiv_porcentaje, Me.Ver, Me.Enviar})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridVentas.DefaultCellStyle = DataGridViewCellStyle7
        Me.gridVentas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridVentas.Location = New System.Drawing.Point(15, 75)
        Me.gridVentas.Name = "gridVentas"
        Me.gridVentas.ReadOnly = True
        Me.gridVentas.RowHeadersVisible = False
        Me.gridVentas.Size = New System.Drawing.Size(989, 508)
        Me.gridVentas.TabIndex = 45
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.numero.DataPropertyName = "numero"
        Me.numero.FillWeight = 20.0!
        Me.numero.HeaderText = "Factura"
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = True
        '
        'fechaVenta
        '
        Me.fechaVenta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fechaVenta.DataPropertyName = "fechaVenta"
        Me.fechaVenta.FillWeight = 30.0!
        Me.fechaVenta.HeaderText = "Fecha Factura"
        Me.fechaVenta.Name = "fechaVenta"
        Me.fechaVenta.ReadOnly = True
        '
        'datoscliente
        '
        Me.datoscliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.datoscliente.DataPropertyName = "datoscliente"
        Me.datoscliente.FillWeight = 90.0!
        Me.datoscliente.HeaderText = "Cliente"
        Me.datoscliente.Name = "datoscliente"
        Me.datoscliente.ReadOnly = True
        '
        'cliente
        '
        Me.cliente.DataPropertyName = "cliente"
        Me.cliente.HeaderText = "cliente"
        Me.cliente.Name = "cliente"
        Me.cliente.ReadOnly = True
        Me.cliente.Visible = False
        '
        'estado
        '
        Me.estado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.estado.DataPropertyName = "estado"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.estado.DefaultCellStyle = DataGridViewCellStyle8
        Me.estado.FillWeight = 40.0!
        Me.estado.HeaderText = "Estado"
        Me.estado.Name = "estado"
        Me.estado.ReadOnly = True
        '
        'totalPresupuesto
        '
        Me.totalPresupuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.totalPresupuesto.DataPropertyName = "totFra"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle9.Format = "###,### ###.00"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.totalPresupuesto.DefaultCellStyle = DataGridViewCellStyle9
        Me.totalPresupuesto.FillWeight = 30.0!
        Me.totalPresupuesto.HeaderText = "Total Factura"
        Me.totalPresupuesto.Name = "totalPresupuesto"
        Me.totalPresupuesto.ReadOnly = True
        '
        'valirpf
        '
        Me.valirpf.DataPropertyName = "valirpf"
        Me.valirpf.HeaderText = "valirpf"
        Me.valirpf.Name = "valirpf"
        Me.valirpf.ReadOnly = True
        Me.valirpf.Visible = False
        '
        'irpf_porcentaje
        '
        Me.irpf_porcentaje.DataPropertyName = "irpf_porcentaje"
        Me.irpf_porcentaje.HeaderText = "irpf_porcentaje"
        Me.irpf_porcentaje.Name = "irpf_porcentaje"
        Me.irpf_porcentaje.ReadOnly = True
        Me.irpf_porcentaje.Visible = False
        '
        'valrEquiv
        '
        Me.valrEquiv.DataPropertyName = "valrEquiv"
        Me.valrEquiv.HeaderText = "Imp. Req. Equiv."
        Me.valrEquiv.Name = "valrEquiv"
        Me.valrEquiv.ReadOnly = True
        Me.valrEquiv.Visible = False
        '
        'rEquiv_porcentaje
        '
        Me.rEquiv_porcentaje.DataPropertyName = "rEquiv_porcentaje"
        Me.rEquiv_porcentaje.HeaderText = "rEquiv_porcentaje"
        Me.rEquiv_porcentaje.Name = "rEquiv_porcentaje"
        Me.rEquiv_porcentaje.ReadOnly = True
        Me.rEquiv_porcentaje.Visible = False
        '
        'Ver
        '
        Me.Ver.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Ver.FillWeight = 15.0!
        Me.Ver.HeaderText = "Ver"
        Me.Ver.Image = CType(resources.GetObject("Ver.Image"), System.Drawing.Image)
        Me.Ver.Name = "Ver"
        Me.Ver.ReadOnly = True
        Me.Ver.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Ver.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Enviar
        '
        Me.Enviar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Enviar.FillWeight = 15.0!
        Me.Enviar.HeaderText = "Enviar"
        Me.Enviar.Image = CType(resources.GetObject("Enviar.Image"), System.Drawing.Image)
        Me.Enviar.Name = "Enviar"
        Me.Enviar.ReadOnly = True
        Me.Enviar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Enviar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel6.Controls.Add(Me.cmdSalir)
        Me.Panel6.Location = New System.Drawing.Point(0, 668)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1032, 74)
        Me.Panel6.TabIndex = 104
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(824, 9)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(186, 56)
        Me.cmdSalir.TabIndex = 44
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'frmHistoricoConsumo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.frPresupuestos)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmHistoricoConsumo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Historico de Facturas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.frPresupuestos.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frPresupuestos As System.Windows.Forms.Panel
    Friend WithEvents gridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents cmdFiltroVentas As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechaVenta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents estado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valirpf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents irpf_porcentaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valrEquiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rEquiv_porcentaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ver As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Enviar As System.Windows.Forms.DataGridViewImageColumn
End Class
