<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDistribucion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDistribucion))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frAcciones = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.cmdDesvincular = New System.Windows.Forms.Button()
        Me.cmdIrFicha = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblClienteMov = New System.Windows.Forms.Label()
        Me.gridClientes = New System.Windows.Forms.DataGridView()
        Me.nombreCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefonoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UltimaCompra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtBuscaCodigo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.frNomDistribuidor = New System.Windows.Forms.Panel()
        Me.lblNomDistribuidor = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDistribuidorMov = New System.Windows.Forms.Label()
        Me.cmdRelacion = New System.Windows.Forms.Button()
        Me.gridDistribuidores = New System.Windows.Forms.DataGridView()
        Me.nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumClientes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_cli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblListaProd = New System.Windows.Forms.Label()
        Me.lblInfoDesvincula = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrMovimiento = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMovimientoCliente = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3.SuspendLayout()
        Me.frAcciones.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.gridClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.frNomDistribuidor.SuspendLayout()
        CType(Me.gridDistribuidores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.frAcciones)
        Me.Panel3.Controls.Add(Me.lblClienteMov)
        Me.Panel3.Controls.Add(Me.gridClientes)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.lblDistribuidorMov)
        Me.Panel3.Controls.Add(Me.cmdRelacion)
        Me.Panel3.Controls.Add(Me.gridDistribuidores)
        Me.Panel3.Controls.Add(Me.lblListaProd)
        Me.Panel3.Controls.Add(Me.lblInfoDesvincula)
        Me.Panel3.Location = New System.Drawing.Point(0, 88)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1024, 570)
        Me.Panel3.TabIndex = 7
        '
        'frAcciones
        '
        Me.frAcciones.Controls.Add(Me.Panel4)
        Me.frAcciones.Location = New System.Drawing.Point(312, 104)
        Me.frAcciones.Name = "frAcciones"
        Me.frAcciones.Size = New System.Drawing.Size(538, 399)
        Me.frAcciones.TabIndex = 89
        Me.frAcciones.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.cmdCancelar)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(532, 393)
        Me.Panel4.TabIndex = 84
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel6.Controls.Add(Me.cmdDesvincular)
        Me.Panel6.Controls.Add(Me.cmdIrFicha)
        Me.Panel6.Location = New System.Drawing.Point(39, 72)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(452, 217)
        Me.Panel6.TabIndex = 83
        '
        'cmdDesvincular
        '
        Me.cmdDesvincular.BackColor = System.Drawing.Color.White
        Me.cmdDesvincular.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdDesvincular.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDesvincular.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesvincular.ForeColor = System.Drawing.Color.Black
        Me.cmdDesvincular.Image = CType(resources.GetObject("cmdDesvincular.Image"), System.Drawing.Image)
        Me.cmdDesvincular.Location = New System.Drawing.Point(31, 120)
        Me.cmdDesvincular.Name = "cmdDesvincular"
        Me.cmdDesvincular.Size = New System.Drawing.Size(391, 62)
        Me.cmdDesvincular.TabIndex = 81
        Me.cmdDesvincular.Text = "DESVINCULAR"
        Me.cmdDesvincular.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDesvincular.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDesvincular.UseVisualStyleBackColor = False
        '
        'cmdIrFicha
        '
        Me.cmdIrFicha.BackColor = System.Drawing.Color.White
        Me.cmdIrFicha.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdIrFicha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIrFicha.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIrFicha.ForeColor = System.Drawing.Color.Black
        Me.cmdIrFicha.Image = CType(resources.GetObject("cmdIrFicha.Image"), System.Drawing.Image)
        Me.cmdIrFicha.Location = New System.Drawing.Point(31, 34)
        Me.cmdIrFicha.Name = "cmdIrFicha"
        Me.cmdIrFicha.Size = New System.Drawing.Size(391, 62)
        Me.cmdIrFicha.TabIndex = 80
        Me.cmdIrFicha.Text = "VER FICHA"
        Me.cmdIrFicha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdIrFicha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdIrFicha.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.Black
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(351, 318)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(140, 62)
        Me.cmdCancelar.TabIndex = 82
        Me.cmdCancelar.Text = "CANCELAR"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(502, 64)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "¿Qué quieres hacer con el cliente?"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblClienteMov
        '
        Me.lblClienteMov.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClienteMov.Location = New System.Drawing.Point(487, 38)
        Me.lblClienteMov.Name = "lblClienteMov"
        Me.lblClienteMov.Size = New System.Drawing.Size(514, 16)
        Me.lblClienteMov.TabIndex = 80
        Me.lblClienteMov.Text = "-"
        Me.lblClienteMov.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gridClientes
        '
        Me.gridClientes.AllowUserToAddRows = False
        Me.gridClientes.AllowUserToDeleteRows = False
        Me.gridClientes.AllowUserToResizeColumns = False
        Me.gridClientes.AllowUserToResizeRows = False
        Me.gridClientes.BackgroundColor = System.Drawing.Color.White
        Me.gridClientes.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridClientes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nombreCliente, Me.telefonoCliente, Me.codigoCliente, Me.UltimaCompra, Me.fecha})
        Me.gridClientes.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridClientes.Location = New System.Drawing.Point(40, 63)
        Me.gridClientes.Name = "gridClientes"
        Me.gridClientes.ReadOnly = True
        Me.gridClientes.RowHeadersVisible = False
        Me.gridClientes.Size = New System.Drawing.Size(455, 456)
        Me.gridClientes.TabIndex = 84
        '
        'nombreCliente
        '
        Me.nombreCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombreCliente.DataPropertyName = "nombre"
        Me.nombreCliente.FillWeight = 200.0!
        Me.nombreCliente.HeaderText = "NOMBRE"
        Me.nombreCliente.Name = "nombreCliente"
        Me.nombreCliente.ReadOnly = True
        '
        'telefonoCliente
        '
        Me.telefonoCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.telefonoCliente.DataPropertyName = "telefono"
        Me.telefonoCliente.FillWeight = 75.0!
        Me.telefonoCliente.HeaderText = "TELEFONO"
        Me.telefonoCliente.Name = "telefonoCliente"
        Me.telefonoCliente.ReadOnly = True
        '
        'codigoCliente
        '
        Me.codigoCliente.DataPropertyName = "codigo"
        Me.codigoCliente.HeaderText = "CODIGO"
        Me.codigoCliente.Name = "codigoCliente"
        Me.codigoCliente.ReadOnly = True
        Me.codigoCliente.Visible = False
        '
        'UltimaCompra
        '
        Me.UltimaCompra.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UltimaCompra.DataPropertyName = "articulo"
        Me.UltimaCompra.FillWeight = 75.0!
        Me.UltimaCompra.HeaderText = "ULTIMA COMPRA"
        Me.UltimaCompra.Name = "UltimaCompra"
        Me.UltimaCompra.ReadOnly = True
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fecha.DataPropertyName = "fecha"
        Me.fecha.FillWeight = 50.0!
        Me.fecha.HeaderText = "FECHA"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 487)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(458, 16)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "Haz click en algún cliente para ver sus acciones"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 552)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(549, 16)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Puedes buscar por el Nombre o el Código (Busca según lo que escribes)"
        Me.Label1.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.txtBuscaCodigo)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Location = New System.Drawing.Point(17, 508)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(455, 40)
        Me.Panel5.TabIndex = 83
        '
        'txtBuscaNombre
        '
        Me.txtBuscaNombre.BackColor = System.Drawing.Color.White
        Me.txtBuscaNombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaNombre.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaNombre.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaNombre.Location = New System.Drawing.Point(33, 17)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(252, 15)
        Me.txtBuscaNombre.TabIndex = 8
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 19)
        Me.PictureBox1.TabIndex = 70
        Me.PictureBox1.TabStop = False
        '
        'txtBuscaCodigo
        '
        Me.txtBuscaCodigo.BackColor = System.Drawing.Color.White
        Me.txtBuscaCodigo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaCodigo.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscaCodigo.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaCodigo.Location = New System.Drawing.Point(291, 17)
        Me.txtBuscaCodigo.Name = "txtBuscaCodigo"
        Me.txtBuscaCodigo.Size = New System.Drawing.Size(154, 15)
        Me.txtBuscaCodigo.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(292, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 20)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "BUSCA POR CÓDIGO"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(30, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 20)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "BUSCA POR NOMBRE"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCliente)
        Me.GroupBox1.Controls.Add(Me.frNomDistribuidor)
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(485, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(514, 257)
        Me.GroupBox1.TabIndex = 82
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "de:"
        '
        'lblCliente
        '
        Me.lblCliente.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.Location = New System.Drawing.Point(6, 28)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(502, 64)
        Me.lblCliente.TabIndex = 2
        Me.lblCliente.Text = "lblCliente"
        Me.lblCliente.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frNomDistribuidor
        '
        Me.frNomDistribuidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.frNomDistribuidor.Controls.Add(Me.lblNomDistribuidor)
        Me.frNomDistribuidor.Controls.Add(Me.Label2)
        Me.frNomDistribuidor.Location = New System.Drawing.Point(16, 98)
        Me.frNomDistribuidor.Name = "frNomDistribuidor"
        Me.frNomDistribuidor.Size = New System.Drawing.Size(482, 145)
        Me.frNomDistribuidor.TabIndex = 88
        Me.frNomDistribuidor.Visible = False
        '
        'lblNomDistribuidor
        '
        Me.lblNomDistribuidor.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomDistribuidor.Location = New System.Drawing.Point(5, 57)
        Me.lblNomDistribuidor.Name = "lblNomDistribuidor"
        Me.lblNomDistribuidor.Size = New System.Drawing.Size(473, 83)
        Me.lblNomDistribuidor.TabIndex = 87
        Me.lblNomDistribuidor.Text = "DISTRIBUIDORA MODELO S.L."
        Me.lblNomDistribuidor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 20.25!)
        Me.Label2.Location = New System.Drawing.Point(3, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(477, 45)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "Distribuidor actual de este cliente:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDistribuidorMov
        '
        Me.lblDistribuidorMov.AutoSize = True
        Me.lblDistribuidorMov.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDistribuidorMov.Location = New System.Drawing.Point(290, 4)
        Me.lblDistribuidorMov.Name = "lblDistribuidorMov"
        Me.lblDistribuidorMov.Size = New System.Drawing.Size(81, 16)
        Me.lblDistribuidorMov.TabIndex = 81
        Me.lblDistribuidorMov.Text = "dddddddddd"
        Me.lblDistribuidorMov.Visible = False
        '
        'cmdRelacion
        '
        Me.cmdRelacion.BackColor = System.Drawing.Color.White
        Me.cmdRelacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRelacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRelacion.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRelacion.ForeColor = System.Drawing.Color.Black
        Me.cmdRelacion.Image = CType(resources.GetObject("cmdRelacion.Image"), System.Drawing.Image)
        Me.cmdRelacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRelacion.Location = New System.Drawing.Point(485, 415)
        Me.cmdRelacion.Name = "cmdRelacion"
        Me.cmdRelacion.Size = New System.Drawing.Size(514, 87)
        Me.cmdRelacion.TabIndex = 79
        Me.cmdRelacion.Text = "dddddddddddddddddddddddd"
        Me.cmdRelacion.UseVisualStyleBackColor = False
        Me.cmdRelacion.Visible = False
        '
        'gridDistribuidores
        '
        Me.gridDistribuidores.AllowUserToAddRows = False
        Me.gridDistribuidores.AllowUserToDeleteRows = False
        Me.gridDistribuidores.AllowUserToResizeColumns = False
        Me.gridDistribuidores.AllowUserToResizeRows = False
        Me.gridDistribuidores.BackgroundColor = System.Drawing.Color.White
        Me.gridDistribuidores.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDistribuidores.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.gridDistribuidores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDistribuidores.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nombre, Me.telefono, Me.NumClientes, Me.codigo_cli})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridDistribuidores.DefaultCellStyle = DataGridViewCellStyle3
        Me.gridDistribuidores.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridDistribuidores.Location = New System.Drawing.Point(17, 27)
        Me.gridDistribuidores.Name = "gridDistribuidores"
        Me.gridDistribuidores.ReadOnly = True
        Me.gridDistribuidores.RowHeadersVisible = False
        Me.gridDistribuidores.Size = New System.Drawing.Size(455, 457)
        Me.gridDistribuidores.TabIndex = 78
        '
        'nombre
        '
        Me.nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombre.DataPropertyName = "nombre"
        Me.nombre.FillWeight = 200.0!
        Me.nombre.HeaderText = "NOMBRE"
        Me.nombre.Name = "nombre"
        Me.nombre.ReadOnly = True
        '
        'telefono
        '
        Me.telefono.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.telefono.DataPropertyName = "telefono"
        Me.telefono.FillWeight = 75.0!
        Me.telefono.HeaderText = "TELEFONO"
        Me.telefono.Name = "telefono"
        Me.telefono.ReadOnly = True
        '
        'NumClientes
        '
        Me.NumClientes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NumClientes.DataPropertyName = "NumClientes"
        Me.NumClientes.FillWeight = 40.0!
        Me.NumClientes.HeaderText = "NUM. CLIENTES"
        Me.NumClientes.Name = "NumClientes"
        Me.NumClientes.ReadOnly = True
        '
        'codigo_cli
        '
        Me.codigo_cli.DataPropertyName = "codigo"
        Me.codigo_cli.HeaderText = "CODIGO"
        Me.codigo_cli.Name = "CODIGO"
        Me.codigo_cli.ReadOnly = True
        Me.codigo_cli.Visible = False
        '
        'lblListaProd
        '
        Me.lblListaProd.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListaProd.ForeColor = System.Drawing.Color.Black
        Me.lblListaProd.Location = New System.Drawing.Point(17, 2)
        Me.lblListaProd.Name = "lblListaProd"
        Me.lblListaProd.Size = New System.Drawing.Size(455, 22)
        Me.lblListaProd.TabIndex = 77
        Me.lblListaProd.Text = "lblListaProd"
        '
        'lblInfoDesvincula
        '
        Me.lblInfoDesvincula.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoDesvincula.Location = New System.Drawing.Point(533, 299)
        Me.lblInfoDesvincula.Name = "lblInfoDesvincula"
        Me.lblInfoDesvincula.Size = New System.Drawing.Size(415, 83)
        Me.lblInfoDesvincula.TabIndex = 88
        Me.lblInfoDesvincula.Text = "Haz clic en Relacionar cliente y se desvinculará de su Distribuidor actual"
        Me.lblInfoDesvincula.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoDesvincula.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Location = New System.Drawing.Point(0, 659)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1024, 72)
        Me.Panel2.TabIndex = 6
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdYoutube.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(109, 13)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(71, 56)
        Me.cmdYoutube.TabIndex = 116
        Me.cmdYoutube.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(892, 6)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(110, 56)
        Me.cmdSalir.TabIndex = 44
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyuda.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(15, 6)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(71, 56)
        Me.cmdAyuda.TabIndex = 45
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 87)
        Me.Panel1.TabIndex = 5
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(42, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(937, 74)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Gestión de Distribuidores"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrMovimiento
        '
        Me.tmrMovimiento.Interval = 1
        '
        'tmrMovimientoCliente
        '
        Me.tmrMovimientoCliente.Interval = 1
        '
        'frmDistribucion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDistribucion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gestión de Distribuidores"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frAcciones.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.gridClientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.frNomDistribuidor.ResumeLayout(False)
        CType(Me.gridDistribuidores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents lblCliente As Label
    Friend WithEvents gridDistribuidores As DataGridView
    Friend WithEvents lblListaProd As Label
    Friend WithEvents cmdRelacion As Button
    Friend WithEvents lblDistribuidorMov As Label
    Friend WithEvents lblClienteMov As Label
    Friend WithEvents tmrMovimiento As Timer
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents tmrMovimientoCliente As Timer
    Friend WithEvents Panel5 As Panel
    Friend WithEvents txtBuscaNombre As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtBuscaCodigo As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents nombre As DataGridViewTextBoxColumn
    Friend WithEvents telefono As DataGridViewTextBoxColumn
    Friend WithEvents NumClientes As DataGridViewTextBoxColumn
    Friend WithEvents codigo_cli As DataGridViewTextBoxColumn
    Friend WithEvents gridClientes As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents nombreCliente As DataGridViewTextBoxColumn
    Friend WithEvents telefonoCliente As DataGridViewTextBoxColumn
    Friend WithEvents codigoCliente As DataGridViewTextBoxColumn
    Friend WithEvents UltimaCompra As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents lblNomDistribuidor As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents frNomDistribuidor As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents lblInfoDesvincula As Label
    Friend WithEvents frAcciones As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents cmdDesvincular As Button
    Friend WithEvents cmdIrFicha As Button
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents Panel4 As Panel
End Class
