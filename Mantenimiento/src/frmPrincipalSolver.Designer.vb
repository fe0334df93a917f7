Namespace Mantenimiento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form
#Region "Código generado por el Diseñador de Windows Forms "
    

    'Puede modificarse utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipalSolver))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH3 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_Telefonos = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdSubSecciones = New System.Windows.Forms.Button()
        Me.cmdPaises = New System.Windows.Forms.Button()
        Me.cmdZonas = New System.Windows.Forms.Button()
        Me.cmdTipodeCliente = New System.Windows.Forms.Button()
        Me.cmdTarifas = New System.Windows.Forms.Button()
        Me.cmdCambioPrecios = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdBancos = New System.Windows.Forms.Button()
        Me.cmdFPago = New System.Windows.Forms.Button()
        Me.cmdSecciones = New System.Windows.Forms.Button()
        Me.cmdEmpleados = New System.Windows.Forms.Button()
        Me.cmdClientes = New System.Windows.Forms.Button()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.cmdProveedores = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.Panel3.Controls.Add(Me.fr_SeparacionH3)
        Me.Panel3.Controls.Add(Me.fr_SeparacionH2)
        Me.Panel3.Controls.Add(Me.fr_SeparacionV)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Button15)
        Me.Panel3.Location = New System.Drawing.Point(12, 14)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1224, 1209)
        Me.Panel3.TabIndex = 18
        '
        'fr_SeparacionH3
        '
        Me.fr_SeparacionH3.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.fr_SeparacionH3.Location = New System.Drawing.Point(0, 646)
        Me.fr_SeparacionH3.Name = "fr_SeparacionH3"
        Me.fr_SeparacionH3.Size = New System.Drawing.Size(415, 5)
        Me.fr_SeparacionH3.TabIndex = 22
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(0, 189)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(415, 5)
        Me.fr_SeparacionH2.TabIndex = 21
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.fr_SeparacionV.Location = New System.Drawing.Point(417, 0)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(3, 1209)
        Me.fr_SeparacionV.TabIndex = 20
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Location = New System.Drawing.Point(9, 7)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(396, 181)
        Me.Panel2.TabIndex = 19
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.picLogo)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.lbl_Telefonos)
        Me.Panel5.Location = New System.Drawing.Point(9, 9)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(378, 164)
        Me.Panel5.TabIndex = 18
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLogo.Location = New System.Drawing.Point(97, 33)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(223, 90)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 28
        Me.picLogo.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(12, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(358, 34)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "R.F.C   XAXX010101000"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(9, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(361, 25)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Col. Centro   *   C.P 00000"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Telefonos
        '
        Me.lbl_Telefonos.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.lbl_Telefonos.ForeColor = System.Drawing.Color.Black
        Me.lbl_Telefonos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Telefonos.Location = New System.Drawing.Point(9, 30)
        Me.lbl_Telefonos.Name = "lbl_Telefonos"
        Me.lbl_Telefonos.Size = New System.Drawing.Size(361, 93)
        Me.lbl_Telefonos.TabIndex = 24
        Me.lbl_Telefonos.Text = "Tels. 5-55-0100; 5-55-0101; 5-55-0102"
        Me.lbl_Telefonos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmdSubSecciones)
        Me.Panel4.Controls.Add(Me.cmdPaises)
        Me.Panel4.Controls.Add(Me.cmdZonas)
        Me.Panel4.Controls.Add(Me.cmdTipodeCliente)
        Me.Panel4.Controls.Add(Me.cmdTarifas)
        Me.Panel4.Controls.Add(Me.cmdCambioPrecios)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.cmdBancos)
        Me.Panel4.Controls.Add(Me.cmdFPago)
        Me.Panel4.Controls.Add(Me.cmdSecciones)
        Me.Panel4.Controls.Add(Me.cmdEmpleados)
        Me.Panel4.Controls.Add(Me.cmdClientes)
        Me.Panel4.Controls.Add(Me.cmdServicios)
        Me.Panel4.Controls.Add(Me.cmdProveedores)
        Me.Panel4.Controls.Add(Me.cmdProductos)
        Me.Panel4.Location = New System.Drawing.Point(11, 202)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(392, 438)
        Me.Panel4.TabIndex = 0
        '
        'cmdSubSecciones
        '
        Me.cmdSubSecciones.BackColor = System.Drawing.Color.White
        Me.cmdSubSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSubSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSubSecciones.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSubSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdSubSecciones.Image = CType(resources.GetObject("cmdSubSecciones.Image"), System.Drawing.Image)
        Me.cmdSubSecciones.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSubSecciones.Location = New System.Drawing.Point(198, 306)
        Me.cmdSubSecciones.Name = "cmdSubSecciones"
        Me.cmdSubSecciones.Size = New System.Drawing.Size(182, 126)
        Me.cmdSubSecciones.TabIndex = 25
        Me.cmdSubSecciones.Text = "Registrar Sub- Secciones"
        Me.cmdSubSecciones.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSubSecciones.UseVisualStyleBackColor = False
        '
        'cmdPaises
        '
        Me.cmdPaises.BackColor = System.Drawing.Color.White
        Me.cmdPaises.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPaises.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPaises.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPaises.ForeColor = System.Drawing.Color.Black
        Me.cmdPaises.Image = CType(resources.GetObject("cmdPaises.Image"), System.Drawing.Image)
        Me.cmdPaises.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPaises.Location = New System.Drawing.Point(10, 306)
        Me.cmdPaises.Name = "cmdPaises"
        Me.cmdPaises.Size = New System.Drawing.Size(182, 126)
        Me.cmdPaises.TabIndex = 26
        Me.cmdPaises.Text = "Registrar Países"
        Me.cmdPaises.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPaises.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdPaises.UseVisualStyleBackColor = False
        '
        'cmdZonas
        '
        Me.cmdZonas.BackColor = System.Drawing.Color.White
        Me.cmdZonas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdZonas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZonas.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZonas.ForeColor = System.Drawing.Color.Black
        Me.cmdZonas.Image = CType(resources.GetObject("cmdZonas.Image"), System.Drawing.Image)
        Me.cmdZonas.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdZonas.Location = New System.Drawing.Point(198, 50)
        Me.cmdZonas.Name = "cmdZonas"
        Me.cmdZonas.Size = New System.Drawing.Size(182, 126)
        Me.cmdZonas.TabIndex = 22
        Me.cmdZonas.Text = "Registrar Zonas"
        Me.cmdZonas.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdZonas.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdZonas.UseVisualStyleBackColor = False
        '
        'cmdTipodeCliente
        '
        Me.cmdTipodeCliente.BackColor = System.Drawing.Color.White
        Me.cmdTipodeCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTipodeCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTipodeCliente.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipodeCliente.ForeColor = System.Drawing.Color.Black
        Me.cmdTipodeCliente.Image = CType(resources.GetObject("cmdTipodeCliente.Image"), System.Drawing.Image)
        Me.cmdTipodeCliente.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTipodeCliente.Location = New System.Drawing.Point(10, 179)
        Me.cmdTipodeCliente.Name = "cmdTipodeCliente"
        Me.cmdTipodeCliente.Size = New System.Drawing.Size(182, 126)
        Me.cmdTipodeCliente.TabIndex = 27
        Me.cmdTipodeCliente.Text = "Registrar Tipo de Cliente"
        Me.cmdTipodeCliente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTipodeCliente.UseVisualStyleBackColor = False
        '
        'cmdTarifas
        '
        Me.cmdTarifas.BackColor = System.Drawing.Color.White
        Me.cmdTarifas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdTarifas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTarifas.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTarifas.ForeColor = System.Drawing.Color.Black
        Me.cmdTarifas.Image = CType(resources.GetObject("cmdTarifas.Image"), System.Drawing.Image)
        Me.cmdTarifas.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTarifas.Location = New System.Drawing.Point(198, 433)
        Me.cmdTarifas.Name = "cmdTarifas"
        Me.cmdTarifas.Size = New System.Drawing.Size(182, 126)
        Me.cmdTarifas.TabIndex = 29
        Me.cmdTarifas.Text = "Impresión de Precios"
        Me.cmdTarifas.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTarifas.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdTarifas.UseVisualStyleBackColor = False
        '
        'cmdCambioPrecios
        '
        Me.cmdCambioPrecios.BackColor = System.Drawing.Color.White
        Me.cmdCambioPrecios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCambioPrecios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCambioPrecios.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambioPrecios.ForeColor = System.Drawing.Color.Black
        Me.cmdCambioPrecios.Image = CType(resources.GetObject("cmdCambioPrecios.Image"), System.Drawing.Image)
        Me.cmdCambioPrecios.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCambioPrecios.Location = New System.Drawing.Point(104, 433)
        Me.cmdCambioPrecios.Name = "cmdCambioPrecios"
        Me.cmdCambioPrecios.Size = New System.Drawing.Size(92, 126)
        Me.cmdCambioPrecios.TabIndex = 28
        Me.cmdCambioPrecios.Text = "Cambio de Precios"
        Me.cmdCambioPrecios.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCambioPrecios.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdCambioPrecios.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(386, 36)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "MANTENIMIENTOS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdBancos
        '
        Me.cmdBancos.BackColor = System.Drawing.Color.White
        Me.cmdBancos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBancos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBancos.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBancos.ForeColor = System.Drawing.Color.Black
        Me.cmdBancos.Image = CType(resources.GetObject("cmdBancos.Image"), System.Drawing.Image)
        Me.cmdBancos.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBancos.Location = New System.Drawing.Point(104, 50)
        Me.cmdBancos.Name = "cmdBancos"
        Me.cmdBancos.Size = New System.Drawing.Size(92, 126)
        Me.cmdBancos.TabIndex = 23
        Me.cmdBancos.Text = "Bancos"
        Me.cmdBancos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBancos.UseVisualStyleBackColor = False
        '
        'cmdFPago
        '
        Me.cmdFPago.BackColor = System.Drawing.Color.White
        Me.cmdFPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdFPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFPago.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFPago.ForeColor = System.Drawing.Color.Black
        Me.cmdFPago.Image = CType(resources.GetObject("cmdFPago.Image"), System.Drawing.Image)
        Me.cmdFPago.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFPago.Location = New System.Drawing.Point(104, 179)
        Me.cmdFPago.Name = "cmdFPago"
        Me.cmdFPago.Size = New System.Drawing.Size(92, 126)
        Me.cmdFPago.TabIndex = 22
        Me.cmdFPago.Text = "Formas de pago"
        Me.cmdFPago.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFPago.UseVisualStyleBackColor = False
        '
        'cmdSecciones
        '
        Me.cmdSecciones.BackColor = System.Drawing.Color.White
        Me.cmdSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSecciones.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSecciones.ForeColor = System.Drawing.Color.Black
        Me.cmdSecciones.Image = CType(resources.GetObject("cmdSecciones.Image"), System.Drawing.Image)
        Me.cmdSecciones.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSecciones.Location = New System.Drawing.Point(104, 306)
        Me.cmdSecciones.Name = "cmdSecciones"
        Me.cmdSecciones.Size = New System.Drawing.Size(92, 126)
        Me.cmdSecciones.TabIndex = 21
        Me.cmdSecciones.Text = "Secciones"
        Me.cmdSecciones.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSecciones.UseVisualStyleBackColor = False
        '
        'cmdEmpleados
        '
        Me.cmdEmpleados.BackColor = System.Drawing.Color.White
        Me.cmdEmpleados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpleados.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpleados.ForeColor = System.Drawing.Color.Black
        Me.cmdEmpleados.Image = CType(resources.GetObject("cmdEmpleados.Image"), System.Drawing.Image)
        Me.cmdEmpleados.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEmpleados.Location = New System.Drawing.Point(104, 433)
        Me.cmdEmpleados.Name = "cmdEmpleados"
        Me.cmdEmpleados.Size = New System.Drawing.Size(92, 126)
        Me.cmdEmpleados.TabIndex = 10
        Me.cmdEmpleados.Text = "Empleados"
        Me.cmdEmpleados.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEmpleados.UseVisualStyleBackColor = False
        '
        'cmdClientes
        '
        Me.cmdClientes.BackColor = System.Drawing.Color.White
        Me.cmdClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClientes.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClientes.ForeColor = System.Drawing.Color.Black
        Me.cmdClientes.Image = CType(resources.GetObject("cmdClientes.Image"), System.Drawing.Image)
        Me.cmdClientes.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClientes.Location = New System.Drawing.Point(198, 179)
        Me.cmdClientes.Name = "cmdClientes"
        Me.cmdClientes.Size = New System.Drawing.Size(182, 126)
        Me.cmdClientes.TabIndex = 11
        Me.cmdClientes.Text = "Clientes"
        Me.cmdClientes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClientes.UseVisualStyleBackColor = False
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.White
        Me.cmdServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServicios.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdServicios.Image = CType(resources.GetObject("cmdServicios.Image"), System.Drawing.Image)
        Me.cmdServicios.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdServicios.Location = New System.Drawing.Point(10, 50)
        Me.cmdServicios.Name = "cmdServicios"
        Me.cmdServicios.Size = New System.Drawing.Size(92, 126)
        Me.cmdServicios.TabIndex = 9
        Me.cmdServicios.Text = "Servicios"
        Me.cmdServicios.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdServicios.UseVisualStyleBackColor = False
        '
        'cmdProveedores
        '
        Me.cmdProveedores.BackColor = System.Drawing.Color.White
        Me.cmdProveedores.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProveedores.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProveedores.ForeColor = System.Drawing.Color.Black
        Me.cmdProveedores.Image = CType(resources.GetObject("cmdProveedores.Image"), System.Drawing.Image)
        Me.cmdProveedores.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProveedores.Location = New System.Drawing.Point(10, 306)
        Me.cmdProveedores.Name = "cmdProveedores"
        Me.cmdProveedores.Size = New System.Drawing.Size(92, 126)
        Me.cmdProveedores.TabIndex = 20
        Me.cmdProveedores.Text = "Proveedores"
        Me.cmdProveedores.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProveedores.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductos.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductos.Image = CType(resources.GetObject("cmdProductos.Image"), System.Drawing.Image)
        Me.cmdProductos.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProductos.Location = New System.Drawing.Point(10, 179)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(92, 126)
        Me.cmdProductos.TabIndex = 19
        Me.cmdProductos.Text = "Productos"
        Me.cmdProductos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button15.Location = New System.Drawing.Point(11, 660)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(392, 64)
        Me.Button15.TabIndex = 1
        Me.Button15.Text = "Button15"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1248, 1237)
        Me.Panel1.TabIndex = 2
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(645, 102)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(587, 421)
        Me.Bandera.TabIndex = 17
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(118, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(50, 571)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 24)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = " "
        '
        'frmPrincipalSolver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1254, 1244)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(1254, 1244)
        Me.Name = "frmPrincipalSolver"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

   
#End Region
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Telefonos As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdBancos As System.Windows.Forms.Button
    Friend WithEvents cmdFPago As System.Windows.Forms.Button
    Friend WithEvents cmdSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdClientes As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmdProveedores As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmdCambioPrecios As System.Windows.Forms.Button
    Friend WithEvents cmdTarifas As System.Windows.Forms.Button
    Friend WithEvents cmdPaises As System.Windows.Forms.Button
    Friend WithEvents cmdZonas As System.Windows.Forms.Button
    Friend WithEvents cmdTipodeCliente As System.Windows.Forms.Button
    Friend WithEvents cmdSubSecciones As System.Windows.Forms.Button
End Class
End Namespace
