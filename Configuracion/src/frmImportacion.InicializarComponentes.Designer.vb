Partial Class frmImportacion
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportacion))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdImportar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.lblImportacionFinalizada = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.frServicios = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdNOServ_Codigo = New System.Windows.Forms.PictureBox()
        Me.cmdOKServ_Codigo = New System.Windows.Forms.PictureBox()
        Me.cmdServ_Codigo = New System.Windows.Forms.Button()
        Me.cmdNOServ_Impuesto = New System.Windows.Forms.PictureBox()
        Me.cmdOKServ_Impuesto = New System.Windows.Forms.PictureBox()
        Me.cmdServ_Impuesto = New System.Windows.Forms.Button()
        Me.cmdNOServ_Precio = New System.Windows.Forms.PictureBox()
        Me.cmdOKServ_Precio = New System.Windows.Forms.PictureBox()
        Me.cmdServ_Precio = New System.Windows.Forms.Button()
        Me.cmdNOServ_Descripcion = New System.Windows.Forms.PictureBox()
        Me.cmdOKServ_Descripcion = New System.Windows.Forms.PictureBox()
        Me.cmdServ_Descripcion = New System.Windows.Forms.Button()
        Me.frClientes = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.picNO_CP = New System.Windows.Forms.PictureBox()
        Me.picOK_CP = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_CP = New System.Windows.Forms.Button()
        Me.picNo_Pais = New System.Windows.Forms.PictureBox()
        Me.picOK_Pais = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Pais = New System.Windows.Forms.Button()
        Me.picNo_Provincia = New System.Windows.Forms.PictureBox()
        Me.picOK_Provincia = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Provincia = New System.Windows.Forms.Button()
        Me.picNo_Poblacion = New System.Windows.Forms.PictureBox()
        Me.picOK_Poblacion = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Poblacion = New System.Windows.Forms.Button()
        Me.picNo_Direccion = New System.Windows.Forms.PictureBox()
        Me.picOK_Direccion = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Direccion = New System.Windows.Forms.Button()
        Me.picNo_Email = New System.Windows.Forms.PictureBox()
        Me.picOK_Email = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Email = New System.Windows.Forms.Button()
        Me.picNo_Movil = New System.Windows.Forms.PictureBox()
        Me.picOK_Movil = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Movil = New System.Windows.Forms.Button()
        Me.picNo_Telefono = New System.Windows.Forms.PictureBox()
        Me.picOK_Telefono = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Telefono = New System.Windows.Forms.Button()
        Me.picNo_Cif = New System.Windows.Forms.PictureBox()
        Me.picOK_Cif = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Cif = New System.Windows.Forms.Button()
        Me.picNo_Comercial = New System.Windows.Forms.PictureBox()
        Me.picOK_Comercial = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Comercial = New System.Windows.Forms.Button()
        Me.picNo_Nombre = New System.Windows.Forms.PictureBox()
        Me.picOK_Nombre = New System.Windows.Forms.PictureBox()
        Me.cmd_Cliente_Nombre = New System.Windows.Forms.Button()
        Me.frProductos = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.picNO_ProdCBarras = New System.Windows.Forms.PictureBox()
        Me.picOk_ProdCBarras = New System.Windows.Forms.PictureBox()
        Me.cmdProd_CBarras = New System.Windows.Forms.Button()
        Me.picNO_ProdStock = New System.Windows.Forms.PictureBox()
        Me.picOk_ProdStock = New System.Windows.Forms.PictureBox()
        Me.cmdProd_Stock = New System.Windows.Forms.Button()
        Me.picNO_ProdCoste = New System.Windows.Forms.PictureBox()
        Me.picOk_ProdCoste = New System.Windows.Forms.PictureBox()
        Me.cmdProd_Coste = New System.Windows.Forms.Button()
        Me.picNO_ProdImpuesto = New System.Windows.Forms.PictureBox()
        Me.picOk_ProdImpuesto = New System.Windows.Forms.PictureBox()
        Me.cmdProd_Impuesto = New System.Windows.Forms.Button()
        Me.picNO_ProdPrecio = New System.Windows.Forms.PictureBox()
        Me.picOk_ProdPrecio = New System.Windows.Forms.PictureBox()
        Me.cmdProd_Precio = New System.Windows.Forms.Button()
        Me.picNo_ProdNombre = New System.Windows.Forms.PictureBox()
        Me.picOk_ProdNombre = New System.Windows.Forms.PictureBox()
        Me.cmdProd_Nombre = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lbOrigen = New System.Windows.Forms.ListBox()
        Me.frProgreso = New System.Windows.Forms.Panel()
        Me.progreso = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.frServicios.SuspendLayout()
        CType(Me.cmdNOServ_Codigo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOKServ_Codigo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNOServ_Impuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOKServ_Impuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNOServ_Precio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOKServ_Precio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNOServ_Descripcion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOKServ_Descripcion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frClientes.SuspendLayout()
        CType(Me.picNO_CP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_CP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Pais, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Pais, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Provincia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Provincia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Poblacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Poblacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Direccion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Direccion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Email, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Email, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Movil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Movil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Telefono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Telefono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Cif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Cif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Comercial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Comercial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_Nombre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Nombre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frProductos.SuspendLayout()
        CType(Me.picNO_ProdCBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOk_ProdCBarras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNO_ProdStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOk_ProdStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNO_ProdCoste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOk_ProdCoste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNO_ProdImpuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOk_ProdImpuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNO_ProdPrecio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOk_ProdPrecio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNo_ProdNombre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOk_ProdNombre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.frProgreso.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdImportar)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.lblImportacionFinalizada)
        Me.Panel2.Location = New System.Drawing.Point(62, 302)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1142, 44)
        Me.Panel2.TabIndex = 22
        '
        'cmdImportar
        '
        Me.cmdImportar.BackColor = System.Drawing.Color.White
        Me.cmdImportar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImportar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImportar.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImportar.ForeColor = System.Drawing.Color.Black
        Me.cmdImportar.Image = CType(resources.GetObject("cmdImportar.Image"), System.Drawing.Image)
        Me.cmdImportar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImportar.Location = New System.Drawing.Point(47, 8)
        Me.cmdImportar.Name = "cmdImportar"
        Me.cmdImportar.Size = New System.Drawing.Size(121, 30)
        Me.cmdImportar.TabIndex = 17
        Me.cmdImportar.Text = "Importar"
        Me.cmdImportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImportar.UseVisualStyleBackColor = False
        Me.cmdImportar.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(974, 8)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(121, 30)
        Me.cmdSalir.TabIndex = 11
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'lblImportacionFinalizada
        '
        Me.lblImportacionFinalizada.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportacionFinalizada.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblImportacionFinalizada.Location = New System.Drawing.Point(385, 8)
        Me.lblImportacionFinalizada.Name = "lblImportacionFinalizada"
        Me.lblImportacionFinalizada.Size = New System.Drawing.Size(361, 30)
        Me.lblImportacionFinalizada.TabIndex = 8
        Me.lblImportacionFinalizada.Text = "IMPORTACIÓN FINALIZADA"
        Me.lblImportacionFinalizada.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblImportacionFinalizada.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(62, 23)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1142, 274)
        Me.Panel3.TabIndex = 21
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel5.Controls.Add(Me.frServicios)
        Me.Panel5.Controls.Add(Me.frClientes)
        Me.Panel5.Controls.Add(Me.frProductos)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Location = New System.Drawing.Point(550, 9)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(584, 256)
        Me.Panel5.TabIndex = 4
        '
        'frServicios
        '
        Me.frServicios.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frServicios.Controls.Add(Me.Label6)
        Me.frServicios.Controls.Add(Me.cmdNOServ_Codigo)
        Me.frServicios.Controls.Add(Me.cmdOKServ_Codigo)
        Me.frServicios.Controls.Add(Me.cmdServ_Codigo)
        Me.frServicios.Controls.Add(Me.cmdNOServ_Impuesto)
        Me.frServicios.Controls.Add(Me.cmdOKServ_Impuesto)
        Me.frServicios.Controls.Add(Me.cmdServ_Impuesto)
        Me.frServicios.Controls.Add(Me.cmdNOServ_Precio)
        Me.frServicios.Controls.Add(Me.cmdOKServ_Precio)
        Me.frServicios.Controls.Add(Me.cmdServ_Precio)
        Me.frServicios.Controls.Add(Me.cmdNOServ_Descripcion)
        Me.frServicios.Controls.Add(Me.cmdOKServ_Descripcion)
        Me.frServicios.Controls.Add(Me.cmdServ_Descripcion)
        Me.frServicios.Location = New System.Drawing.Point(12, 9)
        Me.frServicios.Name = "frServicios"
        Me.frServicios.Size = New System.Drawing.Size(560, 230)
        Me.frServicios.TabIndex = 3
        Me.frServicios.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(267, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        '
        'cmdNOServ_Codigo
        '
        Me.cmdNOServ_Codigo.Image = CType(resources.GetObject("cmdNOServ_Codigo.Image"), System.Drawing.Image)
        Me.cmdNOServ_Codigo.Location = New System.Drawing.Point(29, 8)
        Me.cmdNOServ_Codigo.Name = "cmdNOServ_Codigo"
        Me.cmdNOServ_Codigo.Size = New System.Drawing.Size(35, 35)
        Me.cmdNOServ_Codigo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdNOServ_Codigo.TabIndex = 14
        Me.cmdNOServ_Codigo.TabStop = False
        Me.cmdNOServ_Codigo.Visible = False
        '
        'cmdOKServ_Codigo
        '
        Me.cmdOKServ_Codigo.Image = CType(resources.GetObject("cmdOKServ_Codigo.Image"), System.Drawing.Image)
        Me.cmdOKServ_Codigo.Location = New System.Drawing.Point(29, 8)
        Me.cmdOKServ_Codigo.Name = "cmdOKServ_Codigo"
        Me.cmdOKServ_Codigo.Size = New System.Drawing.Size(35, 35)
        Me.cmdOKServ_Codigo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdOKServ_Codigo.TabIndex = 13
        Me.cmdOKServ_Codigo.TabStop = False
        Me.cmdOKServ_Codigo.Visible = False
        '
        'cmdServ_Codigo
        '
        Me.cmdServ_Codigo.BackColor = System.Drawing.Color.White
        Me.cmdServ_Codigo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServ_Codigo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServ_Codigo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServ_Codigo.ForeColor = System.Drawing.Color.Black
        Me.cmdServ_Codigo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServ_Codigo.Location = New System.Drawing.Point(70, 8)
        Me.cmdServ_Codigo.Name = "cmdServ_Codigo"
        Me.cmdServ_Codigo.Size = New System.Drawing.Size(190, 35)
        Me.cmdServ_Codigo.TabIndex = 12
        Me.cmdServ_Codigo.Text = "Código"
        Me.cmdServ_Codigo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdServ_Codigo.UseVisualStyleBackColor = False
        '
        'cmdNOServ_Impuesto
        '
        Me.cmdNOServ_Impuesto.Image = CType(resources.GetObject("cmdNOServ_Impuesto.Image"), System.Drawing.Image)
        Me.cmdNOServ_Impuesto.Location = New System.Drawing.Point(29, 104)
        Me.cmdNOServ_Impuesto.Name = "cmdNOServ_Impuesto"
        Me.cmdNOServ_Impuesto.Size = New System.Drawing.Size(35, 35)
        Me.cmdNOServ_Impuesto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdNOServ_Impuesto.TabIndex = 11
        Me.cmdNOServ_Impuesto.TabStop = False
        Me.cmdNOServ_Impuesto.Visible = False
        '
        'cmdOKServ_Impuesto
        '
        Me.cmdOKServ_Impuesto.Image = CType(resources.GetObject("cmdOKServ_Impuesto.Image"), System.Drawing.Image)
        Me.cmdOKServ_Impuesto.Location = New System.Drawing.Point(29, 104)
        Me.cmdOKServ_Impuesto.Name = "cmdOKServ_Impuesto"
        Me.cmdOKServ_Impuesto.Size = New System.Drawing.Size(35, 35)
        Me.cmdOKServ_Impuesto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdOKServ_Impuesto.TabIndex = 10
        Me.cmdOKServ_Impuesto.TabStop = False
        Me.cmdOKServ_Impuesto.Visible = False
        '
        'cmdServ_Impuesto
        '
        Me.cmdServ_Impuesto.BackColor = System.Drawing.Color.White
        Me.cmdServ_Impuesto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServ_Impuesto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServ_Impuesto.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServ_Impuesto.ForeColor = System.Drawing.Color.Black
        Me.cmdServ_Impuesto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServ_Impuesto.Location = New System.Drawing.Point(70, 104)
        Me.cmdServ_Impuesto.Name = "cmdServ_Impuesto"
        Me.cmdServ_Impuesto.Size = New System.Drawing.Size(190, 35)
        Me.cmdServ_Impuesto.TabIndex = 8
        Me.cmdServ_Impuesto.Text = "Impuesto"
        Me.cmdServ_Impuesto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdServ_Impuesto.UseVisualStyleBackColor = False
        '
        'cmdNOServ_Precio
        '
        Me.cmdNOServ_Precio.Image = CType(resources.GetObject("cmdNOServ_Precio.Image"), System.Drawing.Image)
        Me.cmdNOServ_Precio.Location = New System.Drawing.Point(29, 56)
        Me.cmdNOServ_Precio.Name = "cmdNOServ_Precio"
        Me.cmdNOServ_Precio.Size = New System.Drawing.Size(35, 35)
        Me.cmdNOServ_Precio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdNOServ_Precio.TabIndex = 7
        Me.cmdNOServ_Precio.TabStop = False
        Me.cmdNOServ_Precio.Visible = False
        '
        'cmdOKServ_Precio
        '
        Me.cmdOKServ_Precio.Image = CType(resources.GetObject("cmdOKServ_Precio.Image"), System.Drawing.Image)
        Me.cmdOKServ_Precio.Location = New System.Drawing.Point(29, 56)
        Me.cmdOKServ_Precio.Name = "cmdOKServ_Precio"
        Me.cmdOKServ_Precio.Size = New System.Drawing.Size(35, 35)
        Me.cmdOKServ_Precio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdOKServ_Precio.TabIndex = 6
        Me.cmdOKServ_Precio.TabStop = False
        Me.cmdOKServ_Precio.Visible = False
        '
        'cmdServ_Precio
        '
        Me.cmdServ_Precio.BackColor = System.Drawing.Color.White
        Me.cmdServ_Precio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServ_Precio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServ_Precio.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServ_Precio.ForeColor = System.Drawing.Color.Black
        Me.cmdServ_Precio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServ_Precio.Location = New System.Drawing.Point(70, 56)
        Me.cmdServ_Precio.Name = "cmdServ_Precio"
        Me.cmdServ_Precio.Size = New System.Drawing.Size(190, 35)
        Me.cmdServ_Precio.TabIndex = 4
        Me.cmdServ_Precio.Text = "Precio"
        Me.cmdServ_Precio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdServ_Precio.UseVisualStyleBackColor = False
        '
        'cmdNOServ_Descripcion
        '
        Me.cmdNOServ_Descripcion.Image = CType(resources.GetObject("cmdNOServ_Descripcion.Image"), System.Drawing.Image)
        Me.cmdNOServ_Descripcion.Location = New System.Drawing.Point(29, 152)
        Me.cmdNOServ_Descripcion.Name = "cmdNOServ_Descripcion"
        Me.cmdNOServ_Descripcion.Size = New System.Drawing.Size(35, 35)
        Me.cmdNOServ_Descripcion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdNOServ_Descripcion.TabIndex = 3
        Me.cmdNOServ_Descripcion.TabStop = False
        Me.cmdNOServ_Descripcion.Visible = False
        '
        'cmdOKServ_Descripcion
        '
        Me.cmdOKServ_Descripcion.Image = CType(resources.GetObject("cmdOKServ_Descripcion.Image"), System.Drawing.Image)
        Me.cmdOKServ_Descripcion.Location = New System.Drawing.Point(29, 152)
        Me.cmdOKServ_Descripcion.Name = "cmdOKServ_Descripcion"
        Me.cmdOKServ_Descripcion.Size = New System.Drawing.Size(35, 35)
        Me.cmdOKServ_Descripcion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdOKServ_Descripcion.TabIndex = 2
        Me.cmdOKServ_Descripcion.TabStop = False
        Me.cmdOKServ_Descripcion.Visible = False
        '
        'cmdServ_Descripcion
        '
        Me.cmdServ_Descripcion.BackColor = System.Drawing.Color.White
        Me.cmdServ_Descripcion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServ_Descripcion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServ_Descripcion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServ_Descripcion.ForeColor = System.Drawing.Color.Black
        Me.cmdServ_Descripcion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServ_Descripcion.Location = New System.Drawing.Point(70, 152)
        Me.cmdServ_Descripcion.Name = "cmdServ_Descripcion"
        Me.cmdServ_Descripcion.Size = New System.Drawing.Size(190, 35)
        Me.cmdServ_Descripcion.TabIndex = 0
        Me.cmdServ_Descripcion.Text = "Descripción"
        Me.cmdServ_Descripcion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdServ_Descripcion.UseVisualStyleBackColor = False
        '
        'frClientes
        '
        Me.frClientes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frClientes.Controls.Add(Me.Label5)
        Me.frClientes.Controls.Add(Me.picNO_CP)
        Me.frClientes.Controls.Add(Me.picOK_CP)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_CP)
        Me.frClientes.Controls.Add(Me.picNo_Pais)
        Me.frClientes.Controls.Add(Me.picOK_Pais)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Pais)
        Me.frClientes.Controls.Add(Me.picNo_Provincia)
        Me.frClientes.Controls.Add(Me.picOK_Provincia)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Provincia)
        Me.frClientes.Controls.Add(Me.picNo_Poblacion)
        Me.frClientes.Controls.Add(Me.picOK_Poblacion)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Poblacion)
        Me.frClientes.Controls.Add(Me.picNo_Direccion)
        Me.frClientes.Controls.Add(Me.picOK_Direccion)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Direccion)
        Me.frClientes.Controls.Add(Me.picNo_Email)
        Me.frClientes.Controls.Add(Me.picOK_Email)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Email)
        Me.frClientes.Controls.Add(Me.picNo_Movil)
        Me.frClientes.Controls.Add(Me.picOK_Movil)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Movil)
        Me.frClientes.Controls.Add(Me.picNo_Telefono)
        Me.frClientes.Controls.Add(Me.picOK_Telefono)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Telefono)
        Me.frClientes.Controls.Add(Me.picNo_Cif)
        Me.frClientes.Controls.Add(Me.picOK_Cif)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Cif)
        Me.frClientes.Controls.Add(Me.picNo_Comercial)
        Me.frClientes.Controls.Add(Me.picOK_Comercial)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Comercial)
        Me.frClientes.Controls.Add(Me.picNo_Nombre)
        Me.frClientes.Controls.Add(Me.picOK_Nombre)
        Me.frClientes.Controls.Add(Me.cmd_Cliente_Nombre)
        Me.frClientes.Location = New System.Drawing.Point(12, 9)
        Me.frClientes.Name = "frClientes"
        Me.frClientes.Size = New System.Drawing.Size(560, 232)
        Me.frClientes.TabIndex = 4
        Me.frClientes.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(250, 210)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'picNO_CP
        '
        Me.picNO_CP.Image = CType(resources.GetObject("picNO_CP.Image"), System.Drawing.Image)
        Me.picNO_CP.Location = New System.Drawing.Point(38, 193)
        Me.picNO_CP.Name = "picNO_CP"
        Me.picNO_CP.Size = New System.Drawing.Size(35, 35)
        Me.picNO_CP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNO_CP.TabIndex = 16
        Me.picNO_CP.TabStop = False
        Me.picNO_CP.Visible = False
        '
        'picOK_CP
        '
        Me.picOK_CP.Image = CType(resources.GetObject("picOK_CP.Image"), System.Drawing.Image)
        Me.picOK_CP.Location = New System.Drawing.Point(38, 193)
        Me.picOK_CP.Name = "picOK_CP"
        Me.picOK_CP.Size = New System.Drawing.Size(35, 35)
        Me.picOK_CP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_CP.TabIndex = 15
        Me.picOK_CP.TabStop = False
        Me.picOK_CP.Visible = False
        '
        'cmd_Cliente_CP
        '
        Me.cmd_Cliente_CP.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_CP.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_CP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_CP.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_CP.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_CP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_CP.Location = New System.Drawing.Point(79, 193)
        Me.cmd_Cliente_CP.Name = "cmd_Cliente_CP"
        Me.cmd_Cliente_CP.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_CP.TabIndex = 14
        Me.cmd_Cliente_CP.Text = "Código Postal"
        Me.cmd_Cliente_CP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_CP.UseVisualStyleBackColor = False
        '
        'picNo_Pais
        '
        Me.picNo_Pais.Image = CType(resources.GetObject("picNo_Pais.Image"), System.Drawing.Image)
        Me.picNo_Pais.Location = New System.Drawing.Point(38, 151)
        Me.picNo_Pais.Name = "picNo_Pais"
        Me.picNo_Pais.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Pais.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Pais.TabIndex = 13
        Me.picNo_Pais.TabStop = False
        Me.picNo_Pais.Visible = False
        '
        'picOK_Pais
        '
        Me.picOK_Pais.Image = CType(resources.GetObject("picOK_Pais.Image"), System.Drawing.Image)
        Me.picOK_Pais.Location = New System.Drawing.Point(38, 151)
        Me.picOK_Pais.Name = "picOK_Pais"
        Me.picOK_Pais.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Pais.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Pais.TabIndex = 12
        Me.picOK_Pais.TabStop = False
        Me.picOK_Pais.Visible = False
        '
        'cmd_Cliente_Pais
        '
        Me.cmd_Cliente_Pais.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Pais.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Pais.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Pais.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Pais.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Pais.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Pais.Location = New System.Drawing.Point(79, 151)
        Me.cmd_Cliente_Pais.Name = "cmd_Cliente_Pais"
        Me.cmd_Cliente_Pais.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Pais.TabIndex = 11
        Me.cmd_Cliente_Pais.Text = "Pais"
        Me.cmd_Cliente_Pais.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Pais.UseVisualStyleBackColor = False
        '
        'picNo_Provincia
        '
        Me.picNo_Provincia.Image = CType(resources.GetObject("picNo_Provincia.Image"), System.Drawing.Image)
        Me.picNo_Provincia.Location = New System.Drawing.Point(293, 110)
        Me.picNo_Provincia.Name = "picNo_Provincia"
        Me.picNo_Provincia.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Provincia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Provincia.TabIndex = 10
        Me.picNo_Provincia.TabStop = False
        Me.picNo_Provincia.Visible = False
        '
        'picOK_Provincia
        '
        Me.picOK_Provincia.Image = CType(resources.GetObject("picOK_Provincia.Image"), System.Drawing.Image)
        Me.picOK_Provincia.Location = New System.Drawing.Point(293, 110)
        Me.picOK_Provincia.Name = "picOK_Provincia"
        Me.picOK_Provincia.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Provincia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Provincia.TabIndex = 9
        Me.picOK_Provincia.TabStop = False
        Me.picOK_Provincia.Visible = False
        '
        'cmd_Cliente_Provincia
        '
        Me.cmd_Cliente_Provincia.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Provincia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Provincia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Provincia.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Provincia.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Provincia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Provincia.Location = New System.Drawing.Point(334, 110)
        Me.cmd_Cliente_Provincia.Name = "cmd_Cliente_Provincia"
        Me.cmd_Cliente_Provincia.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Provincia.TabIndex = 8
        Me.cmd_Cliente_Provincia.Text = "Provincia"
        Me.cmd_Cliente_Provincia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Provincia.UseVisualStyleBackColor = False
        '
        'picNo_Poblacion
        '
        Me.picNo_Poblacion.Image = CType(resources.GetObject("picNo_Poblacion.Image"), System.Drawing.Image)
        Me.picNo_Poblacion.Location = New System.Drawing.Point(293, 69)
        Me.picNo_Poblacion.Name = "picNo_Poblacion"
        Me.picNo_Poblacion.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Poblacion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Poblacion.TabIndex = 7
        Me.picNo_Poblacion.TabStop = False
        Me.picNo_Poblacion.Visible = False
        '
        'picOK_Poblacion
        '
        Me.picOK_Poblacion.Image = CType(resources.GetObject("picOK_Poblacion.Image"), System.Drawing.Image)
        Me.picOK_Poblacion.Location = New System.Drawing.Point(293, 69)
        Me.picOK_Poblacion.Name = "picOK_Poblacion"
        Me.picOK_Poblacion.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Poblacion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Poblacion.TabIndex = 6
        Me.picOK_Poblacion.TabStop = False
        Me.picOK_Poblacion.Visible = False
        '
        'cmd_Cliente_Poblacion
        '
        Me.cmd_Cliente_Poblacion.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Poblacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Poblacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Poblacion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Poblacion.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Poblacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Poblacion.Location = New System.Drawing.Point(334, 69)
        Me.cmd_Cliente_Poblacion.Name = "cmd_Cliente_Poblacion"
        Me.cmd_Cliente_Poblacion.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Poblacion.TabIndex = 5
        Me.cmd_Cliente_Poblacion.Text = "Población"
        Me.cmd_Cliente_Poblacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Poblacion.UseVisualStyleBackColor = False
        '
        'picNo_Direccion
        '
        Me.picNo_Direccion.Image = CType(resources.GetObject("picNo_Direccion.Image"), System.Drawing.Image)
        Me.picNo_Direccion.Location = New System.Drawing.Point(293, 28)
        Me.picNo_Direccion.Name = "picNo_Direccion"
        Me.picNo_Direccion.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Direccion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Direccion.TabIndex = 4
        Me.picNo_Direccion.TabStop = False
        Me.picNo_Direccion.Visible = False
        '
        'picOK_Direccion
        '
        Me.picOK_Direccion.Image = CType(resources.GetObject("picOK_Direccion.Image"), System.Drawing.Image)
        Me.picOK_Direccion.Location = New System.Drawing.Point(293, 28)
        Me.picOK_Direccion.Name = "picOK_Direccion"
        Me.picOK_Direccion.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Direccion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Direccion.TabIndex = 3
        Me.picOK_Direccion.TabStop = False
        Me.picOK_Direccion.Visible = False
        '
        'cmd_Cliente_Direccion
        '
        Me.cmd_Cliente_Direccion.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Direccion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Direccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Direccion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Direccion.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Direccion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Direccion.Location = New System.Drawing.Point(334, 28)
        Me.cmd_Cliente_Direccion.Name = "cmd_Cliente_Direccion"
        Me.cmd_Cliente_Direccion.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Direccion.TabIndex = 2
        Me.cmd_Cliente_Direccion.Text = "Dirección"
        Me.cmd_Cliente_Direccion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Direccion.UseVisualStyleBackColor = False
        '
        'picNo_Email
        '
        Me.picNo_Email.Image = CType(resources.GetObject("picNo_Email.Image"), System.Drawing.Image)
        Me.picNo_Email.Location = New System.Drawing.Point(38, 110)
        Me.picNo_Email.Name = "picNo_Email"
        Me.picNo_Email.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Email.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Email.TabIndex = 1
        Me.picNo_Email.TabStop = False
        Me.picNo_Email.Visible = False
        '
        'picOK_Email
        '
        Me.picOK_Email.Image = CType(resources.GetObject("picOK_Email.Image"), System.Drawing.Image)
        Me.picOK_Email.Location = New System.Drawing.Point(38, 110)
        Me.picOK_Email.Name = "picOK_Email"
        Me.picOK_Email.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Email.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Email.TabIndex = 0
        Me.picOK_Email.TabStop = False
        Me.picOK_Email.Visible = False
        '
        'cmd_Cliente_Email
        '
        Me.cmd_Cliente_Email.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Email.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Email.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Email.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Email.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Email.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Email.Location = New System.Drawing.Point(79, 110)
        Me.cmd_Cliente_Email.Name = "cmd_Cliente_Email"
        Me.cmd_Cliente_Email.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Email.TabIndex = 5
        Me.cmd_Cliente_Email.Text = "Email"
        Me.cmd_Cliente_Email.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Email.UseVisualStyleBackColor = False
        '
        'picNo_Movil
        '
        Me.picNo_Movil.Image = CType(resources.GetObject("picNo_Movil.Image"), System.Drawing.Image)
        Me.picNo_Movil.Location = New System.Drawing.Point(547, 69)
        Me.picNo_Movil.Name = "picNo_Movil"
        Me.picNo_Movil.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Movil.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Movil.TabIndex = 13
        Me.picNo_Movil.TabStop = False
        Me.picNo_Movil.Visible = False
        '
        'picOK_Movil
        '
        Me.picOK_Movil.Image = CType(resources.GetObject("picOK_Movil.Image"), System.Drawing.Image)
        Me.picOK_Movil.Location = New System.Drawing.Point(547, 69)
        Me.picOK_Movil.Name = "picOK_Movil"
        Me.picOK_Movil.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Movil.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Movil.TabIndex = 12
        Me.picOK_Movil.TabStop = False
        Me.picOK_Movil.Visible = False
        '
        'cmd_Cliente_Movil
        '
        Me.cmd_Cliente_Movil.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Movil.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Movil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Movil.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Movil.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Movil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Movil.Location = New System.Drawing.Point(588, 69)
        Me.cmd_Cliente_Movil.Name = "cmd_Cliente_Movil"
        Me.cmd_Cliente_Movil.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Movil.TabIndex = 11
        Me.cmd_Cliente_Movil.Text = "Móvil"
        Me.cmd_Cliente_Movil.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Movil.UseVisualStyleBackColor = False
        '
        'picNo_Telefono
        '
        Me.picNo_Telefono.Image = CType(resources.GetObject("picNo_Telefono.Image"), System.Drawing.Image)
        Me.picNo_Telefono.Location = New System.Drawing.Point(547, 28)
        Me.picNo_Telefono.Name = "picNo_Telefono"
        Me.picNo_Telefono.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Telefono.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Telefono.TabIndex = 10
        Me.picNo_Telefono.TabStop = False
        Me.picNo_Telefono.Visible = False
        '
        'picOK_Telefono
        '
        Me.picOK_Telefono.Image = CType(resources.GetObject("picOK_Telefono.Image"), System.Drawing.Image)
        Me.picOK_Telefono.Location = New System.Drawing.Point(547, 28)
        Me.picOK_Telefono.Name = "picOK_Telefono"
        Me.picOK_Telefono.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Telefono.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Telefono.TabIndex = 9
        Me.picOK_Telefono.TabStop = False
        Me.picOK_Telefono.Visible = False
        '
        'cmd_Cliente_Telefono
        '
        Me.cmd_Cliente_Telefono.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Telefono.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Telefono.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Telefono.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Telefono.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Telefono.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Telefono.Location = New System.Drawing.Point(588, 28)
        Me.cmd_Cliente_Telefono.Name = "cmd_Cliente_Telefono"
        Me.cmd_Cliente_Telefono.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Telefono.TabIndex = 8
        Me.cmd_Cliente_Telefono.Text = "Teléfono"
        Me.cmd_Cliente_Telefono.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Telefono.UseVisualStyleBackColor = False
        '
        'picNo_Cif
        '
        Me.picNo_Cif.Image = CType(resources.GetObject("picNo_Cif.Image"), System.Drawing.Image)
        Me.picNo_Cif.Location = New System.Drawing.Point(820, 111)
        Me.picNo_Cif.Name = "picNo_Cif"
        Me.picNo_Cif.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Cif.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Cif.TabIndex = 19
        Me.picNo_Cif.TabStop = False
        Me.picNo_Cif.Visible = False
        '
        'picOK_Cif
        '
        Me.picOK_Cif.Image = CType(resources.GetObject("picOK_Cif.Image"), System.Drawing.Image)
        Me.picOK_Cif.Location = New System.Drawing.Point(820, 111)
        Me.picOK_Cif.Name = "picOK_Cif"
        Me.picOK_Cif.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Cif.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Cif.TabIndex = 18
        Me.picOK_Cif.TabStop = False
        Me.picOK_Cif.Visible = False
        '
        'cmd_Cliente_Cif
        '
        Me.cmd_Cliente_Cif.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Cif.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Cif.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Cif.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Cif.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Cif.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Cif.Location = New System.Drawing.Point(861, 111)
        Me.cmd_Cliente_Cif.Name = "cmd_Cliente_Cif"
        Me.cmd_Cliente_Cif.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Cif.TabIndex = 17
        Me.cmd_Cliente_Cif.Text = "NIF"
        Me.cmd_Cliente_Cif.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Cif.UseVisualStyleBackColor = False
        '
        'picNo_Comercial
        '
        Me.picNo_Comercial.Image = CType(resources.GetObject("picNo_Comercial.Image"), System.Drawing.Image)
        Me.picNo_Comercial.Location = New System.Drawing.Point(820, 69)
        Me.picNo_Comercial.Name = "picNo_Comercial"
        Me.picNo_Comercial.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Comercial.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Comercial.TabIndex = 16
        Me.picNo_Comercial.TabStop = False
        Me.picNo_Comercial.Visible = False
        '
        'picOK_Comercial
        '
        Me.picOK_Comercial.Image = CType(resources.GetObject("picOK_Comercial.Image"), System.Drawing.Image)
        Me.picOK_Comercial.Location = New System.Drawing.Point(820, 69)
        Me.picOK_Comercial.Name = "picOK_Comercial"
        Me.picOK_Comercial.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Comercial.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Comercial.TabIndex = 15
        Me.picOK_Comercial.TabStop = False
        Me.picOK_Comercial.Visible = False
        '
        'cmd_Cliente_Comercial
        '
        Me.cmd_Cliente_Comercial.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Comercial.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Comercial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Comercial.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Comercial.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Comercial.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Comercial.Location = New System.Drawing.Point(861, 69)
        Me.cmd_Cliente_Comercial.Name = "cmd_Cliente_Comercial"
        Me.cmd_Cliente_Comercial.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Comercial.TabIndex = 14
        Me.cmd_Cliente_Comercial.Text = "Empresa"
        Me.cmd_Cliente_Comercial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Comercial.UseVisualStyleBackColor = False
        '
        'picNo_Nombre
        '
        Me.picNo_Nombre.Image = CType(resources.GetObject("picNo_Nombre.Image"), System.Drawing.Image)
        Me.picNo_Nombre.Location = New System.Drawing.Point(820, 28)
        Me.picNo_Nombre.Name = "picNo_Nombre"
        Me.picNo_Nombre.Size = New System.Drawing.Size(35, 35)
        Me.picNo_Nombre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_Nombre.TabIndex = 13
        Me.picNo_Nombre.TabStop = False
        Me.picNo_Nombre.Visible = False
        '
        'picOK_Nombre
        '
        Me.picOK_Nombre.Image = CType(resources.GetObject("picOK_Nombre.Image"), System.Drawing.Image)
        Me.picOK_Nombre.Location = New System.Drawing.Point(820, 28)
        Me.picOK_Nombre.Name = "picOK_Nombre"
        Me.picOK_Nombre.Size = New System.Drawing.Size(35, 35)
        Me.picOK_Nombre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOK_Nombre.TabIndex = 12
        Me.picOK_Nombre.TabStop = False
        Me.picOK_Nombre.Visible = False
        '
        'cmd_Cliente_Nombre
        '
        Me.cmd_Cliente_Nombre.BackColor = System.Drawing.Color.White
        Me.cmd_Cliente_Nombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Cliente_Nombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Cliente_Nombre.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Cliente_Nombre.ForeColor = System.Drawing.Color.Black
        Me.cmd_Cliente_Nombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Cliente_Nombre.Location = New System.Drawing.Point(861, 28)
        Me.cmd_Cliente_Nombre.Name = "cmd_Cliente_Nombre"
        Me.cmd_Cliente_Nombre.Size = New System.Drawing.Size(195, 35)
        Me.cmd_Cliente_Nombre.TabIndex = 11
        Me.cmd_Cliente_Nombre.Text = "Nombre"
        Me.cmd_Cliente_Nombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Cliente_Nombre.UseVisualStyleBackColor = False
        '
        'frProductos
        '
        Me.frProductos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frProductos.Controls.Add(Me.Label4)
        Me.frProductos.Controls.Add(Me.picNO_ProdCBarras)
        Me.frProductos.Controls.Add(Me.picOk_ProdCBarras)
        Me.frProductos.Controls.Add(Me.cmdProd_CBarras)
        Me.frProductos.Controls.Add(Me.picNO_ProdStock)
        Me.frProductos.Controls.Add(Me.picOk_ProdStock)
        Me.frProductos.Controls.Add(Me.cmdProd_Stock)
        Me.frProductos.Controls.Add(Me.picNO_ProdCoste)
        Me.frProductos.Controls.Add(Me.picOk_ProdCoste)
        Me.frProductos.Controls.Add(Me.cmdProd_Coste)
        Me.frProductos.Controls.Add(Me.picNO_ProdImpuesto)
        Me.frProductos.Controls.Add(Me.picOk_ProdImpuesto)
        Me.frProductos.Controls.Add(Me.cmdProd_Impuesto)
        Me.frProductos.Controls.Add(Me.picNO_ProdPrecio)
        Me.frProductos.Controls.Add(Me.picOk_ProdPrecio)
        Me.frProductos.Controls.Add(Me.cmdProd_Precio)
        Me.frProductos.Controls.Add(Me.picNo_ProdNombre)
        Me.frProductos.Controls.Add(Me.picOk_ProdNombre)
        Me.frProductos.Controls.Add(Me.cmdProd_Nombre)
        Me.frProductos.Location = New System.Drawing.Point(12, 9)
        Me.frProductos.Name = "frProductos"
        Me.frProductos.Size = New System.Drawing.Size(560, 227)
        Me.frProductos.TabIndex = 2
        Me.frProductos.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(405, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'picNO_ProdCBarras
        '
        Me.picNO_ProdCBarras.Image = CType(resources.GetObject("picNO_ProdCBarras.Image"), System.Drawing.Image)
        Me.picNO_ProdCBarras.Location = New System.Drawing.Point(396, 147)
        Me.picNO_ProdCBarras.Name = "picNO_ProdCBarras"
        Me.picNO_ProdCBarras.Size = New System.Drawing.Size(35, 35)
        Me.picNO_ProdCBarras.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNO_ProdCBarras.TabIndex = 15
        Me.picNO_ProdCBarras.TabStop = False
        Me.picNO_ProdCBarras.Visible = False
        '
        'picOk_ProdCBarras
        '
        Me.picOk_ProdCBarras.Image = CType(resources.GetObject("picOk_ProdCBarras.Image"), System.Drawing.Image)
        Me.picOk_ProdCBarras.Location = New System.Drawing.Point(396, 147)
        Me.picOk_ProdCBarras.Name = "picOk_ProdCBarras"
        Me.picOk_ProdCBarras.Size = New System.Drawing.Size(35, 35)
        Me.picOk_ProdCBarras.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOk_ProdCBarras.TabIndex = 14
        Me.picOk_ProdCBarras.TabStop = False
        Me.picOk_ProdCBarras.Visible = False
        '
        'cmdProd_CBarras
        '
        Me.cmdProd_CBarras.BackColor = System.Drawing.Color.White
        Me.cmdProd_CBarras.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProd_CBarras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProd_CBarras.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProd_CBarras.ForeColor = System.Drawing.Color.Black
        Me.cmdProd_CBarras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProd_CBarras.Location = New System.Drawing.Point(437, 147)
        Me.cmdProd_CBarras.Name = "cmdProd_CBarras"
        Me.cmdProd_CBarras.Size = New System.Drawing.Size(115, 35)
        Me.cmdProd_CBarras.TabIndex = 13
        Me.cmdProd_CBarras.Text = "CBarras"
        Me.cmdProd_CBarras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdProd_CBarras.UseVisualStyleBackColor = False
        '
        'picNO_ProdStock
        '
        Me.picNO_ProdStock.Image = CType(resources.GetObject("picNO_ProdStock.Image"), System.Drawing.Image)
        Me.picNO_ProdStock.Location = New System.Drawing.Point(396, 108)
        Me.picNO_ProdStock.Name = "picNO_ProdStock"
        Me.picNO_ProdStock.Size = New System.Drawing.Size(35, 35)
        Me.picNO_ProdStock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNO_ProdStock.TabIndex = 12
        Me.picNO_ProdStock.TabStop = False
        Me.picNO_ProdStock.Visible = False
        '
        'picOk_ProdStock
        '
        Me.picOk_ProdStock.Image = CType(resources.GetObject("picOk_ProdStock.Image"), System.Drawing.Image)
        Me.picOk_ProdStock.Location = New System.Drawing.Point(396, 108)
        Me.picOk_ProdStock.Name = "picOk_ProdStock"
        Me.picOk_ProdStock.Size = New System.Drawing.Size(35, 35)
        Me.picOk_ProdStock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOk_ProdStock.TabIndex = 11
        Me.picOk_ProdStock.TabStop = False
        Me.picOk_ProdStock.Visible = False
        '
        'cmdProd_Stock
        '
        Me.cmdProd_Stock.BackColor = System.Drawing.Color.White
        Me.cmdProd_Stock.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProd_Stock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProd_Stock.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProd_Stock.ForeColor = System.Drawing.Color.Black
        Me.cmdProd_Stock.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProd_Stock.Location = New System.Drawing.Point(437, 108)
        Me.cmdProd_Stock.Name = "cmdProd_Stock"
        Me.cmdProd_Stock.Size = New System.Drawing.Size(115, 35)
        Me.cmdProd_Stock.TabIndex = 10
        Me.cmdProd_Stock.Text = "Stock"
        Me.cmdProd_Stock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdProd_Stock.UseVisualStyleBackColor = False
        '
        'picNO_ProdCoste
        '
        Me.picNO_ProdCoste.Image = CType(resources.GetObject("picNO_ProdCoste.Image"), System.Drawing.Image)
        Me.picNO_ProdCoste.Location = New System.Drawing.Point(396, 29)
        Me.picNO_ProdCoste.Name = "picNO_ProdCoste"
        Me.picNO_ProdCoste.Size = New System.Drawing.Size(35, 35)
        Me.picNO_ProdCoste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNO_ProdCoste.TabIndex = 8
        Me.picNO_ProdCoste.TabStop = False
        Me.picNO_ProdCoste.Visible = False
        '
        'picOk_ProdCoste
        '
        Me.picOk_ProdCoste.Image = CType(resources.GetObject("picOk_ProdCoste.Image"), System.Drawing.Image)
        Me.picOk_ProdCoste.Location = New System.Drawing.Point(396, 29)
        Me.picOk_ProdCoste.Name = "picOk_ProdCoste"
        Me.picOk_ProdCoste.Size = New System.Drawing.Size(35, 35)
        Me.picOk_ProdCoste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOk_ProdCoste.TabIndex = 7
        Me.picOk_ProdCoste.TabStop = False
        Me.picOk_ProdCoste.Visible = False
        '
        'cmdProd_Coste
        '
        Me.cmdProd_Coste.BackColor = System.Drawing.Color.White
        Me.cmdProd_Coste.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProd_Coste.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProd_Coste.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProd_Coste.ForeColor = System.Drawing.Color.Black
        Me.cmdProd_Coste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProd_Coste.Location = New System.Drawing.Point(437, 29)
        Me.cmdProd_Coste.Name = "cmdProd_Coste"
        Me.cmdProd_Coste.Size = New System.Drawing.Size(115, 35)
        Me.cmdProd_Coste.TabIndex = 5
        Me.cmdProd_Coste.Text = "Coste"
        Me.cmdProd_Coste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdProd_Coste.UseVisualStyleBackColor = False
        '
        'picNO_ProdImpuesto
        '
        Me.picNO_ProdImpuesto.Image = CType(resources.GetObject("picNO_ProdImpuesto.Image"), System.Drawing.Image)
        Me.picNO_ProdImpuesto.Location = New System.Drawing.Point(170, 147)
        Me.picNO_ProdImpuesto.Name = "picNO_ProdImpuesto"
        Me.picNO_ProdImpuesto.Size = New System.Drawing.Size(35, 35)
        Me.picNO_ProdImpuesto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNO_ProdImpuesto.TabIndex = 4
        Me.picNO_ProdImpuesto.TabStop = False
        Me.picNO_ProdImpuesto.Visible = False
        '
        'picOk_ProdImpuesto
        '
        Me.picOk_ProdImpuesto.Image = CType(resources.GetObject("picOk_ProdImpuesto.Image"), System.Drawing.Image)
        Me.picOk_ProdImpuesto.Location = New System.Drawing.Point(170, 147)
        Me.picOk_ProdImpuesto.Name = "picOk_ProdImpuesto"
        Me.picOk_ProdImpuesto.Size = New System.Drawing.Size(35, 35)
        Me.picOk_ProdImpuesto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOk_ProdImpuesto.TabIndex = 3
        Me.picOk_ProdImpuesto.TabStop = False
        Me.picOk_ProdImpuesto.Visible = False
        '
        'cmdProd_Impuesto
        '
        Me.cmdProd_Impuesto.BackColor = System.Drawing.Color.White
        Me.cmdProd_Impuesto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProd_Impuesto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProd_Impuesto.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProd_Impuesto.ForeColor = System.Drawing.Color.Black
        Me.cmdProd_Impuesto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProd_Impuesto.Location = New System.Drawing.Point(211, 147)
        Me.cmdProd_Impuesto.Name = "cmdProd_Impuesto"
        Me.cmdProd_Impuesto.Size = New System.Drawing.Size(180, 35)
        Me.cmdProd_Impuesto.TabIndex = 1
        Me.cmdProd_Impuesto.Text = "Impuesto"
        Me.cmdProd_Impuesto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdProd_Impuesto.UseVisualStyleBackColor = False
        '
        'picNO_ProdPrecio
        '
        Me.picNO_ProdPrecio.Image = CType(resources.GetObject("picNO_ProdPrecio.Image"), System.Drawing.Image)
        Me.picNO_ProdPrecio.Location = New System.Drawing.Point(170, 108)
        Me.picNO_ProdPrecio.Name = "picNO_ProdPrecio"
        Me.picNO_ProdPrecio.Size = New System.Drawing.Size(35, 35)
        Me.picNO_ProdPrecio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNO_ProdPrecio.TabIndex = 10
        Me.picNO_ProdPrecio.TabStop = False
        Me.picNO_ProdPrecio.Visible = False
        '
        'picOk_ProdPrecio
        '
        Me.picOk_ProdPrecio.Image = CType(resources.GetObject("picOk_ProdPrecio.Image"), System.Drawing.Image)
        Me.picOk_ProdPrecio.Location = New System.Drawing.Point(170, 108)
        Me.picOk_ProdPrecio.Name = "picOk_ProdPrecio"
        Me.picOk_ProdPrecio.Size = New System.Drawing.Size(35, 35)
        Me.picOk_ProdPrecio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOk_ProdPrecio.TabIndex = 9
        Me.picOk_ProdPrecio.TabStop = False
        Me.picOk_ProdPrecio.Visible = False
        '
        'cmdProd_Precio
        '
        Me.cmdProd_Precio.BackColor = System.Drawing.Color.White
        Me.cmdProd_Precio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProd_Precio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProd_Precio.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProd_Precio.ForeColor = System.Drawing.Color.Black
        Me.cmdProd_Precio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProd_Precio.Location = New System.Drawing.Point(211, 108)
        Me.cmdProd_Precio.Name = "cmdProd_Precio"
        Me.cmdProd_Precio.Size = New System.Drawing.Size(180, 35)
        Me.cmdProd_Precio.TabIndex = 6
        Me.cmdProd_Precio.Text = "Precio"
        Me.cmdProd_Precio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdProd_Precio.UseVisualStyleBackColor = False
        '
        'picNo_ProdNombre
        '
        Me.picNo_ProdNombre.Image = CType(resources.GetObject("picNo_ProdNombre.Image"), System.Drawing.Image)
        Me.picNo_ProdNombre.Location = New System.Drawing.Point(170, 29)
        Me.picNo_ProdNombre.Name = "picNo_ProdNombre"
        Me.picNo_ProdNombre.Size = New System.Drawing.Size(35, 35)
        Me.picNo_ProdNombre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNo_ProdNombre.TabIndex = 2
        Me.picNo_ProdNombre.TabStop = False
        Me.picNo_ProdNombre.Visible = False
        '
        'picOk_ProdNombre
        '
        Me.picOk_ProdNombre.Image = CType(resources.GetObject("picOk_ProdNombre.Image"), System.Drawing.Image)
        Me.picOk_ProdNombre.Location = New System.Drawing.Point(170, 29)
        Me.picOk_ProdNombre.Name = "picOk_ProdNombre"
        Me.picOk_ProdNombre.Size = New System.Drawing.Size(35, 35)
        Me.picOk_ProdNombre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOk_ProdNombre.TabIndex = 1
        Me.picOk_ProdNombre.TabStop = False
        Me.picOk_ProdNombre.Visible = False
        '
        'cmdProd_Nombre
        '
        Me.cmdProd_Nombre.BackColor = System.Drawing.Color.White
        Me.cmdProd_Nombre.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProd_Nombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProd_Nombre.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProd_Nombre.ForeColor = System.Drawing.Color.Black
        Me.cmdProd_Nombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProd_Nombre.Location = New System.Drawing.Point(211, 29)
        Me.cmdProd_Nombre.Name = "cmdProd_Nombre"
        Me.cmdProd_Nombre.Size = New System.Drawing.Size(180, 35)
        Me.cmdProd_Nombre.TabIndex = 0
        Me.cmdProd_Nombre.Text = "Nombre"
        Me.cmdProd_Nombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdProd_Nombre.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(1, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(219, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Destino:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel4.Controls.Add(Me.lbOrigen)
        Me.Panel4.Controls.Add(Me.frProgreso)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(9, 10)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(535, 255)
        Me.Panel4.TabIndex = 3
        '
        'lbOrigen
        '
        Me.lbOrigen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbOrigen.FormattingEnabled = True
        Me.lbOrigen.ItemHeight = 15
        Me.lbOrigen.Location = New System.Drawing.Point(5, 22)
        Me.lbOrigen.Name = "lbOrigen"
        Me.lbOrigen.Size = New System.Drawing.Size(527, 229)
        Me.lbOrigen.TabIndex = 4
        '
        'frProgreso
        '
        Me.frProgreso.Controls.Add(Me.progreso)
        Me.frProgreso.Controls.Add(Me.Label3)
        Me.frProgreso.Location = New System.Drawing.Point(248, 110)
        Me.frProgreso.Name = "frProgreso"
        Me.frProgreso.Size = New System.Drawing.Size(272, 32)
        Me.frProgreso.TabIndex = 3
        Me.frProgreso.Visible = False
        '
        'progreso
        '
        Me.progreso.Location = New System.Drawing.Point(98, 2)
        Me.progreso.Name = "progreso"
        Me.progreso.Size = New System.Drawing.Size(170, 28)
        Me.progreso.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 21)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Progreso:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, -1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(219, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Fichero Origen:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(62, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1142, 20)
        Me.Panel1.TabIndex = 23
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(6, 2)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(520, 17)
        Me.lblTitulo.TabIndex = 10
        Me.lblTitulo.Text = "Importación"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'frmImportacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1265, 351)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1100, 320)
        Me.Name = "frmImportacion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importación"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.frServicios.ResumeLayout(False)
        Me.frServicios.PerformLayout()
        CType(Me.cmdNOServ_Codigo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOKServ_Codigo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNOServ_Impuesto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOKServ_Impuesto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNOServ_Precio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOKServ_Precio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNOServ_Descripcion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOKServ_Descripcion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frClientes.ResumeLayout(False)
        Me.frClientes.PerformLayout()
        CType(Me.picNO_CP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_CP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Pais, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Pais, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Provincia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Provincia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Poblacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Poblacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Direccion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Direccion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Email, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Email, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Movil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Movil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Telefono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Telefono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Cif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Cif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Comercial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Comercial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_Nombre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Nombre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frProductos.ResumeLayout(False)
        Me.frProductos.PerformLayout()
        CType(Me.picNO_ProdCBarras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOk_ProdCBarras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNO_ProdStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOk_ProdStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNO_ProdCoste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOk_ProdCoste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNO_ProdImpuesto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOk_ProdImpuesto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNO_ProdPrecio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOk_ProdPrecio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNo_ProdNombre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOk_ProdNombre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.frProgreso.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
