Partial Class frmListadosContables
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadosContables))
        Me.lblCerrar = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.frNoHayDatos = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmrNoHayDatos = New System.Windows.Forms.Timer(Me.components)
        Me.Label15 = New System.Windows.Forms.Label()
        Me.bt_sto = New System.Windows.Forms.Button()
        Me.PanelGrati = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdAlbaranesConvertidos = New System.Windows.Forms.Button()
        Me.cmdAuditoriaVF = New System.Windows.Forms.Button()
        Me.lblAuditoriaVF = New System.Windows.Forms.Button()
        Me.cmdModAlbaranes = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.cmdModFacturas = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.cmdventaseliminadas = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.lblAlbaranesConvertidos = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.cmdPrevisionGastos = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.cmdGastosPendientes = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdGastosPagados = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.cmdRecargoEquiv = New System.Windows.Forms.Button()
        Me.cmdBeneficiosXProductos = New System.Windows.Forms.Button()
        Me.cmdResumenAlbaranes = New System.Windows.Forms.Button()
        Me.cmdResumenImpuestos = New System.Windows.Forms.Button()
        Me.cmdBeneficiosXServicios = New System.Windows.Forms.Button()
        Me.cmdResumenFacturasDiarias = New System.Windows.Forms.Button()
        Me.cmdGastos = New System.Windows.Forms.Button()
        Me.frGarravio = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frReimprimir = New System.Windows.Forms.Panel()
        Me.cmdReimpresion = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lblResumenAlbaranesResumido = New System.Windows.Forms.Button()
        Me.lblResContDetAlbaranes = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdResumenIRPF = New System.Windows.Forms.Button()
        Me.cmdResumenFacturasResumido = New System.Windows.Forms.Button()
        Me.cmdResumenAlbaranesResumido = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdResContDetAlbaranes = New System.Windows.Forms.Button()
        Me.cmdBeneficios = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel13.SuspendLayout()
        Me.frNoHayDatos.SuspendLayout()
        Me.PanelGrati.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.frGarravio.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frReimprimir.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCerrar
        '
        Me.lblCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCerrar.Location = New System.Drawing.Point(149, 1)
        Me.lblCerrar.Name = "lblCerrar"
        Me.lblCerrar.Size = New System.Drawing.Size(148, 23)
        Me.lblCerrar.TabIndex = 65
        Me.lblCerrar.Text = "Cerrar"
        Me.lblCerrar.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Button15)
        Me.Panel13.Controls.Add(Me.frNoHayDatos)
        Me.Panel13.Location = New System.Drawing.Point(-1, 674)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1053, 96)
        Me.Panel13.TabIndex = 6
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button15.Location = New System.Drawing.Point(701, 5)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(225, 62)
        Me.Button15.TabIndex = 43
        Me.Button15.Text = "Salir"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'frNoHayDatos
        '
        Me.frNoHayDatos.Controls.Add(Me.Label3)
        Me.frNoHayDatos.Location = New System.Drawing.Point(19, 2)
        Me.frNoHayDatos.Name = "frNoHayDatos"
        Me.frNoHayDatos.Size = New System.Drawing.Size(679, 62)
        Me.frNoHayDatos.TabIndex = 79
        Me.frNoHayDatos.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(674, 43)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "-- NO HAY DATOS --"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrNoHayDatos
        '
        Me.tmrNoHayDatos.Interval = 3000
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(283, 18)
        Me.Label15.TabIndex = 62
        Me.Label15.Text = "Reimprimir Facturas"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bt_sto
        '
        Me.bt_sto.Location = New System.Drawing.Point(331, 1)
        Me.bt_sto.Name = "bt_sto"
        Me.bt_sto.Size = New System.Drawing.Size(81, 18)
        Me.bt_sto.TabIndex = 78
        Me.bt_sto.Text = "Mostrar"
        Me.bt_sto.UseVisualStyleBackColor = True
        Me.bt_sto.Visible = False
        '
        'PanelGrati
        '
        Me.PanelGrati.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.PanelGrati.Controls.Add(Me.Label20)
        Me.PanelGrati.Controls.Add(Me.PictureBox2)
        Me.PanelGrati.Controls.Add(Me.Label21)
        Me.PanelGrati.Controls.Add(Me.Label22)
        Me.PanelGrati.Controls.Add(Me.Label23)
        Me.PanelGrati.Location = New System.Drawing.Point(330, -214)
        Me.PanelGrati.Name = "PanelGrati"
        Me.PanelGrati.Size = New System.Drawing.Size(364, 220)
        Me.PanelGrati.TabIndex = 77
        Me.PanelGrati.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(123, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 16)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "dradario"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(127, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(120, 120)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(86, 172)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(189, 16)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Tfno Desarrollador : 600 000 000"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(104, 186)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(152, 16)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "desarrollo@correo.example"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(28, 120)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(301, 52)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "Desarrollador Suite X2 : Juan Pérez Gómez"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.bt_sto)
        Me.Panel3.Controls.Add(Me.PanelGrati)
        Me.Panel3.Controls.Add(Me.frGarravio)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.frReimprimir)
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Location = New System.Drawing.Point(-1, 79)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1053, 594)
        Me.Panel3.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmdAlbaranesConvertidos)
        Me.Panel4.Controls.Add(Me.cmdAuditoriaVF)
        Me.Panel4.Controls.Add(Me.lblAuditoriaVF)
        Me.Panel4.Controls.Add(Me.cmdModAlbaranes)
        Me.Panel4.Controls.Add(Me.Button20)
        Me.Panel4.Controls.Add(Me.cmdModFacturas)
        Me.Panel4.Controls.Add(Me.Button17)
        Me.Panel4.Controls.Add(Me.cmdventaseliminadas)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Controls.Add(Me.Button19)
        Me.Panel4.Controls.Add(Me.lblAlbaranesConvertidos)
        Me.Panel4.Location = New System.Drawing.Point(63, 326)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(453, 263)
        Me.Panel4.TabIndex = 81
        '
        'cmdAlbaranesConvertidos
        '
        Me.cmdAlbaranesConvertidos.BackColor = System.Drawing.Color.White
        Me.cmdAlbaranesConvertidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAlbaranesConvertidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAlbaranesConvertidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlbaranesConvertidos.ForeColor = System.Drawing.Color.Black
        Me.cmdAlbaranesConvertidos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlbaranesConvertidos.Location = New System.Drawing.Point(56, 163)
        Me.cmdAlbaranesConvertidos.Name = "cmdAlbaranesConvertidos"
        Me.cmdAlbaranesConvertidos.Size = New System.Drawing.Size(357, 46)
        Me.cmdAlbaranesConvertidos.TabIndex = 103
        Me.cmdAlbaranesConvertidos.Text = "Listado de Albaranes Convertidos a Facturas"
        Me.cmdAlbaranesConvertidos.UseVisualStyleBackColor = False
        '
        'cmdAuditoriaVF
        '
        Me.cmdAuditoriaVF.BackColor = System.Drawing.Color.White
        Me.cmdAuditoriaVF.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAuditoriaVF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAuditoriaVF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAuditoriaVF.ForeColor = System.Drawing.Color.Black
        Me.cmdAuditoriaVF.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAuditoriaVF.Location = New System.Drawing.Point(55, 209)
        Me.cmdAuditoriaVF.Name = "cmdAuditoriaVF"
        Me.cmdAuditoriaVF.Size = New System.Drawing.Size(357, 46)
        Me.cmdAuditoriaVF.TabIndex = 101
        Me.cmdAuditoriaVF.Text = "Auditoria de Ventas no Facturadas"
        Me.cmdAuditoriaVF.UseVisualStyleBackColor = False
        Me.cmdAuditoriaVF.Visible = False
        '
        'lblAuditoriaVF
        '
        Me.lblAuditoriaVF.BackColor = System.Drawing.Color.White
        Me.lblAuditoriaVF.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblAuditoriaVF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAuditoriaVF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuditoriaVF.ForeColor = System.Drawing.Color.Black
        Me.lblAuditoriaVF.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAuditoriaVF.Location = New System.Drawing.Point(14, 209)
        Me.lblAuditoriaVF.Name = "lblAuditoriaVF"
        Me.lblAuditoriaVF.Size = New System.Drawing.Size(45, 46)
        Me.lblAuditoriaVF.TabIndex = 102
        Me.lblAuditoriaVF.Text = "...."
        Me.lblAuditoriaVF.UseVisualStyleBackColor = False
        Me.lblAuditoriaVF.Visible = False
        '
        'cmdModAlbaranes
        '
        Me.cmdModAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdModAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdModAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModAlbaranes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmdModAlbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModAlbaranes.Location = New System.Drawing.Point(56, 117)
        Me.cmdModAlbaranes.Name = "cmdModAlbaranes"
        Me.cmdModAlbaranes.Size = New System.Drawing.Size(357, 46)
        Me.cmdModAlbaranes.TabIndex = 99
        Me.cmdModAlbaranes.Text = "Listado de Albaranes Modificados"
        Me.cmdModAlbaranes.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.White
        Me.Button20.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.ForeColor = System.Drawing.Color.Black
        Me.Button20.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button20.Location = New System.Drawing.Point(14, 117)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(45, 46)
        Me.Button20.TabIndex = 100
        Me.Button20.Text = "...."
        Me.Button20.UseVisualStyleBackColor = False
        '
        'cmdModFacturas
        '
        Me.cmdModFacturas.BackColor = System.Drawing.Color.White
        Me.cmdModFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdModFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModFacturas.ForeColor = System.Drawing.Color.Black
        Me.cmdModFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModFacturas.Location = New System.Drawing.Point(56, 25)
        Me.cmdModFacturas.Name = "cmdModFacturas"
        Me.cmdModFacturas.Size = New System.Drawing.Size(357, 46)
        Me.cmdModFacturas.TabIndex = 95
        Me.cmdModFacturas.Text = "Listado de Traslados de Facturas"
        Me.cmdModFacturas.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button17.Location = New System.Drawing.Point(14, 25)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(45, 46)
        Me.Button17.TabIndex = 98
        Me.Button17.Text = "...."
        Me.Button17.UseVisualStyleBackColor = False
        '
        'cmdventaseliminadas
        '
        Me.cmdventaseliminadas.BackColor = System.Drawing.Color.White
        Me.cmdventaseliminadas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdventaseliminadas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdventaseliminadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdventaseliminadas.ForeColor = System.Drawing.Color.Black
        Me.cmdventaseliminadas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdventaseliminadas.Location = New System.Drawing.Point(56, 71)
        Me.cmdventaseliminadas.Name = "cmdventaseliminadas"
        Me.cmdventaseliminadas.Size = New System.Drawing.Size(357, 46)
        Me.cmdventaseliminadas.TabIndex = 75
        Me.cmdventaseliminadas.Text = "Listado de Facturas Eliminadas"
        Me.cmdventaseliminadas.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(14, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(401, 18)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "Movimientos "
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.White
        Me.Button19.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.ForeColor = System.Drawing.Color.Black
        Me.Button19.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button19.Location = New System.Drawing.Point(14, 71)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(45, 46)
        Me.Button19.TabIndex = 96
        Me.Button19.Text = "...."
        Me.Button19.UseVisualStyleBackColor = False
        '
        'lblAlbaranesConvertidos
        '
        Me.lblAlbaranesConvertidos.BackColor = System.Drawing.Color.White
        Me.lblAlbaranesConvertidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblAlbaranesConvertidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlbaranesConvertidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlbaranesConvertidos.ForeColor = System.Drawing.Color.Black
        Me.lblAlbaranesConvertidos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAlbaranesConvertidos.Location = New System.Drawing.Point(14, 163)
        Me.lblAlbaranesConvertidos.Name = "lblAlbaranesConvertidos"
        Me.lblAlbaranesConvertidos.Size = New System.Drawing.Size(45, 46)
        Me.lblAlbaranesConvertidos.TabIndex = 104
        Me.lblAlbaranesConvertidos.Text = "...."
        Me.lblAlbaranesConvertidos.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(74, 29)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(887, 18)
        Me.Label16.TabIndex = 79
        Me.Label16.Text = "Contabilidad"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button8)
        Me.Panel2.Controls.Add(Me.cmdPrevisionGastos)
        Me.Panel2.Controls.Add(Me.Button9)
        Me.Panel2.Controls.Add(Me.cmdGastosPendientes)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.cmdGastosPagados)
        Me.Panel2.Controls.Add(Me.Button10)
        Me.Panel2.Controls.Add(Me.Button11)
        Me.Panel2.Controls.Add(Me.Button12)
        Me.Panel2.Controls.Add(Me.Button13)
        Me.Panel2.Controls.Add(Me.Button14)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button16)
        Me.Panel2.Controls.Add(Me.cmdRecargoEquiv)
        Me.Panel2.Controls.Add(Me.cmdBeneficiosXProductos)
        Me.Panel2.Controls.Add(Me.cmdResumenAlbaranes)
        Me.Panel2.Controls.Add(Me.cmdResumenImpuestos)
        Me.Panel2.Controls.Add(Me.cmdBeneficiosXServicios)
        Me.Panel2.Controls.Add(Me.cmdResumenFacturasDiarias)
        Me.Panel2.Controls.Add(Me.cmdGastos)
        Me.Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(540, 35)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(451, 554)
        Me.Panel2.TabIndex = 80
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.Location = New System.Drawing.Point(20, 457)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(45, 46)
        Me.Button8.TabIndex = 95
        Me.Button8.Text = "...."
        Me.Button8.UseVisualStyleBackColor = False
        '
        'cmdPrevisionGastos
        '
        Me.cmdPrevisionGastos.BackColor = System.Drawing.Color.White
        Me.cmdPrevisionGastos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPrevisionGastos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrevisionGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrevisionGastos.ForeColor = System.Drawing.Color.Black
        Me.cmdPrevisionGastos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevisionGastos.Location = New System.Drawing.Point(64, 457)
        Me.cmdPrevisionGastos.Name = "cmdPrevisionGastos"
        Me.cmdPrevisionGastos.Size = New System.Drawing.Size(357, 46)
        Me.cmdPrevisionGastos.TabIndex = 94
        Me.cmdPrevisionGastos.Text = "Prevision de Gastos"
        Me.cmdPrevisionGastos.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button9.Location = New System.Drawing.Point(20, 412)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(45, 46)
        Me.Button9.TabIndex = 93
        Me.Button9.Text = "...."
        Me.Button9.UseVisualStyleBackColor = False
        '
        'cmdGastosPendientes
        '
        Me.cmdGastosPendientes.BackColor = System.Drawing.Color.White
        Me.cmdGastosPendientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGastosPendientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastosPendientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastosPendientes.ForeColor = System.Drawing.Color.Black
        Me.cmdGastosPendientes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGastosPendientes.Location = New System.Drawing.Point(64, 412)
        Me.cmdGastosPendientes.Name = "cmdGastosPendientes"
        Me.cmdGastosPendientes.Size = New System.Drawing.Size(357, 46)
        Me.cmdGastosPendientes.TabIndex = 92
        Me.cmdGastosPendientes.Text = "Gastos Pendientes de Pago"
        Me.cmdGastosPendientes.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(20, 366)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(45, 46)
        Me.Button3.TabIndex = 91
        Me.Button3.Text = "...."
        Me.Button3.UseVisualStyleBackColor = False
        '
        'cmdGastosPagados
        '
        Me.cmdGastosPagados.BackColor = System.Drawing.Color.White
        Me.cmdGastosPagados.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGastosPagados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastosPagados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastosPagados.ForeColor = System.Drawing.Color.Black
        Me.cmdGastosPagados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGastosPagados.Location = New System.Drawing.Point(64, 366)
        Me.cmdGastosPagados.Name = "cmdGastosPagados"
        Me.cmdGastosPagados.Size = New System.Drawing.Size(357, 46)
        Me.cmdGastosPagados.TabIndex = 90
        Me.cmdGastosPagados.Text = "Gastos Pagados"
        Me.cmdGastosPagados.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.Location = New System.Drawing.Point(20, 14)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(45, 46)
        Me.Button10.TabIndex = 89
        Me.Button10.Text = "...."
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button11.Location = New System.Drawing.Point(20, 59)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(45, 46)
        Me.Button11.TabIndex = 88
        Me.Button11.Text = "...."
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button12.Location = New System.Drawing.Point(20, 104)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(45, 46)
        Me.Button12.TabIndex = 87
        Me.Button12.Text = "...."
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.Location = New System.Drawing.Point(20, 149)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(45, 46)
        Me.Button13.TabIndex = 86
        Me.Button13.Text = "...."
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14.Location = New System.Drawing.Point(20, 194)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(45, 46)
        Me.Button14.TabIndex = 85
        Me.Button14.Text = "...."
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(20, 321)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(45, 46)
        Me.Button2.TabIndex = 78
        Me.Button2.Text = "...."
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.White
        Me.Button16.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button16.Location = New System.Drawing.Point(20, 239)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(45, 46)
        Me.Button16.TabIndex = 84
        Me.Button16.Text = "...."
        Me.Button16.UseVisualStyleBackColor = False
        '
        'cmdRecargoEquiv
        '
        Me.cmdRecargoEquiv.BackColor = System.Drawing.Color.White
        Me.cmdRecargoEquiv.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRecargoEquiv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRecargoEquiv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecargoEquiv.ForeColor = System.Drawing.Color.Black
        Me.cmdRecargoEquiv.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRecargoEquiv.Location = New System.Drawing.Point(64, 239)
        Me.cmdRecargoEquiv.Name = "cmdRecargoEquiv"
        Me.cmdRecargoEquiv.Size = New System.Drawing.Size(357, 46)
        Me.cmdRecargoEquiv.TabIndex = 83
        Me.cmdRecargoEquiv.Text = "Recargo de Equivalencia"
        Me.cmdRecargoEquiv.UseVisualStyleBackColor = False
        Me.cmdRecargoEquiv.Visible = False
        '
        'cmdBeneficiosXProductos
        '
        Me.cmdBeneficiosXProductos.BackColor = System.Drawing.Color.White
        Me.cmdBeneficiosXProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBeneficiosXProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBeneficiosXProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBeneficiosXProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdBeneficiosXProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBeneficiosXProductos.Location = New System.Drawing.Point(64, 14)
        Me.cmdBeneficiosXProductos.Name = "cmdBeneficiosXProductos"
        Me.cmdBeneficiosXProductos.Size = New System.Drawing.Size(357, 46)
        Me.cmdBeneficiosXProductos.TabIndex = 65
        Me.cmdBeneficiosXProductos.Text = "Beneficios por Productos"
        Me.cmdBeneficiosXProductos.UseVisualStyleBackColor = False
        '
        'cmdResumenAlbaranes
        '
        Me.cmdResumenAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdResumenAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenAlbaranes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenAlbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenAlbaranes.Location = New System.Drawing.Point(64, 149)
        Me.cmdResumenAlbaranes.Name = "cmdResumenAlbaranes"
        Me.cmdResumenAlbaranes.Size = New System.Drawing.Size(357, 46)
        Me.cmdResumenAlbaranes.TabIndex = 82
        Me.cmdResumenAlbaranes.Text = "Resumen de Albaranes"
        Me.cmdResumenAlbaranes.UseVisualStyleBackColor = False
        '
        'cmdResumenImpuestos
        '
        Me.cmdResumenImpuestos.BackColor = System.Drawing.Color.White
        Me.cmdResumenImpuestos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenImpuestos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenImpuestos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenImpuestos.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenImpuestos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenImpuestos.Location = New System.Drawing.Point(64, 104)
        Me.cmdResumenImpuestos.Name = "cmdResumenImpuestos"
        Me.cmdResumenImpuestos.Size = New System.Drawing.Size(357, 46)
        Me.cmdResumenImpuestos.TabIndex = 59
        Me.cmdResumenImpuestos.Text = "Resumen para declaraciones"
        Me.cmdResumenImpuestos.UseVisualStyleBackColor = False
        '
        'cmdBeneficiosXServicios
        '
        Me.cmdBeneficiosXServicios.BackColor = System.Drawing.Color.White
        Me.cmdBeneficiosXServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBeneficiosXServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBeneficiosXServicios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBeneficiosXServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdBeneficiosXServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBeneficiosXServicios.Location = New System.Drawing.Point(64, 59)
        Me.cmdBeneficiosXServicios.Name = "cmdBeneficiosXServicios"
        Me.cmdBeneficiosXServicios.Size = New System.Drawing.Size(357, 46)
        Me.cmdBeneficiosXServicios.TabIndex = 81
        Me.cmdBeneficiosXServicios.Text = "Mano de Obra, Trabajos realizados"
        Me.cmdBeneficiosXServicios.UseVisualStyleBackColor = False
        '
        'cmdResumenFacturasDiarias
        '
        Me.cmdResumenFacturasDiarias.BackColor = System.Drawing.Color.White
        Me.cmdResumenFacturasDiarias.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenFacturasDiarias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenFacturasDiarias.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenFacturasDiarias.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenFacturasDiarias.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenFacturasDiarias.Location = New System.Drawing.Point(64, 194)
        Me.cmdResumenFacturasDiarias.Name = "cmdResumenFacturasDiarias"
        Me.cmdResumenFacturasDiarias.Size = New System.Drawing.Size(357, 46)
        Me.cmdResumenFacturasDiarias.TabIndex = 80
        Me.cmdResumenFacturasDiarias.Text = "Resumen de Facturas Diario"
        Me.cmdResumenFacturasDiarias.UseVisualStyleBackColor = False
        '
        'cmdGastos
        '
        Me.cmdGastos.BackColor = System.Drawing.Color.White
        Me.cmdGastos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGastos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastos.ForeColor = System.Drawing.Color.Black
        Me.cmdGastos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGastos.Location = New System.Drawing.Point(64, 321)
        Me.cmdGastos.Name = "cmdGastos"
        Me.cmdGastos.Size = New System.Drawing.Size(357, 46)
        Me.cmdGastos.TabIndex = 46
        Me.cmdGastos.Text = "Facturas Recibidas"
        Me.cmdGastos.UseVisualStyleBackColor = False
        '
        'frGarravio
        '
        Me.frGarravio.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frGarravio.Controls.Add(Me.picLogo)
        Me.frGarravio.Controls.Add(Me.Label11)
        Me.frGarravio.Controls.Add(Me.Label12)
        Me.frGarravio.Controls.Add(Me.Label13)
        Me.frGarravio.Controls.Add(Me.Label14)
        Me.frGarravio.Location = New System.Drawing.Point(343, -204)
        Me.frGarravio.Name = "frGarravio"
        Me.frGarravio.Size = New System.Drawing.Size(364, 220)
        Me.frGarravio.TabIndex = 62
        Me.frGarravio.Visible = False
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLogo.Location = New System.Drawing.Point(129, 15)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(84, 82)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 28
        Me.picLogo.TabStop = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(117, 186)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "dradario"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(57, 149)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(231, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Tfno Desarrollador : 600 000 000"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(65, 169)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(214, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "desarrollo@correo.example"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(22, 98)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(301, 49)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Desarrollado por Juan Pérez Gómez"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(562, -214)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(364, 220)
        Me.Panel5.TabIndex = 45
        Me.Panel5.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(123, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "dradario"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(105, -6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(151, 131)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(86, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(189, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tfno Desarrollador : 600 000 000"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(104, 186)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 16)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "desarrollo@correo.example"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(28, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(301, 52)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Desarrollador Suite X2: Juan Pérez Gómez"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frReimprimir
        '
        Me.frReimprimir.Controls.Add(Me.Label15)
        Me.frReimprimir.Controls.Add(Me.lblCerrar)
        Me.frReimprimir.Controls.Add(Me.cmdReimpresion)
        Me.frReimprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frReimprimir.Location = New System.Drawing.Point(943, 566)
        Me.frReimprimir.Name = "frReimprimir"
        Me.frReimprimir.Size = New System.Drawing.Size(301, 128)
        Me.frReimprimir.TabIndex = 63
        Me.frReimprimir.Visible = False
        '
        'cmdReimpresion
        '
        Me.cmdReimpresion.BackColor = System.Drawing.Color.White
        Me.cmdReimpresion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdReimpresion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReimpresion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReimpresion.ForeColor = System.Drawing.Color.Black
        Me.cmdReimpresion.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdReimpresion.Location = New System.Drawing.Point(15, 53)
        Me.cmdReimpresion.Name = "cmdReimpresion"
        Me.cmdReimpresion.Size = New System.Drawing.Size(283, 25)
        Me.cmdReimpresion.TabIndex = 48
        Me.cmdReimpresion.Text = "Reimprimir Facturas"
        Me.cmdReimpresion.UseVisualStyleBackColor = False
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.lblResumenAlbaranesResumido)
        Me.Panel8.Controls.Add(Me.lblResContDetAlbaranes)
        Me.Panel8.Controls.Add(Me.Button7)
        Me.Panel8.Controls.Add(Me.Button6)
        Me.Panel8.Controls.Add(Me.Button5)
        Me.Panel8.Controls.Add(Me.Button1)
        Me.Panel8.Controls.Add(Me.cmdResumenIRPF)
        Me.Panel8.Controls.Add(Me.cmdResumenFacturasResumido)
        Me.Panel8.Controls.Add(Me.cmdResumenAlbaranesResumido)
        Me.Panel8.Controls.Add(Me.Button4)
        Me.Panel8.Controls.Add(Me.cmdResContDetAlbaranes)
        Me.Panel8.Controls.Add(Me.cmdBeneficios)
        Me.Panel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel8.Location = New System.Drawing.Point(63, 35)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(453, 285)
        Me.Panel8.TabIndex = 63
        '
        'lblResumenAlbaranesResumido
        '
        Me.lblResumenAlbaranesResumido.BackColor = System.Drawing.Color.White
        Me.lblResumenAlbaranesResumido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblResumenAlbaranesResumido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblResumenAlbaranesResumido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResumenAlbaranesResumido.ForeColor = System.Drawing.Color.Black
        Me.lblResumenAlbaranesResumido.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblResumenAlbaranesResumido.Location = New System.Drawing.Point(11, 14)
        Me.lblResumenAlbaranesResumido.Name = "lblResumenAlbaranesResumido"
        Me.lblResumenAlbaranesResumido.Size = New System.Drawing.Size(45, 46)
        Me.lblResumenAlbaranesResumido.TabIndex = 83
        Me.lblResumenAlbaranesResumido.Text = "...."
        Me.lblResumenAlbaranesResumido.UseVisualStyleBackColor = False
        '
        'lblResContDetAlbaranes
        '
        Me.lblResContDetAlbaranes.BackColor = System.Drawing.Color.White
        Me.lblResContDetAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.lblResContDetAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblResContDetAlbaranes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResContDetAlbaranes.ForeColor = System.Drawing.Color.Black
        Me.lblResContDetAlbaranes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblResContDetAlbaranes.Location = New System.Drawing.Point(11, 59)
        Me.lblResContDetAlbaranes.Name = "lblResContDetAlbaranes"
        Me.lblResContDetAlbaranes.Size = New System.Drawing.Size(45, 46)
        Me.lblResContDetAlbaranes.TabIndex = 82
        Me.lblResContDetAlbaranes.Text = "...."
        Me.lblResContDetAlbaranes.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button7.Location = New System.Drawing.Point(11, 104)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(45, 46)
        Me.Button7.TabIndex = 81
        Me.Button7.Text = "...."
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.Location = New System.Drawing.Point(11, 149)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(45, 46)
        Me.Button6.TabIndex = 80
        Me.Button6.Text = "...."
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.Location = New System.Drawing.Point(11, 194)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(45, 46)
        Me.Button5.TabIndex = 79
        Me.Button5.Text = "...."
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(11, 238)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(45, 46)
        Me.Button1.TabIndex = 77
        Me.Button1.Text = "...."
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdResumenIRPF
        '
        Me.cmdResumenIRPF.BackColor = System.Drawing.Color.White
        Me.cmdResumenIRPF.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenIRPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenIRPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenIRPF.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenIRPF.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenIRPF.Location = New System.Drawing.Point(55, 194)
        Me.cmdResumenIRPF.Name = "cmdResumenIRPF"
        Me.cmdResumenIRPF.Size = New System.Drawing.Size(357, 46)
        Me.cmdResumenIRPF.TabIndex = 76
        Me.cmdResumenIRPF.Text = "Resumen para Modelos 130 y 131 irpf"
        Me.cmdResumenIRPF.UseVisualStyleBackColor = False
        '
        'cmdResumenFacturasResumido
        '
        Me.cmdResumenFacturasResumido.BackColor = System.Drawing.Color.White
        Me.cmdResumenFacturasResumido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenFacturasResumido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenFacturasResumido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenFacturasResumido.ForeColor = System.Drawing.Color.Black
        Me.cmdResumenFacturasResumido.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdResumenFacturasResumido.Location = New System.Drawing.Point(55, 104)
        Me.cmdResumenFacturasResumido.Name = "cmdResumenFacturasResumido"
        Me.cmdResumenFacturasResumido.Size = New System.Drawing.Size(357, 46)
        Me.cmdResumenFacturasResumido.TabIndex = 75
        Me.cmdResumenFacturasResumido.Text = "Resumen de Facturas con Detalles"
        Me.cmdResumenFacturasResumido.UseVisualStyleBackColor = False
        '
        'cmdResumenAlbaranesResumido
        '
        Me.cmdResumenAlbaranesResumido.BackColor = System.Drawing.Color.White
        Me.cmdResumenAlbaranesResumido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResumenAlbaranesResumido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResumenAlbaranesResumido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResumenAlbaranesResumido.Location = New System.Drawing.Point(55, 14)
        Me.cmdResumenAlbaranesResumido.Name = "cmdResumenAlbaranesResumido"
        Me.cmdResumenAlbaranesResumido.Size = New System.Drawing.Size(357, 46)
        Me.cmdResumenAlbaranesResumido.TabIndex = 74
        Me.cmdResumenAlbaranesResumido.Text = "Resumen de Albaranes con Detalles"
        Me.cmdResumenAlbaranesResumido.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.Location = New System.Drawing.Point(55, 149)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(357, 46)
        Me.Button4.TabIndex = 72
        Me.Button4.Text = "Resumen de Albaranes por Nº de Factura"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmdResContDetAlbaranes
        '
        Me.cmdResContDetAlbaranes.BackColor = System.Drawing.Color.White
        Me.cmdResContDetAlbaranes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdResContDetAlbaranes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResContDetAlbaranes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResContDetAlbaranes.Location = New System.Drawing.Point(55, 59)
        Me.cmdResContDetAlbaranes.Name = "cmdResContDetAlbaranes"
        Me.cmdResContDetAlbaranes.Size = New System.Drawing.Size(357, 46)
        Me.cmdResContDetAlbaranes.TabIndex = 71
        Me.cmdResContDetAlbaranes.Text = "Resumen Contable de Albaranes con Detalles"
        Me.cmdResContDetAlbaranes.UseVisualStyleBackColor = False
        '
        'cmdBeneficios
        '
        Me.cmdBeneficios.BackColor = System.Drawing.Color.White
        Me.cmdBeneficios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBeneficios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBeneficios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBeneficios.ForeColor = System.Drawing.Color.Black
        Me.cmdBeneficios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBeneficios.Location = New System.Drawing.Point(55, 238)
        Me.cmdBeneficios.Name = "cmdBeneficios"
        Me.cmdBeneficios.Size = New System.Drawing.Size(357, 46)
        Me.cmdBeneficios.TabIndex = 57
        Me.cmdBeneficios.Text = "Resumen para Albaran de Entrega"
        Me.cmdBeneficios.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(988, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(25, 22)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 30
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(449, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "LISTADOS"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(-1, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1032, 76)
        Me.Panel1.TabIndex = 4
        '
        'frmListadosContables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmListadosContables"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmListadosContables"
        Me.Panel13.ResumeLayout(False)
        Me.frNoHayDatos.ResumeLayout(False)
        Me.PanelGrati.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.frGarravio.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frReimprimir.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
