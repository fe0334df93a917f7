Partial Class frmHistoricoDevoluciones
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistoricoDevoluciones))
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdListado = New System.Windows.Forms.Button()
        Me.cmdAceptarFecha = New System.Windows.Forms.Button()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frPagos = New System.Windows.Forms.Panel()
        Me.frEliminarPago = New System.Windows.Forms.Panel()
        Me.frEliminacionFactura = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.lblInfoSaldo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotalSaldo = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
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
        Me.Observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_Abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codFPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridAbonos = New System.Windows.Forms.DataGridView()
        Me.lblLista = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdRealizarPago = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datoscliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Factura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomEmpleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FpagoAbono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodFpagoAbono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codEmpleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.movimientos = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Ver = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Enviar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ImprimirAbono = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel3.SuspendLayout()
        Me.frPagos.SuspendLayout()
        Me.frEliminarPago.SuspendLayout()
        Me.frEliminacionFactura.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAbonos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(73, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.cmdListado)
        Me.Panel3.Controls.Add(Me.cmdAceptarFecha)
        Me.Panel3.Controls.Add(Me.dtpHasta)
        Me.Panel3.Controls.Add(Me.dtpDesde)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.frPagos)
        Me.Panel3.Controls.Add(Me.gridAbonos)
        Me.Panel3.Controls.Add(Me.lblLista)
        Me.Panel3.Location = New System.Drawing.Point(13, 110)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(995, 668)
        Me.Panel3.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(478, 42)
        Me.Label1.TabIndex = 4623
        Me.Label1.Text = "Control de Histórico de Devoluciones."
        '
        'cmdListado
        '
        Me.cmdListado.BackColor = System.Drawing.Color.White
        Me.cmdListado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdListado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdListado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdListado.ForeColor = System.Drawing.Color.Black
        Me.cmdListado.Image = CType(resources.GetObject("cmdListado.Image"), System.Drawing.Image)
        Me.cmdListado.Location = New System.Drawing.Point(740, 12)
        Me.cmdListado.Name = "cmdListado"
        Me.cmdListado.Size = New System.Drawing.Size(58, 49)
        Me.cmdListado.TabIndex = 8
        Me.cmdListado.Text = ">>"
        Me.cmdListado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdListado.UseVisualStyleBackColor = False
        '
        'cmdAceptarFecha
        '
        Me.cmdAceptarFecha.BackColor = System.Drawing.Color.White
        Me.cmdAceptarFecha.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptarFecha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarFecha.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptarFecha.Image = CType(resources.GetObject("cmdAceptarFecha.Image"), System.Drawing.Image)
        Me.cmdAceptarFecha.Location = New System.Drawing.Point(680, 12)
        Me.cmdAceptarFecha.Name = "cmdAceptarFecha"
        Me.cmdAceptarFecha.Size = New System.Drawing.Size(54, 49)
        Me.cmdAceptarFecha.TabIndex = 7
        Me.cmdAceptarFecha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarFecha.UseVisualStyleBackColor = False
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(530, 24)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(136, 26)
        Me.dtpHasta.TabIndex = 1
        '
        'dtpDesde
        '
        Me.dtpDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(348, 24)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(136, 26)
        Me.dtpDesde.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(496, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 16)
        Me.Label2.TabIndex = 4461
        Me.Label2.Text = "Hasta"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(315, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 4062
        Me.Label4.Text = "Desde"
        '
        'frPagos
        '
        Me.frPagos.BackColor = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.frPagos.Controls.Add(Me.frEliminarPago)
        Me.frPagos.Controls.Add(Me.lblInfoSaldo)
        Me.frPagos.Controls.Add(Me.Label3)
        Me.frPagos.Controls.Add(Me.lblTotalSaldo)
        Me.frPagos.Controls.Add(Me.cmdImprimir)
        Me.frPagos.Controls.Add(Me.Label12)
        Me.frPagos.Controls.Add(Me.gridPagos)
        Me.frPagos.Location = New System.Drawing.Point(12, 12)
        Me.frPagos.Name = "frPagos"
        Me.frPagos.Size = New System.Drawing.Size(972, 645)
        Me.frPagos.TabIndex = 31612
        Me.frPagos.Visible = False
        '
        'frEliminarPago
        '
        Me.frEliminarPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.frEliminarPago.Controls.Add(Me.frEliminacionFactura)
        Me.frEliminarPago.Controls.Add(Me.Panel4)
        Me.frEliminarPago.Location = New System.Drawing.Point(28, 116)
        Me.frEliminarPago.Name = "frEliminarPago"
        Me.frEliminarPago.Size = New System.Drawing.Size(417, 263)
        Me.frEliminarPago.TabIndex = 31627
        Me.frEliminarPago.Visible = False
        '
        'frEliminacionFactura
        '
        Me.frEliminacionFactura.BackColor = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.frEliminacionFactura.Controls.Add(Me.Button1)
        Me.frEliminacionFactura.Controls.Add(Me.Label6)
        Me.frEliminacionFactura.Location = New System.Drawing.Point(129, 231)
        Me.frEliminacionFactura.Name = "frEliminacionFactura"
        Me.frEliminacionFactura.Size = New System.Drawing.Size(20, 20)
        Me.frEliminacionFactura.TabIndex = 31656
        Me.frEliminacionFactura.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(253, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(138, 61)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Elimar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(24, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(357, 87)
        Me.Label6.TabIndex = 31697
        Me.Label6.Text = "¿Está seguro que desea eliminar la factura?"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.Panel4.Controls.Add(Me.lblInfo)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.cmdCancelar)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.cmdEliminar)
        Me.Panel4.Location = New System.Drawing.Point(32, 73)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(369, 173)
        Me.Panel4.TabIndex = 31500
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(24, 22)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(296, 75)
        Me.lblInfo.TabIndex = 31694
        Me.lblInfo.Text = "¿Está seguro que desea eliminar el abono seleccionado?"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(60, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(249, 25)
        Me.Label11.TabIndex = 4666
        Me.Label11.Text = "Aviso."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(239, 108)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(104, 45)
        Me.cmdCancelar.TabIndex = 27
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(24, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 28)
        Me.Label10.TabIndex = 3809
        Me.Label10.Text = "¿Desea hacerlo?"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdEliminar
        '
        Me.cmdEliminar.BackColor = System.Drawing.Color.White
        Me.cmdEliminar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminar.ForeColor = System.Drawing.Color.Black
        Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"), System.Drawing.Image)
        Me.cmdEliminar.Location = New System.Drawing.Point(147, 108)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(92, 45)
        Me.cmdEliminar.TabIndex = 26
        Me.cmdEliminar.Text = "Eliminar"
        Me.cmdEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEliminar.UseVisualStyleBackColor = False
        '
        'lblInfoSaldo
        '
        Me.lblInfoSaldo.AutoSize = True
        Me.lblInfoSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoSaldo.Location = New System.Drawing.Point(632, 15)
        Me.lblInfoSaldo.Name = "lblInfoSaldo"
        Me.lblInfoSaldo.Size = New System.Drawing.Size(321, 16)
        Me.lblInfoSaldo.TabIndex = 32134
        Me.lblInfoSaldo.Text = "Saldo del Historial de Devoluciones del cliente"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(440, 607)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 16)
        Me.Label3.TabIndex = 1925
        Me.Label3.Text = "Saldo:"
        '
        'lblTotalSaldo
        '
        Me.lblTotalSaldo.BackColor = System.Drawing.Color.White
        Me.lblTotalSaldo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSaldo.ForeColor = System.Drawing.Color.Black
        Me.lblTotalSaldo.Location = New System.Drawing.Point(529, 599)
        Me.lblTotalSaldo.Name = "lblTotalSaldo"
        Me.lblTotalSaldo.Size = New System.Drawing.Size(146, 31)
        Me.lblTotalSaldo.TabIndex = 32892
        Me.lblTotalSaldo.Text = "0,00"
        Me.lblTotalSaldo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(3, 7)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(186, 49)
        Me.cmdImprimir.TabIndex = 32229
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(199, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(227, 49)
        Me.Label12.TabIndex = 3794
        Me.Label12.Text = "Abonos (Excepto Traspasos)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridPagos
        '
        Me.gridPagos.AllowUserToAddRows = False
        Me.gridPagos.AllowUserToDeleteRows = False
        Me.gridPagos.AllowUserToResizeColumns = False
        Me.gridPagos.AllowUserToResizeRows = False
        Me.gridPagos.BackgroundColor = System.Drawing.Color.White
        Me.gridPagos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPagos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridPagos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.borrar, Me.NroMovimiento, Me.fechapago, Me.Debe, Me.Haber, Me.Saldo, Me.importePago, Me.Pago, Me.Devolucion, Me.Deuda, Me.PagoXDevolucion, Me.Forma_Pago, Me.Observacion, Me.Empleado, Me.num_pago, Me.num_Abono, Me.codFPago})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridPagos.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridPagos.GridColor = System.Drawing.Color.Gainsboro
        Me.gridPagos.Location = New System.Drawing.Point(0, 63)
        Me.gridPagos.Name = "gridPagos"
        Me.gridPagos.ReadOnly = True
        Me.gridPagos.RowHeadersVisible = False
        Me.gridPagos.Size = New System.Drawing.Size(960, 530)
        Me.gridPagos.TabIndex = 32270
        '
        'borrar
        '
        Me.borrar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.NullValue = CType(resources.GetObject("DataGridViewCellStyle3.NullValue"), Object)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        Me.borrar.DefaultCellStyle = DataGridViewCellStyle3
        Me.borrar.FillWeight = 3.0!
        Me.borrar.HeaderText = ""
        Me.borrar.Image = CType(resources.GetObject("borrar.Image"), System.Drawing.Image)
        Me.borrar.Name = "borrar"
        Me.borrar.ReadOnly = True
        Me.borrar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.borrar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'NroMovimiento
        '
        Me.NroMovimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.NroMovimiento.DataPropertyName = "numero"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NroMovimiento.DefaultCellStyle = DataGridViewCellStyle4
        Me.NroMovimiento.FillWeight = 4.0!
        Me.NroMovimiento.HeaderText = "Movimiento"
        Me.NroMovimiento.Name = "NroMovimiento"
        Me.NroMovimiento.ReadOnly = True
        '
        'fechapago
        '
        Me.fechapago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechapago.DataPropertyName = "fecha"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.fechapago.DefaultCellStyle = DataGridViewCellStyle5
        Me.fechapago.FillWeight = 4.0!
        Me.fechapago.HeaderText = "Fecha"
        Me.fechapago.Name = "fechapago"
        Me.fechapago.ReadOnly = True
        '
        'Debe
        '
        Me.Debe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Debe.DataPropertyName = "Debe"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Debe.DefaultCellStyle = DataGridViewCellStyle6
        Me.Debe.FillWeight = 4.0!
        Me.Debe.HeaderText = "Debe"
        Me.Debe.Name = "Debe"
        Me.Debe.ReadOnly = True
        '
        'Haber
        '
        Me.Haber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Haber.DataPropertyName = "Haber"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.Haber.DefaultCellStyle = DataGridViewCellStyle7
        Me.Haber.FillWeight = 4.0!
        Me.Haber.HeaderText = "Haber"
        Me.Haber.Name = "Haber"
        Me.Haber.ReadOnly = True
        '
        'Saldo
        '
        Me.Saldo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Saldo.DataPropertyName = "Saldo"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Saldo.DefaultCellStyle = DataGridViewCellStyle8
        Me.Saldo.FillWeight = 4.0!
        Me.Saldo.HeaderText = "Saldo"
        Me.Saldo.Name = "Saldo"
        Me.Saldo.ReadOnly = True
        '
        'importePago
        '
        Me.importePago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.importePago.DataPropertyName = "importePago"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.importePago.DefaultCellStyle = DataGridViewCellStyle9
        Me.importePago.FillWeight = 4.0!
        Me.importePago.HeaderText = "Importe del Ticket de Abono Original"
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
        Me.Pago.FillWeight = 4.0!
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
        Me.Devolucion.FillWeight = 4.0!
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
        Me.Deuda.FillWeight = 4.0!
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
        Me.PagoXDevolucion.FillWeight = 4.0!
        Me.PagoXDevolucion.HeaderText = "Devolución/Abono"
        Me.PagoXDevolucion.Name = "PagoXDevolucion"
        Me.PagoXDevolucion.ReadOnly = True
        Me.PagoXDevolucion.Visible = False
        '
        'Forma_Pago
        '
        Me.Forma_Pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Forma_Pago.DataPropertyName = "Forma_Pago"
        Me.Forma_Pago.FillWeight = 4.0!
        Me.Forma_Pago.HeaderText = "Forma de Pago"
        Me.Forma_Pago.Name = "Forma_Pago"
        Me.Forma_Pago.ReadOnly = True
        '
        'Observacion
        '
        Me.Observacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Observacion.DataPropertyName = "Observacion"
        Me.Observacion.FillWeight = 4.0!
        Me.Observacion.HeaderText = "Observacion"
        Me.Observacion.Name = "Observacion"
        Me.Observacion.ReadOnly = True
        '
        'Empleado
        '
        Me.Empleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Empleado.DataPropertyName = "NomEmpleado"
        Me.Empleado.HeaderText = "Empleado"
        Me.Empleado.Name = "Empleado"
        Me.Empleado.ReadOnly = True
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
        'codFPago
        '
        Me.codFPago.DataPropertyName = "codFPago"
        Me.codFPago.HeaderText = "codFPago"
        Me.codFPago.Name = "codFPago"
        Me.codFPago.ReadOnly = True
        Me.codFPago.Visible = False
        '
        'gridAbonos
        '
        Me.gridAbonos.AllowUserToAddRows = False
        Me.gridAbonos.AllowUserToDeleteRows = False
        Me.gridAbonos.AllowUserToResizeColumns = False
        Me.gridAbonos.AllowUserToResizeRows = False
        Me.gridAbonos.BackgroundColor = System.Drawing.Color.White
        Me.gridAbonos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridAbonos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.gridAbonos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridAbonos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numero, Me.fecha, Me.datoscliente, Me.cliente, Me.total, Me.Factura, Me.NomEmpleado, Me.FpagoAbono, Me.CodFpagoAbono, Me.codEmpleado, Me.movimientos, Me.Eliminar, Me.Ver, Me.Enviar, Me.ImprimirAbono})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridAbonos.DefaultCellStyle = DataGridViewCellStyle15
        Me.gridAbonos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridAbonos.Location = New System.Drawing.Point(12, 68)
        Me.gridAbonos.Name = "gridAbonos"
        Me.gridAbonos.ReadOnly = True
        Me.gridAbonos.RowHeadersVisible = False
        Me.gridAbonos.Size = New System.Drawing.Size(972, 577)
        Me.gridAbonos.TabIndex = 94736
        '
        'lblLista
        '
        Me.lblLista.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLista.ForeColor = System.Drawing.Color.Black
        Me.lblLista.Location = New System.Drawing.Point(126, 678)
        Me.lblLista.Name = "lblLista"
        Me.lblLista.Size = New System.Drawing.Size(740, 25)
        Me.lblLista.TabIndex = 94757
        Me.lblLista.Text = "Lista de Abonos a Histórico de Devoluciones."
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(73, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdRealizarPago)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Location = New System.Drawing.Point(13, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(995, 88)
        Me.Panel2.TabIndex = 0
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(794, 19)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(57, 47)
        Me.cmdYoutube.TabIndex = 4
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'cmdRealizarPago
        '
        Me.cmdRealizarPago.BackColor = System.Drawing.Color.White
        Me.cmdRealizarPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRealizarPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRealizarPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRealizarPago.ForeColor = System.Drawing.Color.Black
        Me.cmdRealizarPago.Image = CType(resources.GetObject("cmdRealizarPago.Image"), System.Drawing.Image)
        Me.cmdRealizarPago.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRealizarPago.Location = New System.Drawing.Point(175, 19)
        Me.cmdRealizarPago.Name = "cmdRealizarPago"
        Me.cmdRealizarPago.Size = New System.Drawing.Size(197, 45)
        Me.cmdRealizarPago.TabIndex = 0
        Me.cmdRealizarPago.Text = "Abonar"
        Me.cmdRealizarPago.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdRealizarPago.UseVisualStyleBackColor = False
        Me.cmdRealizarPago.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(856, 19)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(125, 47)
        Me.cmdSalir.TabIndex = 1
        Me.cmdSalir.Text = "Retornar"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(73, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1020, 104)
        Me.Panel1.TabIndex = 4
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(46, 9)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(196, 87)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Abonos Tickets"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.NullValue = CType(resources.GetObject("DataGridViewCellStyle16.NullValue"), Object)
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewImageColumn1.FillWeight = 3.0!
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "Quitar"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn2.FillWeight = 3.0!
        Me.DataGridViewImageColumn2.HeaderText = "Ticket"
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.Name = "Traspaso"
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn3.FillWeight = 3.0!
        Me.DataGridViewImageColumn3.HeaderText = "Eliminar"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.Name = "Eliminar"
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn4.FillWeight = 3.0!
        Me.DataGridViewImageColumn4.HeaderText = "Ver"
        Me.DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn4.Name = "Ver"
        '
        'DataGridViewImageColumn5
        '
        Me.DataGridViewImageColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn5.FillWeight = 3.0!
        Me.DataGridViewImageColumn5.HeaderText = "Email"
        Me.DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn5.Name = "Enviar"
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.numero.DataPropertyName = "numero"
        Me.numero.FillWeight = 4.0!
        Me.numero.HeaderText = "Numero"
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fecha.DataPropertyName = "fecha"
        Me.fecha.FillWeight = 4.0!
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        '
        'datoscliente
        '
        Me.datoscliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.datoscliente.DataPropertyName = "datoscliente"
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
        'total
        '
        Me.total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.total.DataPropertyName = "total"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Format = "N2"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.total.DefaultCellStyle = DataGridViewCellStyle17
        Me.total.FillWeight = 4.0!
        Me.total.HeaderText = "Saldo:"
        Me.total.Name = "total"
        Me.total.ReadOnly = True
        '
        'Factura
        '
        Me.Factura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Factura.DataPropertyName = "Factura"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Factura.DefaultCellStyle = DataGridViewCellStyle18
        Me.Factura.FillWeight = 4.0!
        Me.Factura.HeaderText = "Factura"
        Me.Factura.Name = "Factura"
        Me.Factura.ReadOnly = True
        '
        'NomEmpleado
        '
        Me.NomEmpleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.NomEmpleado.DataPropertyName = "NomEmpleado"
        Me.NomEmpleado.FillWeight = 4.0!
        Me.NomEmpleado.HeaderText = "Empleado"
        Me.NomEmpleado.Name = "NomEmpleado"
        Me.NomEmpleado.ReadOnly = True
        '
        'FpagoAbono
        '
        Me.FpagoAbono.HeaderText = "Forma de Pago"
        Me.FpagoAbono.Name = "FpagoAbono"
        Me.FpagoAbono.ReadOnly = True
        '
        'CodFpagoAbono
        '
        Me.CodFpagoAbono.DataPropertyName = "CodFpagoAbono"
        Me.CodFpagoAbono.HeaderText = "CodFpagoAbono"
        Me.CodFpagoAbono.Name = "CodFpagoAbono"
        Me.CodFpagoAbono.ReadOnly = True
        Me.CodFpagoAbono.Visible = False
        '
        'codEmpleado
        '
        Me.codEmpleado.DataPropertyName = "CodEmpleado"
        Me.codEmpleado.HeaderText = "codEmpleado"
        Me.codEmpleado.Name = "codEmpleado"
        Me.codEmpleado.ReadOnly = True
        Me.codEmpleado.Visible = False
        '
        'movimientos
        '
        Me.movimientos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.movimientos.FillWeight = 3.0!
        Me.movimientos.HeaderText = "Ticket"
        Me.movimientos.Image = CType(resources.GetObject("movimientos.Image"), System.Drawing.Image)
        Me.movimientos.Name = "Ticket"
        Me.movimientos.ReadOnly = True
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Eliminar.FillWeight = 3.0!
        Me.Eliminar.HeaderText = "Eliminar"
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.ReadOnly = True
        '
        'Ver
        '
        Me.Ver.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Ver.FillWeight = 3.0!
        Me.Ver.HeaderText = "Detalle"
        Me.Ver.Image = CType(resources.GetObject("Ver.Image"), System.Drawing.Image)
        Me.Ver.Name = "Ver"
        Me.Ver.ReadOnly = True
        '
        'Enviar
        '
        Me.Enviar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Enviar.FillWeight = 3.0!
        Me.Enviar.HeaderText = "Email"
        Me.Enviar.Image = CType(resources.GetObject("Enviar.Image"), System.Drawing.Image)
        Me.Enviar.Name = "Email"
        Me.Enviar.ReadOnly = True
        '
        'ImprimirAbono
        '
        Me.ImprimirAbono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImprimirAbono.FillWeight = 3.0!
        Me.ImprimirAbono.HeaderText = "Imprimir"
        Me.ImprimirAbono.Image = CType(resources.GetObject("ImprimirAbono.Image"), System.Drawing.Image)
        Me.ImprimirAbono.Name = "imprimirAbono"
        Me.ImprimirAbono.ReadOnly = True
        Me.ImprimirAbono.Visible = False
        '
        'frmHistoricoDevoluciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1020, 779)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHistoricoDevoluciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Control de Historial de Devoluciones"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frPagos.ResumeLayout(False)
        Me.frPagos.PerformLayout()
        Me.frEliminarPago.ResumeLayout(False)
        Me.frEliminacionFactura.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAbonos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
