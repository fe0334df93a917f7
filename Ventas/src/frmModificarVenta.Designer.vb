Partial Class frmModificar
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModificar))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.frPagos = New System.Windows.Forms.Panel()
        Me.frEliminarPago = New System.Windows.Forms.Panel()
        Me.frEliminacionFactura = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblInfoSaldo = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.gridPagos = New System.Windows.Forms.DataGridView()
        Me.borrar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NroMovimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechapago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Debe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Haber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Saldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importePago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Devolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deuda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagoXDevolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Forma_Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModificarFPago = New System.Windows.Forms.DataGridViewImageColumn()
        Me.codFPagoGrid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_Abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTotalSaldo = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblNumFacturaCobro = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.frSeleccioneFecha = New System.Windows.Forms.Panel()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mcFecha = New System.Windows.Forms.MonthCalendar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblNumVenta = New System.Windows.Forms.Label()
        Me.lblVenta = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdFormaPago = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.cmdFecha = New System.Windows.Forms.Button()
        Me.cmdCliente = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cmdObservaciones = New System.Windows.Forms.Button()
        Me.frObservaciones = New System.Windows.Forms.Panel()
        Me.txtObsVenta = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdGuardarObs = New System.Windows.Forms.Button()
        Me.cmdCancelarObs = New System.Windows.Forms.Button()
        Me.frCabecera.SuspendLayout()
        Me.frPagos.SuspendLayout()
        Me.frEliminarPago.SuspendLayout()
        Me.frEliminacionFactura.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.frSeleccioneFecha.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frObservaciones.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.frCabecera.Controls.Add(Me.frPagos)
        Me.frCabecera.Controls.Add(Me.Panel2)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frCabecera.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(921, 643)
        Me.frCabecera.TabIndex = 2
        '
        'frPagos
        '
        Me.frPagos.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.frPagos.Controls.Add(Me.frEliminarPago)
        Me.frPagos.Controls.Add(Me.lblInfoSaldo)
        Me.frPagos.Controls.Add(Me.Label20)
        Me.frPagos.Controls.Add(Me.gridPagos)
        Me.frPagos.Controls.Add(Me.lblTotalSaldo)
        Me.frPagos.Controls.Add(Me.Label21)
        Me.frPagos.Controls.Add(Me.lblNumFacturaCobro)
        Me.frPagos.Controls.Add(Me.Label22)
        Me.frPagos.Location = New System.Drawing.Point(32, 12)
        Me.frPagos.Name = "frPagos"
        Me.frPagos.Size = New System.Drawing.Size(904, 588)
        Me.frPagos.TabIndex = 0
        Me.frPagos.Visible = False
        '
        'frEliminarPago
        '
        Me.frEliminarPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.frEliminarPago.Controls.Add(Me.frEliminacionFactura)
        Me.frEliminarPago.Controls.Add(Me.Panel4)
        Me.frEliminarPago.Location = New System.Drawing.Point(331, 89)
        Me.frEliminarPago.Name = "frEliminarPago"
        Me.frEliminarPago.Size = New System.Drawing.Size(248, 100)
        Me.frEliminarPago.TabIndex = 281
        Me.frEliminarPago.Visible = False
        '
        'frEliminacionFactura
        '
        Me.frEliminacionFactura.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.frEliminacionFactura.Controls.Add(Me.Button2)
        Me.frEliminacionFactura.Controls.Add(Me.Label17)
        Me.frEliminacionFactura.Location = New System.Drawing.Point(1054, 12)
        Me.frEliminacionFactura.Name = "frEliminacionFactura"
        Me.frEliminacionFactura.Size = New System.Drawing.Size(5, 19)
        Me.frEliminacionFactura.TabIndex = 3
        Me.frEliminacionFactura.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(-1, -1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 23)
        Me.Button2.TabIndex = 139
        Me.Button2.Text = "&No"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(22, -1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 21)
        Me.Label17.TabIndex = 138
        Me.Label17.Text = "NO"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel4.Controls.Add(Me.lblInfo)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Button3)
        Me.Panel4.Location = New System.Drawing.Point(2, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(242, 98)
        Me.Panel4.TabIndex = 4
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(2, 74)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(239, 21)
        Me.lblInfo.TabIndex = 141
        Me.lblInfo.Text = "¿Desea eliminar el pago?"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(239, 65)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Factura se va eliminar en su totalidad ¿Desea Continuar?"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(68, 65)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 32)
        Me.Button1.TabIndex = 139
        Me.Button1.Text = "Cancelar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(99, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 31)
        Me.Label19.TabIndex = 138
        Me.Label19.Text = "NO"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(171, 64)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 32)
        Me.Button3.TabIndex = 137
        Me.Button3.Text = "&Si"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'lblInfoSaldo
        '
        Me.lblInfoSaldo.AutoSize = True
        Me.lblInfoSaldo.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lblInfoSaldo.Location = New System.Drawing.Point(567, 24)
        Me.lblInfoSaldo.Name = "lblInfoSaldo"
        Me.lblInfoSaldo.Size = New System.Drawing.Size(0, 16)
        Me.lblInfoSaldo.TabIndex = 280
        Me.lblInfoSaldo.Text = "Saldo"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(429, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(139, 16)
        Me.Label20.TabIndex = 279
        Me.Label20.Text = "Saldo de la Factura"
        '
        'gridPagos
        '
        Me.gridPagos.AllowUserToAddRows = False
        Me.gridPagos.AllowUserToDeleteRows = False
        Me.gridPagos.AllowUserToResizeColumns = False
        Me.gridPagos.AllowUserToResizeRows = False
        Me.gridPagos.BackgroundColor = System.Drawing.Color.White
        Me.gridPagos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPagos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.gridPagos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.borrar, Me.NroMovimiento, Me.fechapago, Me.Debe, Me.Haber, Me.Saldo, Me.importePago, Me.Pago, Me.Devolucion, Me.Deuda, Me.PagoXDevolucion, Me.Forma_Pago, Me.ModificarFPago, Me.codFPagoGrid, Me.Observacion, Me.DataGridViewTextBoxColumn1, Me.num_pago, Me.num_Abono})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridPagos.DefaultCellStyle = DataGridViewCellStyle9
        Me.gridPagos.GridColor = System.Drawing.Color.Gainsboro
        Me.gridPagos.Location = New System.Drawing.Point(2, 40)
        Me.gridPagos.Name = "gridPagos"
        Me.gridPagos.ReadOnly = True
        Me.gridPagos.RowHeadersVisible = False
        Me.gridPagos.Size = New System.Drawing.Size(902, 546)
        Me.gridPagos.TabIndex = 3
        '
        'borrar
        '
        Me.borrar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.NullValue = CType(resources.GetObject("DataGridViewCellStyle1.NullValue"), Object)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        Me.borrar.DefaultCellStyle = DataGridViewCellStyle1
        Me.borrar.FillWeight = 20.0!
        Me.borrar.HeaderText = ""
        Me.borrar.Image = CType(resources.GetObject("borrar.Image"), System.Drawing.Image)
        Me.borrar.Name = "borrar"
        Me.borrar.ReadOnly = True
        Me.borrar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.borrar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.borrar.Visible = False
        '
        'NroMovimiento
        '
        Me.NroMovimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.NroMovimiento.DataPropertyName = "num_pago"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NroMovimiento.DefaultCellStyle = DataGridViewCellStyle2
        Me.NroMovimiento.FillWeight = 60.0!
        Me.NroMovimiento.HeaderText = "NRO"
        Me.NroMovimiento.Name = "NroMovimiento"
        Me.NroMovimiento.ReadOnly = True
        '
        'fechapago
        '
        Me.fechapago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechapago.DataPropertyName = "fecha_pago"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "d"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.fechapago.DefaultCellStyle = DataGridViewCellStyle3
        Me.fechapago.FillWeight = 70.0!
        Me.fechapago.HeaderText = "Fecha"
        Me.fechapago.Name = "fechapago"
        Me.fechapago.ReadOnly = True
        '
        'Debe
        '
        Me.Debe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Debe.DataPropertyName = "Debe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Debe.DefaultCellStyle = DataGridViewCellStyle4
        Me.Debe.FillWeight = 60.0!
        Me.Debe.HeaderText = "Debe"
        Me.Debe.Name = "Debe"
        Me.Debe.ReadOnly = True
        '
        'Haber
        '
        Me.Haber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Haber.DataPropertyName = "Haber"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Haber.DefaultCellStyle = DataGridViewCellStyle5
        Me.Haber.FillWeight = 60.0!
        Me.Haber.HeaderText = "Haber"
        Me.Haber.Name = "Haber"
        Me.Haber.ReadOnly = True
        '
        'Saldo
        '
        Me.Saldo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Saldo.DataPropertyName = "Saldo"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Saldo.DefaultCellStyle = DataGridViewCellStyle6
        Me.Saldo.FillWeight = 60.0!
        Me.Saldo.HeaderText = "Saldo"
        Me.Saldo.Name = "Saldo"
        Me.Saldo.ReadOnly = True
        '
        'importePago
        '
        Me.importePago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.importePago.DataPropertyName = "importePago"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.importePago.DefaultCellStyle = DataGridViewCellStyle7
        Me.importePago.FillWeight = 70.0!
        Me.importePago.HeaderText = "ImportePago"
        Me.importePago.Name = "importePago"
        Me.importePago.ReadOnly = True
        Me.importePago.Visible = False
        '
        'Pago
        '
        Me.Pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Pago.DataPropertyName = "Pago"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Pago.DefaultCellStyle = DataGridViewCellStyle10
        Me.Pago.FillWeight = 70.0!
        Me.Pago.HeaderText = "Pago"
        Me.Pago.Name = "Pago"
        Me.Pago.ReadOnly = True
        Me.Pago.Visible = False
        '
        'Devolucion
        '
        Me.Devolucion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Devolucion.DataPropertyName = "Devolucion"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Devolucion.DefaultCellStyle = DataGridViewCellStyle11
        Me.Devolucion.FillWeight = 70.0!
        Me.Devolucion.HeaderText = "Devolucion"
        Me.Devolucion.Name = "Devolucion"
        Me.Devolucion.ReadOnly = True
        Me.Devolucion.Visible = False
        '
        'Deuda
        '
        Me.Deuda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Deuda.DataPropertyName = "Deuda"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Deuda.DefaultCellStyle = DataGridViewCellStyle12
        Me.Deuda.FillWeight = 70.0!
        Me.Deuda.HeaderText = "Deuda"
        Me.Deuda.Name = "Deuda"
        Me.Deuda.ReadOnly = True
        Me.Deuda.Visible = False
        '
        'PagoXDevolucion
        '
        Me.PagoXDevolucion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PagoXDevolucion.DataPropertyName = "PagoXDevolucion"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PagoXDevolucion.DefaultCellStyle = DataGridViewCellStyle13
        Me.PagoXDevolucion.FillWeight = 70.0!
        Me.PagoXDevolucion.HeaderText = "Saldo Dev/Pag"
        Me.PagoXDevolucion.Name = "PagoXDevolucion"
        Me.PagoXDevolucion.ReadOnly = True
        Me.PagoXDevolucion.Visible = False
        '
        'Forma_Pago
        '
        Me.Forma_Pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Forma_Pago.DataPropertyName = "nom_fpago"
        Me.Forma_Pago.FillWeight = 0.100543!
        Me.Forma_Pago.HeaderText = "Forma de Pago"
        Me.Forma_Pago.Name = "Forma_Pago"
        Me.Forma_Pago.ReadOnly = True
        '
        'ModificarFPago
        '
        Me.ModificarFPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ModificarFPago.FillWeight = 0.1501004!
        Me.ModificarFPago.HeaderText = ""
        Me.ModificarFPago.Image = CType(resources.GetObject("ModificarFPago.Image"), System.Drawing.Image)
        Me.ModificarFPago.Name = "ModificarFPago"
        Me.ModificarFPago.ReadOnly = True
        Me.ModificarFPago.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ModificarFPago.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'codFPagoGrid
        '
        Me.codFPagoGrid.DataPropertyName = "codFpago"
        Me.codFPagoGrid.HeaderText = "codFPagoGrid"
        Me.codFPagoGrid.Name = "codFPagoGrid"
        Me.codFPagoGrid.ReadOnly = True
        Me.codFPagoGrid.Visible = False
        '
        'Observacion
        '
        Me.Observacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Observacion.DataPropertyName = "Observacion"
        Me.Observacion.FillWeight = 60.0!
        Me.Observacion.HeaderText = "Observacion"
        Me.Observacion.Name = "Observacion"
        Me.Observacion.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "NFactura"
        Me.DataGridViewTextBoxColumn1.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "N° Factura"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'num_pago
        '
        Me.num_pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.num_pago.DataPropertyName = "num_pago"
        Me.num_pago.HeaderText = "num_pago"
        Me.num_pago.Name = "num_pago"
        Me.num_pago.ReadOnly = True
        Me.num_pago.Visible = False
        '
        'num_Abono
        '
        Me.num_Abono.DataPropertyName = "num_Abono"
        Me.num_Abono.HeaderText = "num_Abono"
        Me.num_Abono.Name = "num_Abono"
        Me.num_Abono.ReadOnly = True
        Me.num_Abono.Visible = False
        '
        'lblTotalSaldo
        '
        Me.lblTotalSaldo.BackColor = System.Drawing.Color.White
        Me.lblTotalSaldo.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSaldo.ForeColor = System.Drawing.Color.Black
        Me.lblTotalSaldo.Location = New System.Drawing.Point(697, 19)
        Me.lblTotalSaldo.Name = "lblTotalSaldo"
        Me.lblTotalSaldo.Size = New System.Drawing.Size(201, 21)
        Me.lblTotalSaldo.TabIndex = 17
        Me.lblTotalSaldo.Text = "TOTAL"
        Me.lblTotalSaldo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(585, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(117, 16)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "TOTAL A PAGAR:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNumFacturaCobro
        '
        Me.lblNumFacturaCobro.AutoSize = True
        Me.lblNumFacturaCobro.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumFacturaCobro.Location = New System.Drawing.Point(282, 24)
        Me.lblNumFacturaCobro.Name = "lblNumFacturaCobro"
        Me.lblNumFacturaCobro.Size = New System.Drawing.Size(0, 16)
        Me.lblNumFacturaCobro.TabIndex = 278
        Me.lblNumFacturaCobro.Text = "Nro Factura"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(7, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(287, 16)
        Me.Label22.TabIndex = 277
        Me.Label22.Text = "Pagos detallados de la Factura Nro. "
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel2.Controls.Add(Me.frObservaciones)
        Me.Panel2.Controls.Add(Me.frSeleccioneFecha)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblCliente)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.lblFecha)
        Me.Panel2.Controls.Add(Me.lblNumVenta)
        Me.Panel2.Controls.Add(Me.lblVenta)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(8, 96)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(903, 545)
        Me.Panel2.TabIndex = 0
        '
        'frSeleccioneFecha
        '
        Me.frSeleccioneFecha.Controls.Add(Me.cmdAceptar)
        Me.frSeleccioneFecha.Controls.Add(Me.cmdCancelar)
        Me.frSeleccioneFecha.Controls.Add(Me.Label2)
        Me.frSeleccioneFecha.Controls.Add(Me.mcFecha)
        Me.frSeleccioneFecha.Location = New System.Drawing.Point(542, 94)
        Me.frSeleccioneFecha.Name = "frSeleccioneFecha"
        Me.frSeleccioneFecha.Size = New System.Drawing.Size(266, 220)
        Me.frSeleccioneFecha.TabIndex = 92
        Me.frSeleccioneFecha.Visible = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.Location = New System.Drawing.Point(4, 182)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(126, 35)
        Me.cmdAceptar.TabIndex = 34
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(136, 182)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(125, 35)
        Me.cmdCancelar.TabIndex = 35
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(263, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "SELECCIONE UNA FECHA"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mcFecha
        '
        Me.mcFecha.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mcFecha.Location = New System.Drawing.Point(1, 23)
        Me.mcFecha.Name = "mcFecha"
        Me.mcFecha.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 21)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Cliente"
        '
        'lblCliente
        '
        Me.lblCliente.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.Location = New System.Drawing.Point(84, 60)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(551, 21)
        Me.lblCliente.TabIndex = 42
        Me.lblCliente.Text = "Cliente"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 21)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Fecha"
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.Location = New System.Drawing.Point(84, 28)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(0, 16)
        Me.lblFecha.TabIndex = 40
        Me.lblFecha.Text = "Cliente"
        '
        'lblNumVenta
        '
        Me.lblNumVenta.AutoSize = True
        Me.lblNumVenta.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumVenta.Location = New System.Drawing.Point(747, 27)
        Me.lblNumVenta.Name = "lblNumVenta"
        Me.lblNumVenta.Size = New System.Drawing.Size(0, 16)
        Me.lblNumVenta.TabIndex = 48
        Me.lblNumVenta.Text = "lblNumVenta"
        '
        'lblVenta
        '
        Me.lblVenta.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVenta.Location = New System.Drawing.Point(622, 26)
        Me.lblVenta.Name = "lblVenta"
        Me.lblVenta.Size = New System.Drawing.Size(119, 19)
        Me.lblVenta.TabIndex = 47
        Me.lblVenta.Text = "Nro Venta:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.Panel1.Controls.Add(Me.cmdObservaciones)
        Me.Panel1.Controls.Add(Me.cmdFormaPago)
        Me.Panel1.Controls.Add(Me.cmdProductos)
        Me.Panel1.Controls.Add(Me.cmdFecha)
        Me.Panel1.Controls.Add(Me.cmdCliente)
        Me.Panel1.Location = New System.Drawing.Point(5, 92)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(751, 77)
        Me.Panel1.TabIndex = 14
        '
        'cmdFormaPago
        '
        Me.cmdFormaPago.BackColor = System.Drawing.Color.White
        Me.cmdFormaPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFormaPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFormaPago.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFormaPago.ForeColor = System.Drawing.Color.Black
        Me.cmdFormaPago.Image = CType(resources.GetObject("cmdFormaPago.Image"), System.Drawing.Image)
        Me.cmdFormaPago.Location = New System.Drawing.Point(587, 12)
        Me.cmdFormaPago.Name = "cmdFormaPago"
        Me.cmdFormaPago.Size = New System.Drawing.Size(152, 37)
        Me.cmdFormaPago.TabIndex = 4
        Me.cmdFormaPago.Text = "Forma de Pago"
        Me.cmdFormaPago.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFormaPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFormaPago.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductos.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductos.Image = CType(resources.GetObject("cmdProductos.Image"), System.Drawing.Image)
        Me.cmdProductos.Location = New System.Drawing.Point(359, 12)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(221, 37)
        Me.cmdProductos.TabIndex = 2
        Me.cmdProductos.Text = "Modificar Conceptos"
        Me.cmdProductos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProductos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'cmdFecha
        '
        Me.cmdFecha.BackColor = System.Drawing.Color.White
        Me.cmdFecha.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFecha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFecha.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFecha.ForeColor = System.Drawing.Color.Black
        Me.cmdFecha.Image = CType(resources.GetObject("cmdFecha.Image"), System.Drawing.Image)
        Me.cmdFecha.Location = New System.Drawing.Point(187, 12)
        Me.cmdFecha.Name = "cmdFecha"
        Me.cmdFecha.Size = New System.Drawing.Size(166, 37)
        Me.cmdFecha.TabIndex = 1
        Me.cmdFecha.Text = "Fecha"
        Me.cmdFecha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFecha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFecha.UseVisualStyleBackColor = False
        '
        'cmdCliente
        '
        Me.cmdCliente.BackColor = System.Drawing.Color.White
        Me.cmdCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCliente.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCliente.ForeColor = System.Drawing.Color.Black
        Me.cmdCliente.Image = CType(resources.GetObject("cmdCliente.Image"), System.Drawing.Image)
        Me.cmdCliente.Location = New System.Drawing.Point(7, 12)
        Me.cmdCliente.Name = "cmdCliente"
        Me.cmdCliente.Size = New System.Drawing.Size(172, 37)
        Me.cmdCliente.TabIndex = 0
        Me.cmdCliente.Text = "Modificar Cliente"
        Me.cmdCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCliente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCliente.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(840, 6)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(61, 38)
        Me.cmdSalir.TabIndex = 16
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(808, 27)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "MODIFICACION DE VENTAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmr
        '
        Me.tmr.Interval = 60000
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.NullValue = CType(resources.GetObject("DataGridViewCellStyle14.NullValue"), Object)
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewImageColumn1.FillWeight = 20.0!
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn2.FillWeight = 20.0!
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cmdObservaciones
        '
        Me.cmdObservaciones.BackColor = System.Drawing.Color.White
        Me.cmdObservaciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdObservaciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdObservaciones.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdObservaciones.ForeColor = System.Drawing.Color.Black
        Me.cmdObservaciones.Image = CType(resources.GetObject("cmdObservaciones.Image"), System.Drawing.Image)
        Me.cmdObservaciones.Location = New System.Drawing.Point(746, 12)
        Me.cmdObservaciones.Name = "cmdObservaciones"
        Me.cmdObservaciones.Size = New System.Drawing.Size(129, 37)
        Me.cmdObservaciones.TabIndex = 310
        Me.cmdObservaciones.Text = "Observaciones"
        Me.cmdObservaciones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObservaciones.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdObservaciones.UseVisualStyleBackColor = False
        '
        'frObservaciones
        '
        Me.frObservaciones.Controls.Add(Me.cmdCancelarObs)
        Me.frObservaciones.Controls.Add(Me.cmdGuardarObs)
        Me.frObservaciones.Controls.Add(Me.txtObsVenta)
        Me.frObservaciones.Controls.Add(Me.Label11)
        Me.frObservaciones.Location = New System.Drawing.Point(128, 220)
        Me.frObservaciones.Name = "frObservaciones"
        Me.frObservaciones.Size = New System.Drawing.Size(400, 126)
        Me.frObservaciones.TabIndex = 570
        Me.frObservaciones.Visible = False
        '
        'txtObsVenta
        '
        Me.txtObsVenta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtObsVenta.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObsVenta.Location = New System.Drawing.Point(6, 28)
        Me.txtObsVenta.MaxLength = 200
        Me.txtObsVenta.Multiline = True
        Me.txtObsVenta.Name = "txtObsVenta"
        Me.txtObsVenta.Size = New System.Drawing.Size(390, 61)
        Me.txtObsVenta.TabIndex = 164
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(4, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 16)
        Me.Label11.TabIndex = 141
        Me.Label11.Text = "Observaciones"
        '
        'cmdGuardarObs
        '
        Me.cmdGuardarObs.BackColor = System.Drawing.Color.White
        Me.cmdGuardarObs.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardarObs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardarObs.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardarObs.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardarObs.Image = CType(resources.GetObject("cmdGuardarObs.Image"), System.Drawing.Image)
        Me.cmdGuardarObs.Location = New System.Drawing.Point(4, 89)
        Me.cmdGuardarObs.Name = "cmdGuardarObs"
        Me.cmdGuardarObs.Size = New System.Drawing.Size(192, 37)
        Me.cmdGuardarObs.TabIndex = 68
        Me.cmdGuardarObs.Text = "Aceptar"
        Me.cmdGuardarObs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardarObs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardarObs.UseVisualStyleBackColor = False
        '
        'cmdCancelarObs
        '
        Me.cmdCancelarObs.BackColor = System.Drawing.Color.White
        Me.cmdCancelarObs.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarObs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarObs.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarObs.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelarObs.Image = CType(resources.GetObject("cmdCancelarObs.Image"), System.Drawing.Image)
        Me.cmdCancelarObs.Location = New System.Drawing.Point(202, 89)
        Me.cmdCancelarObs.Name = "cmdCancelarObs"
        Me.cmdCancelarObs.Size = New System.Drawing.Size(194, 37)
        Me.cmdCancelarObs.TabIndex = 69
        Me.cmdCancelarObs.Text = "Cancelar"
        Me.cmdCancelarObs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarObs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarObs.UseVisualStyleBackColor = False
        '
        'frmModificar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(921, 643)
        Me.Controls.Add(Me.frCabecera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmModificar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmModificar"
        Me.frCabecera.ResumeLayout(False)
        Me.frPagos.ResumeLayout(False)
        Me.frPagos.PerformLayout()
        Me.frEliminarPago.ResumeLayout(False)
        Me.frEliminacionFactura.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.frSeleccioneFecha.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.frObservaciones.ResumeLayout(False)
        Me.frObservaciones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
