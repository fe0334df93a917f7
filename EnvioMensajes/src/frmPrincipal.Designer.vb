<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_SeparacionSolver = New System.Windows.Forms.Panel()
        Me.PanelSolver = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNomComercialSolver = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblPlantilas = New System.Windows.Forms.Button()
        Me.lblEnvioPuntual = New System.Windows.Forms.Button()
        Me.lblAlta = New System.Windows.Forms.Button()
        Me.PanelMelsaRex = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblNomComercialGS = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lb_tituloprograma = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.SeparacionPanelInferior = New System.Windows.Forms.Panel()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.lblCorreosEnviados = New System.Windows.Forms.Button()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.PanelFondo = New System.Windows.Forms.Panel()
        Me.btnCorreosEnviados = New System.Windows.Forms.Button()
        Me.PanelTPV = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnEnvioPuntual = New System.Windows.Forms.Button()
        Me.btnPlantillas = New System.Windows.Forms.Button()
        Me.bt_Alta = New System.Windows.Forms.Button()
        Me.Separacion_PanelSuperior = New System.Windows.Forms.Panel()
        Me.fr_SeparacionSolver.SuspendLayout()
        Me.PanelSolver.SuspendLayout()
        Me.PanelMelsaRex.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SeparacionPanelInferior.SuspendLayout()
        Me.PanelFondo.SuspendLayout()
        Me.PanelTPV.SuspendLayout()
        Me.Separacion_PanelSuperior.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(12, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(283, 58)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Taquilla Central"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fr_SeparacionSolver
        '
        Me.fr_SeparacionSolver.Controls.Add(Me.PanelSolver)
        Me.fr_SeparacionSolver.Location = New System.Drawing.Point(713, 495)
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
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(96, 196)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 16)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "910 00 00 00"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNomComercialSolver
        '
        Me.lblNomComercialSolver.BackColor = System.Drawing.Color.Transparent
        Me.lblNomComercialSolver.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblNomComercialSolver.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomComercialSolver.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomComercialSolver.Location = New System.Drawing.Point(12, 90)
        Me.lblNomComercialSolver.Name = "lblNomComercialSolver"
        Me.lblNomComercialSolver.Size = New System.Drawing.Size(283, 58)
        Me.lblNomComercialSolver.TabIndex = 26
        Me.lblNomComercialSolver.Text = "Nexoria Punto de Venta"
        Me.lblNomComercialSolver.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(59, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(200, 16)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = " 1 , Calle Ejemplo, Madrid 28000"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label12.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(77, 179)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 16)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "ventas@nexoria.example"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(3, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(300, 69)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Nexoria"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(77, 191)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "www.daventis.example"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 80.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(16, -19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(273, 130)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "A"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 85)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 262
        '
        'lblPlantilas
        '
        Me.lblPlantilas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPlantilas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPlantilas.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlantilas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPlantilas.Location = New System.Drawing.Point(744, 207)
        Me.lblPlantilas.Name = "lblPlantilas"
        Me.lblPlantilas.Size = New System.Drawing.Size(225, 50)
        Me.lblPlantilas.TabIndex = 257
        Me.lblPlantilas.Text = "Gest. Plantillas"
        Me.lblPlantilas.UseVisualStyleBackColor = True
        '
        'lblEnvioPuntual
        '
        Me.lblEnvioPuntual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblEnvioPuntual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEnvioPuntual.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnvioPuntual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEnvioPuntual.Location = New System.Drawing.Point(99, 285)
        Me.lblEnvioPuntual.Name = "lblEnvioPuntual"
        Me.lblEnvioPuntual.Size = New System.Drawing.Size(225, 50)
        Me.lblEnvioPuntual.TabIndex = 254
        Me.lblEnvioPuntual.Text = "Envio Puntual"
        Me.lblEnvioPuntual.UseVisualStyleBackColor = True
        '
        'lblAlta
        '
        Me.lblAlta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAlta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlta.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlta.Location = New System.Drawing.Point(99, 207)
        Me.lblAlta.Name = "lblAlta"
        Me.lblAlta.Size = New System.Drawing.Size(225, 50)
        Me.lblAlta.TabIndex = 253
        Me.lblAlta.Text = "Alta Mensajes"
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
        Me.PanelMelsaRex.Location = New System.Drawing.Point(368, 395)
        Me.PanelMelsaRex.Name = "PanelMelsaRex"
        Me.PanelMelsaRex.Size = New System.Drawing.Size(306, 241)
        Me.PanelMelsaRex.TabIndex = 250
        Me.PanelMelsaRex.Visible = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label15.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(96, 196)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(115, 16)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "910 00 00 00"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNomComercialGS
        '
        Me.lblNomComercialGS.BackColor = System.Drawing.Color.Transparent
        Me.lblNomComercialGS.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblNomComercialGS.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomComercialGS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomComercialGS.Location = New System.Drawing.Point(12, 90)
        Me.lblNomComercialGS.Name = "lblNomComercialGS"
        Me.lblNomComercialGS.Size = New System.Drawing.Size(283, 58)
        Me.lblNomComercialGS.TabIndex = 26
        Me.lblNomComercialGS.Text = "Nexoria Punto de Venta"
        Me.lblNomComercialGS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(59, 159)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(189, 16)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Calle Ejemplo 1, Madrid 28000"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label18.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(77, 179)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(152, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "ventas@nexoria.example"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(3, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(300, 69)
        Me.Label19.TabIndex = 25
        Me.Label19.Text = "daventis"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(59, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(189, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Calle Ejemplo 1, Madrid 28000"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(25, 22)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.TabIndex = 95
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "icono"
        '
        'lb_tituloprograma
        '
        Me.lb_tituloprograma.AutoSize = True
        Me.lb_tituloprograma.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_tituloprograma.Location = New System.Drawing.Point(97, 31)
        Me.lb_tituloprograma.Name = "lb_tituloprograma"
        Me.lb_tituloprograma.Size = New System.Drawing.Size(266, 29)
        Me.lb_tituloprograma.TabIndex = 24
        Me.lb_tituloprograma.Text = "Taquilla Central"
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
        'SeparacionPanelInferior
        '
        Me.SeparacionPanelInferior.BackColor = System.Drawing.Color.Transparent
        Me.SeparacionPanelInferior.Controls.Add(Me.bt_salir)
        Me.SeparacionPanelInferior.Location = New System.Drawing.Point(0, 649)
        Me.SeparacionPanelInferior.Name = "SeparacionPanelInferior"
        Me.SeparacionPanelInferior.Size = New System.Drawing.Size(1024, 120)
        Me.SeparacionPanelInferior.TabIndex = 3
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.Location = New System.Drawing.Point(33, 5)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(937, 60)
        Me.bt_salir.TabIndex = 4
        Me.bt_salir.Text = "Salir"
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'lblCorreosEnviados
        '
        Me.lblCorreosEnviados.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCorreosEnviados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCorreosEnviados.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorreosEnviados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCorreosEnviados.Location = New System.Drawing.Point(744, 285)
        Me.lblCorreosEnviados.Name = "lblCorreosEnviados"
        Me.lblCorreosEnviados.Size = New System.Drawing.Size(225, 50)
        Me.lblCorreosEnviados.TabIndex = 255
        Me.lblCorreosEnviados.Text = "Correos Enviados"
        Me.lblCorreosEnviados.UseVisualStyleBackColor = True
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.PanelFondo.Controls.Add(Me.fr_SeparacionSolver)
        Me.PanelFondo.Controls.Add(Me.lblPlantilas)
        Me.PanelFondo.Controls.Add(Me.lblCorreosEnviados)
        Me.PanelFondo.Controls.Add(Me.lblEnvioPuntual)
        Me.PanelFondo.Controls.Add(Me.lblAlta)
        Me.PanelFondo.Controls.Add(Me.PanelMelsaRex)
        Me.PanelFondo.Controls.Add(Me.btnCorreosEnviados)
        Me.PanelFondo.Controls.Add(Me.PanelTPV)
        Me.PanelFondo.Controls.Add(Me.btnEnvioPuntual)
        Me.PanelFondo.Controls.Add(Me.btnPlantillas)
        Me.PanelFondo.Controls.Add(Me.bt_Alta)
        Me.PanelFondo.Controls.Add(Me.Separacion_PanelSuperior)
        Me.PanelFondo.Location = New System.Drawing.Point(0, 0)
        Me.PanelFondo.Name = "PanelFondo"
        Me.PanelFondo.Size = New System.Drawing.Size(1024, 648)
        Me.PanelFondo.TabIndex = 2
        '
        'btnCorreosEnviados
        '
        Me.btnCorreosEnviados.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCorreosEnviados.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnCorreosEnviados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCorreosEnviados.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnCorreosEnviados.Image = CType(resources.GetObject("btnCorreosEnviados.Image"), System.Drawing.Image)
        Me.btnCorreosEnviados.Location = New System.Drawing.Point(680, 285)
        Me.btnCorreosEnviados.Name = "btnCorreosEnviados"
        Me.btnCorreosEnviados.Size = New System.Drawing.Size(67, 50)
        Me.btnCorreosEnviados.TabIndex = 243
        Me.btnCorreosEnviados.UseVisualStyleBackColor = True
        '
        'PanelTPV
        '
        Me.PanelTPV.BackColor = System.Drawing.Color.Silver
        Me.PanelTPV.Controls.Add(Me.Label3)
        Me.PanelTPV.Controls.Add(Me.Label1)
        Me.PanelTPV.Controls.Add(Me.Label6)
        Me.PanelTPV.Controls.Add(Me.Label2)
        Me.PanelTPV.Controls.Add(Me.Label4)
        Me.PanelTPV.Location = New System.Drawing.Point(351, 148)
        Me.PanelTPV.Name = "PanelTPV"
        Me.PanelTPV.Size = New System.Drawing.Size(306, 241)
        Me.PanelTPV.TabIndex = 242
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(96, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 16)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "910 00 00 00"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnEnvioPuntual
        '
        Me.btnEnvioPuntual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEnvioPuntual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnvioPuntual.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnEnvioPuntual.Image = CType(resources.GetObject("btnEnvioPuntual.Image"), System.Drawing.Image)
        Me.btnEnvioPuntual.Location = New System.Drawing.Point(33, 285)
        Me.btnEnvioPuntual.Name = "btnEnvioPuntual"
        Me.btnEnvioPuntual.Size = New System.Drawing.Size(67, 50)
        Me.btnEnvioPuntual.TabIndex = 44
        Me.btnEnvioPuntual.UseVisualStyleBackColor = True
        '
        'btnPlantillas
        '
        Me.btnPlantillas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlantillas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlantillas.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnPlantillas.Image = CType(resources.GetObject("btnPlantillas.Image"), System.Drawing.Image)
        Me.btnPlantillas.Location = New System.Drawing.Point(678, 207)
        Me.btnPlantillas.Name = "btnPlantillas"
        Me.btnPlantillas.Size = New System.Drawing.Size(67, 50)
        Me.btnPlantillas.TabIndex = 40
        Me.btnPlantillas.UseVisualStyleBackColor = True
        '
        'bt_Alta
        '
        Me.bt_Alta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_Alta.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.bt_Alta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_Alta.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.bt_Alta.Image = CType(resources.GetObject("bt_Alta.Image"), System.Drawing.Image)
        Me.bt_Alta.Location = New System.Drawing.Point(33, 207)
        Me.bt_Alta.Name = "bt_Alta"
        Me.bt_Alta.Size = New System.Drawing.Size(67, 50)
        Me.bt_Alta.TabIndex = 38
        Me.bt_Alta.UseVisualStyleBackColor = True
        '
        'Separacion_PanelSuperior
        '
        Me.Separacion_PanelSuperior.BackColor = System.Drawing.Color.Transparent
        Me.Separacion_PanelSuperior.Controls.Add(Me.fr_SeparacionH1)
        Me.Separacion_PanelSuperior.Controls.Add(Me.PictureBox2)
        Me.Separacion_PanelSuperior.Controls.Add(Me.lb_tituloprograma)
        Me.Separacion_PanelSuperior.Controls.Add(Me.Bandera)
        Me.Separacion_PanelSuperior.Location = New System.Drawing.Point(0, 0)
        Me.Separacion_PanelSuperior.Name = "Separacion_PanelSuperior"
        Me.Separacion_PanelSuperior.Size = New System.Drawing.Size(1024, 90)
        Me.Separacion_PanelSuperior.TabIndex = 0
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.SeparacionPanelInferior)
        Me.Controls.Add(Me.PanelFondo)
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Taquilla Central"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fr_SeparacionSolver.ResumeLayout(False)
        Me.PanelSolver.ResumeLayout(False)
        Me.PanelMelsaRex.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SeparacionPanelInferior.ResumeLayout(False)
        Me.PanelFondo.ResumeLayout(False)
        Me.PanelTPV.ResumeLayout(False)
        Me.Separacion_PanelSuperior.ResumeLayout(False)
        Me.Separacion_PanelSuperior.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionSolver As System.Windows.Forms.Panel
    Friend WithEvents PanelSolver As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblNomComercialSolver As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblPlantilas As System.Windows.Forms.Button
    Friend WithEvents lblEnvioPuntual As System.Windows.Forms.Button
    Friend WithEvents lblAlta As System.Windows.Forms.Button
    Friend WithEvents PanelMelsaRex As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblNomComercialGS As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lb_tituloprograma As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents SeparacionPanelInferior As System.Windows.Forms.Panel
    Friend WithEvents bt_salir As System.Windows.Forms.Button
    Friend WithEvents lblCorreosEnviados As System.Windows.Forms.Button
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents PanelFondo As System.Windows.Forms.Panel
    Friend WithEvents btnCorreosEnviados As System.Windows.Forms.Button
    Friend WithEvents PanelTPV As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnEnvioPuntual As System.Windows.Forms.Button
    Friend WithEvents btnPlantillas As System.Windows.Forms.Button
    Friend WithEvents bt_Alta As System.Windows.Forms.Button
    Friend WithEvents Separacion_PanelSuperior As System.Windows.Forms.Panel
End Class
