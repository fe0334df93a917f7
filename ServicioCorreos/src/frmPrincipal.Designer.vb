<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
		Me.PanelFondo = New System.Windows.Forms.Panel()
		Me.btnConf = New System.Windows.Forms.Button()
		Me.fr_SeparacionSolver = New System.Windows.Forms.Panel()
		Me.PanelSolver = New System.Windows.Forms.Panel()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.lblNomComercialSolver = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.lblComprar = New System.Windows.Forms.Button()
		Me.lblEnvioPromocion = New System.Windows.Forms.Button()
		Me.lblPlantillaReservas = New System.Windows.Forms.Button()
		Me.lblPlantilas = New System.Windows.Forms.Button()
		Me.lblGrafico = New System.Windows.Forms.Button()
		Me.lblCorreosEnviados = New System.Windows.Forms.Button()
		Me.lblEnvioPuntual = New System.Windows.Forms.Button()
		Me.lblAlta = New System.Windows.Forms.Button()
		Me.PanelMelsaRex = New System.Windows.Forms.Panel()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.lblNomComercialGS = New System.Windows.Forms.Label()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.lblEstadisticas = New System.Windows.Forms.Button()
		Me.PanelTPV = New System.Windows.Forms.Panel()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.PanelInferior = New System.Windows.Forms.Panel()
		Me.PanelSuperior = New System.Windows.Forms.Panel()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.lblEnviados = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.lblDisponibles = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.lblID = New System.Windows.Forms.Label()
		Me.lb_tituloprograma = New System.Windows.Forms.Label()
		Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
		Me.bt_salir = New System.Windows.Forms.Button()
		Me.lblConf = New System.Windows.Forms.Button()
		Me.btnComprar = New System.Windows.Forms.Button()
		Me.btnEstadisticas = New System.Windows.Forms.Button()
		Me.btnGrafico = New System.Windows.Forms.Button()
		Me.btnCorreosEnviados = New System.Windows.Forms.Button()
		Me.btnEnvioPromocion = New System.Windows.Forms.Button()
		Me.btnPlantillaReservas = New System.Windows.Forms.Button()
		Me.btnEnvioPuntual = New System.Windows.Forms.Button()
		Me.btnPlantillas = New System.Windows.Forms.Button()
		Me.bt_Alta = New System.Windows.Forms.Button()
		Me.PictureBox2 = New System.Windows.Forms.PictureBox()
		Me.Bandera = New System.Windows.Forms.PictureBox()
		Me.PanelFondo.SuspendLayout()
		Me.fr_SeparacionSolver.SuspendLayout()
		Me.PanelSolver.SuspendLayout()
		Me.PanelMelsaRex.SuspendLayout()
		Me.PanelTPV.SuspendLayout()
		Me.PanelInferior.SuspendLayout()
		Me.PanelSuperior.SuspendLayout()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'PanelFondo
		'
		Me.PanelFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.PanelFondo.Controls.Add(Me.btnConf)
		Me.PanelFondo.Controls.Add(Me.lblConf)
		Me.PanelFondo.Controls.Add(Me.fr_SeparacionSolver)
		Me.PanelFondo.Controls.Add(Me.lblComprar)
		Me.PanelFondo.Controls.Add(Me.lblEnvioPromocion)
		Me.PanelFondo.Controls.Add(Me.lblPlantillaReservas)
		Me.PanelFondo.Controls.Add(Me.lblPlantilas)
		Me.PanelFondo.Controls.Add(Me.lblGrafico)
		Me.PanelFondo.Controls.Add(Me.lblCorreosEnviados)
		Me.PanelFondo.Controls.Add(Me.lblEnvioPuntual)
		Me.PanelFondo.Controls.Add(Me.lblAlta)
		Me.PanelFondo.Controls.Add(Me.PanelMelsaRex)
		Me.PanelFondo.Controls.Add(Me.btnComprar)
		Me.PanelFondo.Controls.Add(Me.lblEstadisticas)
		Me.PanelFondo.Controls.Add(Me.btnEstadisticas)
		Me.PanelFondo.Controls.Add(Me.btnGrafico)
		Me.PanelFondo.Controls.Add(Me.btnCorreosEnviados)
		Me.PanelFondo.Controls.Add(Me.PanelTPV)
		Me.PanelFondo.Controls.Add(Me.btnEnvioPromocion)
		Me.PanelFondo.Controls.Add(Me.btnPlantillaReservas)
		Me.PanelFondo.Controls.Add(Me.btnEnvioPuntual)
		Me.PanelFondo.Controls.Add(Me.btnPlantillas)
		Me.PanelFondo.Controls.Add(Me.bt_Alta)
		Me.PanelFondo.Location = New System.Drawing.Point(1, 90)
		Me.PanelFondo.Name = "PanelFondo"
		Me.PanelFondo.Size = New System.Drawing.Size(1024, 557)
		Me.PanelFondo.TabIndex = 0
		'
		'btnConf
		'
		Me.btnConf.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnConf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnConf.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnConf.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.btnConf.Location = New System.Drawing.Point(99, 365)
		Me.btnConf.Name = "btnConf"
		Me.btnConf.Size = New System.Drawing.Size(225, 60)
		Me.btnConf.TabIndex = 264
		Me.btnConf.Text = "Configuración"
		Me.btnConf.UseVisualStyleBackColor = True
		Me.btnConf.Visible = False
		'
		'fr_SeparacionSolver
		'
		Me.fr_SeparacionSolver.Controls.Add(Me.PanelSolver)
		Me.fr_SeparacionSolver.Location = New System.Drawing.Point(713, 284)
		Me.fr_SeparacionSolver.Name = "fr_SeparacionSolver"
		Me.fr_SeparacionSolver.Size = New System.Drawing.Size(308, 243)
		Me.fr_SeparacionSolver.TabIndex = 262
		Me.fr_SeparacionSolver.Visible = False
		'
		'PanelSolver
		'
		Me.PanelSolver.BackColor = System.Drawing.Color.Silver
		Me.PanelSolver.Controls.Add(Me.Label8)
		Me.PanelSolver.Controls.Add(Me.lblNomComercialSolver)
		Me.PanelSolver.Controls.Add(Me.Label11)
		Me.PanelSolver.Controls.Add(Me.Label12)
		Me.PanelSolver.Controls.Add(Me.Label13)
		Me.PanelSolver.Location = New System.Drawing.Point(1, 1)
		Me.PanelSolver.Name = "PanelSolver"
		Me.PanelSolver.Size = New System.Drawing.Size(306, 241)
		Me.PanelSolver.TabIndex = 261
		Me.PanelSolver.Visible = False
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label8.Location = New System.Drawing.Point(96, 196)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(115, 16)
		Me.Label8.TabIndex = 27
		Me.Label8.Text = "MÁS INFORMACIÓN"
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblNomComercialSolver
		'
		Me.lblNomComercialSolver.BackColor = System.Drawing.Color.Transparent
		Me.lblNomComercialSolver.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
		Me.lblNomComercialSolver.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblNomComercialSolver.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblNomComercialSolver.Location = New System.Drawing.Point(12, 90)
		Me.lblNomComercialSolver.Name = "lblNomComercialSolver"
		Me.lblNomComercialSolver.Size = New System.Drawing.Size(283, 58)
		Me.lblNomComercialSolver.TabIndex = 26
		Me.lblNomComercialSolver.Text = "ASESORIA EJEMPLO"
		Me.lblNomComercialSolver.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.Color.Transparent
		Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label11.Location = New System.Drawing.Point(59, 159)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(200, 16)
		Me.Label11.TabIndex = 6
		Me.Label11.Text = "900 000 001 info@asesoria.example"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.Color.Transparent
		Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label12.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label12.Location = New System.Drawing.Point(77, 179)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(152, 16)
		Me.Label12.TabIndex = 5
		Me.Label12.Text = "www.asesoria.example"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Font = New System.Drawing.Font("Segoe UI", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label13.Location = New System.Drawing.Point(3, 23)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(300, 69)
		Me.Label13.TabIndex = 25
		Me.Label13.Text = "SOCIO"
		Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblComprar
		'
		Me.lblComprar.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblComprar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblComprar.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblComprar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblComprar.Location = New System.Drawing.Point(433, 267)
		Me.lblComprar.Name = "lblComprar"
		Me.lblComprar.Size = New System.Drawing.Size(225, 50)
		Me.lblComprar.TabIndex = 260
		Me.lblComprar.Text = "Comprar"
		Me.lblComprar.UseVisualStyleBackColor = True
		'
		'lblEnvioPromocion
		'
		Me.lblEnvioPromocion.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblEnvioPromocion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblEnvioPromocion.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEnvioPromocion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblEnvioPromocion.Location = New System.Drawing.Point(745, 115)
		Me.lblEnvioPromocion.Name = "lblEnvioPromocion"
		Me.lblEnvioPromocion.Size = New System.Drawing.Size(225, 50)
		Me.lblEnvioPromocion.TabIndex = 259
		Me.lblEnvioPromocion.Text = "Envio de Promoción"
		Me.lblEnvioPromocion.UseVisualStyleBackColor = True
		Me.lblEnvioPromocion.Visible = False
		'
		'lblPlantillaReservas
		'
		Me.lblPlantillaReservas.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblPlantillaReservas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblPlantillaReservas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPlantillaReservas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblPlantillaReservas.Location = New System.Drawing.Point(355, 488)
		Me.lblPlantillaReservas.Name = "lblPlantillaReservas"
		Me.lblPlantillaReservas.Size = New System.Drawing.Size(225, 60)
		Me.lblPlantillaReservas.TabIndex = 258
		Me.lblPlantillaReservas.Text = "Plantilla Reservas"
		Me.lblPlantillaReservas.UseVisualStyleBackColor = True
		Me.lblPlantillaReservas.Visible = False
		'
		'lblPlantilas
		'
		Me.lblPlantilas.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblPlantilas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblPlantilas.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPlantilas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblPlantilas.Location = New System.Drawing.Point(744, 37)
		Me.lblPlantilas.Name = "lblPlantilas"
		Me.lblPlantilas.Size = New System.Drawing.Size(225, 50)
		Me.lblPlantilas.TabIndex = 257
		Me.lblPlantilas.Text = "Plantillas E-mail"
		Me.lblPlantilas.UseVisualStyleBackColor = True
		Me.lblPlantilas.Visible = False
		'
		'lblGrafico
		'
		Me.lblGrafico.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblGrafico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblGrafico.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGrafico.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblGrafico.Location = New System.Drawing.Point(99, 266)
		Me.lblGrafico.Name = "lblGrafico"
		Me.lblGrafico.Size = New System.Drawing.Size(225, 50)
		Me.lblGrafico.TabIndex = 256
		Me.lblGrafico.Text = "Estadisticas"
		Me.lblGrafico.UseVisualStyleBackColor = True
		Me.lblGrafico.Visible = False
		'
		'lblCorreosEnviados
		'
		Me.lblCorreosEnviados.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblCorreosEnviados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblCorreosEnviados.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCorreosEnviados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblCorreosEnviados.Location = New System.Drawing.Point(99, 191)
		Me.lblCorreosEnviados.Name = "lblCorreosEnviados"
		Me.lblCorreosEnviados.Size = New System.Drawing.Size(225, 50)
		Me.lblCorreosEnviados.TabIndex = 255
		Me.lblCorreosEnviados.Text = "Correos Enviados"
		Me.lblCorreosEnviados.UseVisualStyleBackColor = True
		Me.lblCorreosEnviados.Visible = False
		'
		'lblEnvioPuntual
		'
		Me.lblEnvioPuntual.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblEnvioPuntual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblEnvioPuntual.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEnvioPuntual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblEnvioPuntual.Location = New System.Drawing.Point(99, 115)
		Me.lblEnvioPuntual.Name = "lblEnvioPuntual"
		Me.lblEnvioPuntual.Size = New System.Drawing.Size(225, 50)
		Me.lblEnvioPuntual.TabIndex = 254
		Me.lblEnvioPuntual.Text = "Envio Puntual"
		Me.lblEnvioPuntual.UseVisualStyleBackColor = True
		Me.lblEnvioPuntual.Visible = False
		'
		'lblAlta
		'
		Me.lblAlta.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblAlta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblAlta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAlta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblAlta.Location = New System.Drawing.Point(433, 191)
		Me.lblAlta.Name = "lblAlta"
		Me.lblAlta.Size = New System.Drawing.Size(225, 50)
		Me.lblAlta.TabIndex = 253
		Me.lblAlta.Text = "Alta Servicio"
		Me.lblAlta.UseVisualStyleBackColor = True
		'
		'PanelMelsaRex
		'
		Me.PanelMelsaRex.BackColor = System.Drawing.Color.Silver
		Me.PanelMelsaRex.Controls.Add(Me.Label15)
		Me.PanelMelsaRex.Controls.Add(Me.lblNomComercialGS)
		Me.PanelMelsaRex.Controls.Add(Me.Label17)
		Me.PanelMelsaRex.Controls.Add(Me.Label18)
		Me.PanelMelsaRex.Controls.Add(Me.Label19)
		Me.PanelMelsaRex.Location = New System.Drawing.Point(387, 365)
		Me.PanelMelsaRex.Name = "PanelMelsaRex"
		Me.PanelMelsaRex.Size = New System.Drawing.Size(306, 241)
		Me.PanelMelsaRex.TabIndex = 250
		Me.PanelMelsaRex.Visible = False
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.Color.Transparent
		Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label15.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label15.Location = New System.Drawing.Point(96, 196)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(115, 16)
		Me.Label15.TabIndex = 27
		Me.Label15.Text = "MÁS INFORMACIÓN"
		Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblNomComercialGS
		'
		Me.lblNomComercialGS.BackColor = System.Drawing.Color.Transparent
		Me.lblNomComercialGS.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
		Me.lblNomComercialGS.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.lblNomComercialGS.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblNomComercialGS.Location = New System.Drawing.Point(12, 90)
		Me.lblNomComercialGS.Name = "lblNomComercialGS"
		Me.lblNomComercialGS.Size = New System.Drawing.Size(283, 58)
		Me.lblNomComercialGS.TabIndex = 26
		Me.lblNomComercialGS.Text = "ASESORIA EJEMPLO"
		Me.lblNomComercialGS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.Color.Transparent
		Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label17.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label17.Location = New System.Drawing.Point(59, 159)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(189, 16)
		Me.Label17.TabIndex = 6
		Me.Label17.Text = "900 000 002 info@partner.example"
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.Color.Transparent
		Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label18.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label18.Location = New System.Drawing.Point(77, 179)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(152, 16)
		Me.Label18.TabIndex = 5
		Me.Label18.Text = "www.partner.example"
		Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label19
		'
		Me.Label19.BackColor = System.Drawing.Color.Transparent
		Me.Label19.Font = New System.Drawing.Font("Segoe UI", 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label19.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label19.Location = New System.Drawing.Point(3, 23)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(300, 69)
		Me.Label19.TabIndex = 25
		Me.Label19.Text = "PARTNER"
		Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblEstadisticas
		'
		Me.lblEstadisticas.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblEstadisticas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblEstadisticas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEstadisticas.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblEstadisticas.Location = New System.Drawing.Point(89, 470)
		Me.lblEstadisticas.Name = "lblEstadisticas"
		Me.lblEstadisticas.Size = New System.Drawing.Size(225, 60)
		Me.lblEstadisticas.TabIndex = 57
		Me.lblEstadisticas.Text = "Estadisticas"
		Me.lblEstadisticas.UseVisualStyleBackColor = True
		Me.lblEstadisticas.Visible = False
		'
		'PanelTPV
		'
		Me.PanelTPV.BackColor = System.Drawing.Color.Silver
		Me.PanelTPV.Controls.Add(Me.Label3)
		Me.PanelTPV.Controls.Add(Me.Label1)
		Me.PanelTPV.Controls.Add(Me.Label6)
		Me.PanelTPV.Controls.Add(Me.Label2)
		Me.PanelTPV.Controls.Add(Me.Label4)
		Me.PanelTPV.Location = New System.Drawing.Point(871, 115)
		Me.PanelTPV.Name = "PanelTPV"
		Me.PanelTPV.Size = New System.Drawing.Size(306, 241)
		Me.PanelTPV.TabIndex = 242
		Me.PanelTPV.Visible = False
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label3.Location = New System.Drawing.Point(96, 208)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(115, 16)
		Me.Label3.TabIndex = 27
		Me.Label3.Text = "MÁS INFORMACIÓN"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
		Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label1.Location = New System.Drawing.Point(12, 113)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(283, 58)
		Me.Label1.TabIndex = 26
		Me.Label1.Text = "CONSULTAR HORARIO"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label6.Location = New System.Drawing.Point(59, 171)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(189, 16)
		Me.Label6.TabIndex = 6
		Me.Label6.Text = "Por Poblaciones"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
		Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label2.Location = New System.Drawing.Point(77, 191)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(152, 16)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "Días/Horas/Minutos"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Font = New System.Drawing.Font("Segoe UI", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
		Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label4.Location = New System.Drawing.Point(16, 7)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(273, 116)
		Me.Label4.TabIndex = 25
		Me.Label4.Text = "T.P.V"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'PanelInferior
		'
		Me.PanelInferior.BackColor = System.Drawing.Color.Transparent
		Me.PanelInferior.Controls.Add(Me.bt_salir)
		Me.PanelInferior.Location = New System.Drawing.Point(1, 648)
		Me.PanelInferior.Name = "PanelInferior"
		Me.PanelInferior.Size = New System.Drawing.Size(1024, 126)
		Me.PanelInferior.TabIndex = 1
		'
		'PanelSuperior
		'
		Me.PanelSuperior.BackColor = System.Drawing.Color.Transparent
		Me.PanelSuperior.Controls.Add(Me.Label9)
		Me.PanelSuperior.Controls.Add(Me.lblEnviados)
		Me.PanelSuperior.Controls.Add(Me.Label7)
		Me.PanelSuperior.Controls.Add(Me.lblDisponibles)
		Me.PanelSuperior.Controls.Add(Me.Label5)
		Me.PanelSuperior.Controls.Add(Me.lblID)
		Me.PanelSuperior.Controls.Add(Me.PictureBox2)
		Me.PanelSuperior.Controls.Add(Me.lb_tituloprograma)
		Me.PanelSuperior.Controls.Add(Me.Bandera)
		Me.PanelSuperior.Location = New System.Drawing.Point(1, -1)
		Me.PanelSuperior.Name = "PanelSuperior"
		Me.PanelSuperior.Size = New System.Drawing.Size(1024, 90)
		Me.PanelSuperior.TabIndex = 0
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(586, 58)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(88, 18)
		Me.Label9.TabIndex = 238
		Me.Label9.Text = "Sms enviados:"
		Me.Label9.Visible = False
		'
		'lblEnviados
		'
		Me.lblEnviados.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEnviados.Location = New System.Drawing.Point(803, 58)
		Me.lblEnviados.Name = "lblEnviados"
		Me.lblEnviados.Size = New System.Drawing.Size(155, 23)
		Me.lblEnviados.TabIndex = 239
		Me.lblEnviados.Text = "Label6"
		Me.lblEnviados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblEnviados.Visible = False
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.Location = New System.Drawing.Point(586, 35)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(60, 18)
		Me.Label7.TabIndex = 236
		Me.Label7.Text = "Creditos:"
		Me.Label7.Visible = False
		'
		'lblDisponibles
		'
		Me.lblDisponibles.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDisponibles.Location = New System.Drawing.Point(808, 31)
		Me.lblDisponibles.Name = "lblDisponibles"
		Me.lblDisponibles.Size = New System.Drawing.Size(151, 23)
		Me.lblDisponibles.TabIndex = 237
		Me.lblDisponibles.Text = "Label6"
		Me.lblDisponibles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblDisponibles.Visible = False
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(586, 5)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(94, 23)
		Me.Label5.TabIndex = 234
		Me.Label5.Text = "Num.Cliente:"
		Me.Label5.Visible = False
		'
		'lblID
		'
		Me.lblID.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblID.Location = New System.Drawing.Point(724, 5)
		Me.lblID.Name = "lblID"
		Me.lblID.Size = New System.Drawing.Size(234, 23)
		Me.lblID.TabIndex = 235
		Me.lblID.Text = "Label6"
		Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblID.Visible = False
		'
		'lb_tituloprograma
		'
		Me.lb_tituloprograma.AutoSize = True
		Me.lb_tituloprograma.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lb_tituloprograma.Location = New System.Drawing.Point(97, 31)
		Me.lb_tituloprograma.Name = "lb_tituloprograma"
		Me.lb_tituloprograma.Size = New System.Drawing.Size(217, 29)
		Me.lb_tituloprograma.TabIndex = 24
		Me.lb_tituloprograma.Text = "GESTION SMS PLUS"
		'
		'tmrIdiomas
		'
		Me.tmrIdiomas.Interval = 5000
		'
		'bt_salir
		'
		Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
		Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.bt_salir.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.bt_salir.ForeColor = System.Drawing.Color.Black
		Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
		Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.bt_salir.Location = New System.Drawing.Point(25, 5)
		Me.bt_salir.Name = "bt_salir"
		Me.bt_salir.Size = New System.Drawing.Size(944, 60)
		Me.bt_salir.TabIndex = 4
		Me.bt_salir.Text = "SALIR "
		Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.bt_salir.UseVisualStyleBackColor = True
		'
		'lblConf
		'
		Me.lblConf.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblConf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblConf.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.lblConf.Image = CType(resources.GetObject("lblConf.Image"), System.Drawing.Image)
		Me.lblConf.Location = New System.Drawing.Point(32, 365)
		Me.lblConf.Name = "lblConf"
		Me.lblConf.Size = New System.Drawing.Size(67, 60)
		Me.lblConf.TabIndex = 263
		Me.lblConf.UseVisualStyleBackColor = True
		Me.lblConf.Visible = False
		'
		'btnComprar
		'
		Me.btnComprar.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnComprar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnComprar.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnComprar.Image = CType(resources.GetObject("btnComprar.Image"), System.Drawing.Image)
		Me.btnComprar.Location = New System.Drawing.Point(367, 267)
		Me.btnComprar.Name = "btnComprar"
		Me.btnComprar.Size = New System.Drawing.Size(67, 50)
		Me.btnComprar.TabIndex = 247
		Me.btnComprar.UseVisualStyleBackColor = True
		'
		'btnEstadisticas
		'
		Me.btnEstadisticas.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnEstadisticas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnEstadisticas.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnEstadisticas.Image = CType(resources.GetObject("btnEstadisticas.Image"), System.Drawing.Image)
		Me.btnEstadisticas.Location = New System.Drawing.Point(22, 470)
		Me.btnEstadisticas.Name = "btnEstadisticas"
		Me.btnEstadisticas.Size = New System.Drawing.Size(67, 60)
		Me.btnEstadisticas.TabIndex = 42
		Me.btnEstadisticas.UseVisualStyleBackColor = True
		Me.btnEstadisticas.Visible = False
		'
		'btnGrafico
		'
		Me.btnGrafico.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnGrafico.FlatAppearance.BorderColor = System.Drawing.Color.Black
		Me.btnGrafico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnGrafico.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnGrafico.Image = CType(resources.GetObject("btnGrafico.Image"), System.Drawing.Image)
		Me.btnGrafico.Location = New System.Drawing.Point(35, 266)
		Me.btnGrafico.Name = "btnGrafico"
		Me.btnGrafico.Size = New System.Drawing.Size(67, 50)
		Me.btnGrafico.TabIndex = 244
		Me.btnGrafico.UseVisualStyleBackColor = True
		Me.btnGrafico.Visible = False
		'
		'btnCorreosEnviados
		'
		Me.btnCorreosEnviados.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnCorreosEnviados.FlatAppearance.BorderColor = System.Drawing.Color.Black
		Me.btnCorreosEnviados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnCorreosEnviados.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnCorreosEnviados.Image = CType(resources.GetObject("btnCorreosEnviados.Image"), System.Drawing.Image)
		Me.btnCorreosEnviados.Location = New System.Drawing.Point(35, 191)
		Me.btnCorreosEnviados.Name = "btnCorreosEnviados"
		Me.btnCorreosEnviados.Size = New System.Drawing.Size(67, 50)
		Me.btnCorreosEnviados.TabIndex = 243
		Me.btnCorreosEnviados.UseVisualStyleBackColor = True
		Me.btnCorreosEnviados.Visible = False
		'
		'btnEnvioPromocion
		'
		Me.btnEnvioPromocion.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnEnvioPromocion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnEnvioPromocion.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnEnvioPromocion.Image = CType(resources.GetObject("btnEnvioPromocion.Image"), System.Drawing.Image)
		Me.btnEnvioPromocion.Location = New System.Drawing.Point(679, 115)
		Me.btnEnvioPromocion.Name = "btnEnvioPromocion"
		Me.btnEnvioPromocion.Size = New System.Drawing.Size(67, 50)
		Me.btnEnvioPromocion.TabIndex = 61
		Me.btnEnvioPromocion.UseVisualStyleBackColor = True
		Me.btnEnvioPromocion.Visible = False
		'
		'btnPlantillaReservas
		'
		Me.btnPlantillaReservas.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnPlantillaReservas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnPlantillaReservas.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnPlantillaReservas.Image = CType(resources.GetObject("btnPlantillaReservas.Image"), System.Drawing.Image)
		Me.btnPlantillaReservas.Location = New System.Drawing.Point(289, 488)
		Me.btnPlantillaReservas.Name = "btnPlantillaReservas"
		Me.btnPlantillaReservas.Size = New System.Drawing.Size(67, 60)
		Me.btnPlantillaReservas.TabIndex = 59
		Me.btnPlantillaReservas.UseVisualStyleBackColor = True
		Me.btnPlantillaReservas.Visible = False
		'
		'btnEnvioPuntual
		'
		Me.btnEnvioPuntual.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnEnvioPuntual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnEnvioPuntual.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnEnvioPuntual.Image = CType(resources.GetObject("btnEnvioPuntual.Image"), System.Drawing.Image)
		Me.btnEnvioPuntual.Location = New System.Drawing.Point(33, 115)
		Me.btnEnvioPuntual.Name = "btnEnvioPuntual"
		Me.btnEnvioPuntual.Size = New System.Drawing.Size(67, 50)
		Me.btnEnvioPuntual.TabIndex = 44
		Me.btnEnvioPuntual.UseVisualStyleBackColor = True
		Me.btnEnvioPuntual.Visible = False
		'
		'btnPlantillas
		'
		Me.btnPlantillas.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnPlantillas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnPlantillas.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnPlantillas.Image = CType(resources.GetObject("btnPlantillas.Image"), System.Drawing.Image)
		Me.btnPlantillas.Location = New System.Drawing.Point(678, 37)
		Me.btnPlantillas.Name = "btnPlantillas"
		Me.btnPlantillas.Size = New System.Drawing.Size(67, 50)
		Me.btnPlantillas.TabIndex = 40
		Me.btnPlantillas.UseVisualStyleBackColor = True
		Me.btnPlantillas.Visible = False
		'
		'bt_Alta
		'
		Me.bt_Alta.Cursor = System.Windows.Forms.Cursors.Hand
		Me.bt_Alta.FlatAppearance.BorderColor = System.Drawing.Color.Black
		Me.bt_Alta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.bt_Alta.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.bt_Alta.Image = CType(resources.GetObject("bt_Alta.Image"), System.Drawing.Image)
		Me.bt_Alta.Location = New System.Drawing.Point(367, 191)
		Me.bt_Alta.Name = "bt_Alta"
		Me.bt_Alta.Size = New System.Drawing.Size(67, 50)
		Me.bt_Alta.TabIndex = 38
		Me.bt_Alta.UseVisualStyleBackColor = True
		'
		'PictureBox2
		'
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(25, 22)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
		Me.PictureBox2.TabIndex = 95
		Me.PictureBox2.TabStop = False
		Me.PictureBox2.Tag = "PromoMaster"
		'
		'Bandera
		'
		Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
		Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Bandera.Location = New System.Drawing.Point(982, 3)
		Me.Bandera.Name = "Bandera"
		Me.Bandera.Size = New System.Drawing.Size(23, 18)
		Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.Bandera.TabIndex = 20
		Me.Bandera.TabStop = False
		'
		'frmPrincipal
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1008, 729)
		Me.Controls.Add(Me.PanelInferior)
		Me.Controls.Add(Me.PanelFondo)
		Me.Controls.Add(Me.PanelSuperior)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmPrincipal"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Gestion SMS Plus"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.PanelFondo.ResumeLayout(False)
		Me.fr_SeparacionSolver.ResumeLayout(False)
		Me.PanelSolver.ResumeLayout(False)
		Me.PanelMelsaRex.ResumeLayout(False)
		Me.PanelTPV.ResumeLayout(False)
		Me.PanelInferior.ResumeLayout(False)
		Me.PanelSuperior.ResumeLayout(False)
		Me.PanelSuperior.PerformLayout()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents PanelFondo As System.Windows.Forms.Panel
	Friend WithEvents PanelInferior As System.Windows.Forms.Panel
	Friend WithEvents PanelSuperior As System.Windows.Forms.Panel
	Friend WithEvents Bandera As System.Windows.Forms.PictureBox
	Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
	Friend WithEvents btnEnvioPuntual As System.Windows.Forms.Button
	Friend WithEvents btnEstadisticas As System.Windows.Forms.Button
	Friend WithEvents btnPlantillas As System.Windows.Forms.Button
	Friend WithEvents bt_Alta As System.Windows.Forms.Button
	Friend WithEvents lb_tituloprograma As System.Windows.Forms.Label
    Friend WithEvents lblEstadisticas As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblEnviados As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDisponibles As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents btnPlantillaReservas As System.Windows.Forms.Button
    Friend WithEvents bt_salir As System.Windows.Forms.Button
    Friend WithEvents PanelTPV As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnEnvioPromocion As System.Windows.Forms.Button
    Friend WithEvents btnGrafico As System.Windows.Forms.Button
    Friend WithEvents btnCorreosEnviados As System.Windows.Forms.Button
    Friend WithEvents btnComprar As System.Windows.Forms.Button
	Friend WithEvents PanelMelsaRex As System.Windows.Forms.Panel
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents lblNomComercialGS As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblAlta As System.Windows.Forms.Button
    Friend WithEvents lblComprar As System.Windows.Forms.Button
    Friend WithEvents lblEnvioPromocion As System.Windows.Forms.Button
    Friend WithEvents lblPlantillaReservas As System.Windows.Forms.Button
    Friend WithEvents lblPlantilas As System.Windows.Forms.Button
    Friend WithEvents lblGrafico As System.Windows.Forms.Button
    Friend WithEvents lblCorreosEnviados As System.Windows.Forms.Button
    Friend WithEvents lblEnvioPuntual As System.Windows.Forms.Button
    Friend WithEvents PanelSolver As System.Windows.Forms.Panel
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents lblNomComercialSolver As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionSolver As System.Windows.Forms.Panel
    Friend WithEvents btnConf As System.Windows.Forms.Button
    Friend WithEvents lblConf As System.Windows.Forms.Button

End Class
