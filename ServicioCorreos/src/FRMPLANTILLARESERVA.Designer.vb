<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlantillaReserva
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlantillaReserva))
        Me.SeparacionPanelInferior = New System.Windows.Forms.Panel()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.bt_aceptar = New System.Windows.Forms.Button()
        Me.lblEnviado = New System.Windows.Forms.Label()
        Me.Separacion_PanelSuperior = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lb_tituloprograma = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.PanelFondo = New System.Windows.Forms.Panel()
        Me.FrmCarga = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCargaNo = New System.Windows.Forms.Button()
        Me.btnCargaSi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPie = New System.Windows.Forms.Label()
        Me.frmPlantilla1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EditorTituloP1 = New LiveSwitch.TextControl.Editor()
        Me.EditorPieP1 = New LiveSwitch.TextControl.Editor()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.SeparacionPanelInferior.SuspendLayout()
        Me.Separacion_PanelSuperior.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFondo.SuspendLayout()
        Me.FrmCarga.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frmPlantilla1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SeparacionPanelInferior
        '
        Me.SeparacionPanelInferior.BackColor = System.Drawing.Color.Transparent
        Me.SeparacionPanelInferior.Controls.Add(Me.bt_salir)
        Me.SeparacionPanelInferior.Controls.Add(Me.bt_aceptar)
        Me.SeparacionPanelInferior.Location = New System.Drawing.Point(0, 690)
        Me.SeparacionPanelInferior.Name = "SeparacionPanelInferior"
        Me.SeparacionPanelInferior.Size = New System.Drawing.Size(1024, 70)
        Me.SeparacionPanelInferior.TabIndex = 1
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("DIN Condensed", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.Location = New System.Drawing.Point(640, 5)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(388, 60)
        Me.bt_salir.TabIndex = 232
        Me.bt_salir.Text = "SALIR    "
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'bt_aceptar
        '
        Me.bt_aceptar.BackColor = System.Drawing.Color.NavajoWhite
        Me.bt_aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_aceptar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.bt_aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_aceptar.Font = New System.Drawing.Font("DIN Condensed", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aceptar.ForeColor = System.Drawing.Color.Black
        Me.bt_aceptar.Image = CType(resources.GetObject("bt_aceptar.Image"), System.Drawing.Image)
        Me.bt_aceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_aceptar.Location = New System.Drawing.Point(3, 5)
        Me.bt_aceptar.Name = "bt_aceptar"
        Me.bt_aceptar.Size = New System.Drawing.Size(636, 60)
        Me.bt_aceptar.TabIndex = 231
        Me.bt_aceptar.Text = "ENVIAR"
        Me.bt_aceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_aceptar.UseVisualStyleBackColor = False
        '
        'lblEnviado
        '
        Me.lblEnviado.AutoSize = True
        Me.lblEnviado.Font = New System.Drawing.Font("DIN Condensed", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnviado.Location = New System.Drawing.Point(50, 560)
        Me.lblEnviado.Name = "lblEnviado"
        Me.lblEnviado.Size = New System.Drawing.Size(521, 59)
        Me.lblEnviado.TabIndex = 233
        Me.lblEnviado.Text = "CORREO ENVIADO CORRECTAMENTE"
        Me.lblEnviado.Visible = False
        '
        'Separacion_PanelSuperior
        '
        Me.Separacion_PanelSuperior.BackColor = System.Drawing.Color.Transparent
        Me.Separacion_PanelSuperior.Controls.Add(Me.fr_SeparacionH1)
        Me.Separacion_PanelSuperior.Controls.Add(Me.lb_tituloprograma)
        Me.Separacion_PanelSuperior.Controls.Add(Me.PictureBox2)
        Me.Separacion_PanelSuperior.Controls.Add(Me.Bandera)
        Me.Separacion_PanelSuperior.Location = New System.Drawing.Point(0, 0)
        Me.Separacion_PanelSuperior.Name = "Separacion_PanelSuperior"
        Me.Separacion_PanelSuperior.Size = New System.Drawing.Size(1024, 90)
        Me.Separacion_PanelSuperior.TabIndex = 0
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 85)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 263
        '
        'lb_tituloprograma
        '
        Me.lb_tituloprograma.AutoSize = True
        Me.lb_tituloprograma.Font = New System.Drawing.Font("DIN Condensed", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_tituloprograma.Location = New System.Drawing.Point(72, 23)
        Me.lb_tituloprograma.Name = "lb_tituloprograma"
        Me.lb_tituloprograma.Size = New System.Drawing.Size(267, 29)
        Me.lb_tituloprograma.TabIndex = 96
        Me.lb_tituloprograma.Text = "Asistente de Reservas"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(25, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.TabIndex = 95
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "IMAGEN_LOGO"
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
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.PanelFondo.Controls.Add(Me.lblEnviado)
        Me.PanelFondo.Controls.Add(Me.FrmCarga)
        Me.PanelFondo.Controls.Add(Me.lblPie)
        Me.PanelFondo.Controls.Add(Me.frmPlantilla1)
        Me.PanelFondo.Controls.Add(Me.SeparacionPanelInferior)
        Me.PanelFondo.Controls.Add(Me.Separacion_PanelSuperior)
        Me.PanelFondo.Controls.Add(Me.Label4)
        Me.PanelFondo.Controls.Add(Me.Label5)
        Me.PanelFondo.Controls.Add(Me.Label3)
        Me.PanelFondo.Controls.Add(Me.lblTitulo)
        Me.PanelFondo.Location = New System.Drawing.Point(0, 0)
        Me.PanelFondo.Name = "PanelFondo"
        Me.PanelFondo.Size = New System.Drawing.Size(1024, 768)
        Me.PanelFondo.TabIndex = 1
        '
        'FrmCarga
        '
        Me.FrmCarga.Controls.Add(Me.Panel1)
        Me.FrmCarga.Location = New System.Drawing.Point(885, 200)
        Me.FrmCarga.Name = "FrmCarga"
        Me.FrmCarga.Size = New System.Drawing.Size(1024, 768)
        Me.FrmCarga.TabIndex = 28
        Me.FrmCarga.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCargaNo)
        Me.Panel1.Controls.Add(Me.btnCargaSi)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(256, 209)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(504, 155)
        Me.Panel1.TabIndex = 236
        '
        'btnCargaNo
        '
        Me.btnCargaNo.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnCargaNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCargaNo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCargaNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargaNo.Font = New System.Drawing.Font("DIN Condensed", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargaNo.ForeColor = System.Drawing.Color.Black
        Me.btnCargaNo.Image = CType(resources.GetObject("btnCargaNo.Image"), System.Drawing.Image)
        Me.btnCargaNo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCargaNo.Location = New System.Drawing.Point(26, 65)
        Me.btnCargaNo.Name = "btnCargaNo"
        Me.btnCargaNo.Size = New System.Drawing.Size(228, 60)
        Me.btnCargaNo.TabIndex = 235
        Me.btnCargaNo.Text = "NO"
        Me.btnCargaNo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCargaNo.UseVisualStyleBackColor = False
        '
        'btnCargaSi
        '
        Me.btnCargaSi.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnCargaSi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCargaSi.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCargaSi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargaSi.Font = New System.Drawing.Font("DIN Condensed", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargaSi.ForeColor = System.Drawing.Color.Black
        Me.btnCargaSi.Image = CType(resources.GetObject("btnCargaSi.Image"), System.Drawing.Image)
        Me.btnCargaSi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCargaSi.Location = New System.Drawing.Point(260, 65)
        Me.btnCargaSi.Name = "btnCargaSi"
        Me.btnCargaSi.Size = New System.Drawing.Size(215, 60)
        Me.btnCargaSi.TabIndex = 234
        Me.btnCargaSi.Text = "SI"
        Me.btnCargaSi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCargaSi.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("DIN Condensed", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(464, 29)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "¿DESEA CARGAR PLANTILLA GUARDADA?"
        '
        'lblPie
        '
        Me.lblPie.AutoSize = True
        Me.lblPie.BackColor = System.Drawing.Color.Transparent
        Me.lblPie.Font = New System.Drawing.Font("DIN Condensed", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPie.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lblPie.Location = New System.Drawing.Point(660, 387)
        Me.lblPie.Name = "lblPie"
        Me.lblPie.Size = New System.Drawing.Size(219, 32)
        Me.lblPie.TabIndex = 16
        Me.lblPie.Text = "PIE DE LA NOTICIA"
        '
        'frmPlantilla1
        '
        Me.frmPlantilla1.Controls.Add(Me.Label1)
        Me.frmPlantilla1.Controls.Add(Me.EditorTituloP1)
        Me.frmPlantilla1.Controls.Add(Me.EditorPieP1)
        Me.frmPlantilla1.Location = New System.Drawing.Point(3, 96)
        Me.frmPlantilla1.Name = "frmPlantilla1"
        Me.frmPlantilla1.Size = New System.Drawing.Size(636, 450)
        Me.frmPlantilla1.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("DIN Condensed", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.Label1.Location = New System.Drawing.Point(32, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(554, 59)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "CUERPO DE MENSAJE DE RESERVA"
        '
        'EditorTituloP1
        '
        Me.EditorTituloP1.BodyBackgroundColor = System.Drawing.Color.White
        Me.EditorTituloP1.BodyHtml = Nothing
        Me.EditorTituloP1.BodyText = Nothing
        Me.EditorTituloP1.DocumentText = resources.GetString("EditorTituloP1.DocumentText")
        Me.EditorTituloP1.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditorTituloP1.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EditorTituloP1.FontSize = LiveSwitch.TextControl.FontSize.Three
        Me.EditorTituloP1.Html = Nothing
        Me.EditorTituloP1.Location = New System.Drawing.Point(8, 3)
        Me.EditorTituloP1.Name = "EditorTituloP1"
        Me.EditorTituloP1.Size = New System.Drawing.Size(627, 131)
        Me.EditorTituloP1.TabIndex = 2
        Me.EditorTituloP1.Tag = "MEDIO"
        '
        'EditorPieP1
        '
        Me.EditorPieP1.BodyBackgroundColor = System.Drawing.Color.White
        Me.EditorPieP1.BodyHtml = Nothing
        Me.EditorPieP1.BodyText = Nothing
        Me.EditorPieP1.DocumentText = resources.GetString("EditorPieP1.DocumentText")
        Me.EditorPieP1.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditorPieP1.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EditorPieP1.FontSize = LiveSwitch.TextControl.FontSize.Three
        Me.EditorPieP1.Html = Nothing
        Me.EditorPieP1.Location = New System.Drawing.Point(8, 237)
        Me.EditorPieP1.Name = "EditorPieP1"
        Me.EditorPieP1.Size = New System.Drawing.Size(627, 207)
        Me.EditorPieP1.TabIndex = 4
        Me.EditorPieP1.Tag = "MEDIO"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("DIN Condensed", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(644, 270)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(328, 24)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "DEJE UNA LINEA EN BLANCO PARA EL PÁRRAFO DE RESERVA"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("DIN Condensed", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(645, 445)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(285, 45)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "NO SOBREPASE EL TAMAÑO DEL CHASIS PARA EVITAR DESAJUSTES EN LA PUBLICACIÓN DEL CA" &
    "NAL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("DIN Condensed", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(644, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(285, 45)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "NO SOBREPASE EL TAMAÑO DE LA CELDA PARA EVITAR DESAJUSTES EN LA PUBLICACIÓN DEL CA" &
    "NAL"
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("DIN Condensed", 72.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lblTitulo.Location = New System.Drawing.Point(646, 95)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(359, 116)
        Me.lblTitulo.TabIndex = 15
        Me.lblTitulo.Text = "TÍTULO"
        '
        'frmPlantillaReserva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.PanelFondo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlantillaReserva"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "48 Horas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SeparacionPanelInferior.ResumeLayout(False)
        Me.Separacion_PanelSuperior.ResumeLayout(False)
        Me.Separacion_PanelSuperior.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFondo.ResumeLayout(False)
        Me.PanelFondo.PerformLayout()
        Me.FrmCarga.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frmPlantilla1.ResumeLayout(False)
        Me.frmPlantilla1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents SeparacionPanelInferior As System.Windows.Forms.Panel
    Friend WithEvents Separacion_PanelSuperior As System.Windows.Forms.Panel
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents PanelFondo As System.Windows.Forms.Panel
    Friend WithEvents lb_tituloprograma As System.Windows.Forms.Label
    Private WithEvents frmPlantilla1 As Panel
    Friend WithEvents EditorTituloP1 As LiveSwitch.TextControl.Editor
    Friend WithEvents EditorPieP1 As LiveSwitch.TextControl.Editor
    Friend WithEvents bt_aceptar As Button
    Friend WithEvents lblTitulo As Label
    Friend WithEvents lblPie As Label
    Friend WithEvents bt_salir As Button
    Friend WithEvents FrmCarga As Panel
    Friend WithEvents btnCargaNo As Button
    Friend WithEvents btnCargaSi As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Private WithEvents lblEnviado As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
End Class
