Namespace Mantenimiento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipalTalleres
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipalTalleres))
        Me.cmdSubSecciones = New System.Windows.Forms.Button()
        Me.cmdPaises = New System.Windows.Forms.Button()
        Me.cmdZonas = New System.Windows.Forms.Button()
        Me.cmdTipodeCliente = New System.Windows.Forms.Button()
        Me.cmdBancos = New System.Windows.Forms.Button()
        Me.cmdTarifas = New System.Windows.Forms.Button()
        Me.cmdCambioPrecios = New System.Windows.Forms.Button()
        Me.cmdFPago = New System.Windows.Forms.Button()
        Me.cmdSecciones = New System.Windows.Forms.Button()
        Me.cmdEmpleados = New System.Windows.Forms.Button()
        Me.cmdClientes = New System.Windows.Forms.Button()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.cmdProveedores = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelGrati = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdAseguradoras = New System.Windows.Forms.Button()
        Me.cmdTipoCambio = New System.Windows.Forms.Button()
        Me.cmdTipoCombustible = New System.Windows.Forms.Button()
        Me.cmdTipoVehiculo = New System.Windows.Forms.Button()
        Me.cmdMarcas = New System.Windows.Forms.Button()
        Me.cmdModelos = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGrati.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSubSecciones
        '
        Me.cmdSubSecciones.BackColor = System.Drawing.Color.White
        Me.cmdSubSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSubSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSubSecciones.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSubSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdSubSecciones.Image = CType(resources.GetObject("cmdSubSecciones.Image"), System.Drawing.Image)
        Me.cmdSubSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSubSecciones.Location = New System.Drawing.Point(390, 80)
        Me.cmdSubSecciones.Name = "cmdSubSecciones"
        Me.cmdSubSecciones.Size = New System.Drawing.Size(180, 60)
        Me.cmdSubSecciones.TabIndex = 6
        Me.cmdSubSecciones.Text = "SubSecciones"
        Me.cmdSubSecciones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSubSecciones.UseVisualStyleBackColor = False
        '
        'cmdPaises
        '
        Me.cmdPaises.BackColor = System.Drawing.Color.White
        Me.cmdPaises.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPaises.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPaises.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPaises.ForeColor = System.Drawing.Color.Black
        Me.cmdPaises.Image = CType(resources.GetObject("cmdPaises.Image"), System.Drawing.Image)
        Me.cmdPaises.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPaises.Location = New System.Drawing.Point(200, 220)
        Me.cmdPaises.Name = "cmdPaises"
        Me.cmdPaises.Size = New System.Drawing.Size(180, 60)
        Me.cmdPaises.TabIndex = 13
        Me.cmdPaises.Text = "Países"
        Me.cmdPaises.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPaises.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPaises.UseVisualStyleBackColor = False
        Me.cmdPaises.Visible = False
        '
        'cmdZonas
        '
        Me.cmdZonas.BackColor = System.Drawing.Color.White
        Me.cmdZonas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdZonas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZonas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZonas.ForeColor = System.Drawing.Color.Black
        Me.cmdZonas.Image = CType(resources.GetObject("cmdZonas.Image"), System.Drawing.Image)
        Me.cmdZonas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZonas.Location = New System.Drawing.Point(10, 220)
        Me.cmdZonas.Name = "cmdZonas"
        Me.cmdZonas.Size = New System.Drawing.Size(180, 60)
        Me.cmdZonas.TabIndex = 12
        Me.cmdZonas.Text = "Zonas"
        Me.cmdZonas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdZonas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdZonas.UseVisualStyleBackColor = False
        Me.cmdZonas.Visible = False
        '
        'cmdTipodeCliente
        '
        Me.cmdTipodeCliente.BackColor = System.Drawing.Color.White
        Me.cmdTipodeCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTipodeCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTipodeCliente.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipodeCliente.ForeColor = System.Drawing.Color.Black
        Me.cmdTipodeCliente.Image = CType(resources.GetObject("cmdTipodeCliente.Image"), System.Drawing.Image)
        Me.cmdTipodeCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTipodeCliente.Location = New System.Drawing.Point(580, 150)
        Me.cmdTipodeCliente.Name = "cmdTipodeCliente"
        Me.cmdTipodeCliente.Size = New System.Drawing.Size(180, 60)
        Me.cmdTipodeCliente.TabIndex = 11
        Me.cmdTipodeCliente.Text = "Tipos de Clientes"
        Me.cmdTipodeCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTipodeCliente.UseVisualStyleBackColor = False
        Me.cmdTipodeCliente.Visible = False
        '
        'cmdBancos
        '
        Me.cmdBancos.BackColor = System.Drawing.Color.White
        Me.cmdBancos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBancos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBancos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBancos.ForeColor = System.Drawing.Color.Black
        Me.cmdBancos.Image = CType(resources.GetObject("cmdBancos.Image"), System.Drawing.Image)
        Me.cmdBancos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBancos.Location = New System.Drawing.Point(390, 150)
        Me.cmdBancos.Name = "cmdBancos"
        Me.cmdBancos.Size = New System.Drawing.Size(180, 60)
        Me.cmdBancos.TabIndex = 10
        Me.cmdBancos.Text = "Bancos"
        Me.cmdBancos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBancos.UseVisualStyleBackColor = False
        Me.cmdBancos.Visible = False
        '
        'cmdTarifas
        '
        Me.cmdTarifas.BackColor = System.Drawing.Color.White
        Me.cmdTarifas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTarifas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTarifas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTarifas.ForeColor = System.Drawing.Color.Black
        Me.cmdTarifas.Image = CType(resources.GetObject("cmdTarifas.Image"), System.Drawing.Image)
        Me.cmdTarifas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTarifas.Location = New System.Drawing.Point(200, 150)
        Me.cmdTarifas.Name = "cmdTarifas"
        Me.cmdTarifas.Size = New System.Drawing.Size(180, 60)
        Me.cmdTarifas.TabIndex = 9
        Me.cmdTarifas.Text = "Tarifas de Precios"
        Me.cmdTarifas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTarifas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTarifas.UseVisualStyleBackColor = False
        '
        'cmdCambioPrecios
        '
        Me.cmdCambioPrecios.BackColor = System.Drawing.Color.White
        Me.cmdCambioPrecios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambioPrecios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCambioPrecios.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambioPrecios.ForeColor = System.Drawing.Color.Black
        Me.cmdCambioPrecios.Image = CType(resources.GetObject("cmdCambioPrecios.Image"), System.Drawing.Image)
        Me.cmdCambioPrecios.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCambioPrecios.Location = New System.Drawing.Point(10, 150)
        Me.cmdCambioPrecios.Name = "cmdCambioPrecios"
        Me.cmdCambioPrecios.Size = New System.Drawing.Size(180, 60)
        Me.cmdCambioPrecios.TabIndex = 8
        Me.cmdCambioPrecios.Text = "Cambio de Precios de Productos"
        Me.cmdCambioPrecios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCambioPrecios.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCambioPrecios.UseVisualStyleBackColor = False
        '
        'cmdFPago
        '
        Me.cmdFPago.BackColor = System.Drawing.Color.White
        Me.cmdFPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFPago.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFPago.ForeColor = System.Drawing.Color.Black
        Me.cmdFPago.Image = CType(resources.GetObject("cmdFPago.Image"), System.Drawing.Image)
        Me.cmdFPago.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFPago.Location = New System.Drawing.Point(580, 80)
        Me.cmdFPago.Name = "cmdFPago"
        Me.cmdFPago.Size = New System.Drawing.Size(180, 60)
        Me.cmdFPago.TabIndex = 7
        Me.cmdFPago.Text = "Formas de Pago"
        Me.cmdFPago.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFPago.UseVisualStyleBackColor = False
        '
        'cmdSecciones
        '
        Me.cmdSecciones.BackColor = System.Drawing.Color.White
        Me.cmdSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSecciones.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdSecciones.Image = CType(resources.GetObject("cmdSecciones.Image"), System.Drawing.Image)
        Me.cmdSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSecciones.Location = New System.Drawing.Point(200, 80)
        Me.cmdSecciones.Name = "cmdSecciones"
        Me.cmdSecciones.Size = New System.Drawing.Size(180, 60)
        Me.cmdSecciones.TabIndex = 5
        Me.cmdSecciones.Text = "Secciones"
        Me.cmdSecciones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSecciones.UseVisualStyleBackColor = False
        '
        'cmdEmpleados
        '
        Me.cmdEmpleados.BackColor = System.Drawing.Color.White
        Me.cmdEmpleados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpleados.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpleados.ForeColor = System.Drawing.Color.Black
        Me.cmdEmpleados.Image = CType(resources.GetObject("cmdEmpleados.Image"), System.Drawing.Image)
        Me.cmdEmpleados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEmpleados.Location = New System.Drawing.Point(10, 80)
        Me.cmdEmpleados.Name = "cmdEmpleados"
        Me.cmdEmpleados.Size = New System.Drawing.Size(180, 60)
        Me.cmdEmpleados.TabIndex = 4
        Me.cmdEmpleados.Text = "Empleados"
        Me.cmdEmpleados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEmpleados.UseVisualStyleBackColor = False
        '
        'cmdClientes
        '
        Me.cmdClientes.BackColor = System.Drawing.Color.White
        Me.cmdClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClientes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClientes.ForeColor = System.Drawing.Color.Black
        Me.cmdClientes.Image = CType(resources.GetObject("cmdClientes.Image"), System.Drawing.Image)
        Me.cmdClientes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClientes.Location = New System.Drawing.Point(580, 10)
        Me.cmdClientes.Name = "cmdClientes"
        Me.cmdClientes.Size = New System.Drawing.Size(180, 60)
        Me.cmdClientes.TabIndex = 3
        Me.cmdClientes.Text = "Clientes"
        Me.cmdClientes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClientes.UseVisualStyleBackColor = False
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.White
        Me.cmdServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServicios.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdServicios.Image = CType(resources.GetObject("cmdServicios.Image"), System.Drawing.Image)
        Me.cmdServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServicios.Location = New System.Drawing.Point(200, 10)
        Me.cmdServicios.Name = "cmdServicios"
        Me.cmdServicios.Size = New System.Drawing.Size(180, 60)
        Me.cmdServicios.TabIndex = 1
        Me.cmdServicios.Text = "Servicios"
        Me.cmdServicios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdServicios.UseVisualStyleBackColor = False
        '
        'cmdProveedores
        '
        Me.cmdProveedores.BackColor = System.Drawing.Color.White
        Me.cmdProveedores.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProveedores.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProveedores.ForeColor = System.Drawing.Color.Black
        Me.cmdProveedores.Image = CType(resources.GetObject("cmdProveedores.Image"), System.Drawing.Image)
        Me.cmdProveedores.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProveedores.Location = New System.Drawing.Point(390, 10)
        Me.cmdProveedores.Name = "cmdProveedores"
        Me.cmdProveedores.Size = New System.Drawing.Size(180, 60)
        Me.cmdProveedores.TabIndex = 2
        Me.cmdProveedores.Text = "Proveedores"
        Me.cmdProveedores.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProveedores.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductos.Image = CType(resources.GetObject("cmdProductos.Image"), System.Drawing.Image)
        Me.cmdProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProductos.Location = New System.Drawing.Point(10, 10)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(180, 60)
        Me.cmdProductos.TabIndex = 0
        Me.cmdProductos.Text = "Productos"
        Me.cmdProductos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(10, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(190, 20)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(55, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(10, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(190, 20)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = ""
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(10, 170)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(190, 20)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = ""
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(10, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(190, 60)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = ""
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(190, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(55, 35)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(10, 145)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(10, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(190, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(10, 200)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(190, 60)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = ""
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelGrati
        '
        Me.PanelGrati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PanelGrati.Controls.Add(Me.Label2)
        Me.PanelGrati.Controls.Add(Me.PictureBox2)
        Me.PanelGrati.Controls.Add(Me.Label3)
        Me.PanelGrati.Controls.Add(Me.Label4)
        Me.PanelGrati.Controls.Add(Me.Label9)
        Me.PanelGrati.Location = New System.Drawing.Point(780, 290)
        Me.PanelGrati.Name = "PanelGrati"
        Me.PanelGrati.Size = New System.Drawing.Size(210, 270)
        Me.PanelGrati.TabIndex = 21
        Me.PanelGrati.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmdAseguradoras)
        Me.Panel4.Controls.Add(Me.cmdTipoCambio)
        Me.Panel4.Controls.Add(Me.cmdTipoCombustible)
        Me.Panel4.Controls.Add(Me.cmdTipoVehiculo)
        Me.Panel4.Controls.Add(Me.cmdMarcas)
        Me.Panel4.Controls.Add(Me.cmdModelos)
        Me.Panel4.Controls.Add(Me.PanelGrati)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.cmdSubSecciones)
        Me.Panel4.Controls.Add(Me.cmdPaises)
        Me.Panel4.Controls.Add(Me.cmdZonas)
        Me.Panel4.Controls.Add(Me.cmdTipodeCliente)
        Me.Panel4.Controls.Add(Me.cmdBancos)
        Me.Panel4.Controls.Add(Me.cmdTarifas)
        Me.Panel4.Controls.Add(Me.cmdCambioPrecios)
        Me.Panel4.Controls.Add(Me.cmdFPago)
        Me.Panel4.Controls.Add(Me.cmdSecciones)
        Me.Panel4.Controls.Add(Me.cmdEmpleados)
        Me.Panel4.Controls.Add(Me.cmdClientes)
        Me.Panel4.Controls.Add(Me.cmdServicios)
        Me.Panel4.Controls.Add(Me.cmdProveedores)
        Me.Panel4.Controls.Add(Me.cmdProductos)
        Me.Panel4.Location = New System.Drawing.Point(12, 12)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1000, 570)
        Me.Panel4.TabIndex = 0
        '
        'cmdAseguradoras
        '
        Me.cmdAseguradoras.BackColor = System.Drawing.Color.White
        Me.cmdAseguradoras.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAseguradoras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAseguradoras.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAseguradoras.ForeColor = System.Drawing.Color.Black
        Me.cmdAseguradoras.Image = CType(resources.GetObject("cmdAseguradoras.Image"), System.Drawing.Image)
        Me.cmdAseguradoras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAseguradoras.Location = New System.Drawing.Point(580, 290)
        Me.cmdAseguradoras.Name = "cmdAseguradoras"
        Me.cmdAseguradoras.Size = New System.Drawing.Size(180, 60)
        Me.cmdAseguradoras.TabIndex = 19
        Me.cmdAseguradoras.Text = "Aseguradoras"
        Me.cmdAseguradoras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAseguradoras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAseguradoras.UseVisualStyleBackColor = False
        '
        'cmdTipoCambio
        '
        Me.cmdTipoCambio.BackColor = System.Drawing.Color.White
        Me.cmdTipoCambio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTipoCambio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTipoCambio.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipoCambio.ForeColor = System.Drawing.Color.Black
        Me.cmdTipoCambio.Image = CType(resources.GetObject("cmdTipoCambio.Image"), System.Drawing.Image)
        Me.cmdTipoCambio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTipoCambio.Location = New System.Drawing.Point(390, 290)
        Me.cmdTipoCambio.Name = "cmdTipoCambio"
        Me.cmdTipoCambio.Size = New System.Drawing.Size(180, 60)
        Me.cmdTipoCambio.TabIndex = 18
        Me.cmdTipoCambio.Text = "Tipo de Cambio"
        Me.cmdTipoCambio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTipoCambio.UseVisualStyleBackColor = False
        '
        'cmdTipoCombustible
        '
        Me.cmdTipoCombustible.BackColor = System.Drawing.Color.White
        Me.cmdTipoCombustible.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTipoCombustible.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTipoCombustible.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipoCombustible.ForeColor = System.Drawing.Color.Black
        Me.cmdTipoCombustible.Image = CType(resources.GetObject("cmdTipoCombustible.Image"), System.Drawing.Image)
        Me.cmdTipoCombustible.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTipoCombustible.Location = New System.Drawing.Point(200, 290)
        Me.cmdTipoCombustible.Name = "cmdTipoCombustible"
        Me.cmdTipoCombustible.Size = New System.Drawing.Size(180, 60)
        Me.cmdTipoCombustible.TabIndex = 17
        Me.cmdTipoCombustible.Text = "Tipo de Combustible"
        Me.cmdTipoCombustible.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTipoCombustible.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTipoCombustible.UseVisualStyleBackColor = False
        '
        'cmdTipoVehiculo
        '
        Me.cmdTipoVehiculo.BackColor = System.Drawing.Color.White
        Me.cmdTipoVehiculo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTipoVehiculo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTipoVehiculo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipoVehiculo.ForeColor = System.Drawing.Color.Black
        Me.cmdTipoVehiculo.Image = CType(resources.GetObject("cmdTipoVehiculo.Image"), System.Drawing.Image)
        Me.cmdTipoVehiculo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTipoVehiculo.Location = New System.Drawing.Point(10, 290)
        Me.cmdTipoVehiculo.Name = "cmdTipoVehiculo"
        Me.cmdTipoVehiculo.Size = New System.Drawing.Size(180, 60)
        Me.cmdTipoVehiculo.TabIndex = 16
        Me.cmdTipoVehiculo.Text = "Tipo de Vehículo"
        Me.cmdTipoVehiculo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTipoVehiculo.UseVisualStyleBackColor = False
        '
        'cmdMarcas
        '
        Me.cmdMarcas.BackColor = System.Drawing.Color.White
        Me.cmdMarcas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdMarcas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMarcas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMarcas.ForeColor = System.Drawing.Color.Black
        Me.cmdMarcas.Image = CType(resources.GetObject("cmdMarcas.Image"), System.Drawing.Image)
        Me.cmdMarcas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMarcas.Location = New System.Drawing.Point(390, 220)
        Me.cmdMarcas.Name = "cmdMarcas"
        Me.cmdMarcas.Size = New System.Drawing.Size(180, 60)
        Me.cmdMarcas.TabIndex = 14
        Me.cmdMarcas.Text = "Marcas"
        Me.cmdMarcas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMarcas.UseVisualStyleBackColor = False
        '
        'cmdModelos
        '
        Me.cmdModelos.BackColor = System.Drawing.Color.White
        Me.cmdModelos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdModelos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModelos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModelos.ForeColor = System.Drawing.Color.Black
        Me.cmdModelos.Image = CType(resources.GetObject("cmdModelos.Image"), System.Drawing.Image)
        Me.cmdModelos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModelos.Location = New System.Drawing.Point(580, 220)
        Me.cmdModelos.Name = "cmdModelos"
        Me.cmdModelos.Size = New System.Drawing.Size(180, 60)
        Me.cmdModelos.TabIndex = 15
        Me.cmdModelos.Text = "Modelos"
        Me.cmdModelos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModelos.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(780, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(210, 270)
        Me.Panel5.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Button15)
        Me.Panel3.Location = New System.Drawing.Point(0, 55)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1024, 645)
        Me.Panel3.TabIndex = 2
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(892, 590)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(120, 45)
        Me.Button15.TabIndex = 1
        Me.Button15.Text = "Salir"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel2.Location = New System.Drawing.Point(0, 50)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1024, 5)
        Me.Panel2.TabIndex = 1
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(12, 5)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(40, 40)
        Me.Bandera.TabIndex = 0
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(60, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Mantenimiento"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 50)
        Me.Panel1.TabIndex = 0
        '
        'frmPrincipalTalleres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmPrincipalTalleres"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mantenimiento"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGrati.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdSubSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdPaises As System.Windows.Forms.Button
    Friend WithEvents cmdZonas As System.Windows.Forms.Button
    Friend WithEvents cmdTipodeCliente As System.Windows.Forms.Button
    Friend WithEvents cmdBancos As System.Windows.Forms.Button
    Friend WithEvents cmdTarifas As System.Windows.Forms.Button
    Friend WithEvents cmdCambioPrecios As System.Windows.Forms.Button
    Friend WithEvents cmdFPago As System.Windows.Forms.Button
    Friend WithEvents cmdSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmdProveedores As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelGrati As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdAseguradoras As System.Windows.Forms.Button
    Friend WithEvents cmdTipoCambio As System.Windows.Forms.Button
    Friend WithEvents cmdTipoCombustible As System.Windows.Forms.Button
    Friend WithEvents cmdTipoVehiculo As System.Windows.Forms.Button
    Friend WithEvents cmdMarcas As System.Windows.Forms.Button
    Friend WithEvents cmdModelos As System.Windows.Forms.Button
End Class
End Namespace
