Partial Class frmReimpresion
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReimpresion))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frInfoPagadas = New System.Windows.Forms.Panel()
        Me.chkMostrarObsPago = New System.Windows.Forms.CheckBox()
        Me.chkMostrarDesglose = New System.Windows.Forms.CheckBox()
        Me.optTicket = New System.Windows.Forms.RadioButton()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optA4 = New System.Windows.Forms.RadioButton()
        Me.optA5 = New System.Windows.Forms.RadioButton()
        Me.lblInfoPagadas = New System.Windows.Forms.Label()
        Me.cmdPagadasFecha = New System.Windows.Forms.Button()
        Me.gridVentas = New System.Windows.Forms.DataGridView()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datoscliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalPresupuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImprimirTR = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnVerFacturasAbono = New System.Windows.Forms.Button()
        Me.btVerBoletasAbono = New System.Windows.Forms.Button()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.cmdTickes = New System.Windows.Forms.Button()
        Me.cmdFacturas = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.frEspera.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frInfoPagadas.SuspendLayout()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(-135, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(801, 48)
        Me.Panel1.TabIndex = 85
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(1, 3)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(797, 33)
        Me.lblTitulo.TabIndex = 49
        Me.lblTitulo.Text = "Impresión "
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Panel2.Controls.Add(Me.frEspera)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdImprimir)
        Me.Panel2.Location = New System.Drawing.Point(0, 534)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(656, 48)
        Me.Panel2.TabIndex = 88
        '
        'frEspera
        '
        Me.frEspera.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(121, Byte), Integer))
        Me.frEspera.Controls.Add(Me.Label4)
        Me.frEspera.Controls.Add(Me.ProgressBar1)
        Me.frEspera.Location = New System.Drawing.Point(0, 0)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(200, 45)
        Me.frEspera.TabIndex = 48
        Me.frEspera.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(6, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(157, 19)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Espere, Por Favor..."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(-1, -1)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(200, 45)
        Me.ProgressBar1.TabIndex = 29
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.Location = New System.Drawing.Point(119, 4)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(114, 38)
        Me.cmdSalir.TabIndex = 5
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.Location = New System.Drawing.Point(249, 4)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(163, 38)
        Me.cmdImprimir.TabIndex = 4
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.frInfoPagadas)
        Me.Panel3.Controls.Add(Me.gridVentas)
        Me.Panel3.Controls.Add(Me.btnVerFacturasAbono)
        Me.Panel3.Controls.Add(Me.btVerBoletasAbono)
        Me.Panel3.Controls.Add(Me.cmdTickes)
        Me.Panel3.Controls.Add(Me.cmdFacturas)
        Me.Panel3.Location = New System.Drawing.Point(8, 63)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(640, 465)
        Me.Panel3.TabIndex = 98
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(638, 28)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Seleccione Ticket"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frInfoPagadas
        '
        Me.frInfoPagadas.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.frInfoPagadas.Controls.Add(Me.chkMostrarObsPago)
        Me.frInfoPagadas.Controls.Add(Me.chkMostrarDesglose)
        Me.frInfoPagadas.Controls.Add(Me.optTicket)
        Me.frInfoPagadas.Controls.Add(Me.txtNumero)
        Me.frInfoPagadas.Controls.Add(Me.Label3)
        Me.frInfoPagadas.Controls.Add(Me.Label2)
        Me.frInfoPagadas.Controls.Add(Me.optA4)
        Me.frInfoPagadas.Controls.Add(Me.optA5)
        Me.frInfoPagadas.Controls.Add(Me.lblInfoPagadas)
        Me.frInfoPagadas.Controls.Add(Me.cmdPagadasFecha)
        Me.frInfoPagadas.Location = New System.Drawing.Point(0, 413)
        Me.frInfoPagadas.Name = "frInfoPagadas"
        Me.frInfoPagadas.Size = New System.Drawing.Size(640, 52)
        Me.frInfoPagadas.TabIndex = 105
        '
        'chkMostrarObsPago
        '
        Me.chkMostrarObsPago.AutoSize = True
        Me.chkMostrarObsPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkMostrarObsPago.Location = New System.Drawing.Point(485, 2)
        Me.chkMostrarObsPago.Name = "chkMostrarObsPago"
        Me.chkMostrarObsPago.Size = New System.Drawing.Size(150, 25)
        Me.chkMostrarObsPago.TabIndex = 120
        Me.chkMostrarObsPago.Text = "Obs y Pagado"
        Me.chkMostrarObsPago.UseVisualStyleBackColor = True
        '
        'chkMostrarDesglose
        '
        Me.chkMostrarDesglose.AutoSize = True
        Me.chkMostrarDesglose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkMostrarDesglose.Location = New System.Drawing.Point(164, 29)
        Me.chkMostrarDesglose.Name = "chkMostrarDesglose"
        Me.chkMostrarDesglose.Size = New System.Drawing.Size(203, 25)
        Me.chkMostrarDesglose.TabIndex = 119
        Me.chkMostrarDesglose.Text = "Mostrar Desglose"
        Me.chkMostrarDesglose.UseVisualStyleBackColor = True
        '
        'optTicket
        '
        Me.optTicket.AutoSize = True
        Me.optTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optTicket.Location = New System.Drawing.Point(3, 26)
        Me.optTicket.Name = "optTicket"
        Me.optTicket.Size = New System.Drawing.Size(77, 25)
        Me.optTicket.TabIndex = 118
        Me.optTicket.Text = "Ticket"
        Me.optTicket.UseVisualStyleBackColor = True
        '
        'txtNumero
        '
        Me.txtNumero.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtNumero.Location = New System.Drawing.Point(429, 28)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(53, 19)
        Me.txtNumero.TabIndex = 104
        Me.txtNumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(368, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 20)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "Número"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(5, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 19)
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "Imprimir:"
        '
        'optA4
        '
        Me.optA4.AutoSize = True
        Me.optA4.Checked = True
        Me.optA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optA4.Location = New System.Drawing.Point(88, 3)
        Me.optA4.Name = "optA4"
        Me.optA4.Size = New System.Drawing.Size(48, 25)
        Me.optA4.TabIndex = 100
        Me.optA4.TabStop = True
        Me.optA4.Text = "A4"
        Me.optA4.UseVisualStyleBackColor = True
        '
        'optA5
        '
        Me.optA5.AutoSize = True
        Me.optA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optA5.Location = New System.Drawing.Point(164, 3)
        Me.optA5.Name = "optA5"
        Me.optA5.Size = New System.Drawing.Size(48, 25)
        Me.optA5.TabIndex = 101
        Me.optA5.Text = "A5"
        Me.optA5.UseVisualStyleBackColor = True
        '
        'lblInfoPagadas
        '
        Me.lblInfoPagadas.AutoSize = True
        Me.lblInfoPagadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblInfoPagadas.ForeColor = System.Drawing.Color.Black
        Me.lblInfoPagadas.Location = New System.Drawing.Point(301, 109)
        Me.lblInfoPagadas.Name = "lblInfoPagadas"
        Me.lblInfoPagadas.Size = New System.Drawing.Size(0, 19)
        Me.lblInfoPagadas.TabIndex = 70
        Me.lblInfoPagadas.Text = ""
        '
        'cmdPagadasFecha
        '
        Me.cmdPagadasFecha.BackColor = System.Drawing.Color.White
        Me.cmdPagadasFecha.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPagadasFecha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPagadasFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdPagadasFecha.ForeColor = System.Drawing.Color.Black
        Me.cmdPagadasFecha.Image = CType(resources.GetObject("cmdPagadasFecha.Image"), System.Drawing.Image)
        Me.cmdPagadasFecha.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPagadasFecha.Location = New System.Drawing.Point(336, 10)
        Me.cmdPagadasFecha.Name = "cmdPagadasFecha"
        Me.cmdPagadasFecha.Size = New System.Drawing.Size(115, 35)
        Me.cmdPagadasFecha.TabIndex = 5
        Me.cmdPagadasFecha.Text = "Pagadas"
        Me.cmdPagadasFecha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPagadasFecha.UseVisualStyleBackColor = False
        '
        'gridVentas
        '
        Me.gridVentas.AllowUserToAddRows = False
        Me.gridVentas.AllowUserToDeleteRows = False
        Me.gridVentas.AllowUserToResizeColumns = False
        Me.gridVentas.AllowUserToResizeRows = False
        Me.gridVentas.BackgroundColor = System.Drawing.Color.White
        Me.gridVentas.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVentas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridVentas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridVentas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numero, Me.fecha, Me.datoscliente, Me.cliente, Me.totalPresupuesto, Me.ImprimirTR})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridVentas.DefaultCellStyle = DataGridViewCellStyle6
        Me.gridVentas.GridColor = System.Drawing.Color.Gainsboro
        Me.gridVentas.Location = New System.Drawing.Point(0, 29)
        Me.gridVentas.Name = "gridVentas"
        Me.gridVentas.ReadOnly = True
        Me.gridVentas.RowHeadersVisible = False
        Me.gridVentas.Size = New System.Drawing.Size(640, 387)
        Me.gridVentas.TabIndex = 123
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.numero.DataPropertyName = "numero"
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.White
        Me.numero.DefaultCellStyle = DataGridViewCellStyle7
        Me.numero.FillWeight = 60.0!
        Me.numero.HeaderText = "Ticket"
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fecha.DataPropertyName = "fecha"
        Me.fecha.FillWeight = 80.0!
        Me.fecha.HeaderText = "fecha"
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
        'totalPresupuesto
        '
        Me.totalPresupuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.totalPresupuesto.DataPropertyName = "total"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.totalPresupuesto.DefaultCellStyle = DataGridViewCellStyle8
        Me.totalPresupuesto.FillWeight = 80.0!
        Me.totalPresupuesto.HeaderText = "Total"
        Me.totalPresupuesto.Name = "totalPresupuesto"
        Me.totalPresupuesto.ReadOnly = True
        '
        'ImprimirTR
        '
        Me.ImprimirTR.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImprimirTR.FillWeight = 50.0!
        Me.ImprimirTR.HeaderText = "T. R."
        Me.ImprimirTR.Image = CType(resources.GetObject("ImprimirTR.Image"), System.Drawing.Image)
        Me.ImprimirTR.Name = "ImprimirTR"
        Me.ImprimirTR.ReadOnly = True
        '
        'btnVerFacturasAbono
        '
        Me.btnVerFacturasAbono.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVerFacturasAbono.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerFacturasAbono.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnVerFacturasAbono.ForeColor = System.Drawing.Color.Black
        Me.btnVerFacturasAbono.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVerFacturasAbono.Location = New System.Drawing.Point(24, 310)
        Me.btnVerFacturasAbono.Name = "btnVerFacturasAbono"
        Me.btnVerFacturasAbono.Size = New System.Drawing.Size(88, 31)
        Me.btnVerFacturasAbono.TabIndex = 122
        Me.btnVerFacturasAbono.Text = "Iva: N/A"
        Me.btnVerFacturasAbono.UseVisualStyleBackColor = True
        Me.btnVerFacturasAbono.Visible = False
        '
        'btVerBoletasAbono
        '
        Me.btVerBoletasAbono.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btVerBoletasAbono.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerBoletasAbono.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btVerBoletasAbono.ForeColor = System.Drawing.Color.Black
        Me.btVerBoletasAbono.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btVerBoletasAbono.Location = New System.Drawing.Point(24, 262)
        Me.btVerBoletasAbono.Name = "btVerBoletasAbono"
        Me.btVerBoletasAbono.Size = New System.Drawing.Size(88, 31)
        Me.btVerBoletasAbono.TabIndex = 121
        Me.btVerBoletasAbono.Text = "Iva: N/A"
        Me.btVerBoletasAbono.UseVisualStyleBackColor = True
        Me.btVerBoletasAbono.Visible = False
        '
        'cmdTickes
        '
        Me.cmdTickes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTickes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTickes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdTickes.ForeColor = System.Drawing.Color.Black
        Me.cmdTickes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTickes.Location = New System.Drawing.Point(24, 223)
        Me.cmdTickes.Name = "cmdTickes"
        Me.cmdTickes.Size = New System.Drawing.Size(88, 31)
        Me.cmdTickes.TabIndex = 119
        Me.cmdTickes.Text = "Iva: 21%"
        Me.cmdTickes.UseVisualStyleBackColor = True
        Me.cmdTickes.Visible = False
        '
        'cmdFacturas
        '
        Me.cmdFacturas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFacturas.Location = New System.Drawing.Point(24, 171)
        Me.cmdFacturas.Name = "cmdFacturas"
        Me.cmdFacturas.Size = New System.Drawing.Size(88, 31)
        Me.cmdFacturas.TabIndex = 120
        Me.cmdFacturas.Text = "Iva 10%"
        Me.cmdFacturas.UseVisualStyleBackColor = True
        Me.cmdFacturas.Visible = False
        '
        'frmReimpresion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(63.0!, 63.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(654, 581)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(670, 620)
        Me.Name = "frmReimpresion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impresión "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.frEspera.ResumeLayout(False)
        Me.frEspera.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.frInfoPagadas.ResumeLayout(False)
        Me.frInfoPagadas.PerformLayout()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
