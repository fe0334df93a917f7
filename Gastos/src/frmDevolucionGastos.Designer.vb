Partial Class frmDevolucionGastos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevolucionGastos))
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
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.borrar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NroMovimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deuda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Forma_Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_Abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridPagos = New System.Windows.Forms.DataGridView()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.frAcciones = New System.Windows.Forms.GroupBox()
        Me.cmdModificar = New System.Windows.Forms.Button()
        Me.cmdVerFactura = New System.Windows.Forms.Button()
        Me.cmdDevolverGasto = New System.Windows.Forms.Button()
        Me.cmdEliminarGasto = New System.Windows.Forms.Button()
        Me.cmdVerMovimientos = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmdDevolucion = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.frEliminacionFactura = New System.Windows.Forms.Panel()
        Me.frEliminarPago = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.chkPrevisto = New System.Windows.Forms.CheckBox()
        Me.chkPedido = New System.Windows.Forms.CheckBox()
        Me.chkPendiente = New System.Windows.Forms.CheckBox()
        Me.chkPagados = New System.Windows.Forms.CheckBox()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.btnImprimirGastos = New System.Windows.Forms.Button()
        Me.frEliminarGasto = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtConcepto = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtProveedor = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdConvertir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblNomProveedor = New System.Windows.Forms.Label()
        Me.lblImporteGasto = New System.Windows.Forms.Label()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.frCambioEstado = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.frHistoricoPagos = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.gridHistPagos = New System.Windows.Forms.DataGridView()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.FechaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportePago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codEmpleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.frPago = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.frInfoModificacion = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picCambiaImporte = New System.Windows.Forms.PictureBox()
        Me.lblPendientePago = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPago = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtImporteMod = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblNomAdjunto = New System.Windows.Forms.Label()
        Me.cmdArchivo = New System.Windows.Forms.Button()
        Me.btnVerFotoGasto = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.dtpFechaPago = New System.Windows.Forms.DateTimePicker()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.picCambiarFecha = New System.Windows.Forms.PictureBox()
        Me.dtpFechaGasto = New System.Windows.Forms.DateTimePicker()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.picCambiaProveedor = New System.Windows.Forms.PictureBox()
        Me.picCambiaConcepto = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblconcepto = New System.Windows.Forms.Label()
        Me.lblProveedor = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cbProveedoresMod = New System.Windows.Forms.ComboBox()
        Me.txtConceptoMod = New System.Windows.Forms.TextBox()
        Me.btnModImg = New System.Windows.Forms.Button()
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdCancelarPago = New System.Windows.Forms.Button()
        Me.cmdGuardarPago = New System.Windows.Forms.Button()
        Me.frFPago = New System.Windows.Forms.Panel()
        Me.PanelFPago = New PanelTactil.PanelTactil()
        Me.gridImpuesto = New System.Windows.Forms.DataGridView()
        Me.numgasto_det = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumDoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Concepto_det = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha_det = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.baseImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuotaImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecEquivImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoRecEquivImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indice_det = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblSubTitulo = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtTotalPendiente = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotalNeto = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTotalImpuesto = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.frMovimientos = New System.Windows.Forms.Panel()
        Me.frDatos = New System.Windows.Forms.Panel()
        Me.cmdHistorial = New System.Windows.Forms.Button()
        Me.gridGastos = New System.Windows.Forms.DataGridView()
        Me.numGasto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Concepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomFPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaEstimadaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Neto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecargoEquiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pagado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomArchivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomTipoGasto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GastoLaboral = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.prevision = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frAcciones.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.frEliminacionFactura.SuspendLayout()
        Me.frEliminarPago.SuspendLayout()
        Me.frEliminarGasto.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frCambioEstado.SuspendLayout()
        Me.frHistoricoPagos.SuspendLayout()
        CType(Me.gridHistPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frPago.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frInfoModificacion.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCambiaImporte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCambiarFecha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCambiaProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCambiaConcepto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frFPago.SuspendLayout()
        CType(Me.gridImpuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frMovimientos.SuspendLayout()
        Me.frDatos.SuspendLayout()
        CType(Me.gridGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(924, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 26)
        Me.Button3.TabIndex = 109
        Me.Button3.Text = "Cerrar"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(105, 43)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(623, 24)
        Me.lblInfo.TabIndex = 59
        Me.lblInfo.Text = "Una vez eliminada no podrá recuperar."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(590, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(169, 27)
        Me.Label28.TabIndex = 57
        Me.Label28.Text = "Fecha :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(149, 69)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(259, 52)
        Me.Button1.TabIndex = 58
        Me.Button1.Text = "Cancelar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'borrar
        '
        Me.borrar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.NullValue = resources.GetObject("DataGridViewCellStyle1.NullValue")
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        Me.borrar.DefaultCellStyle = DataGridViewCellStyle1
        Me.borrar.FillWeight = 15.0!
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
        Me.NroMovimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NroMovimiento.DataPropertyName = "num_pago"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.NroMovimiento.DefaultCellStyle = DataGridViewCellStyle2
        Me.NroMovimiento.FillWeight = 50.0!
        Me.NroMovimiento.HeaderText = "Nro."
        Me.NroMovimiento.Name = "NroMovimiento"
        Me.NroMovimiento.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "fecha"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn1.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'totalFactura
        '
        Me.totalFactura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.totalFactura.DataPropertyName = "totalFactura"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.totalFactura.DefaultCellStyle = DataGridViewCellStyle4
        Me.totalFactura.FillWeight = 50.0!
        Me.totalFactura.HeaderText = "Importe"
        Me.totalFactura.Name = "totalFactura"
        Me.totalFactura.ReadOnly = True
        '
        'Pago
        '
        Me.Pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Pago.DataPropertyName = "Pago"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Pago.DefaultCellStyle = DataGridViewCellStyle5
        Me.Pago.FillWeight = 50.0!
        Me.Pago.HeaderText = "Pago"
        Me.Pago.Name = "Pago"
        Me.Pago.ReadOnly = True
        '
        'Deuda
        '
        Me.Deuda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Deuda.DataPropertyName = "Deuda"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Deuda.DefaultCellStyle = DataGridViewCellStyle6
        Me.Deuda.FillWeight = 50.0!
        Me.Deuda.HeaderText = "Deuda"
        Me.Deuda.Name = "Deuda"
        Me.Deuda.ReadOnly = True
        '
        'Forma_Pago
        '
        Me.Forma_Pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Forma_Pago.DataPropertyName = "nomFPago"
        Me.Forma_Pago.FillWeight = 75.0!
        Me.Forma_Pago.HeaderText = "Forma de Pago"
        Me.Forma_Pago.Name = "Forma_Pago"
        Me.Forma_Pago.ReadOnly = True
        '
        'Observacion
        '
        Me.Observacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Observacion.DataPropertyName = "Observacion"
        Me.Observacion.FillWeight = 125.0!
        Me.Observacion.HeaderText = "Observacion"
        Me.Observacion.Name = "Observacion"
        Me.Observacion.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "nomEmpleado"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Empleado"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'num_pago
        '
        Me.num_pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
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
        'gridPagos
        '
        Me.gridPagos.AllowUserToAddRows = False
        Me.gridPagos.AllowUserToDeleteRows = False
        Me.gridPagos.AllowUserToResizeColumns = False
        Me.gridPagos.AllowUserToResizeRows = False
        Me.gridPagos.BackgroundColor = System.Drawing.Color.White
        Me.gridPagos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPagos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.gridPagos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.borrar, Me.NroMovimiento, Me.DataGridViewTextBoxColumn1, Me.totalFactura, Me.Pago, Me.Deuda, Me.Forma_Pago, Me.Observacion, Me.DataGridViewTextBoxColumn3, Me.num_pago, Me.num_Abono})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridPagos.DefaultCellStyle = DataGridViewCellStyle8
        Me.gridPagos.GridColor = System.Drawing.Color.Gainsboro
        Me.gridPagos.Location = New System.Drawing.Point(3, 29)
        Me.gridPagos.Name = "gridPagos"
        Me.gridPagos.ReadOnly = True
        Me.gridPagos.RowHeadersVisible = False
        Me.gridPagos.Size = New System.Drawing.Size(1008, 139)
        Me.gridPagos.TabIndex = 91
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(89, 1)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(840, 32)
        Me.Label31.TabIndex = 100
        Me.Label31.Text = "Histórico de Movimientos del Gasto :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frAcciones
        '
        Me.frAcciones.Controls.Add(Me.cmdModificar)
        Me.frAcciones.Controls.Add(Me.cmdVerFactura)
        Me.frAcciones.Controls.Add(Me.cmdDevolverGasto)
        Me.frAcciones.Controls.Add(Me.cmdEliminarGasto)
        Me.frAcciones.Controls.Add(Me.cmdVerMovimientos)
        Me.frAcciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frAcciones.Location = New System.Drawing.Point(19, 69)
        Me.frAcciones.Name = "frAcciones"
        Me.frAcciones.Size = New System.Drawing.Size(923, 86)
        Me.frAcciones.TabIndex = 130
        Me.frAcciones.TabStop = False
        Me.frAcciones.Text = "Ver Movimientos :"
        '
        'cmdModificar
        '
        Me.cmdModificar.BackColor = System.Drawing.Color.White
        Me.cmdModificar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdModificar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModificar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModificar.ForeColor = System.Drawing.Color.Black
        Me.cmdModificar.Image = CType(resources.GetObject("cmdModificar.Image"), System.Drawing.Image)
        Me.cmdModificar.Location = New System.Drawing.Point(557, 23)
        Me.cmdModificar.Name = "cmdModificar"
        Me.cmdModificar.Size = New System.Drawing.Size(171, 55)
        Me.cmdModificar.TabIndex = 129
        Me.cmdModificar.Text = "Modificar"
        Me.cmdModificar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModificar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdModificar.UseVisualStyleBackColor = False
        '
        'cmdVerFactura
        '
        Me.cmdVerFactura.BackColor = System.Drawing.Color.White
        Me.cmdVerFactura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVerFactura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVerFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerFactura.ForeColor = System.Drawing.Color.Black
        Me.cmdVerFactura.Image = CType(resources.GetObject("cmdVerFactura.Image"), System.Drawing.Image)
        Me.cmdVerFactura.Location = New System.Drawing.Point(195, 23)
        Me.cmdVerFactura.Name = "cmdVerFactura"
        Me.cmdVerFactura.Size = New System.Drawing.Size(171, 55)
        Me.cmdVerFactura.TabIndex = 128
        Me.cmdVerFactura.Text = "Ver factura"
        Me.cmdVerFactura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVerFactura.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdVerFactura.UseVisualStyleBackColor = False
        '
        'cmdDevolverGasto
        '
        Me.cmdDevolverGasto.BackColor = System.Drawing.Color.White
        Me.cmdDevolverGasto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevolverGasto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevolverGasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevolverGasto.ForeColor = System.Drawing.Color.Black
        Me.cmdDevolverGasto.Image = CType(resources.GetObject("cmdDevolverGasto.Image"), System.Drawing.Image)
        Me.cmdDevolverGasto.Location = New System.Drawing.Point(376, 23)
        Me.cmdDevolverGasto.Name = "cmdDevolverGasto"
        Me.cmdDevolverGasto.Size = New System.Drawing.Size(171, 55)
        Me.cmdDevolverGasto.TabIndex = 127
        Me.cmdDevolverGasto.Text = "Devolución"
        Me.cmdDevolverGasto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevolverGasto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDevolverGasto.UseVisualStyleBackColor = False
        '
        'cmdEliminarGasto
        '
        Me.cmdEliminarGasto.BackColor = System.Drawing.Color.White
        Me.cmdEliminarGasto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminarGasto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEliminarGasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminarGasto.ForeColor = System.Drawing.Color.Black
        Me.cmdEliminarGasto.Image = CType(resources.GetObject("cmdEliminarGasto.Image"), System.Drawing.Image)
        Me.cmdEliminarGasto.Location = New System.Drawing.Point(14, 23)
        Me.cmdEliminarGasto.Name = "cmdEliminarGasto"
        Me.cmdEliminarGasto.Size = New System.Drawing.Size(171, 55)
        Me.cmdEliminarGasto.TabIndex = 126
        Me.cmdEliminarGasto.Text = "Eliminar"
        Me.cmdEliminarGasto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEliminarGasto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEliminarGasto.UseVisualStyleBackColor = False
        '
        'cmdVerMovimientos
        '
        Me.cmdVerMovimientos.BackColor = System.Drawing.Color.White
        Me.cmdVerMovimientos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdVerMovimientos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVerMovimientos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerMovimientos.ForeColor = System.Drawing.Color.Black
        Me.cmdVerMovimientos.Image = CType(resources.GetObject("cmdVerMovimientos.Image"), System.Drawing.Image)
        Me.cmdVerMovimientos.Location = New System.Drawing.Point(738, 23)
        Me.cmdVerMovimientos.Name = "cmdVerMovimientos"
        Me.cmdVerMovimientos.Size = New System.Drawing.Size(171, 55)
        Me.cmdVerMovimientos.TabIndex = 125
        Me.cmdVerMovimientos.Text = "Ver Movimientos"
        Me.cmdVerMovimientos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVerMovimientos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdVerMovimientos.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(23, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(570, 27)
        Me.Label29.TabIndex = 57
        Me.Label29.Text = "¿QUÉ DESEA HACER EN ESTE GASTO )"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdDevolucion
        '
        Me.cmdDevolucion.BackColor = System.Drawing.Color.Yellow
        Me.cmdDevolucion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDevolucion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevolucion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevolucion.ForeColor = System.Drawing.Color.Black
        Me.cmdDevolucion.Image = CType(resources.GetObject("cmdDevolucion.Image"), System.Drawing.Image)
        Me.cmdDevolucion.Location = New System.Drawing.Point(19, 103)
        Me.cmdDevolucion.Name = "cmdDevolucion"
        Me.cmdDevolucion.Size = New System.Drawing.Size(923, 55)
        Me.cmdDevolucion.TabIndex = 138
        Me.cmdDevolucion.Text = "Devolución"
        Me.cmdDevolucion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevolucion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDevolucion.UseVisualStyleBackColor = False
        Me.cmdDevolucion.Visible = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel7.Controls.Add(Me.lblInfo)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.Button1)
        Me.Panel7.Controls.Add(Me.Label29)
        Me.Panel7.Controls.Add(Me.Button4)
        Me.Panel7.Location = New System.Drawing.Point(90, 21)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(832, 131)
        Me.Panel7.TabIndex = 58
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(407, 69)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(286, 52)
        Me.Button4.TabIndex = 55
        Me.Button4.Text = "Eliminar"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(149, 71)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(563, 52)
        Me.Button2.TabIndex = 58
        Me.Button2.Text = "Cerrar"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(145, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(570, 70)
        Me.Label27.TabIndex = 57
        Me.Label27.Text = "La factura ha sido eliminada correctamente"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frEliminacionFactura
        '
        Me.frEliminacionFactura.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frEliminacionFactura.Controls.Add(Me.Button2)
        Me.frEliminacionFactura.Controls.Add(Me.Label27)
        Me.frEliminacionFactura.Location = New System.Drawing.Point(600, 118)
        Me.frEliminacionFactura.Name = "frEliminacionFactura"
        Me.frEliminacionFactura.Size = New System.Drawing.Size(832, 131)
        Me.frEliminacionFactura.TabIndex = 59
        Me.frEliminacionFactura.Visible = False
        '
        'frEliminarPago
        '
        Me.frEliminarPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frEliminarPago.Controls.Add(Me.frEliminacionFactura)
        Me.frEliminarPago.Controls.Add(Me.Panel7)
        Me.frEliminarPago.Location = New System.Drawing.Point(827, 69)
        Me.frEliminarPago.Name = "frEliminarPago"
        Me.frEliminarPago.Size = New System.Drawing.Size(1012, 171)
        Me.frEliminarPago.TabIndex = 99
        Me.frEliminarPago.Visible = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(11, 14)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(997, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Devolución de Gasto"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkPrevisto
        '
        Me.chkPrevisto.AutoSize = True
        Me.chkPrevisto.Checked = True
        Me.chkPrevisto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrevisto.Location = New System.Drawing.Point(164, 422)
        Me.chkPrevisto.Name = "chkPrevisto"
        Me.chkPrevisto.Size = New System.Drawing.Size(15, 14)
        Me.chkPrevisto.TabIndex = 147
        Me.chkPrevisto.UseVisualStyleBackColor = True
        '
        'chkPedido
        '
        Me.chkPedido.AutoSize = True
        Me.chkPedido.Checked = True
        Me.chkPedido.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPedido.Location = New System.Drawing.Point(164, 403)
        Me.chkPedido.Name = "chkPedido"
        Me.chkPedido.Size = New System.Drawing.Size(15, 14)
        Me.chkPedido.TabIndex = 146
        Me.chkPedido.UseVisualStyleBackColor = True
        '
        'chkPendiente
        '
        Me.chkPendiente.AutoSize = True
        Me.chkPendiente.Checked = True
        Me.chkPendiente.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPendiente.Location = New System.Drawing.Point(164, 385)
        Me.chkPendiente.Name = "chkPendiente"
        Me.chkPendiente.Size = New System.Drawing.Size(15, 14)
        Me.chkPendiente.TabIndex = 145
        Me.chkPendiente.UseVisualStyleBackColor = True
        '
        'chkPagados
        '
        Me.chkPagados.AutoSize = True
        Me.chkPagados.Checked = True
        Me.chkPagados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPagados.Location = New System.Drawing.Point(164, 368)
        Me.chkPagados.Name = "chkPagados"
        Me.chkPagados.Size = New System.Drawing.Size(15, 14)
        Me.chkPagados.TabIndex = 144
        Me.chkPagados.UseVisualStyleBackColor = True
        '
        'lblHasta
        '
        Me.lblHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHasta.Location = New System.Drawing.Point(621, 37)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(153, 23)
        Me.lblHasta.TabIndex = 141
        Me.lblHasta.Text = "aaa"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(560, 37)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(57, 24)
        Me.Label34.TabIndex = 140
        Me.Label34.Text = "Hasta"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(224, 16)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Forma de Pago del Gasto :"
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomFPago.Location = New System.Drawing.Point(382, 0)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNomFPago.Size = New System.Drawing.Size(208, 19)
        Me.lblNomFPago.TabIndex = 7
        Me.lblNomFPago.Tag = "20"
        Me.lblNomFPago.Text = "Efectivo"
        '
        'btnImprimirGastos
        '
        Me.btnImprimirGastos.BackColor = System.Drawing.Color.White
        Me.btnImprimirGastos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnImprimirGastos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimirGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimirGastos.Image = CType(resources.GetObject("btnImprimirGastos.Image"), System.Drawing.Image)
        Me.btnImprimirGastos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnImprimirGastos.Location = New System.Drawing.Point(820, 4)
        Me.btnImprimirGastos.Name = "btnImprimirGastos"
        Me.btnImprimirGastos.Size = New System.Drawing.Size(172, 49)
        Me.btnImprimirGastos.TabIndex = 148
        Me.btnImprimirGastos.Text = "Imprimir"
        Me.btnImprimirGastos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImprimirGastos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImprimirGastos.UseVisualStyleBackColor = False
        '
        'frEliminarGasto
        '
        Me.frEliminarGasto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.frEliminarGasto.Controls.Add(Me.Panel5)
        Me.frEliminarGasto.Controls.Add(Me.cmdCancelar)
        Me.frEliminarGasto.Controls.Add(Me.cmdEliminar)
        Me.frEliminarGasto.Controls.Add(Me.Label4)
        Me.frEliminarGasto.Controls.Add(Me.Label3)
        Me.frEliminarGasto.Location = New System.Drawing.Point(0, 4)
        Me.frEliminarGasto.Name = "frEliminarGasto"
        Me.frEliminarGasto.Size = New System.Drawing.Size(79, 31)
        Me.frEliminarGasto.TabIndex = 52
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel5.Controls.Add(Me.txtImporte)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.txtConcepto)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.txtProveedor)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.txtNumero)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Location = New System.Drawing.Point(107, 135)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(804, 248)
        Me.Panel5.TabIndex = 17
        '
        'txtImporte
        '
        Me.txtImporte.BackColor = System.Drawing.Color.White
        Me.txtImporte.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.Location = New System.Drawing.Point(578, 49)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.ReadOnly = True
        Me.txtImporte.Size = New System.Drawing.Size(157, 33)
        Me.txtImporte.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(478, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 18)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Importe"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtConcepto
        '
        Me.txtConcepto.BackColor = System.Drawing.Color.White
        Me.txtConcepto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConcepto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConcepto.Location = New System.Drawing.Point(163, 165)
        Me.txtConcepto.Name = "txtConcepto"
        Me.txtConcepto.ReadOnly = True
        Me.txtConcepto.Size = New System.Drawing.Size(572, 33)
        Me.txtConcepto.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(41, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 18)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Concepto"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProveedor
        '
        Me.txtProveedor.BackColor = System.Drawing.Color.White
        Me.txtProveedor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProveedor.Location = New System.Drawing.Point(163, 108)
        Me.txtProveedor.Name = "txtProveedor"
        Me.txtProveedor.ReadOnly = True
        Me.txtProveedor.Size = New System.Drawing.Size(572, 33)
        Me.txtProveedor.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(41, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 18)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Nombre"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNumero
        '
        Me.txtNumero.BackColor = System.Drawing.Color.White
        Me.txtNumero.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumero.Location = New System.Drawing.Point(163, 49)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.ReadOnly = True
        Me.txtNumero.Size = New System.Drawing.Size(259, 33)
        Me.txtNumero.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(41, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 46)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Nro. de Gasto :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.Location = New System.Drawing.Point(107, 488)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(409, 48)
        Me.cmdCancelar.TabIndex = 12
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdEliminar
        '
        Me.cmdEliminar.BackColor = System.Drawing.Color.White
        Me.cmdEliminar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminar.ForeColor = System.Drawing.Color.Black
        Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"), System.Drawing.Image)
        Me.cmdEliminar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEliminar.Location = New System.Drawing.Point(515, 488)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(396, 48)
        Me.cmdEliminar.TabIndex = 11
        Me.cmdEliminar.Text = "Eliminar"
        Me.cmdEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEliminar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(104, 461)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(807, 24)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Una vez eliminado no podrá recuperar."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(49, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(917, 54)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "ARE YOU SURE YOU WANT TO DELETE THIS EXPENSE?"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 66)
        Me.Panel1.TabIndex = 10
        '
        'cmdConvertir
        '
        Me.cmdConvertir.BackColor = System.Drawing.Color.Yellow
        Me.cmdConvertir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdConvertir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConvertir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConvertir.ForeColor = System.Drawing.Color.Black
        Me.cmdConvertir.Image = CType(resources.GetObject("cmdConvertir.Image"), System.Drawing.Image)
        Me.cmdConvertir.Location = New System.Drawing.Point(19, 92)
        Me.cmdConvertir.Name = "cmdConvertir"
        Me.cmdConvertir.Size = New System.Drawing.Size(923, 55)
        Me.cmdConvertir.TabIndex = 129
        Me.cmdConvertir.Text = "Convertir en Pendiente de Pago"
        Me.cmdConvertir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConvertir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConvertir.UseVisualStyleBackColor = False
        Me.cmdConvertir.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(717, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(219, 14)
        Me.Label1.TabIndex = 136
        Me.Label1.Text = "Total"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(284, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 14)
        Me.Label2.TabIndex = 135
        Me.Label2.Text = "Nombre"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(140, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(135, 14)
        Me.Label9.TabIndex = 134
        Me.Label9.Text = "Fecha"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNomProveedor
        '
        Me.lblNomProveedor.BackColor = System.Drawing.Color.White
        Me.lblNomProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProveedor.ForeColor = System.Drawing.Color.Chocolate
        Me.lblNomProveedor.Location = New System.Drawing.Point(282, 36)
        Me.lblNomProveedor.Name = "lblNomProveedor"
        Me.lblNomProveedor.Size = New System.Drawing.Size(431, 28)
        Me.lblNomProveedor.TabIndex = 124
        Me.lblNomProveedor.Text = "CODNOM"
        '
        'lblImporteGasto
        '
        Me.lblImporteGasto.BackColor = System.Drawing.Color.White
        Me.lblImporteGasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImporteGasto.ForeColor = System.Drawing.Color.Chocolate
        Me.lblImporteGasto.Location = New System.Drawing.Point(717, 36)
        Me.lblImporteGasto.Name = "lblImporteGasto"
        Me.lblImporteGasto.Size = New System.Drawing.Size(220, 28)
        Me.lblImporteGasto.TabIndex = 129
        Me.lblImporteGasto.Text = "300.04 €"
        Me.lblImporteGasto.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFecha
        '
        Me.lblFecha.BackColor = System.Drawing.Color.White
        Me.lblFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.Chocolate
        Me.lblFecha.Location = New System.Drawing.Point(138, 36)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(139, 28)
        Me.lblFecha.TabIndex = 128
        Me.lblFecha.Text = "dd/mm/yyy"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNumero
        '
        Me.lblNumero.BackColor = System.Drawing.Color.White
        Me.lblNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero.ForeColor = System.Drawing.Color.Chocolate
        Me.lblNumero.Location = New System.Drawing.Point(22, 36)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(111, 28)
        Me.lblNumero.TabIndex = 127
        Me.lblNumero.Text = "00000"
        Me.lblNumero.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frCambioEstado
        '
        Me.frCambioEstado.Controls.Add(Me.Label33)
        Me.frCambioEstado.Controls.Add(Me.Label20)
        Me.frCambioEstado.Controls.Add(Me.frHistoricoPagos)
        Me.frCambioEstado.Controls.Add(Me.frPago)
        Me.frCambioEstado.Location = New System.Drawing.Point(236, 4)
        Me.frCambioEstado.Name = "frCambioEstado"
        Me.frCambioEstado.Size = New System.Drawing.Size(807, 618)
        Me.frCambioEstado.TabIndex = 129
        Me.frCambioEstado.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 13)
        Me.Label33.TabIndex = 123
        Me.Label33.Text = "FECHA ORIGINAL"
        Me.Label33.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(15, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(989, 38)
        Me.Label20.TabIndex = 122
        Me.Label20.Text = "Modificación de Pago"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frHistoricoPagos
        '
        Me.frHistoricoPagos.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frHistoricoPagos.Controls.Add(Me.Label26)
        Me.frHistoricoPagos.Controls.Add(Me.gridHistPagos)
        Me.frHistoricoPagos.Location = New System.Drawing.Point(622, 61)
        Me.frHistoricoPagos.Name = "frHistoricoPagos"
        Me.frHistoricoPagos.Size = New System.Drawing.Size(382, 494)
        Me.frHistoricoPagos.TabIndex = 121
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(1, 119)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(378, 25)
        Me.Label26.TabIndex = 122
        Me.Label26.Text = "Historial de Pagos"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gridHistPagos
        '
        Me.gridHistPagos.AllowUserToAddRows = False
        Me.gridHistPagos.AllowUserToDeleteRows = False
        Me.gridHistPagos.AllowUserToResizeColumns = False
        Me.gridHistPagos.AllowUserToResizeRows = False
        Me.gridHistPagos.BackgroundColor = System.Drawing.Color.White
        Me.gridHistPagos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridHistPagos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.gridHistPagos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridHistPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Eliminar, Me.FechaPago, Me.FormaPago, Me.ImportePago, Me.numPago, Me.codEmpleado, Me.Empleado})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridHistPagos.DefaultCellStyle = DataGridViewCellStyle10
        Me.gridHistPagos.GridColor = System.Drawing.Color.Gainsboro
        Me.gridHistPagos.Location = New System.Drawing.Point(4, 147)
        Me.gridHistPagos.Name = "gridHistPagos"
        Me.gridHistPagos.ReadOnly = True
        Me.gridHistPagos.RowHeadersVisible = False
        Me.gridHistPagos.Size = New System.Drawing.Size(375, 235)
        Me.gridHistPagos.TabIndex = 121
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Eliminar.FillWeight = 7.0!
        Me.Eliminar.HeaderText = ""
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.ReadOnly = True
        '
        'FechaPago
        '
        Me.FechaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FechaPago.DataPropertyName = "Fecha"
        DataGridViewCellStyle11.Format = "dd/MM/yyyy"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.FechaPago.DefaultCellStyle = DataGridViewCellStyle11
        Me.FechaPago.FillWeight = 25.0!
        Me.FechaPago.HeaderText = "Fecha"
        Me.FechaPago.Name = "FechaPago"
        Me.FechaPago.ReadOnly = True
        '
        'FormaPago
        '
        Me.FormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FormaPago.DataPropertyName = "nomFPago"
        Me.FormaPago.FillWeight = 35.0!
        Me.FormaPago.HeaderText = "Forma de Pago"
        Me.FormaPago.Name = "FormaPago"
        Me.FormaPago.ReadOnly = True
        '
        'ImportePago
        '
        Me.ImportePago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ImportePago.DataPropertyName = "Importe"
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.ImportePago.DefaultCellStyle = DataGridViewCellStyle12
        Me.ImportePago.FillWeight = 25.0!
        Me.ImportePago.HeaderText = "Importe"
        Me.ImportePago.Name = "ImportePago"
        Me.ImportePago.ReadOnly = True
        '
        'numPago
        '
        Me.numPago.DataPropertyName = "num_pago"
        Me.numPago.HeaderText = "numPago"
        Me.numPago.Name = "numPago"
        Me.numPago.ReadOnly = True
        Me.numPago.Visible = False
        '
        'codEmpleado
        '
        Me.codEmpleado.HeaderText = "codEmpleado"
        Me.codEmpleado.Name = "codEmpleado"
        Me.codEmpleado.ReadOnly = True
        Me.codEmpleado.Visible = False
        '
        'Empleado
        '
        Me.Empleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Empleado.DataPropertyName = "nomEmpleado"
        Me.Empleado.FillWeight = 35.0!
        Me.Empleado.HeaderText = "Empleado"
        Me.Empleado.Name = "Empleado"
        Me.Empleado.ReadOnly = True
        '
        'frPago
        '
        Me.frPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frPago.Controls.Add(Me.Panel4)
        Me.frPago.Controls.Add(Me.Panel6)
        Me.frPago.Controls.Add(Me.Label16)
        Me.frPago.Controls.Add(Me.cmdCancelarPago)
        Me.frPago.Controls.Add(Me.cmdGuardarPago)
        Me.frPago.Controls.Add(Me.frFPago)
        Me.frPago.Controls.Add(Me.gridImpuesto)
        Me.frPago.Location = New System.Drawing.Point(15, 49)
        Me.frPago.Name = "frPago"
        Me.frPago.Size = New System.Drawing.Size(601, 566)
        Me.frPago.TabIndex = 120
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.frInfoModificacion)
        Me.Panel4.Controls.Add(Me.picCambiaImporte)
        Me.Panel4.Controls.Add(Me.lblPendientePago)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.dtpFecha)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.txtPago)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.txtImporteMod)
        Me.Panel4.Location = New System.Drawing.Point(37, 239)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(528, 142)
        Me.Panel4.TabIndex = 118
        '
        'frInfoModificacion
        '
        Me.frInfoModificacion.BackColor = System.Drawing.Color.Gray
        Me.frInfoModificacion.Controls.Add(Me.Label36)
        Me.frInfoModificacion.Controls.Add(Me.Label35)
        Me.frInfoModificacion.Controls.Add(Me.PictureBox1)
        Me.frInfoModificacion.Location = New System.Drawing.Point(0, 53)
        Me.frInfoModificacion.Name = "frInfoModificacion"
        Me.frInfoModificacion.Size = New System.Drawing.Size(95, 37)
        Me.frInfoModificacion.TabIndex = 127
        Me.frInfoModificacion.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(5, 15)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(85, 13)
        Me.Label36.TabIndex = 125
        Me.Label36.Text = "FECHA ORIGINAL"
        Me.Label36.Visible = False
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(132, 28)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(304, 24)
        Me.Label35.TabIndex = 124
        Me.Label35.Text = "Es distinto al original del Gasto"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(93, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 29)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 123
        Me.PictureBox1.TabStop = False
        '
        'picCambiaImporte
        '
        Me.picCambiaImporte.Image = CType(resources.GetObject("picCambiaImporte.Image"), System.Drawing.Image)
        Me.picCambiaImporte.Location = New System.Drawing.Point(8, 11)
        Me.picCambiaImporte.Name = "picCambiaImporte"
        Me.picCambiaImporte.Size = New System.Drawing.Size(33, 29)
        Me.picCambiaImporte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCambiaImporte.TabIndex = 122
        Me.picCambiaImporte.TabStop = False
        '
        'lblPendientePago
        '
        Me.lblPendientePago.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPendientePago.ForeColor = System.Drawing.Color.Black
        Me.lblPendientePago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPendientePago.Location = New System.Drawing.Point(282, 11)
        Me.lblPendientePago.Name = "lblPendientePago"
        Me.lblPendientePago.Size = New System.Drawing.Size(179, 27)
        Me.lblPendientePago.TabIndex = 95
        Me.lblPendientePago.Text = "1.000,00 €"
        Me.lblPendientePago.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(47, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(193, 19)
        Me.Label17.TabIndex = 94
        Me.Label17.Text = "Cantidad Pendiente :"
        '
        'dtpFecha
        '
        Me.dtpFecha.CalendarTitleBackColor = System.Drawing.Color.LightGray
        Me.dtpFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(241, 105)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(130, 27)
        Me.dtpFecha.TabIndex = 114
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(47, 107)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 23)
        Me.Label18.TabIndex = 117
        Me.Label18.Text = "Fecha"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPago
        '
        Me.txtPago.BackColor = System.Drawing.Color.White
        Me.txtPago.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPago.Location = New System.Drawing.Point(241, 50)
        Me.txtPago.Name = "txtPago"
        Me.txtPago.Size = New System.Drawing.Size(220, 45)
        Me.txtPago.TabIndex = 115
        Me.txtPago.Text = "0,00"
        Me.txtPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(47, 58)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(172, 31)
        Me.Label19.TabIndex = 116
        Me.Label19.Text = "Importe del Pago :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtImporteMod
        '
        Me.txtImporteMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporteMod.Location = New System.Drawing.Point(276, 8)
        Me.txtImporteMod.Name = "txtImporteMod"
        Me.txtImporteMod.Size = New System.Drawing.Size(185, 37)
        Me.txtImporteMod.TabIndex = 126
        Me.txtImporteMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.lblNomAdjunto)
        Me.Panel6.Controls.Add(Me.cmdArchivo)
        Me.Panel6.Controls.Add(Me.btnVerFotoGasto)
        Me.Panel6.Controls.Add(Me.PictureBox2)
        Me.Panel6.Controls.Add(Me.dtpFechaPago)
        Me.Panel6.Controls.Add(Me.Label37)
        Me.Panel6.Controls.Add(Me.picCambiarFecha)
        Me.Panel6.Controls.Add(Me.dtpFechaGasto)
        Me.Panel6.Controls.Add(Me.Label38)
        Me.Panel6.Controls.Add(Me.picCambiaProveedor)
        Me.Panel6.Controls.Add(Me.picCambiaConcepto)
        Me.Panel6.Controls.Add(Me.Label22)
        Me.Panel6.Controls.Add(Me.lblconcepto)
        Me.Panel6.Controls.Add(Me.lblProveedor)
        Me.Panel6.Controls.Add(Me.Label21)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.cbProveedoresMod)
        Me.Panel6.Controls.Add(Me.txtConceptoMod)
        Me.Panel6.Controls.Add(Me.btnModImg)
        Me.Panel6.Controls.Add(Me.lblImporte)
        Me.Panel6.Location = New System.Drawing.Point(37, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(528, 150)
        Me.Panel6.TabIndex = 119
        '
        'lblNomAdjunto
        '
        Me.lblNomAdjunto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomAdjunto.Location = New System.Drawing.Point(119, 129)
        Me.lblNomAdjunto.Name = "lblNomAdjunto"
        Me.lblNomAdjunto.Size = New System.Drawing.Size(152, 16)
        Me.lblNomAdjunto.TabIndex = 134
        Me.lblNomAdjunto.Text = "CODNOM"
        Me.lblNomAdjunto.Visible = False
        '
        'cmdArchivo
        '
        Me.cmdArchivo.BackColor = System.Drawing.Color.White
        Me.cmdArchivo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdArchivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdArchivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdArchivo.ForeColor = System.Drawing.Color.Black
        Me.cmdArchivo.Image = CType(resources.GetObject("cmdArchivo.Image"), System.Drawing.Image)
        Me.cmdArchivo.Location = New System.Drawing.Point(119, 94)
        Me.cmdArchivo.Name = "cmdArchivo"
        Me.cmdArchivo.Size = New System.Drawing.Size(152, 32)
        Me.cmdArchivo.TabIndex = 120
        Me.cmdArchivo.Text = "Adjuntar"
        Me.cmdArchivo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdArchivo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdArchivo.UseVisualStyleBackColor = False
        '
        'btnVerFotoGasto
        '
        Me.btnVerFotoGasto.BackColor = System.Drawing.Color.White
        Me.btnVerFotoGasto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnVerFotoGasto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerFotoGasto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVerFotoGasto.Image = CType(resources.GetObject("btnVerFotoGasto.Image"), System.Drawing.Image)
        Me.btnVerFotoGasto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnVerFotoGasto.Location = New System.Drawing.Point(3, 94)
        Me.btnVerFotoGasto.Name = "btnVerFotoGasto"
        Me.btnVerFotoGasto.Size = New System.Drawing.Size(115, 32)
        Me.btnVerFotoGasto.TabIndex = 149
        Me.btnVerFotoGasto.Text = "Ver foto"
        Me.btnVerFotoGasto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVerFotoGasto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVerFotoGasto.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(273, 100)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(33, 29)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 132
        Me.PictureBox2.TabStop = False
        '
        'dtpFechaPago
        '
        Me.dtpFechaPago.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaPago.Location = New System.Drawing.Point(411, 102)
        Me.dtpFechaPago.Name = "dtpFechaPago"
        Me.dtpFechaPago.Size = New System.Drawing.Size(98, 20)
        Me.dtpFechaPago.TabIndex = 131
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(306, 105)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(100, 14)
        Me.Label37.TabIndex = 130
        Me.Label37.Text = "Fecha de Pago"
        '
        'picCambiarFecha
        '
        Me.picCambiarFecha.Image = CType(resources.GetObject("picCambiarFecha.Image"), System.Drawing.Image)
        Me.picCambiarFecha.Location = New System.Drawing.Point(273, 69)
        Me.picCambiarFecha.Name = "picCambiarFecha"
        Me.picCambiarFecha.Size = New System.Drawing.Size(33, 29)
        Me.picCambiarFecha.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCambiarFecha.TabIndex = 129
        Me.picCambiarFecha.TabStop = False
        '
        'dtpFechaGasto
        '
        Me.dtpFechaGasto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaGasto.Location = New System.Drawing.Point(411, 71)
        Me.dtpFechaGasto.Name = "dtpFechaGasto"
        Me.dtpFechaGasto.Size = New System.Drawing.Size(98, 20)
        Me.dtpFechaGasto.TabIndex = 128
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(306, 74)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(85, 14)
        Me.Label38.TabIndex = 127
        Me.Label38.Text = "Fecha Gasto"
        '
        'picCambiaProveedor
        '
        Me.picCambiaProveedor.Image = CType(resources.GetObject("picCambiaProveedor.Image"), System.Drawing.Image)
        Me.picCambiaProveedor.Location = New System.Drawing.Point(8, 10)
        Me.picCambiaProveedor.Name = "picCambiaProveedor"
        Me.picCambiaProveedor.Size = New System.Drawing.Size(33, 29)
        Me.picCambiaProveedor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCambiaProveedor.TabIndex = 126
        Me.picCambiaProveedor.TabStop = False
        '
        'picCambiaConcepto
        '
        Me.picCambiaConcepto.Image = CType(resources.GetObject("picCambiaConcepto.Image"), System.Drawing.Image)
        Me.picCambiaConcepto.Location = New System.Drawing.Point(8, 40)
        Me.picCambiaConcepto.Name = "picCambiaConcepto"
        Me.picCambiaConcepto.Size = New System.Drawing.Size(33, 29)
        Me.picCambiaConcepto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCambiaConcepto.TabIndex = 123
        Me.picCambiaConcepto.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(41, 74)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(121, 14)
        Me.Label22.TabIndex = 118
        Me.Label22.Text = "Concepto Original"
        '
        'lblconcepto
        '
        Me.lblconcepto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconcepto.ForeColor = System.Drawing.Color.Black
        Me.lblconcepto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblconcepto.Location = New System.Drawing.Point(131, 44)
        Me.lblconcepto.Name = "lblconcepto"
        Me.lblconcepto.Size = New System.Drawing.Size(380, 18)
        Me.lblconcepto.TabIndex = 117
        Me.lblconcepto.Text = "1.000,00 €"
        '
        'lblProveedor
        '
        Me.lblProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProveedor.ForeColor = System.Drawing.Color.Black
        Me.lblProveedor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProveedor.Location = New System.Drawing.Point(124, 16)
        Me.lblProveedor.Name = "lblProveedor"
        Me.lblProveedor.Size = New System.Drawing.Size(385, 20)
        Me.lblProveedor.TabIndex = 95
        Me.lblProveedor.Text = "1.000,00 €"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(41, 19)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 14)
        Me.Label21.TabIndex = 94
        Me.Label21.Text = "Nombre"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(41, 44)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(91, 18)
        Me.Label23.TabIndex = 116
        Me.Label23.Text = "Concepto"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbProveedoresMod
        '
        Me.cbProveedoresMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProveedoresMod.FormattingEnabled = True
        Me.cbProveedoresMod.Location = New System.Drawing.Point(127, 13)
        Me.cbProveedoresMod.Name = "cbProveedoresMod"
        Me.cbProveedoresMod.Size = New System.Drawing.Size(382, 26)
        Me.cbProveedoresMod.TabIndex = 124
        '
        'txtConceptoMod
        '
        Me.txtConceptoMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoMod.Location = New System.Drawing.Point(134, 39)
        Me.txtConceptoMod.Name = "txtConceptoMod"
        Me.txtConceptoMod.Size = New System.Drawing.Size(375, 27)
        Me.txtConceptoMod.TabIndex = 125
        '
        'btnModImg
        '
        Me.btnModImg.BackColor = System.Drawing.Color.White
        Me.btnModImg.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnModImg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModImg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModImg.Image = CType(resources.GetObject("btnModImg.Image"), System.Drawing.Image)
        Me.btnModImg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnModImg.Location = New System.Drawing.Point(426, 128)
        Me.btnModImg.Name = "btnModImg"
        Me.btnModImg.Size = New System.Drawing.Size(85, 30)
        Me.btnModImg.TabIndex = 150
        Me.btnModImg.Text = "Modificar"
        Me.btnModImg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnModImg.UseVisualStyleBackColor = False
        Me.btnModImg.Visible = False
        '
        'lblImporte
        '
        Me.lblImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImporte.ForeColor = System.Drawing.Color.Black
        Me.lblImporte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblImporte.Location = New System.Drawing.Point(167, 71)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Size = New System.Drawing.Size(153, 27)
        Me.lblImporte.TabIndex = 119
        Me.lblImporte.Text = "1.000,00 €"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(10, 161)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(582, 28)
        Me.Label16.TabIndex = 113
        Me.Label16.Text = "   Nuevo Pago :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdCancelarPago
        '
        Me.cmdCancelarPago.BackColor = System.Drawing.Color.White
        Me.cmdCancelarPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelarPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarPago.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelarPago.Image = CType(resources.GetObject("cmdCancelarPago.Image"), System.Drawing.Image)
        Me.cmdCancelarPago.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarPago.Location = New System.Drawing.Point(5, 513)
        Me.cmdCancelarPago.Name = "cmdCancelarPago"
        Me.cmdCancelarPago.Size = New System.Drawing.Size(297, 52)
        Me.cmdCancelarPago.TabIndex = 112
        Me.cmdCancelarPago.Text = "Cancelar"
        Me.cmdCancelarPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarPago.UseVisualStyleBackColor = False
        '
        'cmdGuardarPago
        '
        Me.cmdGuardarPago.BackColor = System.Drawing.Color.White
        Me.cmdGuardarPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardarPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardarPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuardarPago.ForeColor = System.Drawing.Color.Black
        Me.cmdGuardarPago.Image = CType(resources.GetObject("cmdGuardarPago.Image"), System.Drawing.Image)
        Me.cmdGuardarPago.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardarPago.Location = New System.Drawing.Point(301, 513)
        Me.cmdGuardarPago.Name = "cmdGuardarPago"
        Me.cmdGuardarPago.Size = New System.Drawing.Size(297, 52)
        Me.cmdGuardarPago.TabIndex = 111
        Me.cmdGuardarPago.Text = "Siguiente"
        Me.cmdGuardarPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardarPago.UseVisualStyleBackColor = False
        '
        'frFPago
        '
        Me.frFPago.Controls.Add(Me.PanelFPago)
        Me.frFPago.Controls.Add(Me.Label15)
        Me.frFPago.Controls.Add(Me.lblNomFPago)
        Me.frFPago.Location = New System.Drawing.Point(5, 387)
        Me.frFPago.Name = "frFPago"
        Me.frFPago.Size = New System.Drawing.Size(593, 124)
        Me.frFPago.TabIndex = 110
        Me.frFPago.Tag = "24"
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
        'gridImpuesto
        '
        Me.gridImpuesto.AllowUserToAddRows = False
        Me.gridImpuesto.AllowUserToDeleteRows = False
        Me.gridImpuesto.AllowUserToResizeColumns = False
        Me.gridImpuesto.AllowUserToResizeRows = False
        Me.gridImpuesto.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.gridImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridImpuesto.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuesto.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.gridImpuesto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridImpuesto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numgasto_det, Me.NumDoc, Me.Concepto_det, Me.Fecha_det, Me.baseImp, Me.tipoImp, Me.cuotaImp, Me.RecEquivImp, Me.TipoRecEquivImp, Me.TotalImpuesto, Me.indice_det})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridImpuesto.DefaultCellStyle = DataGridViewCellStyle14
        Me.gridImpuesto.GridColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.gridImpuesto.Location = New System.Drawing.Point(37, 190)
        Me.gridImpuesto.Name = "gridImpuesto"
        Me.gridImpuesto.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridImpuesto.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.gridImpuesto.RowHeadersVisible = False
        Me.gridImpuesto.RowTemplate.Height = 18
        Me.gridImpuesto.Size = New System.Drawing.Size(528, 47)
        Me.gridImpuesto.TabIndex = 63
        Me.gridImpuesto.Visible = False
        '
        'numgasto_det
        '
        Me.numgasto_det.HeaderText = "num_gasto"
        Me.numgasto_det.Name = "numgasto_det"
        Me.numgasto_det.ReadOnly = True
        Me.numgasto_det.Visible = False
        '
        'NumDoc
        '
        Me.NumDoc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NumDoc.FillWeight = 103.0814!
        Me.NumDoc.HeaderText = "Nro. Gasto"
        Me.NumDoc.Name = "NumDoc"
        Me.NumDoc.ReadOnly = True
        '
        'Concepto_det
        '
        Me.Concepto_det.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Concepto_det.FillWeight = 103.0814!
        Me.Concepto_det.HeaderText = "Concepto"
        Me.Concepto_det.Name = "Concepto_det"
        Me.Concepto_det.ReadOnly = True
        '
        'Fecha_det
        '
        Me.Fecha_det.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Fecha_det.FillWeight = 103.0814!
        Me.Fecha_det.HeaderText = "Fecha"
        Me.Fecha_det.Name = "Fecha_det"
        Me.Fecha_det.ReadOnly = True
        '
        'baseImp
        '
        Me.baseImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.baseImp.DataPropertyName = "base_iva_det"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.baseImp.DefaultCellStyle = DataGridViewCellStyle16
        Me.baseImp.FillWeight = 103.0814!
        Me.baseImp.HeaderText = "Base Imponible"
        Me.baseImp.Name = "baseImp"
        Me.baseImp.ReadOnly = True
        '
        'tipoImp
        '
        Me.tipoImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tipoImp.DataPropertyName = "nomimp_det"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.tipoImp.DefaultCellStyle = DataGridViewCellStyle17
        Me.tipoImp.FillWeight = 103.0814!
        Me.tipoImp.HeaderText = "Tipo"
        Me.tipoImp.Name = "tipoImp"
        Me.tipoImp.ReadOnly = True
        '
        'cuotaImp
        '
        Me.cuotaImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cuotaImp.DataPropertyName = "cuota_iva_det"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.cuotaImp.DefaultCellStyle = DataGridViewCellStyle18
        Me.cuotaImp.FillWeight = 103.0814!
        Me.cuotaImp.HeaderText = "Cuota "
        Me.cuotaImp.Name = "cuotaImp"
        Me.cuotaImp.ReadOnly = True
        '
        'RecEquivImp
        '
        Me.RecEquivImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.RecEquivImp.DefaultCellStyle = DataGridViewCellStyle19
        Me.RecEquivImp.FillWeight = 78.12183!
        Me.RecEquivImp.HeaderText = "Rec.Equ."
        Me.RecEquivImp.Name = "RecEquivImp"
        Me.RecEquivImp.ReadOnly = True
        Me.RecEquivImp.Visible = False
        '
        'TipoRecEquivImp
        '
        Me.TipoRecEquivImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TipoRecEquivImp.HeaderText = "Tipo Rec.Equ."
        Me.TipoRecEquivImp.Name = "TipoRecEquivImp"
        Me.TipoRecEquivImp.ReadOnly = True
        Me.TipoRecEquivImp.Visible = False
        '
        'TotalImpuesto
        '
        Me.TotalImpuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TotalImpuesto.DataPropertyName = "total_iva_det"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.TotalImpuesto.DefaultCellStyle = DataGridViewCellStyle20
        Me.TotalImpuesto.FillWeight = 113.3896!
        Me.TotalImpuesto.HeaderText = "Total"
        Me.TotalImpuesto.Name = "TotalImpuesto"
        Me.TotalImpuesto.ReadOnly = True
        '
        'indice_det
        '
        Me.indice_det.HeaderText = "idx_det"
        Me.indice_det.Name = "indice_det"
        Me.indice_det.ReadOnly = True
        Me.indice_det.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(22, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 14)
        Me.Label11.TabIndex = 132
        Me.Label11.Text = "Numero"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSubTitulo
        '
        Me.lblSubTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTitulo.Location = New System.Drawing.Point(19, 4)
        Me.lblSubTitulo.Name = "lblSubTitulo"
        Me.lblSubTitulo.Size = New System.Drawing.Size(923, 20)
        Me.lblSubTitulo.TabIndex = 131
        Me.lblSubTitulo.Text = "gastos desde 08/08/2018 hasta 08/08/2018"
        Me.lblSubTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDesde
        '
        Me.lblDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesde.Location = New System.Drawing.Point(420, 37)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(137, 21)
        Me.lblDesde.TabIndex = 139
        Me.lblDesde.Text = "aaa"
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Coral
        Me.Panel11.Location = New System.Drawing.Point(126, 404)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(33, 12)
        Me.Panel11.TabIndex = 135
        Me.Panel11.Tag = "3"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(23, 403)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 134
        Me.Label13.Text = "Pendiente_Pago:"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Khaki
        Me.Panel10.Location = New System.Drawing.Point(126, 386)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(33, 12)
        Me.Panel10.TabIndex = 133
        Me.Panel10.Tag = "3"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(23, 385)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(100, 13)
        Me.Label25.TabIndex = 132
        Me.Label25.Text = "Pedido_Proveedor:"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Location = New System.Drawing.Point(126, 368)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(33, 12)
        Me.Panel9.TabIndex = 131
        Me.Panel9.Tag = "3"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(23, 367)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(86, 13)
        Me.Label24.TabIndex = 130
        Me.Label24.Text = "Recibido_Pago:"
        '
        'txtTotalPendiente
        '
        Me.txtTotalPendiente.BackColor = System.Drawing.Color.White
        Me.txtTotalPendiente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalPendiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPendiente.Location = New System.Drawing.Point(804, 380)
        Me.txtTotalPendiente.Name = "txtTotalPendiente"
        Me.txtTotalPendiente.ReadOnly = True
        Me.txtTotalPendiente.Size = New System.Drawing.Size(173, 33)
        Me.txtTotalPendiente.TabIndex = 127
        Me.txtTotalPendiente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(845, 360)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(147, 18)
        Me.Label14.TabIndex = 128
        Me.Label14.Text = "Total Pendiente :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTotalNeto
        '
        Me.txtTotalNeto.BackColor = System.Drawing.Color.White
        Me.txtTotalNeto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalNeto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalNeto.Location = New System.Drawing.Point(292, 380)
        Me.txtTotalNeto.Name = "txtTotalNeto"
        Me.txtTotalNeto.ReadOnly = True
        Me.txtTotalNeto.Size = New System.Drawing.Size(174, 33)
        Me.txtTotalNeto.TabIndex = 124
        Me.txtTotalNeto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(336, 359)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 18)
        Me.Label12.TabIndex = 125
        Me.Label12.Text = "Neto Total :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotalImpuesto
        '
        Me.txtTotalImpuesto.BackColor = System.Drawing.Color.White
        Me.txtTotalImpuesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalImpuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalImpuesto.Location = New System.Drawing.Point(473, 380)
        Me.txtTotalImpuesto.Name = "txtTotalImpuesto"
        Me.txtTotalImpuesto.ReadOnly = True
        Me.txtTotalImpuesto.Size = New System.Drawing.Size(133, 33)
        Me.txtTotalImpuesto.TabIndex = 122
        Me.txtTotalImpuesto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(464, 359)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(142, 18)
        Me.lbl2.TabIndex = 123
        Me.lbl2.Text = "Total impuestos :"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(625, 380)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(173, 33)
        Me.txtTotal.TabIndex = 120
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(682, 359)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 18)
        Me.Label10.TabIndex = 121
        Me.Label10.Text = "Total"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Location = New System.Drawing.Point(0, 708)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1032, 57)
        Me.Panel2.TabIndex = 11
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(11, 7)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(79, 42)
        Me.cmdAyuda.TabIndex = 44
        Me.cmdAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(834, 7)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(180, 42)
        Me.cmdSalir.TabIndex = 11
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(120, 7)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(79, 42)
        Me.cmdYoutube.TabIndex = 145
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Aquamarine
        Me.Panel8.Location = New System.Drawing.Point(126, 423)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(33, 12)
        Me.Panel8.TabIndex = 143
        Me.Panel8.Tag = "3"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(23, 422)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(90, 13)
        Me.Label32.TabIndex = 142
        Me.Label32.Text = "Gasto_Previsto:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.btnImprimirGastos)
        Me.Panel3.Controls.Add(Me.frEliminarGasto)
        Me.Panel3.Controls.Add(Me.frCambioEstado)
        Me.Panel3.Controls.Add(Me.chkPrevisto)
        Me.Panel3.Controls.Add(Me.chkPedido)
        Me.Panel3.Controls.Add(Me.chkPendiente)
        Me.Panel3.Controls.Add(Me.chkPagados)
        Me.Panel3.Controls.Add(Me.lblHasta)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Controls.Add(Me.lblDesde)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.frMovimientos)
        Me.Panel3.Controls.Add(Me.frDatos)
        Me.Panel3.Controls.Add(Me.Panel11)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.txtTotalPendiente)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.txtTotalNeto)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.txtTotalImpuesto)
        Me.Panel3.Controls.Add(Me.lbl2)
        Me.Panel3.Controls.Add(Me.txtTotal)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.cmdHistorial)
        Me.Panel3.Controls.Add(Me.gridGastos)
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Location = New System.Drawing.Point(0, 66)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1032, 640)
        Me.Panel3.TabIndex = 12
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(245, 37)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(181, 24)
        Me.Label30.TabIndex = 138
        Me.Label30.Text = "Lista de Gastos :"
        '
        'frMovimientos
        '
        Me.frMovimientos.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frMovimientos.Controls.Add(Me.frEliminarPago)
        Me.frMovimientos.Controls.Add(Me.Button3)
        Me.frMovimientos.Controls.Add(Me.gridPagos)
        Me.frMovimientos.Controls.Add(Me.Label31)
        Me.frMovimientos.Location = New System.Drawing.Point(134, 557)
        Me.frMovimientos.Name = "frMovimientos"
        Me.frMovimientos.Size = New System.Drawing.Size(1019, 171)
        Me.frMovimientos.TabIndex = 137
        Me.frMovimientos.Visible = False
        '
        'frDatos
        '
        Me.frDatos.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.frDatos.Controls.Add(Me.cmdDevolucion)
        Me.frDatos.Controls.Add(Me.frAcciones)
        Me.frDatos.Controls.Add(Me.cmdConvertir)
        Me.frDatos.Controls.Add(Me.Label1)
        Me.frDatos.Controls.Add(Me.Label2)
        Me.frDatos.Controls.Add(Me.Label9)
        Me.frDatos.Controls.Add(Me.Label11)
        Me.frDatos.Controls.Add(Me.lblNomProveedor)
        Me.frDatos.Controls.Add(Me.lblImporteGasto)
        Me.frDatos.Controls.Add(Me.lblFecha)
        Me.frDatos.Controls.Add(Me.lblNumero)
        Me.frDatos.Controls.Add(Me.lblSubTitulo)
        Me.frDatos.Location = New System.Drawing.Point(26, 453)
        Me.frDatos.Name = "frDatos"
        Me.frDatos.Size = New System.Drawing.Size(966, 161)
        Me.frDatos.TabIndex = 136
        Me.frDatos.Visible = False
        '
        'cmdHistorial
        '
        Me.cmdHistorial.BackColor = System.Drawing.Color.White
        Me.cmdHistorial.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdHistorial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistorial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistorial.ForeColor = System.Drawing.Color.Black
        Me.cmdHistorial.Image = CType(resources.GetObject("cmdHistorial.Image"), System.Drawing.Image)
        Me.cmdHistorial.Location = New System.Drawing.Point(26, 5)
        Me.cmdHistorial.Name = "cmdHistorial"
        Me.cmdHistorial.Size = New System.Drawing.Size(788, 30)
        Me.cmdHistorial.TabIndex = 119
        Me.cmdHistorial.Text = "Historial de Gastos"
        Me.cmdHistorial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHistorial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHistorial.UseVisualStyleBackColor = False
        '
        'gridGastos
        '
        Me.gridGastos.AllowUserToAddRows = False
        Me.gridGastos.AllowUserToDeleteRows = False
        Me.gridGastos.AllowUserToResizeColumns = False
        Me.gridGastos.AllowUserToResizeRows = False
        Me.gridGastos.BackgroundColor = System.Drawing.Color.White
        Me.gridGastos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridGastos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.gridGastos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridGastos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numGasto, Me.Numero, Me.fecha, Me.nomProveedor, Me.codProveedor, Me.Concepto, Me.estado, Me.nomFPago, Me.FechaEstimadaPago, Me.Tipo, Me.Neto, Me.RecargoEquiv, Me.Impuesto, Me.importe, Me.Pagado, Me.nomArchivo, Me.NomTipoGasto, Me.GastoLaboral, Me.prevision})
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridGastos.DefaultCellStyle = DataGridViewCellStyle22
        Me.gridGastos.GridColor = System.Drawing.Color.Gainsboro
        Me.gridGastos.Location = New System.Drawing.Point(26, 64)
        Me.gridGastos.Name = "gridGastos"
        Me.gridGastos.ReadOnly = True
        Me.gridGastos.RowHeadersVisible = False
        Me.gridGastos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridGastos.Size = New System.Drawing.Size(966, 292)
        Me.gridGastos.TabIndex = 47
        '
        'numGasto
        '
        Me.numGasto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.numGasto.DataPropertyName = "numGasto"
        Me.numGasto.FillWeight = 30.0!
        Me.numGasto.HeaderText = "num_gasto"
        Me.numGasto.Name = "numGasto"
        Me.numGasto.ReadOnly = True
        Me.numGasto.Visible = False
        '
        'Numero
        '
        Me.Numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Numero.DataPropertyName = "Numero"
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.White
        Me.Numero.DefaultCellStyle = DataGridViewCellStyle23
        Me.Numero.FillWeight = 32.0!
        Me.Numero.HeaderText = "Nro."
        Me.Numero.Name = "Numero"
        Me.Numero.ReadOnly = True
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
        Me.nomProveedor.HeaderText = "Nombre"
        Me.nomProveedor.Name = "nomProveedor"
        Me.nomProveedor.ReadOnly = True
        '
        'codProveedor
        '
        Me.codProveedor.DataPropertyName = "codProveedor"
        Me.codProveedor.HeaderText = "codProveedor"
        Me.codProveedor.Name = "codProveedor"
        Me.codProveedor.ReadOnly = True
        Me.codProveedor.Visible = False
        '
        'Concepto
        '
        Me.Concepto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Concepto.DataPropertyName = "Concepto"
        Me.Concepto.HeaderText = "Concepto"
        Me.Concepto.Name = "Concepto"
        Me.Concepto.ReadOnly = True
        '
        'estado
        '
        Me.estado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.estado.DataPropertyName = "estado"
        Me.estado.FillWeight = 30.0!
        Me.estado.HeaderText = "Estado"
        Me.estado.Name = "estado"
        Me.estado.ReadOnly = True
        '
        'nomFPago
        '
        Me.nomFPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nomFPago.DataPropertyName = "nomFPago"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle24.Format = "N2"
        DataGridViewCellStyle24.NullValue = Nothing
        Me.nomFPago.DefaultCellStyle = DataGridViewCellStyle24
        Me.nomFPago.FillWeight = 50.0!
        Me.nomFPago.HeaderText = "Forma de Pago"
        Me.nomFPago.Name = "nomFPago"
        Me.nomFPago.ReadOnly = True
        '
        'FechaEstimadaPago
        '
        Me.FechaEstimadaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FechaEstimadaPago.DataPropertyName = "fechaEstimadaPago"
        Me.FechaEstimadaPago.FillWeight = 50.0!
        Me.FechaEstimadaPago.HeaderText = "Fecha Est. Pago"
        Me.FechaEstimadaPago.Name = "FechaEstimadaPago"
        Me.FechaEstimadaPago.ReadOnly = True
        '
        'Tipo
        '
        Me.Tipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Tipo.DataPropertyName = "tipo"
        Me.Tipo.FillWeight = 30.0!
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.ReadOnly = True
        '
        'Neto
        '
        Me.Neto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Neto.DataPropertyName = "importe_bruto"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle25.Format = "N2"
        DataGridViewCellStyle25.NullValue = Nothing
        Me.Neto.DefaultCellStyle = DataGridViewCellStyle25
        Me.Neto.FillWeight = 30.0!
        Me.Neto.HeaderText = "Neto"
        Me.Neto.Name = "Neto"
        Me.Neto.ReadOnly = True
        '
        'RecargoEquiv
        '
        Me.RecargoEquiv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.RecargoEquiv.DataPropertyName = "RecargoEquiv"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle26.Format = "N2"
        DataGridViewCellStyle26.NullValue = Nothing
        Me.RecargoEquiv.DefaultCellStyle = DataGridViewCellStyle26
        Me.RecargoEquiv.FillWeight = 30.0!
        Me.RecargoEquiv.HeaderText = "Rec. Equiv"
        Me.RecargoEquiv.Name = "RecargoEquiv"
        Me.RecargoEquiv.ReadOnly = True
        Me.RecargoEquiv.Visible = False
        '
        'Impuesto
        '
        Me.Impuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Impuesto.DataPropertyName = "total_iva"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle27.Format = "N2"
        DataGridViewCellStyle27.NullValue = Nothing
        Me.Impuesto.DefaultCellStyle = DataGridViewCellStyle27
        Me.Impuesto.FillWeight = 30.0!
        Me.Impuesto.HeaderText = "Impuesto"
        Me.Impuesto.Name = "Impuesto"
        Me.Impuesto.ReadOnly = True
        '
        'importe
        '
        Me.importe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.importe.DataPropertyName = "importe"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle28.Format = "N2"
        DataGridViewCellStyle28.NullValue = Nothing
        Me.importe.DefaultCellStyle = DataGridViewCellStyle28
        Me.importe.FillWeight = 30.0!
        Me.importe.HeaderText = "Total"
        Me.importe.Name = "importe"
        Me.importe.ReadOnly = True
        '
        'Pagado
        '
        Me.Pagado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Pagado.DataPropertyName = "pagado_gasto"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle29.Format = "N2"
        DataGridViewCellStyle29.NullValue = Nothing
        Me.Pagado.DefaultCellStyle = DataGridViewCellStyle29
        Me.Pagado.FillWeight = 30.0!
        Me.Pagado.HeaderText = "Pagado"
        Me.Pagado.Name = "Pagado"
        Me.Pagado.ReadOnly = True
        '
        'nomArchivo
        '
        Me.nomArchivo.DataPropertyName = "nomArchivo"
        Me.nomArchivo.HeaderText = "nomArchivo"
        Me.nomArchivo.Name = "nomArchivo"
        Me.nomArchivo.ReadOnly = True
        Me.nomArchivo.Visible = False
        '
        'NomTipoGasto
        '
        Me.NomTipoGasto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomTipoGasto.DataPropertyName = "NomTipoGasto"
        Me.NomTipoGasto.FillWeight = 50.0!
        Me.NomTipoGasto.HeaderText = "Tipo Gasto"
        Me.NomTipoGasto.Name = "NomTipoGasto"
        Me.NomTipoGasto.ReadOnly = True
        '
        'GastoLaboral
        '
        Me.GastoLaboral.DataPropertyName = "GastoLaboral"
        Me.GastoLaboral.HeaderText = "GastoLaboral"
        Me.GastoLaboral.Name = "GastoLaboral"
        Me.GastoLaboral.ReadOnly = True
        Me.GastoLaboral.Visible = False
        '
        'prevision
        '
        Me.prevision.DataPropertyName = "prevision"
        Me.prevision.HeaderText = "prevision"
        Me.prevision.Name = "prevision"
        Me.prevision.ReadOnly = True
        Me.prevision.Visible = False
        '
        'frmDevolucionGastos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "frmDevolucionGastos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Devolución de Gasto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.gridPagos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frAcciones.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.frEliminacionFactura.ResumeLayout(False)
        Me.frEliminarPago.ResumeLayout(False)
        Me.frEliminarGasto.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.frCambioEstado.ResumeLayout(False)
        Me.frCambioEstado.PerformLayout()
        Me.frHistoricoPagos.ResumeLayout(False)
        CType(Me.gridHistPagos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frPago.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.frInfoModificacion.ResumeLayout(False)
        Me.frInfoModificacion.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCambiaImporte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCambiarFecha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCambiaProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCambiaConcepto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frFPago.ResumeLayout(False)
        Me.frFPago.PerformLayout()
        CType(Me.gridImpuesto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frMovimientos.ResumeLayout(False)
        Me.frDatos.ResumeLayout(False)
        CType(Me.gridGastos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
