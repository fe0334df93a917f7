Partial Class frmAltaGastos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAltaGastos))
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdNuevoGasto = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.lblInfoGuardado = New System.Windows.Forms.Label()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frTipoGasto = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmdGastoLaboral = New System.Windows.Forms.Button()
        Me.cmdGastoFiscal = New System.Windows.Forms.Button()
        Me.frHistorico = New System.Windows.Forms.Panel()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.gridGastos = New System.Windows.Forms.DataGridView()
        Me.Archivo = New System.Windows.Forms.DataGridViewImageColumn()
        Me.numGasto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Concepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomFPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Neto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomArchivo_aux = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblTituloHistorico = New System.Windows.Forms.Label()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.frDos = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNumDoc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbConceptos = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.frImpuestos = New System.Windows.Forms.Panel()
        Me.gridImpuesto = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtTipoRecargoEquiv = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtNeto = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblValorImpuesto = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtTipoImpuesto = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnGuardarDetalle = New System.Windows.Forms.Button()
        Me.lblRecargoEquivalencia = New System.Windows.Forms.Label()
        Me.frUno = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optTicket = New System.Windows.Forms.RadioButton()
        Me.optFactura = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.frProveedores = New System.Windows.Forms.Panel()
        Me.panelProveedor = New PanelTactil.PanelTactil()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblNomProveedor = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNomAdjunto = New System.Windows.Forms.Label()
        Me.cmdHistorial = New System.Windows.Forms.Button()
        Me.cmdBuscarProveedor = New System.Windows.Forms.Button()
        Me.cmdArchivo = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmdNuevoProveedor = New System.Windows.Forms.Button()
        Me.frTres = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtObs = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optPagado = New System.Windows.Forms.RadioButton()
        Me.optPendiente = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dtpFechaPago = New System.Windows.Forms.DateTimePicker()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblFechaPago = New System.Windows.Forms.Label()
        Me.frFPago = New System.Windows.Forms.Panel()
        Me.PanelFPago = New PanelTactil.PanelTactil()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdSiguiente = New System.Windows.Forms.Button()
        Me.tmrInfoGuardado = New System.Windows.Forms.Timer(Me.components)
        Me.NumDoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Concepto_det = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha_det = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.baseImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuotaImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoRecargoEquiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecargoEquiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.borrar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frTipoGasto.SuspendLayout()
        Me.frHistorico.SuspendLayout()
        CType(Me.gridGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.frDos.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.frImpuestos.SuspendLayout()
        CType(Me.gridImpuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.frUno.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frProveedores.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frTres.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.frFPago.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 66)
        Me.Panel1.TabIndex = 4
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial Narrow", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(293, 14)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(435, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Gastos"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdNuevoGasto)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Location = New System.Drawing.Point(0, 707)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1032, 57)
        Me.Panel2.TabIndex = 5
        '
        'cmdNuevoGasto
        '
        Me.cmdNuevoGasto.BackColor = System.Drawing.Color.White
        Me.cmdNuevoGasto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNuevoGasto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuevoGasto.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNuevoGasto.ForeColor = System.Drawing.Color.Black
        Me.cmdNuevoGasto.Image = CType(resources.GetObject("cmdNuevoGasto.Image"), System.Drawing.Image)
        Me.cmdNuevoGasto.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNuevoGasto.Location = New System.Drawing.Point(134, 7)
        Me.cmdNuevoGasto.Name = "cmdNuevoGasto"
        Me.cmdNuevoGasto.Size = New System.Drawing.Size(270, 42)
        Me.cmdNuevoGasto.TabIndex = 50
        Me.cmdNuevoGasto.Text = "Guardar y Nuevo"
        Me.cmdNuevoGasto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNuevoGasto.UseVisualStyleBackColor = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(11, 7)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(79, 42)
        Me.cmdAyuda.TabIndex = 44
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAyuda.UseVisualStyleBackColor = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(834, 7)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(180, 42)
        Me.cmdSalir.TabIndex = 11
        Me.cmdSalir.Text = "Cancelar y salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(35, 7)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(79, 42)
        Me.cmdYoutube.TabIndex = 145
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'lblInfoGuardado
        '
        Me.lblInfoGuardado.Font = New System.Drawing.Font("Arial Narrow", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoGuardado.Location = New System.Drawing.Point(270, 524)
        Me.lblInfoGuardado.Name = "lblInfoGuardado"
        Me.lblInfoGuardado.Size = New System.Drawing.Size(493, 88)
        Me.lblInfoGuardado.TabIndex = 49
        Me.lblInfoGuardado.Text = "Gasto guardado"
        Me.lblInfoGuardado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoGuardado.Visible = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardar.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardar.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardar.Location = New System.Drawing.Point(277, 476)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(370, 42)
        Me.cmdGuardar.TabIndex = 10
        Me.cmdGuardar.Text = "Guardar y Cerrar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardar.UseVisualStyleBackColor = False
        Me.cmdGuardar.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.frTipoGasto)
        Me.Panel3.Controls.Add(Me.frHistorico)
        Me.Panel3.Controls.Add(Me.lblInfoGuardado)
        Me.Panel3.Controls.Add(Me.cmdGuardar)
        Me.Panel3.Controls.Add(Me.cmdAnterior)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.cmdSiguiente)
        Me.Panel3.Location = New System.Drawing.Point(0, 67)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1032, 640)
        Me.Panel3.TabIndex = 6
        '
        'frTipoGasto
        '
        Me.frTipoGasto.Controls.Add(Me.Label32)
        Me.frTipoGasto.Controls.Add(Me.cmdGastoLaboral)
        Me.frTipoGasto.Controls.Add(Me.cmdGastoFiscal)
        Me.frTipoGasto.Location = New System.Drawing.Point(-477, 5)
        Me.frTipoGasto.Name = "frTipoGasto"
        Me.frTipoGasto.Size = New System.Drawing.Size(1014, 512)
        Me.frTipoGasto.TabIndex = 140
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Arial Narrow", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(274, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(454, 38)
        Me.Label32.TabIndex = 138
        Me.Label32.Text = "Elegir tipo de gasto"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdGastoLaboral
        '
        Me.cmdGastoLaboral.BackColor = System.Drawing.Color.White
        Me.cmdGastoLaboral.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGastoLaboral.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastoLaboral.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastoLaboral.ForeColor = System.Drawing.Color.Black
        Me.cmdGastoLaboral.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGastoLaboral.Location = New System.Drawing.Point(306, 222)
        Me.cmdGastoLaboral.Name = "cmdGastoLaboral"
        Me.cmdGastoLaboral.Size = New System.Drawing.Size(402, 67)
        Me.cmdGastoLaboral.TabIndex = 137
        Me.cmdGastoLaboral.Text = "Gasto Laboral (GEMES)"
        Me.cmdGastoLaboral.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdGastoLaboral.UseVisualStyleBackColor = False
        '
        'cmdGastoFiscal
        '
        Me.cmdGastoFiscal.BackColor = System.Drawing.Color.White
        Me.cmdGastoFiscal.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGastoFiscal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastoFiscal.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastoFiscal.ForeColor = System.Drawing.Color.Black
        Me.cmdGastoFiscal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGastoFiscal.Location = New System.Drawing.Point(306, 133)
        Me.cmdGastoFiscal.Name = "cmdGastoFiscal"
        Me.cmdGastoFiscal.Size = New System.Drawing.Size(402, 67)
        Me.cmdGastoFiscal.TabIndex = 136
        Me.cmdGastoFiscal.Text = "Gasto Fiscal (Empresa)"
        Me.cmdGastoFiscal.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdGastoFiscal.UseVisualStyleBackColor = False
        '
        'frHistorico
        '
        Me.frHistorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frHistorico.Controls.Add(Me.txtTotal)
        Me.frHistorico.Controls.Add(Me.Label15)
        Me.frHistorico.Controls.Add(Me.gridGastos)
        Me.frHistorico.Controls.Add(Me.Button1)
        Me.frHistorico.Controls.Add(Me.lblTituloHistorico)
        Me.frHistorico.Location = New System.Drawing.Point(966, 3)
        Me.frHistorico.Name = "frHistorico"
        Me.frHistorico.Size = New System.Drawing.Size(990, 609)
        Me.frHistorico.TabIndex = 113
        Me.frHistorico.Visible = False
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(788, 545)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(197, 33)
        Me.txtTotal.TabIndex = 121
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(732, 557)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 18)
        Me.Label15.TabIndex = 122
        Me.Label15.Text = "Total: "
        '
        'gridGastos
        '
        Me.gridGastos.AllowUserToAddRows = False
        Me.gridGastos.AllowUserToDeleteRows = False
        Me.gridGastos.AllowUserToResizeColumns = False
        Me.gridGastos.AllowUserToResizeRows = False
        Me.gridGastos.BackgroundColor = System.Drawing.Color.White
        Me.gridGastos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridGastos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridGastos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridGastos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Archivo, Me.numGasto, Me.numero, Me.fecha, Me.nomProveedor, Me.Concepto, Me.Estado, Me.nomFPago, Me.Neto, Me.Impuesto, Me.importe, Me.Tipo, Me.nomArchivo_aux})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridGastos.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridGastos.GridColor = System.Drawing.Color.Gainsboro
        Me.gridGastos.Location = New System.Drawing.Point(5, 36)
        Me.gridGastos.Name = "gridGastos"
        Me.gridGastos.ReadOnly = True
        Me.gridGastos.RowHeadersVisible = False
        Me.gridGastos.Size = New System.Drawing.Size(980, 505)
        Me.gridGastos.TabIndex = 120
        '
        'Archivo
        '
        Me.Archivo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Archivo.FillWeight = 30.0!
        Me.Archivo.HeaderText = "A"
        Me.Archivo.Image = CType(resources.GetObject("Archivo.Image"), System.Drawing.Image)
        Me.Archivo.Name = "Archivo"
        Me.Archivo.ReadOnly = True
        Me.Archivo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'numGasto
        '
        Me.numGasto.DataPropertyName = "numGasto"
        Me.numGasto.HeaderText = "numGasto"
        Me.numGasto.Name = "numGasto"
        Me.numGasto.ReadOnly = True
        Me.numGasto.Visible = False
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.numero.DataPropertyName = "NumDoc"
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        Me.numero.DefaultCellStyle = DataGridViewCellStyle3
        Me.numero.FillWeight = 35.0!
        Me.numero.HeaderText = "Núm."
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fecha.DataPropertyName = "fecha"
        Me.fecha.FillWeight = 40.0!
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        '
        'nomProveedor
        '
        Me.nomProveedor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nomProveedor.DataPropertyName = "nomProveedor"
        Me.nomProveedor.FillWeight = 75.0!
        Me.nomProveedor.HeaderText = "Emisor"
        Me.nomProveedor.Name = "nomProveedor"
        Me.nomProveedor.ReadOnly = True
        '
        'Concepto
        '
        Me.Concepto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Concepto.DataPropertyName = "Concepto"
        Me.Concepto.HeaderText = "Concepto"
        Me.Concepto.Name = "Concepto"
        Me.Concepto.ReadOnly = True
        '
        'Estado
        '
        Me.Estado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Estado.DataPropertyName = "Estado"
        Me.Estado.FillWeight = 30.0!
        Me.Estado.HeaderText = "Estado"
        Me.Estado.Name = "Estado"
        Me.Estado.ReadOnly = True
        '
        'nomFPago
        '
        Me.nomFPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nomFPago.DataPropertyName = "nombre_FPago"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.nomFPago.DefaultCellStyle = DataGridViewCellStyle4
        Me.nomFPago.FillWeight = 50.0!
        Me.nomFPago.HeaderText = "Forma Pago"
        Me.nomFPago.Name = "nomFPago"
        Me.nomFPago.ReadOnly = True
        '
        'Neto
        '
        Me.Neto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Neto.DataPropertyName = "Neto"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Neto.DefaultCellStyle = DataGridViewCellStyle5
        Me.Neto.FillWeight = 30.0!
        Me.Neto.HeaderText = "Neto"
        Me.Neto.Name = "Neto"
        Me.Neto.ReadOnly = True
        '
        'Impuesto
        '
        Me.Impuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Impuesto.DataPropertyName = "Importe_Impuesto"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle6.Format = "C2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Impuesto.DefaultCellStyle = DataGridViewCellStyle6
        Me.Impuesto.FillWeight = 30.0!
        Me.Impuesto.HeaderText = "Impuesto"
        Me.Impuesto.Name = "Impuesto"
        Me.Impuesto.ReadOnly = True
        '
        'importe
        '
        Me.importe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.importe.DataPropertyName = "importe"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.importe.DefaultCellStyle = DataGridViewCellStyle7
        Me.importe.FillWeight = 30.0!
        Me.importe.HeaderText = "Total"
        Me.importe.Name = "importe"
        Me.importe.ReadOnly = True
        '
        'Tipo
        '
        Me.Tipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Tipo.DataPropertyName = "Tipo"
        Me.Tipo.FillWeight = 30.0!
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.ReadOnly = True
        '
        'nomArchivo_aux
        '
        Me.nomArchivo_aux.DataPropertyName = "Archivo"
        Me.nomArchivo_aux.HeaderText = "nombreArchivo"
        Me.nomArchivo_aux.Name = "nomArchivo_aux"
        Me.nomArchivo_aux.ReadOnly = True
        Me.nomArchivo_aux.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(891, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 30)
        Me.Button1.TabIndex = 119
        Me.Button1.Text = "Cerrar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblTituloHistorico
        '
        Me.lblTituloHistorico.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloHistorico.Location = New System.Drawing.Point(6, 11)
        Me.lblTituloHistorico.Name = "lblTituloHistorico"
        Me.lblTituloHistorico.Size = New System.Drawing.Size(455, 18)
        Me.lblTituloHistorico.TabIndex = 111
        Me.lblTituloHistorico.Text = "Últimos gastos añadidos"
        '
        'cmdAnterior
        '
        Me.cmdAnterior.BackColor = System.Drawing.Color.White
        Me.cmdAnterior.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAnterior.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAnterior.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnterior.ForeColor = System.Drawing.Color.Black
        Me.cmdAnterior.Image = CType(resources.GetObject("cmdAnterior.Image"), System.Drawing.Image)
        Me.cmdAnterior.Location = New System.Drawing.Point(60, 475)
        Me.cmdAnterior.Name = "cmdAnterior"
        Me.cmdAnterior.Size = New System.Drawing.Size(370, 42)
        Me.cmdAnterior.TabIndex = 138
        Me.cmdAnterior.Text = "Anterior"
        Me.cmdAnterior.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnterior.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAnterior.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel5.Controls.Add(Me.frDos)
        Me.Panel5.Controls.Add(Me.frUno)
        Me.Panel5.Controls.Add(Me.frTres)
        Me.Panel5.Location = New System.Drawing.Point(59, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(901, 467)
        Me.Panel5.TabIndex = 112
        Me.Panel5.Visible = False
        '
        'frDos
        '
        Me.frDos.Controls.Add(Me.Panel11)
        Me.frDos.Location = New System.Drawing.Point(0, 25)
        Me.frDos.Name = "frDos"
        Me.frDos.Size = New System.Drawing.Size(898, 310)
        Me.frDos.TabIndex = 136
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Label12)
        Me.Panel11.Controls.Add(Me.Label28)
        Me.Panel11.Controls.Add(Me.Label20)
        Me.Panel11.Controls.Add(Me.Label19)
        Me.Panel11.Controls.Add(Me.Label9)
        Me.Panel11.Controls.Add(Me.txtNumDoc)
        Me.Panel11.Controls.Add(Me.Label1)
        Me.Panel11.Controls.Add(Me.cbConceptos)
        Me.Panel11.Controls.Add(Me.Label7)
        Me.Panel11.Controls.Add(Me.GroupBox1)
        Me.Panel11.Location = New System.Drawing.Point(1, 1)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(896, 308)
        Me.Panel11.TabIndex = 139
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(165, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 18)
        Me.Label12.TabIndex = 119
        Me.Label12.Text = "/"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(92, 122)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(154, 16)
        Me.Label28.TabIndex = 138
        Me.Label28.Text = "Ej: Junio de 2019 = 06/2019"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(5, 86)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(74, 16)
        Me.Label20.TabIndex = 128
        Me.Label20.Text = "Obligatorio"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(5, 41)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(74, 16)
        Me.Label19.TabIndex = 127
        Me.Label19.Text = "Obligatorio"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(92, 33)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 35)
        Me.Label9.TabIndex = 97
        Me.Label9.Text = "Número que aparece en el documento"
        '
        'txtNumDoc
        '
        Me.txtNumDoc.BackColor = System.Drawing.Color.White
        Me.txtNumDoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumDoc.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumDoc.Location = New System.Drawing.Point(189, 32)
        Me.txtNumDoc.MaxLength = 50
        Me.txtNumDoc.Name = "txtNumDoc"
        Me.txtNumDoc.Size = New System.Drawing.Size(310, 37)
        Me.txtNumDoc.TabIndex = 4
        Me.txtNumDoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(92, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Concepto"
        '
        'cbConceptos
        '
        Me.cbConceptos.BackColor = System.Drawing.Color.White
        Me.cbConceptos.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbConceptos.FormattingEnabled = True
        Me.cbConceptos.Location = New System.Drawing.Point(189, 77)
        Me.cbConceptos.Name = "cbConceptos"
        Me.cbConceptos.Size = New System.Drawing.Size(310, 33)
        Me.cbConceptos.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(189, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(202, 21)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "En caso de documento emitido en un rango concreto de fechas"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.frImpuestos)
        Me.GroupBox1.Controls.Add(Me.Panel8)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(505, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(381, 302)
        Me.GroupBox1.TabIndex = 140
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Detalle Impuestos"
        '
        'frImpuestos
        '
        Me.frImpuestos.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frImpuestos.Controls.Add(Me.gridImpuesto)
        Me.frImpuestos.Location = New System.Drawing.Point(9, 219)
        Me.frImpuestos.Name = "frImpuestos"
        Me.frImpuestos.Size = New System.Drawing.Size(363, 83)
        Me.frImpuestos.TabIndex = 139
        '
        'gridImpuesto
        '
        Me.gridImpuesto.AllowUserToAddRows = False
        Me.gridImpuesto.AllowUserToDeleteRows = False
        Me.gridImpuesto.AllowUserToResizeColumns = False
        Me.gridImpuesto.AllowUserToResizeRows = False
        Me.gridImpuesto.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.gridImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridImpuesto.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuesto.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.gridImpuesto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridImpuesto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumDoc, Me.Concepto_det, Me.Fecha_det, Me.baseImp, Me.tipoImp, Me.cuotaImp, Me.TipoRecargoEquiv, Me.RecargoEquiv, Me.TotalImpuesto, Me.borrar})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridImpuesto.DefaultCellStyle = DataGridViewCellStyle9
        Me.gridImpuesto.GridColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.gridImpuesto.Location = New System.Drawing.Point(6, 4)
        Me.gridImpuesto.Name = "gridImpuesto"
        Me.gridImpuesto.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuesto.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.gridImpuesto.RowHeadersVisible = False
        Me.gridImpuesto.RowTemplate.Height = 18
        Me.gridImpuesto.Size = New System.Drawing.Size(354, 76)
        Me.gridImpuesto.TabIndex = 63
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel8.Controls.Add(Me.Label35)
        Me.Panel8.Controls.Add(Me.txtTipoRecargoEquiv)
        Me.Panel8.Controls.Add(Me.Label33)
        Me.Panel8.Controls.Add(Me.Label34)
        Me.Panel8.Controls.Add(Me.txtNeto)
        Me.Panel8.Controls.Add(Me.Panel7)
        Me.Panel8.Controls.Add(Me.Label13)
        Me.Panel8.Controls.Add(Me.Label2)
        Me.Panel8.Controls.Add(Me.lblValorImpuesto)
        Me.Panel8.Controls.Add(Me.txtImporte)
        Me.Panel8.Controls.Add(Me.Label11)
        Me.Panel8.Controls.Add(Me.Label3)
        Me.Panel8.Controls.Add(Me.Label26)
        Me.Panel8.Controls.Add(Me.Label25)
        Me.Panel8.Controls.Add(Me.txtTipoImpuesto)
        Me.Panel8.Controls.Add(Me.Label10)
        Me.Panel8.Controls.Add(Me.btnGuardarDetalle)
        Me.Panel8.Controls.Add(Me.lblRecargoEquivalencia)
        Me.Panel8.Location = New System.Drawing.Point(9, 16)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(363, 202)
        Me.Panel8.TabIndex = 7
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(340, 99)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(20, 16)
        Me.Label35.TabIndex = 146
        Me.Label35.Text = "%"
        Me.Label35.Visible = False
        '
        'txtTipoRecargoEquiv
        '
        Me.txtTipoRecargoEquiv.BackColor = System.Drawing.Color.White
        Me.txtTipoRecargoEquiv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTipoRecargoEquiv.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoRecargoEquiv.Location = New System.Drawing.Point(288, 88)
        Me.txtTipoRecargoEquiv.MaxLength = 5
        Me.txtTipoRecargoEquiv.Name = "txtTipoRecargoEquiv"
        Me.txtTipoRecargoEquiv.Size = New System.Drawing.Size(48, 33)
        Me.txtTipoRecargoEquiv.TabIndex = 144
        Me.txtTipoRecargoEquiv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTipoRecargoEquiv.Visible = False
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(7, 96)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(75, 19)
        Me.Label33.TabIndex = 142
        Me.Label33.Text = "R. Equiv."
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label33.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(104, 94)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(18, 18)
        Me.Label34.TabIndex = 143
        Me.Label34.Text = "/"
        Me.Label34.Visible = False
        '
        'txtNeto
        '
        Me.txtNeto.BackColor = System.Drawing.Color.White
        Me.txtNeto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNeto.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNeto.Location = New System.Drawing.Point(133, 19)
        Me.txtNeto.Name = "txtNeto"
        Me.txtNeto.Size = New System.Drawing.Size(137, 33)
        Me.txtNeto.TabIndex = 1
        Me.txtNeto.Text = "0,00"
        Me.txtNeto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Gray
        Me.Panel7.Location = New System.Drawing.Point(107, 84)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(166, 1)
        Me.Panel7.TabIndex = 139
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(104, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 18)
        Me.Label13.TabIndex = 120
        Me.Label13.Text = "/"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 16)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "Neto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblValorImpuesto
        '
        Me.lblValorImpuesto.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorImpuesto.Location = New System.Drawing.Point(135, 49)
        Me.lblValorImpuesto.Name = "lblValorImpuesto"
        Me.lblValorImpuesto.Size = New System.Drawing.Size(135, 36)
        Me.lblValorImpuesto.TabIndex = 135
        Me.lblValorImpuesto.Text = "0,00"
        Me.lblValorImpuesto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtImporte
        '
        Me.txtImporte.BackColor = System.Drawing.Color.White
        Me.txtImporte.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImporte.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.Location = New System.Drawing.Point(133, 127)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(137, 33)
        Me.txtImporte.TabIndex = 4
        Me.txtImporte.Text = "0,00"
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(340, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 16)
        Me.Label11.TabIndex = 117
        Me.Label11.Text = "%"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 17)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "Impuesto"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(7, 135)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(75, 19)
        Me.Label26.TabIndex = 137
        Me.Label26.Text = "Total:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(104, 133)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(18, 18)
        Me.Label25.TabIndex = 138
        Me.Label25.Text = "/"
        '
        'txtTipoImpuesto
        '
        Me.txtTipoImpuesto.BackColor = System.Drawing.Color.White
        Me.txtTipoImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTipoImpuesto.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoImpuesto.Location = New System.Drawing.Point(288, 51)
        Me.txtTipoImpuesto.MaxLength = 5
        Me.txtTipoImpuesto.Name = "txtTipoImpuesto"
        Me.txtTipoImpuesto.Size = New System.Drawing.Size(48, 33)
        Me.txtTipoImpuesto.TabIndex = 2
        Me.txtTipoImpuesto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(275, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 35)
        Me.Label10.TabIndex = 116
        Me.Label10.Text = "Tipo"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnGuardarDetalle
        '
        Me.btnGuardarDetalle.BackColor = System.Drawing.Color.White
        Me.btnGuardarDetalle.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnGuardarDetalle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardarDetalle.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarDetalle.ForeColor = System.Drawing.Color.Black
        Me.btnGuardarDetalle.Image = CType(resources.GetObject("btnGuardarDetalle.Image"), System.Drawing.Image)
        Me.btnGuardarDetalle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardarDetalle.Location = New System.Drawing.Point(40, 166)
        Me.btnGuardarDetalle.Name = "btnGuardarDetalle"
        Me.btnGuardarDetalle.Size = New System.Drawing.Size(296, 33)
        Me.btnGuardarDetalle.TabIndex = 140
        Me.btnGuardarDetalle.Text = "Añadir al detalle"
        Me.btnGuardarDetalle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardarDetalle.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnGuardarDetalle.UseVisualStyleBackColor = False
        '
        'lblRecargoEquivalencia
        '
        Me.lblRecargoEquivalencia.Font = New System.Drawing.Font("Arial Narrow", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecargoEquivalencia.Location = New System.Drawing.Point(135, 87)
        Me.lblRecargoEquivalencia.Name = "lblRecargoEquivalencia"
        Me.lblRecargoEquivalencia.Size = New System.Drawing.Size(135, 36)
        Me.lblRecargoEquivalencia.TabIndex = 147
        Me.lblRecargoEquivalencia.Text = "0,00"
        Me.lblRecargoEquivalencia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRecargoEquivalencia.Visible = False
        '
        'frUno
        '
        Me.frUno.Controls.Add(Me.Panel10)
        Me.frUno.Location = New System.Drawing.Point(2, 108)
        Me.frUno.Name = "frUno"
        Me.frUno.Size = New System.Drawing.Size(897, 294)
        Me.frUno.TabIndex = 136
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel4)
        Me.Panel10.Controls.Add(Me.Label24)
        Me.Panel10.Controls.Add(Me.frProveedores)
        Me.Panel10.Controls.Add(Me.Label18)
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.Label8)
        Me.Panel10.Controls.Add(Me.lblNomAdjunto)
        Me.Panel10.Controls.Add(Me.cmdHistorial)
        Me.Panel10.Controls.Add(Me.cmdBuscarProveedor)
        Me.Panel10.Controls.Add(Me.cmdArchivo)
        Me.Panel10.Controls.Add(Me.Panel9)
        Me.Panel10.Controls.Add(Me.cmdNuevoProveedor)
        Me.Panel10.Location = New System.Drawing.Point(1, 1)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(895, 292)
        Me.Panel10.TabIndex = 137
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel4.Controls.Add(Me.optTicket)
        Me.Panel4.Controls.Add(Me.optFactura)
        Me.Panel4.Location = New System.Drawing.Point(238, 7)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(452, 39)
        Me.Panel4.TabIndex = 114
        '
        'optTicket
        '
        Me.optTicket.AutoSize = True
        Me.optTicket.Checked = True
        Me.optTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optTicket.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTicket.Location = New System.Drawing.Point(268, 8)
        Me.optTicket.Name = "optTicket"
        Me.optTicket.Size = New System.Drawing.Size(65, 20)
        Me.optTicket.TabIndex = 2
        Me.optTicket.TabStop = True
        Me.optTicket.Text = "Ticket"
        Me.optTicket.UseVisualStyleBackColor = True
        '
        'optFactura
        '
        Me.optFactura.AutoSize = True
        Me.optFactura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optFactura.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFactura.Location = New System.Drawing.Point(70, 8)
        Me.optFactura.Name = "optFactura"
        Me.optFactura.Size = New System.Drawing.Size(74, 20)
        Me.optFactura.TabIndex = 1
        Me.optFactura.Text = "Factura"
        Me.optFactura.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(93, 239)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(154, 16)
        Me.Label24.TabIndex = 136
        Me.Label24.Text = "Ej: Junio de 2019 = 06/2019"
        '
        'frProveedores
        '
        Me.frProveedores.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frProveedores.Controls.Add(Me.panelProveedor)
        Me.frProveedores.Controls.Add(Me.Label6)
        Me.frProveedores.Controls.Add(Me.lblNomProveedor)
        Me.frProveedores.Location = New System.Drawing.Point(90, 56)
        Me.frProveedores.Name = "frProveedores"
        Me.frProveedores.Size = New System.Drawing.Size(593, 145)
        Me.frProveedores.TabIndex = 95
        Me.frProveedores.Tag = "Proveedor"
        '
        'panelProveedor
        '
        Me.panelProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.panelProveedor.ColorActivado = True
        Me.panelProveedor.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.panelProveedor.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.panelProveedor.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.panelProveedor.ColorVisible = False
        Me.panelProveedor.FlechaDerVisible = True
        Me.panelProveedor.FlechaIzqVisible = True
        Me.panelProveedor.Location = New System.Drawing.Point(4, 19)
        Me.panelProveedor.MovimientoActivado = True
        Me.panelProveedor.MovimientoVisible = True
        Me.panelProveedor.Name = "panelProveedor"
        Me.panelProveedor.NumColumnasPanelInterno = 4
        Me.panelProveedor.NumFilasPanelInterno = 2
        Me.panelProveedor.Size = New System.Drawing.Size(586, 123)
        Me.panelProveedor.TabIndex = 51
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(194, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Proveedor"
        '
        'lblNomProveedor
        '
        Me.lblNomProveedor.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProveedor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomProveedor.Location = New System.Drawing.Point(382, 0)
        Me.lblNomProveedor.Name = "lblNomProveedor"
        Me.lblNomProveedor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNomProveedor.Size = New System.Drawing.Size(208, 19)
        Me.lblNomProveedor.TabIndex = 7
        Me.lblNomProveedor.Tag = ""
        Me.lblNomProveedor.Text = "Nombre Proveedor"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(3, 110)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 16)
        Me.Label18.TabIndex = 126
        Me.Label18.Text = "Obligatorio"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(3, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(74, 16)
        Me.Label17.TabIndex = 125
        Me.Label17.Text = "Obligatorio"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(87, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 18)
        Me.Label8.TabIndex = 110
        Me.Label8.Text = "Datos del gasto"
        '
        'lblNomAdjunto
        '
        Me.lblNomAdjunto.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomAdjunto.Location = New System.Drawing.Point(689, 185)
        Me.lblNomAdjunto.Name = "lblNomAdjunto"
        Me.lblNomAdjunto.Size = New System.Drawing.Size(170, 16)
        Me.lblNomAdjunto.TabIndex = 133
        Me.lblNomAdjunto.Text = "Nombre archivo"
        Me.lblNomAdjunto.Visible = False
        '
        'cmdHistorial
        '
        Me.cmdHistorial.BackColor = System.Drawing.Color.White
        Me.cmdHistorial.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistorial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistorial.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistorial.ForeColor = System.Drawing.Color.Black
        Me.cmdHistorial.Image = CType(resources.GetObject("cmdHistorial.Image"), System.Drawing.Image)
        Me.cmdHistorial.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHistorial.Location = New System.Drawing.Point(689, 56)
        Me.cmdHistorial.Name = "cmdHistorial"
        Me.cmdHistorial.Size = New System.Drawing.Size(155, 96)
        Me.cmdHistorial.TabIndex = 118
        Me.cmdHistorial.Text = "Ver últimos gastos añadidos"
        Me.cmdHistorial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdHistorial.UseVisualStyleBackColor = False
        Me.cmdHistorial.Visible = False
        '
        'cmdBuscarProveedor
        '
        Me.cmdBuscarProveedor.BackColor = System.Drawing.Color.White
        Me.cmdBuscarProveedor.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscarProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscarProveedor.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscarProveedor.ForeColor = System.Drawing.Color.Black
        Me.cmdBuscarProveedor.Image = CType(resources.GetObject("cmdBuscarProveedor.Image"), System.Drawing.Image)
        Me.cmdBuscarProveedor.Location = New System.Drawing.Point(741, 4)
        Me.cmdBuscarProveedor.Name = "cmdBuscarProveedor"
        Me.cmdBuscarProveedor.Size = New System.Drawing.Size(155, 52)
        Me.cmdBuscarProveedor.TabIndex = 122
        Me.cmdBuscarProveedor.Text = "Ampliar búsqueda"
        Me.cmdBuscarProveedor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBuscarProveedor.UseVisualStyleBackColor = False
        Me.cmdBuscarProveedor.Visible = False
        '
        'cmdArchivo
        '
        Me.cmdArchivo.BackColor = System.Drawing.Color.White
        Me.cmdArchivo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdArchivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdArchivo.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdArchivo.ForeColor = System.Drawing.Color.Black
        Me.cmdArchivo.Image = CType(resources.GetObject("cmdArchivo.Image"), System.Drawing.Image)
        Me.cmdArchivo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdArchivo.Location = New System.Drawing.Point(689, 201)
        Me.cmdArchivo.Name = "cmdArchivo"
        Me.cmdArchivo.Size = New System.Drawing.Size(155, 35)
        Me.cmdArchivo.TabIndex = 9
        Me.cmdArchivo.Text = "Adjuntar archivo"
        Me.cmdArchivo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdArchivo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdArchivo.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel9.Controls.Add(Me.PictureBox1)
        Me.Panel9.Controls.Add(Me.txtBuscaNombre)
        Me.Panel9.Controls.Add(Me.Label27)
        Me.Panel9.Location = New System.Drawing.Point(90, 202)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(315, 34)
        Me.Panel9.TabIndex = 134
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 19)
        Me.PictureBox1.TabIndex = 70
        Me.PictureBox1.TabStop = False
        '
        'txtBuscaNombre
        '
        Me.txtBuscaNombre.BackColor = System.Drawing.Color.White
        Me.txtBuscaNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaNombre.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaNombre.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaNombre.Location = New System.Drawing.Point(33, 15)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(279, 15)
        Me.txtBuscaNombre.TabIndex = 100
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(30, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(107, 15)
        Me.Label27.TabIndex = 66
        Me.Label27.Text = "Nombre del emisor"
        '
        'cmdNuevoProveedor
        '
        Me.cmdNuevoProveedor.BackColor = System.Drawing.Color.White
        Me.cmdNuevoProveedor.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdNuevoProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuevoProveedor.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNuevoProveedor.ForeColor = System.Drawing.Color.Black
        Me.cmdNuevoProveedor.Image = CType(resources.GetObject("cmdNuevoProveedor.Image"), System.Drawing.Image)
        Me.cmdNuevoProveedor.Location = New System.Drawing.Point(411, 201)
        Me.cmdNuevoProveedor.Name = "cmdNuevoProveedor"
        Me.cmdNuevoProveedor.Size = New System.Drawing.Size(272, 35)
        Me.cmdNuevoProveedor.TabIndex = 3
        Me.cmdNuevoProveedor.Text = "Nuevo Proveedor"
        Me.cmdNuevoProveedor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNuevoProveedor.UseVisualStyleBackColor = False
        '
        'frTres
        '
        Me.frTres.Controls.Add(Me.Panel12)
        Me.frTres.Location = New System.Drawing.Point(3, 137)
        Me.frTres.Name = "frTres"
        Me.frTres.Size = New System.Drawing.Size(894, 330)
        Me.frTres.TabIndex = 136
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label31)
        Me.Panel12.Controls.Add(Me.Label30)
        Me.Panel12.Controls.Add(Me.txtObs)
        Me.Panel12.Controls.Add(Me.Label29)
        Me.Panel12.Controls.Add(Me.Label21)
        Me.Panel12.Controls.Add(Me.Panel6)
        Me.Panel12.Controls.Add(Me.dtpFechaPago)
        Me.Panel12.Controls.Add(Me.Button2)
        Me.Panel12.Controls.Add(Me.Label14)
        Me.Panel12.Controls.Add(Me.Label4)
        Me.Panel12.Controls.Add(Me.Label22)
        Me.Panel12.Controls.Add(Me.lblFechaPago)
        Me.Panel12.Controls.Add(Me.frFPago)
        Me.Panel12.Controls.Add(Me.dtpFecha)
        Me.Panel12.Controls.Add(Me.Label23)
        Me.Panel12.Location = New System.Drawing.Point(1, 1)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(892, 328)
        Me.Panel12.TabIndex = 139
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(801, 299)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 16)
        Me.Label31.TabIndex = 139
        Me.Label31.Text = "Opcional"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(89, 248)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 16)
        Me.Label30.TabIndex = 138
        Me.Label30.Text = "Observaciones"
        '
        'txtObs
        '
        Me.txtObs.BackColor = System.Drawing.Color.White
        Me.txtObs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtObs.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObs.Location = New System.Drawing.Point(183, 248)
        Me.txtObs.MaxLength = 255
        Me.txtObs.Multiline = True
        Me.txtObs.Name = "txtObs"
        Me.txtObs.Size = New System.Drawing.Size(683, 48)
        Me.txtObs.TabIndex = 137
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(11, 251)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(74, 16)
        Me.Label29.TabIndex = 136
        Me.Label29.Text = "Obligatorio"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(11, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 16)
        Me.Label21.TabIndex = 129
        Me.Label21.Text = "Obligatorio"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optPagado)
        Me.Panel6.Controls.Add(Me.optPendiente)
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Location = New System.Drawing.Point(98, 75)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(593, 32)
        Me.Panel6.TabIndex = 8
        '
        'optPagado
        '
        Me.optPagado.AutoSize = True
        Me.optPagado.Checked = True
        Me.optPagado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optPagado.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPagado.Location = New System.Drawing.Point(349, 6)
        Me.optPagado.Name = "optPagado"
        Me.optPagado.Size = New System.Drawing.Size(72, 20)
        Me.optPagado.TabIndex = 1
        Me.optPagado.TabStop = True
        Me.optPagado.Text = "Pagado"
        Me.optPagado.UseVisualStyleBackColor = True
        '
        'optPendiente
        '
        Me.optPendiente.AutoSize = True
        Me.optPendiente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optPendiente.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPendiente.Location = New System.Drawing.Point(151, 6)
        Me.optPendiente.Name = "optPendiente"
        Me.optPendiente.Size = New System.Drawing.Size(147, 20)
        Me.optPendiente.TabIndex = 0
        Me.optPendiente.Text = "Pendiente de pagar"
        Me.optPendiente.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(0, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(119, 16)
        Me.Label16.TabIndex = 123
        Me.Label16.Text = "Estado del Gasto"
        '
        'dtpFechaPago
        '
        Me.dtpFechaPago.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFechaPago.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaPago.Location = New System.Drawing.Point(326, 28)
        Me.dtpFechaPago.Name = "dtpFechaPago"
        Me.dtpFechaPago.Size = New System.Drawing.Size(168, 33)
        Me.dtpFechaPago.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(697, 145)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(155, 52)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Guardaarr Cerrar"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(99, 299)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(154, 16)
        Me.Label14.TabIndex = 121
        Me.Label14.Text = "Ej: Junio de 2019 = 06/2019"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(101, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(165, 19)
        Me.Label4.TabIndex = 106
        Me.Label4.Text = "Fecha del gasto"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(11, 83)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 16)
        Me.Label22.TabIndex = 130
        Me.Label22.Text = "Obligatorio"
        '
        'lblFechaPago
        '
        Me.lblFechaPago.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaPago.Location = New System.Drawing.Point(323, 6)
        Me.lblFechaPago.Name = "lblFechaPago"
        Me.lblFechaPago.Size = New System.Drawing.Size(171, 16)
        Me.lblFechaPago.TabIndex = 135
        Me.lblFechaPago.Text = "Fecha prevista de pago"
        Me.lblFechaPago.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frFPago
        '
        Me.frFPago.Controls.Add(Me.PanelFPago)
        Me.frFPago.Controls.Add(Me.Label5)
        Me.frFPago.Controls.Add(Me.lblNomFPago)
        Me.frFPago.Location = New System.Drawing.Point(98, 112)
        Me.frFPago.Name = "frFPago"
        Me.frFPago.Size = New System.Drawing.Size(593, 124)
        Me.frFPago.TabIndex = 109
        Me.frFPago.Tag = "FPago"
        '
        'PanelFPago
        '
        Me.PanelFPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.PanelFPago.ColorActivado = True
        Me.PanelFPago.ColorPanel_1 = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.PanelFPago.ColorPanel_2 = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.PanelFPago.ColorPanel_3 = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.PanelFPago.ColorVisible = False
        Me.PanelFPago.FlechaDerVisible = True
        Me.PanelFPago.FlechaIzqVisible = True
        Me.PanelFPago.Location = New System.Drawing.Point(3, 21)
        Me.PanelFPago.MovimientoActivado = True
        Me.PanelFPago.MovimientoVisible = True
        Me.PanelFPago.Name = "PanelFPago"
        Me.PanelFPago.NumColumnasPanelInterno = 4
        Me.PanelFPago.NumFilasPanelInterno = 2
        Me.PanelFPago.Size = New System.Drawing.Size(587, 99)
        Me.PanelFPago.TabIndex = 50
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Forma de Pago *"
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomFPago.Location = New System.Drawing.Point(382, 0)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNomFPago.Size = New System.Drawing.Size(208, 19)
        Me.lblNomFPago.TabIndex = 7
        Me.lblNomFPago.Tag = ""
        Me.lblNomFPago.Text = "Nombre Forma Pago"
        '
        'dtpFecha
        '
        Me.dtpFecha.Font = New System.Drawing.Font("Arial Narrow", 15.75!)
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(98, 28)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(168, 33)
        Me.dtpFecha.TabIndex = 6
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(11, 163)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(74, 16)
        Me.Label23.TabIndex = 131
        Me.Label23.Text = "Obligatorio"
        '
        'cmdSiguiente
        '
        Me.cmdSiguiente.BackColor = System.Drawing.Color.White
        Me.cmdSiguiente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSiguiente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSiguiente.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSiguiente.ForeColor = System.Drawing.Color.Black
        Me.cmdSiguiente.Image = CType(resources.GetObject("cmdSiguiente.Image"), System.Drawing.Image)
        Me.cmdSiguiente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSiguiente.Location = New System.Drawing.Point(563, 475)
        Me.cmdSiguiente.Name = "cmdSiguiente"
        Me.cmdSiguiente.Size = New System.Drawing.Size(402, 42)
        Me.cmdSiguiente.TabIndex = 135
        Me.cmdSiguiente.Text = "Siguiente"
        Me.cmdSiguiente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSiguiente.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmdSiguiente.UseVisualStyleBackColor = False
        '
        'tmrInfoGuardado
        '
        Me.tmrInfoGuardado.Interval = 4000
        '
        'NumDoc
        '
        Me.NumDoc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NumDoc.HeaderText = "Núm doc"
        Me.NumDoc.Name = "NumDoc"
        Me.NumDoc.ReadOnly = True
        '
        'Concepto_det
        '
        Me.Concepto_det.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Concepto_det.HeaderText = "Concepto"
        Me.Concepto_det.Name = "Concepto_det"
        Me.Concepto_det.ReadOnly = True
        '
        'Fecha_det
        '
        Me.Fecha_det.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Fecha_det.FillWeight = 80.0!
        Me.Fecha_det.HeaderText = "Fecha"
        Me.Fecha_det.Name = "Fecha_det"
        Me.Fecha_det.ReadOnly = True
        '
        'baseImp
        '
        Me.baseImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.baseImp.DataPropertyName = "baseImpBien"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle11.Format = "C2"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.baseImp.DefaultCellStyle = DataGridViewCellStyle11
        Me.baseImp.HeaderText = "B. imp"
        Me.baseImp.Name = "baseImp"
        Me.baseImp.ReadOnly = True
        '
        'tipoImp
        '
        Me.tipoImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tipoImp.DataPropertyName = "tipoImp"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.tipoImp.DefaultCellStyle = DataGridViewCellStyle12
        Me.tipoImp.FillWeight = 80.0!
        Me.tipoImp.HeaderText = "Tipo"
        Me.tipoImp.Name = "tipoImp"
        Me.tipoImp.ReadOnly = True
        '
        'cuotaImp
        '
        Me.cuotaImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cuotaImp.DataPropertyName = "cuota_impuesto"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle13.Format = "C2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.cuotaImp.DefaultCellStyle = DataGridViewCellStyle13
        Me.cuotaImp.FillWeight = 80.0!
        Me.cuotaImp.HeaderText = "Cuota Imp"
        Me.cuotaImp.Name = "cuotaImp"
        Me.cuotaImp.ReadOnly = True
        '
        'TipoRecargoEquiv
        '
        Me.TipoRecargoEquiv.HeaderText = "T. Rec Equiv"
        Me.TipoRecargoEquiv.Name = "TipoRecargoEquiv"
        Me.TipoRecargoEquiv.ReadOnly = True
        Me.TipoRecargoEquiv.Visible = False
        '
        'RecargoEquiv
        '
        Me.RecargoEquiv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.RecargoEquiv.FillWeight = 80.0!
        Me.RecargoEquiv.HeaderText = "R. Equiv."
        Me.RecargoEquiv.Name = "RecargoEquiv"
        Me.RecargoEquiv.ReadOnly = True
        Me.RecargoEquiv.Visible = False
        '
        'TotalImpuesto
        '
        Me.TotalImpuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TotalImpuesto.DataPropertyName = "total_impuesto"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle14.Format = "C2"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.TotalImpuesto.DefaultCellStyle = DataGridViewCellStyle14
        Me.TotalImpuesto.FillWeight = 110.0!
        Me.TotalImpuesto.HeaderText = "Total"
        Me.TotalImpuesto.Name = "TotalImpuesto"
        Me.TotalImpuesto.ReadOnly = True
        '
        'borrar
        '
        Me.borrar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.borrar.FillWeight = 60.0!
        Me.borrar.HeaderText = "Borrar"
        Me.borrar.Image = CType(resources.GetObject("borrar.Image"), System.Drawing.Image)
        Me.borrar.Name = "borrar"
        Me.borrar.ReadOnly = True
        Me.borrar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.borrar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.borrar.Width = 69
        '
        'frmAltaGastos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmAltaGastos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gastos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.frTipoGasto.ResumeLayout(False)
        Me.frHistorico.ResumeLayout(False)
        Me.frHistorico.PerformLayout()
        CType(Me.gridGastos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.frDos.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.frImpuestos.ResumeLayout(False)
        CType(Me.gridImpuesto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.frUno.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.frProveedores.ResumeLayout(False)
        Me.frProveedores.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frTres.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.frFPago.ResumeLayout(False)
        Me.frFPago.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
