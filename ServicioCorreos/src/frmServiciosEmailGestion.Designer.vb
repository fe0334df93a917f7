<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServiciosEmailGestion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServiciosEmailGestion))
        Me.lblEnvioPromocion = New System.Windows.Forms.Button()
        Me.lblPlantilas = New System.Windows.Forms.Button()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.lblCargarDatos = New System.Windows.Forms.Button()
        Me.PanelInferior = New System.Windows.Forms.Panel()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.PanelSuperior = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lb_tituloprograma = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.PanelFondo = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblCargados = New System.Windows.Forms.Label()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblCuentaEnvios = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.progreso = New System.Windows.Forms.ProgressBar()
        Me.btnEnvioPromocion = New System.Windows.Forms.Button()
        Me.btnCargarDatos = New System.Windows.Forms.Button()
        Me.btnPlantillas = New System.Windows.Forms.Button()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.PanelInferior.SuspendLayout()
        Me.PanelSuperior.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFondo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frEspera.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEnvioPromocion
        '
        Me.lblEnvioPromocion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblEnvioPromocion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEnvioPromocion.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnvioPromocion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEnvioPromocion.Location = New System.Drawing.Point(434, 253)
        Me.lblEnvioPromocion.Name = "lblEnvioPromocion"
        Me.lblEnvioPromocion.Size = New System.Drawing.Size(225, 50)
        Me.lblEnvioPromocion.TabIndex = 259
        Me.lblEnvioPromocion.Text = "Envio Promoción"
        Me.lblEnvioPromocion.UseVisualStyleBackColor = True
        '
        'lblPlantilas
        '
        Me.lblPlantilas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPlantilas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPlantilas.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlantilas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPlantilas.Location = New System.Drawing.Point(433, 175)
        Me.lblPlantilas.Name = "lblPlantilas"
        Me.lblPlantilas.Size = New System.Drawing.Size(225, 50)
        Me.lblPlantilas.TabIndex = 257
        Me.lblPlantilas.Text = "Plantillas"
        Me.lblPlantilas.UseVisualStyleBackColor = True
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'lblCargarDatos
        '
        Me.lblCargarDatos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCargarDatos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCargarDatos.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCargarDatos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCargarDatos.Location = New System.Drawing.Point(434, 102)
        Me.lblCargarDatos.Name = "lblCargarDatos"
        Me.lblCargarDatos.Size = New System.Drawing.Size(225, 50)
        Me.lblCargarDatos.TabIndex = 254
        Me.lblCargarDatos.Text = "Cargar Datos"
        Me.lblCargarDatos.UseVisualStyleBackColor = True
        '
        'PanelInferior
        '
        Me.PanelInferior.BackColor = System.Drawing.Color.Transparent
        Me.PanelInferior.Controls.Add(Me.bt_salir)
        Me.PanelInferior.Location = New System.Drawing.Point(2, 651)
        Me.PanelInferior.Name = "PanelInferior"
        Me.PanelInferior.Size = New System.Drawing.Size(1024, 126)
        Me.PanelInferior.TabIndex = 7
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.Location = New System.Drawing.Point(25, 5)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(944, 60)
        Me.bt_salir.TabIndex = 4
        Me.bt_salir.Text = "Salir"
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'PanelSuperior
        '
        Me.PanelSuperior.BackColor = System.Drawing.Color.Transparent
        Me.PanelSuperior.Controls.Add(Me.PictureBox2)
        Me.PanelSuperior.Controls.Add(Me.lb_tituloprograma)
        Me.PanelSuperior.Controls.Add(Me.Bandera)
        Me.PanelSuperior.Location = New System.Drawing.Point(2, 2)
        Me.PanelSuperior.Name = "PanelSuperior"
        Me.PanelSuperior.Size = New System.Drawing.Size(1024, 90)
        Me.PanelSuperior.TabIndex = 5
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(25, 22)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.TabIndex = 95
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "113"
        '
        'lb_tituloprograma
        '
        Me.lb_tituloprograma.AutoSize = True
        Me.lb_tituloprograma.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_tituloprograma.Location = New System.Drawing.Point(97, 31)
        Me.lb_tituloprograma.Name = "lb_tituloprograma"
        Me.lb_tituloprograma.Size = New System.Drawing.Size(217, 29)
        Me.lb_tituloprograma.TabIndex = 24
        Me.lb_tituloprograma.Text = "Servicios de Email"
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
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.PanelFondo.Controls.Add(Me.Button4)
        Me.PanelFondo.Controls.Add(Me.Panel1)
        Me.PanelFondo.Controls.Add(Me.Button2)
        Me.PanelFondo.Controls.Add(Me.Button1)
        Me.PanelFondo.Controls.Add(Me.lblCargados)
        Me.PanelFondo.Controls.Add(Me.frEspera)
        Me.PanelFondo.Controls.Add(Me.lblEnvioPromocion)
        Me.PanelFondo.Controls.Add(Me.lblPlantilas)
        Me.PanelFondo.Controls.Add(Me.lblCargarDatos)
        Me.PanelFondo.Controls.Add(Me.btnEnvioPromocion)
        Me.PanelFondo.Controls.Add(Me.btnCargarDatos)
        Me.PanelFondo.Controls.Add(Me.btnPlantillas)
        Me.PanelFondo.Location = New System.Drawing.Point(2, 93)
        Me.PanelFondo.Name = "PanelFondo"
        Me.PanelFondo.Size = New System.Drawing.Size(1024, 557)
        Me.PanelFondo.TabIndex = 6
        '
        'Button4
        '
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(53, 27)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(171, 50)
        Me.Button4.TabIndex = 265
        Me.Button4.Text = "Correos Repes"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(368, 324)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 100)
        Me.Panel1.TabIndex = 264
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(182, 48)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(148, 26)
        Me.Button3.TabIndex = 264
        Me.Button3.Text = "Despublicar"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(3, 54)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(179, 14)
        Me.txtEmail.TabIndex = 263
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(342, 23)
        Me.Label1.TabIndex = 262
        Me.Label1.Text = "Introduzca 1 email para despublicar en la web"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(545, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(171, 50)
        Me.Button2.TabIndex = 263
        Me.Button2.Text = "Cargar Datos Nuevo"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(368, 27)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(171, 50)
        Me.Button1.TabIndex = 262
        Me.Button1.Text = "Cargar Datos Antiguo"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblCargados
        '
        Me.lblCargados.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCargados.Location = New System.Drawing.Point(666, 114)
        Me.lblCargados.Name = "lblCargados"
        Me.lblCargados.Size = New System.Drawing.Size(327, 23)
        Me.lblCargados.TabIndex = 261
        Me.lblCargados.Text = "Label1"
        Me.lblCargados.Visible = False
        '
        'frEspera
        '
        Me.frEspera.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frEspera.Controls.Add(Me.lblCuentaEnvios)
        Me.frEspera.Controls.Add(Me.Label9)
        Me.frEspera.Controls.Add(Me.progreso)
        Me.frEspera.Location = New System.Drawing.Point(3, 446)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(994, 106)
        Me.frEspera.TabIndex = 260
        Me.frEspera.Visible = False
        '
        'lblCuentaEnvios
        '
        Me.lblCuentaEnvios.AutoSize = True
        Me.lblCuentaEnvios.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblCuentaEnvios.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCuentaEnvios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCuentaEnvios.Location = New System.Drawing.Point(750, 19)
        Me.lblCuentaEnvios.Name = "lblCuentaEnvios"
        Me.lblCuentaEnvios.Size = New System.Drawing.Size(0, 29)
        Me.lblCuentaEnvios.TabIndex = 11
        Me.lblCuentaEnvios.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(202, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(590, 30)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Por favor, espere unos instantes mientras se carga el programa"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'progreso
        '
        Me.progreso.Location = New System.Drawing.Point(12, 60)
        Me.progreso.Name = "progreso"
        Me.progreso.Size = New System.Drawing.Size(969, 28)
        Me.progreso.TabIndex = 9
        '
        'btnEnvioPromocion
        '
        Me.btnEnvioPromocion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEnvioPromocion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnvioPromocion.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnEnvioPromocion.Image = CType(resources.GetObject("btnEnvioPromocion.Image"), System.Drawing.Image)
        Me.btnEnvioPromocion.Location = New System.Drawing.Point(368, 253)
        Me.btnEnvioPromocion.Name = "btnEnvioPromocion"
        Me.btnEnvioPromocion.Size = New System.Drawing.Size(67, 50)
        Me.btnEnvioPromocion.TabIndex = 61
        Me.btnEnvioPromocion.UseVisualStyleBackColor = True
        '
        'btnCargarDatos
        '
        Me.btnCargarDatos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCargarDatos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarDatos.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnCargarDatos.Image = CType(resources.GetObject("btnCargarDatos.Image"), System.Drawing.Image)
        Me.btnCargarDatos.Location = New System.Drawing.Point(368, 102)
        Me.btnCargarDatos.Name = "btnCargarDatos"
        Me.btnCargarDatos.Size = New System.Drawing.Size(67, 50)
        Me.btnCargarDatos.TabIndex = 44
        Me.btnCargarDatos.UseVisualStyleBackColor = True
        '
        'btnPlantillas
        '
        Me.btnPlantillas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlantillas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlantillas.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnPlantillas.Image = CType(resources.GetObject("btnPlantillas.Image"), System.Drawing.Image)
        Me.btnPlantillas.Location = New System.Drawing.Point(367, 175)
        Me.btnPlantillas.Name = "btnPlantillas"
        Me.btnPlantillas.Size = New System.Drawing.Size(67, 50)
        Me.btnPlantillas.TabIndex = 40
        Me.btnPlantillas.UseVisualStyleBackColor = True
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 10
        '
        'frmServiciosEmailGestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.PanelInferior)
        Me.Controls.Add(Me.PanelSuperior)
        Me.Controls.Add(Me.PanelFondo)
        Me.Name = "frmServiciosEmailGestion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmServiciosEmailGestion"
        Me.PanelInferior.ResumeLayout(False)
        Me.PanelSuperior.ResumeLayout(False)
        Me.PanelSuperior.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFondo.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frEspera.ResumeLayout(False)
        Me.frEspera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblEnvioPromocion As System.Windows.Forms.Button
    Friend WithEvents lblPlantilas As System.Windows.Forms.Button
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents bt_salir As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblCargarDatos As System.Windows.Forms.Button
    Friend WithEvents btnEnvioPromocion As System.Windows.Forms.Button
    Friend WithEvents btnCargarDatos As System.Windows.Forms.Button
    Friend WithEvents btnPlantillas As System.Windows.Forms.Button
    Friend WithEvents PanelInferior As System.Windows.Forms.Panel
    Friend WithEvents PanelSuperior As System.Windows.Forms.Panel
    Friend WithEvents lb_tituloprograma As System.Windows.Forms.Label
    Friend WithEvents PanelFondo As System.Windows.Forms.Panel
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents lblCuentaEnvios As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents progreso As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents lblCargados As System.Windows.Forms.Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
