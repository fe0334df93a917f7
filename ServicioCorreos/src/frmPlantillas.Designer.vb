<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlantillas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlantillas))
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.editorCuerpoP1 = New LiveSwitch.TextControl.Editor()
        Me.EditorTituloP1 = New LiveSwitch.TextControl.Editor()
        Me.EditorPieP1 = New LiveSwitch.TextControl.Editor()
        Me.editorCuerpoP2 = New LiveSwitch.TextControl.Editor()
        Me.editorTituloP2 = New LiveSwitch.TextControl.Editor()
        Me.editorPieP2 = New LiveSwitch.TextControl.Editor()
        Me.frmPlantilla2 = New System.Windows.Forms.Panel()
        Me.picImgPlantilla2 = New System.Windows.Forms.PictureBox()
        Me.frmPlantilla1 = New System.Windows.Forms.Panel()
        Me.rbPlantilla3 = New System.Windows.Forms.RadioButton()
        Me.rbPlantilla2 = New System.Windows.Forms.RadioButton()
        Me.rbPlantilla1 = New System.Windows.Forms.RadioButton()
        Me.lb_tituloprograma = New System.Windows.Forms.Label()
        Me.lblPie = New System.Windows.Forms.Label()
        Me.lblImg = New System.Windows.Forms.Label()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.SeparacionPanelInferior = New System.Windows.Forms.Panel()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.btnVistaPrevia = New System.Windows.Forms.Button()
        Me.bt_aceptar = New System.Windows.Forms.Button()
        Me.PanelFondo = New System.Windows.Forms.Panel()
        Me.FrmCarga = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCargaNo = New System.Windows.Forms.Button()
        Me.btnCargaSi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblGuardado = New System.Windows.Forms.Label()
        Me.frmPlantilla4 = New System.Windows.Forms.Panel()
        Me.txtPlantilla4 = New System.Windows.Forms.TextBox()
        Me.txtNomPlantilla = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frmPlantilla3 = New System.Windows.Forms.Panel()
        Me.picImagenUnica = New System.Windows.Forms.PictureBox()
        Me.SeparacionPanelSuperior = New System.Windows.Forms.Panel()
        Me.rbPlantilla4 = New System.Windows.Forms.RadioButton()
        Me.btnPlantilla4 = New System.Windows.Forms.Button()
        Me.btnPlantilla3 = New System.Windows.Forms.Button()
        Me.btnPlantilla2 = New System.Windows.Forms.Button()
        Me.btnPlantilla1 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tmrGuardado = New System.Windows.Forms.Timer(Me.components)
        Me.txtDescripcion = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.frmPlantilla2.SuspendLayout()
        CType(Me.picImgPlantilla2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmPlantilla1.SuspendLayout()
        Me.SeparacionPanelInferior.SuspendLayout()
        Me.PanelFondo.SuspendLayout()
        Me.FrmCarga.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frmPlantilla4.SuspendLayout()
        Me.frmPlantilla3.SuspendLayout()
        CType(Me.picImagenUnica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SeparacionPanelSuperior.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'editorCuerpoP1
        '
        Me.editorCuerpoP1.BodyBackgroundColor = System.Drawing.Color.White
        Me.editorCuerpoP1.BodyHtml = Nothing
        Me.editorCuerpoP1.BodyText = Nothing
        Me.editorCuerpoP1.DocumentText = resources.GetString("editorCuerpoP1.DocumentText")
        Me.editorCuerpoP1.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.editorCuerpoP1.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.editorCuerpoP1.FontName = Nothing
        Me.editorCuerpoP1.FontSize = CType(7, LiveSwitch.TextControl.FontSize)
        Me.editorCuerpoP1.Html = Nothing
        Me.editorCuerpoP1.Location = New System.Drawing.Point(8, 119)
        Me.editorCuerpoP1.Name = "editorCuerpoP1"
        Me.editorCuerpoP1.Size = New System.Drawing.Size(627, 256)
        Me.editorCuerpoP1.TabIndex = 11
        Me.editorCuerpoP1.Tag = "NoAplica"
        '
        'EditorTituloP1
        '
        Me.EditorTituloP1.BodyBackgroundColor = System.Drawing.Color.White
        Me.EditorTituloP1.BodyHtml = Nothing
        Me.EditorTituloP1.BodyText = Nothing
        Me.EditorTituloP1.DocumentText = resources.GetString("EditorTituloP1.DocumentText")
        Me.EditorTituloP1.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditorTituloP1.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EditorTituloP1.FontSize = CType(2, LiveSwitch.TextControl.FontSize)
        Me.EditorTituloP1.Html = Nothing
        Me.EditorTituloP1.Location = New System.Drawing.Point(8, 3)
        Me.EditorTituloP1.Name = "EditorTituloP1"
        Me.EditorTituloP1.Size = New System.Drawing.Size(627, 110)
        Me.EditorTituloP1.TabIndex = 2
        Me.EditorTituloP1.Tag = "NoAplica"
        '
        'EditorPieP1
        '
        Me.EditorPieP1.BodyBackgroundColor = System.Drawing.Color.White
        Me.EditorPieP1.BodyHtml = Nothing
        Me.EditorPieP1.BodyText = Nothing
        Me.EditorPieP1.DocumentText = resources.GetString("EditorPieP1.DocumentText")
        Me.EditorPieP1.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditorPieP1.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EditorPieP1.FontSize = CType(2, LiveSwitch.TextControl.FontSize)
        Me.EditorPieP1.Html = Nothing
        Me.EditorPieP1.Location = New System.Drawing.Point(8, 379)
        Me.EditorPieP1.Name = "EditorPieP1"
        Me.EditorPieP1.Size = New System.Drawing.Size(627, 123)
        Me.EditorPieP1.TabIndex = 4
        Me.EditorPieP1.Tag = "NoAplica"
        '
        'editorCuerpoP2
        '
        Me.editorCuerpoP2.BodyBackgroundColor = System.Drawing.Color.White
        Me.editorCuerpoP2.BodyHtml = Nothing
        Me.editorCuerpoP2.BodyText = Nothing
        Me.editorCuerpoP2.DocumentText = resources.GetString("editorCuerpoP2.DocumentText")
        Me.editorCuerpoP2.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.editorCuerpoP2.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.editorCuerpoP2.FontSize = CType(2, LiveSwitch.TextControl.FontSize)
        Me.editorCuerpoP2.Html = Nothing
        Me.editorCuerpoP2.Location = New System.Drawing.Point(8, 96)
        Me.editorCuerpoP2.Name = "editorCuerpoP2"
        Me.editorCuerpoP2.Size = New System.Drawing.Size(325, 301)
        Me.editorCuerpoP2.TabIndex = 11
        '
        'editorTituloP2
        '
        Me.editorTituloP2.BodyBackgroundColor = System.Drawing.Color.White
        Me.editorTituloP2.BodyHtml = Nothing
        Me.editorTituloP2.BodyText = Nothing
        Me.editorTituloP2.DocumentText = resources.GetString("editorTituloP2.DocumentText")
        Me.editorTituloP2.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.editorTituloP2.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.editorTituloP2.FontSize = CType(2, LiveSwitch.TextControl.FontSize)
        Me.editorTituloP2.Html = Nothing
        Me.editorTituloP2.Location = New System.Drawing.Point(8, 3)
        Me.editorTituloP2.Name = "editorTituloP2"
        Me.editorTituloP2.Size = New System.Drawing.Size(627, 87)
        Me.editorTituloP2.TabIndex = 2
        Me.editorTituloP2.Tag = "NoAplica"
        '
        'editorPieP2
        '
        Me.editorPieP2.BodyBackgroundColor = System.Drawing.Color.White
        Me.editorPieP2.BodyHtml = Nothing
        Me.editorPieP2.BodyText = Nothing
        Me.editorPieP2.DocumentText = resources.GetString("editorPieP2.DocumentText")
        Me.editorPieP2.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.editorPieP2.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.editorPieP2.FontSize = CType(2, LiveSwitch.TextControl.FontSize)
        Me.editorPieP2.Html = Nothing
        Me.editorPieP2.Location = New System.Drawing.Point(8, 401)
        Me.editorPieP2.Name = "editorPieP2"
        Me.editorPieP2.Size = New System.Drawing.Size(627, 101)
        Me.editorPieP2.TabIndex = 4
        Me.editorPieP2.Tag = "NoAplica"
        '
        'frmPlantilla2
        '
        Me.frmPlantilla2.Controls.Add(Me.picImgPlantilla2)
        Me.frmPlantilla2.Controls.Add(Me.editorCuerpoP2)
        Me.frmPlantilla2.Controls.Add(Me.editorTituloP2)
        Me.frmPlantilla2.Controls.Add(Me.editorPieP2)
        Me.frmPlantilla2.Location = New System.Drawing.Point(931, 237)
        Me.frmPlantilla2.Name = "frmPlantilla2"
        Me.frmPlantilla2.Size = New System.Drawing.Size(636, 505)
        Me.frmPlantilla2.TabIndex = 14
        '
        'picImgPlantilla2
        '
        Me.picImgPlantilla2.BackColor = System.Drawing.Color.LightGreen
        Me.picImgPlantilla2.Location = New System.Drawing.Point(339, 96)
        Me.picImgPlantilla2.Name = "picImgPlantilla2"
        Me.picImgPlantilla2.Size = New System.Drawing.Size(296, 301)
        Me.picImgPlantilla2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImgPlantilla2.TabIndex = 13
        Me.picImgPlantilla2.TabStop = False
        '
        'frmPlantilla1
        '
        Me.frmPlantilla1.Controls.Add(Me.editorCuerpoP1)
        Me.frmPlantilla1.Controls.Add(Me.EditorTituloP1)
        Me.frmPlantilla1.Controls.Add(Me.EditorPieP1)
        Me.frmPlantilla1.Location = New System.Drawing.Point(3, 147)
        Me.frmPlantilla1.Name = "frmPlantilla1"
        Me.frmPlantilla1.Size = New System.Drawing.Size(636, 505)
        Me.frmPlantilla1.TabIndex = 13
        '
        'rbPlantilla3
        '
        Me.rbPlantilla3.AutoSize = True
        Me.rbPlantilla3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPlantilla3.Location = New System.Drawing.Point(454, 10)
        Me.rbPlantilla3.Name = "rbPlantilla3"
        Me.rbPlantilla3.Size = New System.Drawing.Size(88, 20)
        Me.rbPlantilla3.TabIndex = 27
        Me.rbPlantilla3.TabStop = True
        Me.rbPlantilla3.Text = "Plantilla3"
        Me.rbPlantilla3.UseVisualStyleBackColor = True
        Me.rbPlantilla3.Visible = False
        '
        'rbPlantilla2
        '
        Me.rbPlantilla2.AutoSize = True
        Me.rbPlantilla2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPlantilla2.Location = New System.Drawing.Point(363, 10)
        Me.rbPlantilla2.Name = "rbPlantilla2"
        Me.rbPlantilla2.Size = New System.Drawing.Size(88, 20)
        Me.rbPlantilla2.TabIndex = 26
        Me.rbPlantilla2.TabStop = True
        Me.rbPlantilla2.Text = "Plantilla2"
        Me.rbPlantilla2.UseVisualStyleBackColor = True
        Me.rbPlantilla2.Visible = False
        '
        'rbPlantilla1
        '
        Me.rbPlantilla1.AutoSize = True
        Me.rbPlantilla1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPlantilla1.Location = New System.Drawing.Point(272, 10)
        Me.rbPlantilla1.Name = "rbPlantilla1"
        Me.rbPlantilla1.Size = New System.Drawing.Size(88, 20)
        Me.rbPlantilla1.TabIndex = 25
        Me.rbPlantilla1.TabStop = True
        Me.rbPlantilla1.Text = "Plantilla1"
        Me.rbPlantilla1.UseVisualStyleBackColor = True
        Me.rbPlantilla1.Visible = False
        '
        'lb_tituloprograma
        '
        Me.lb_tituloprograma.AutoSize = True
        Me.lb_tituloprograma.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_tituloprograma.Location = New System.Drawing.Point(68, 21)
        Me.lb_tituloprograma.Name = "lb_tituloprograma"
        Me.lb_tituloprograma.Size = New System.Drawing.Size(123, 29)
        Me.lb_tituloprograma.TabIndex = 24
        Me.lb_tituloprograma.Text = "Plantillas"
        '
        'lblPie
        '
        Me.lblPie.AutoSize = True
        Me.lblPie.BackColor = System.Drawing.Color.Transparent
        Me.lblPie.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPie.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lblPie.Location = New System.Drawing.Point(642, 521)
        Me.lblPie.Name = "lblPie"
        Me.lblPie.Size = New System.Drawing.Size(218, 32)
        Me.lblPie.TabIndex = 9
        Me.lblPie.Text = "Texto de pié"
        '
        'lblImg
        '
        Me.lblImg.AutoSize = True
        Me.lblImg.BackColor = System.Drawing.Color.Transparent
        Me.lblImg.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImg.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lblImg.Location = New System.Drawing.Point(792, 337)
        Me.lblImg.Name = "lblImg"
        Me.lblImg.Size = New System.Drawing.Size(132, 32)
        Me.lblImg.TabIndex = 7
        Me.lblImg.Text = "imagen"
        '
        'lblMensaje
        '
        Me.lblMensaje.AutoSize = True
        Me.lblMensaje.BackColor = System.Drawing.Color.Transparent
        Me.lblMensaje.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensaje.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lblMensaje.Location = New System.Drawing.Point(645, 337)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(140, 32)
        Me.lblMensaje.TabIndex = 6
        Me.lblMensaje.Text = "Mensaje"
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Calibri", 72.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lblTitulo.Location = New System.Drawing.Point(645, 90)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(358, 116)
        Me.lblTitulo.TabIndex = 5
        Me.lblTitulo.Text = "Titulo"
        '
        'SeparacionPanelInferior
        '
        Me.SeparacionPanelInferior.BackColor = System.Drawing.Color.Transparent
        Me.SeparacionPanelInferior.Controls.Add(Me.bt_salir)
        Me.SeparacionPanelInferior.Controls.Add(Me.btnVistaPrevia)
        Me.SeparacionPanelInferior.Controls.Add(Me.bt_aceptar)
        Me.SeparacionPanelInferior.Location = New System.Drawing.Point(0, 658)
        Me.SeparacionPanelInferior.Name = "SeparacionPanelInferior"
        Me.SeparacionPanelInferior.Size = New System.Drawing.Size(1024, 70)
        Me.SeparacionPanelInferior.TabIndex = 1
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.Location = New System.Drawing.Point(681, 5)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(340, 60)
        Me.bt_salir.TabIndex = 233
        Me.bt_salir.Text = "Salir"
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'btnVistaPrevia
        '
        Me.btnVistaPrevia.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnVistaPrevia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVistaPrevia.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnVistaPrevia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVistaPrevia.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVistaPrevia.ForeColor = System.Drawing.Color.Black
        Me.btnVistaPrevia.Image = CType(resources.GetObject("btnVistaPrevia.Image"), System.Drawing.Image)
        Me.btnVistaPrevia.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVistaPrevia.Location = New System.Drawing.Point(341, 5)
        Me.btnVistaPrevia.Name = "btnVistaPrevia"
        Me.btnVistaPrevia.Size = New System.Drawing.Size(340, 60)
        Me.btnVistaPrevia.TabIndex = 232
        Me.btnVistaPrevia.Text = "Vista previa"
        Me.btnVistaPrevia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVistaPrevia.UseVisualStyleBackColor = False
        '
        'bt_aceptar
        '
        Me.bt_aceptar.BackColor = System.Drawing.Color.NavajoWhite
        Me.bt_aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_aceptar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.bt_aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_aceptar.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aceptar.ForeColor = System.Drawing.Color.Black
        Me.bt_aceptar.Image = CType(resources.GetObject("bt_aceptar.Image"), System.Drawing.Image)
        Me.bt_aceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_aceptar.Location = New System.Drawing.Point(1, 5)
        Me.bt_aceptar.Name = "bt_aceptar"
        Me.bt_aceptar.Size = New System.Drawing.Size(340, 60)
        Me.bt_aceptar.TabIndex = 230
        Me.bt_aceptar.Text = "Guardar"
        Me.bt_aceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_aceptar.UseVisualStyleBackColor = False
        '
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.PanelFondo.Controls.Add(Me.FrmCarga)
        Me.PanelFondo.Controls.Add(Me.lblGuardado)
        Me.PanelFondo.Controls.Add(Me.frmPlantilla4)
        Me.PanelFondo.Controls.Add(Me.txtNomPlantilla)
        Me.PanelFondo.Controls.Add(Me.Label1)
        Me.PanelFondo.Controls.Add(Me.frmPlantilla3)
        Me.PanelFondo.Controls.Add(Me.frmPlantilla2)
        Me.PanelFondo.Controls.Add(Me.frmPlantilla1)
        Me.PanelFondo.Controls.Add(Me.SeparacionPanelInferior)
        Me.PanelFondo.Controls.Add(Me.SeparacionPanelSuperior)
        Me.PanelFondo.Controls.Add(Me.Label4)
        Me.PanelFondo.Controls.Add(Me.Label5)
        Me.PanelFondo.Controls.Add(Me.Label3)
        Me.PanelFondo.Controls.Add(Me.lblPie)
        Me.PanelFondo.Controls.Add(Me.lblImg)
        Me.PanelFondo.Controls.Add(Me.lblMensaje)
        Me.PanelFondo.Controls.Add(Me.lblTitulo)
        Me.PanelFondo.Controls.Add(Me.Label6)
        Me.PanelFondo.Controls.Add(Me.Label7)
        Me.PanelFondo.Controls.Add(Me.txtDescripcion)
        Me.PanelFondo.Controls.Add(Me.Label8)
        Me.PanelFondo.Location = New System.Drawing.Point(0, 0)
        Me.PanelFondo.Name = "PanelFondo"
        Me.PanelFondo.Size = New System.Drawing.Size(1024, 768)
        Me.PanelFondo.TabIndex = 6
        '
        'FrmCarga
        '
        Me.FrmCarga.Controls.Add(Me.Panel1)
        Me.FrmCarga.Location = New System.Drawing.Point(961, 94)
        Me.FrmCarga.Name = "FrmCarga"
        Me.FrmCarga.Size = New System.Drawing.Size(1024, 768)
        Me.FrmCarga.TabIndex = 27
        Me.FrmCarga.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCargaNo)
        Me.Panel1.Controls.Add(Me.btnCargaSi)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(252, 213)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(516, 142)
        Me.Panel1.TabIndex = 236
        '
        'btnCargaNo
        '
        Me.btnCargaNo.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnCargaNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCargaNo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCargaNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargaNo.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargaNo.ForeColor = System.Drawing.Color.Black
        Me.btnCargaNo.Image = CType(resources.GetObject("btnCargaNo.Image"), System.Drawing.Image)
        Me.btnCargaNo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCargaNo.Location = New System.Drawing.Point(32, 63)
        Me.btnCargaNo.Name = "btnCargaNo"
        Me.btnCargaNo.Size = New System.Drawing.Size(234, 60)
        Me.btnCargaNo.TabIndex = 235
        Me.btnCargaNo.Text = "No"
        Me.btnCargaNo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCargaNo.UseVisualStyleBackColor = False
        '
        'btnCargaSi
        '
        Me.btnCargaSi.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnCargaSi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCargaSi.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCargaSi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargaSi.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargaSi.ForeColor = System.Drawing.Color.Black
        Me.btnCargaSi.Image = CType(resources.GetObject("btnCargaSi.Image"), System.Drawing.Image)
        Me.btnCargaSi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCargaSi.Location = New System.Drawing.Point(272, 63)
        Me.btnCargaSi.Name = "btnCargaSi"
        Me.btnCargaSi.Size = New System.Drawing.Size(207, 60)
        Me.btnCargaSi.TabIndex = 234
        Me.btnCargaSi.Text = "Si"
        Me.btnCargaSi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCargaSi.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(464, 29)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "¿Desea continuar en este apartado?"
        '
        'lblGuardado
        '
        Me.lblGuardado.BackColor = System.Drawing.Color.Transparent
        Me.lblGuardado.Font = New System.Drawing.Font("Calibri", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuardado.Location = New System.Drawing.Point(6, 355)
        Me.lblGuardado.Name = "lblGuardado"
        Me.lblGuardado.Size = New System.Drawing.Size(1002, 59)
        Me.lblGuardado.TabIndex = 35
        Me.lblGuardado.Text = "Guardado Satisfactoriamente"
        Me.lblGuardado.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblGuardado.Visible = False
        '
        'frmPlantilla4
        '
        Me.frmPlantilla4.Controls.Add(Me.txtPlantilla4)
        Me.frmPlantilla4.Location = New System.Drawing.Point(866, 155)
        Me.frmPlantilla4.Name = "frmPlantilla4"
        Me.frmPlantilla4.Size = New System.Drawing.Size(636, 505)
        Me.frmPlantilla4.TabIndex = 16
        '
        'txtPlantilla4
        '
        Me.txtPlantilla4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlantilla4.Location = New System.Drawing.Point(0, 0)
        Me.txtPlantilla4.Multiline = True
        Me.txtPlantilla4.Name = "txtPlantilla4"
        Me.txtPlantilla4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPlantilla4.Size = New System.Drawing.Size(636, 505)
        Me.txtPlantilla4.TabIndex = 0
        '
        'txtNomPlantilla
        '
        Me.txtNomPlantilla.BackColor = System.Drawing.Color.Yellow
        Me.txtNomPlantilla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNomPlantilla.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomPlantilla.Location = New System.Drawing.Point(207, 94)
        Me.txtNomPlantilla.Name = "txtNomPlantilla"
        Me.txtNomPlantilla.Size = New System.Drawing.Size(200, 21)
        Me.txtNomPlantilla.TabIndex = 26
        Me.txtNomPlantilla.Tag = "NoAplica"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(74, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Nombre plantilla:"
        '
        'frmPlantilla3
        '
        Me.frmPlantilla3.Controls.Add(Me.picImagenUnica)
        Me.frmPlantilla3.Location = New System.Drawing.Point(798, 152)
        Me.frmPlantilla3.Name = "frmPlantilla3"
        Me.frmPlantilla3.Size = New System.Drawing.Size(636, 505)
        Me.frmPlantilla3.TabIndex = 15
        '
        'picImagenUnica
        '
        Me.picImagenUnica.BackColor = System.Drawing.Color.LightGreen
        Me.picImagenUnica.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picImagenUnica.Location = New System.Drawing.Point(0, 0)
        Me.picImagenUnica.Name = "picImagenUnica"
        Me.picImagenUnica.Size = New System.Drawing.Size(636, 505)
        Me.picImagenUnica.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImagenUnica.TabIndex = 12
        Me.picImagenUnica.TabStop = False
        '
        'SeparacionPanelSuperior
        '
        Me.SeparacionPanelSuperior.BackColor = System.Drawing.Color.Transparent
        Me.SeparacionPanelSuperior.Controls.Add(Me.rbPlantilla4)
        Me.SeparacionPanelSuperior.Controls.Add(Me.btnPlantilla4)
        Me.SeparacionPanelSuperior.Controls.Add(Me.btnPlantilla3)
        Me.SeparacionPanelSuperior.Controls.Add(Me.btnPlantilla2)
        Me.SeparacionPanelSuperior.Controls.Add(Me.btnPlantilla1)
        Me.SeparacionPanelSuperior.Controls.Add(Me.PictureBox2)
        Me.SeparacionPanelSuperior.Controls.Add(Me.rbPlantilla3)
        Me.SeparacionPanelSuperior.Controls.Add(Me.rbPlantilla2)
        Me.SeparacionPanelSuperior.Controls.Add(Me.rbPlantilla1)
        Me.SeparacionPanelSuperior.Controls.Add(Me.lb_tituloprograma)
        Me.SeparacionPanelSuperior.Controls.Add(Me.Bandera)
        Me.SeparacionPanelSuperior.Location = New System.Drawing.Point(0, 0)
        Me.SeparacionPanelSuperior.Name = "SeparacionPanelSuperior"
        Me.SeparacionPanelSuperior.Size = New System.Drawing.Size(1024, 90)
        Me.SeparacionPanelSuperior.TabIndex = 0
        '
        'rbPlantilla4
        '
        Me.rbPlantilla4.AutoSize = True
        Me.rbPlantilla4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPlantilla4.Location = New System.Drawing.Point(548, 10)
        Me.rbPlantilla4.Name = "rbPlantilla4"
        Me.rbPlantilla4.Size = New System.Drawing.Size(88, 20)
        Me.rbPlantilla4.TabIndex = 235
        Me.rbPlantilla4.TabStop = True
        Me.rbPlantilla4.Text = "Plantilla4"
        Me.rbPlantilla4.UseVisualStyleBackColor = True
        Me.rbPlantilla4.Visible = False
        '
        'btnPlantilla4
        '
        Me.btnPlantilla4.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnPlantilla4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlantilla4.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnPlantilla4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlantilla4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlantilla4.ForeColor = System.Drawing.Color.Black
        Me.btnPlantilla4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPlantilla4.Location = New System.Drawing.Point(768, 66)
        Me.btnPlantilla4.Name = "btnPlantilla4"
        Me.btnPlantilla4.Size = New System.Drawing.Size(256, 26)
        Me.btnPlantilla4.TabIndex = 234
        Me.btnPlantilla4.Text = "Plantilla4"
        Me.btnPlantilla4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPlantilla4.UseVisualStyleBackColor = False
        '
        'btnPlantilla3
        '
        Me.btnPlantilla3.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnPlantilla3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlantilla3.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnPlantilla3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlantilla3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlantilla3.ForeColor = System.Drawing.Color.Black
        Me.btnPlantilla3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPlantilla3.Location = New System.Drawing.Point(512, 66)
        Me.btnPlantilla3.Name = "btnPlantilla3"
        Me.btnPlantilla3.Size = New System.Drawing.Size(256, 26)
        Me.btnPlantilla3.TabIndex = 233
        Me.btnPlantilla3.Text = "Plantilla3"
        Me.btnPlantilla3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPlantilla3.UseVisualStyleBackColor = False
        '
        'btnPlantilla2
        '
        Me.btnPlantilla2.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnPlantilla2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlantilla2.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnPlantilla2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlantilla2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlantilla2.ForeColor = System.Drawing.Color.Black
        Me.btnPlantilla2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPlantilla2.Location = New System.Drawing.Point(257, 66)
        Me.btnPlantilla2.Name = "btnPlantilla2"
        Me.btnPlantilla2.Size = New System.Drawing.Size(256, 26)
        Me.btnPlantilla2.TabIndex = 232
        Me.btnPlantilla2.Text = "Plantilla2"
        Me.btnPlantilla2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPlantilla2.UseVisualStyleBackColor = False
        '
        'btnPlantilla1
        '
        Me.btnPlantilla1.BackColor = System.Drawing.Color.NavajoWhite
        Me.btnPlantilla1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPlantilla1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnPlantilla1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlantilla1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlantilla1.ForeColor = System.Drawing.Color.Black
        Me.btnPlantilla1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPlantilla1.Location = New System.Drawing.Point(2, 66)
        Me.btnPlantilla1.Name = "btnPlantilla1"
        Me.btnPlantilla1.Size = New System.Drawing.Size(256, 26)
        Me.btnPlantilla1.TabIndex = 231
        Me.btnPlantilla1.Text = "Plantilla1"
        Me.btnPlantilla1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPlantilla1.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.TabIndex = 28
        Me.PictureBox2.TabStop = False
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
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(645, 370)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(328, 39)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "El texto del mensaje"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(645, 562)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(285, 45)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "El texto de la pié"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(648, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(356, 45)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Texto del titulo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(648, 409)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(328, 39)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "El texto del mensaje"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(648, 448)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(328, 39)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "El texto 4"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrGuardado
        '
        Me.tmrGuardado.Interval = 3000
        '
        'txtDescripcion
        '
        Me.txtDescripcion.BackColor = System.Drawing.Color.Yellow
        Me.txtDescripcion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescripcion.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescripcion.Location = New System.Drawing.Point(207, 120)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(200, 21)
        Me.txtDescripcion.TabIndex = 38
        Me.txtDescripcion.Tag = "NoAplica"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(74, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 16)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Descripción:"
        '
        'frmPlantillas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.PanelFondo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlantillas"
        Me.Text = "Plantillas de correos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.frmPlantilla2.ResumeLayout(False)
        CType(Me.picImgPlantilla2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmPlantilla1.ResumeLayout(False)
        Me.SeparacionPanelInferior.ResumeLayout(False)
        Me.PanelFondo.ResumeLayout(False)
        Me.PanelFondo.PerformLayout()
        Me.FrmCarga.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frmPlantilla4.ResumeLayout(False)
        Me.frmPlantilla4.PerformLayout()
        Me.frmPlantilla3.ResumeLayout(False)
        CType(Me.picImagenUnica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SeparacionPanelSuperior.ResumeLayout(False)
        Me.SeparacionPanelSuperior.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Private WithEvents editorCuerpoP1 As LiveSwitch.TextControl.Editor
    Friend WithEvents EditorTituloP1 As LiveSwitch.TextControl.Editor
    Friend WithEvents EditorPieP1 As LiveSwitch.TextControl.Editor
    Private WithEvents editorCuerpoP2 As LiveSwitch.TextControl.Editor
    Friend WithEvents editorTituloP2 As LiveSwitch.TextControl.Editor
    Friend WithEvents editorPieP2 As LiveSwitch.TextControl.Editor
    Private WithEvents frmPlantilla2 As System.Windows.Forms.Panel
    Private WithEvents frmPlantilla1 As System.Windows.Forms.Panel
    Private WithEvents rbPlantilla3 As System.Windows.Forms.RadioButton
    Private WithEvents rbPlantilla2 As System.Windows.Forms.RadioButton
    Private WithEvents rbPlantilla1 As System.Windows.Forms.RadioButton
    Friend WithEvents lb_tituloprograma As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents bt_aceptar As System.Windows.Forms.Button
    Private WithEvents picImagenUnica As System.Windows.Forms.PictureBox
    Friend WithEvents lblPie As System.Windows.Forms.Label
    Friend WithEvents lblImg As System.Windows.Forms.Label
    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents SeparacionPanelInferior As System.Windows.Forms.Panel
    Friend WithEvents PanelFondo As System.Windows.Forms.Panel
    Friend WithEvents SeparacionPanelSuperior As System.Windows.Forms.Panel
    Friend WithEvents frmPlantilla3 As System.Windows.Forms.Panel
    Private WithEvents picImgPlantilla2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnVistaPrevia As System.Windows.Forms.Button
    Friend WithEvents txtNomPlantilla As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FrmCarga As System.Windows.Forms.Panel
    Friend WithEvents btnCargaNo As System.Windows.Forms.Button
    Friend WithEvents btnCargaSi As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bt_salir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnPlantilla3 As System.Windows.Forms.Button
    Friend WithEvents btnPlantilla2 As System.Windows.Forms.Button
    Friend WithEvents btnPlantilla1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents lblGuardado As System.Windows.Forms.Label
    Friend WithEvents tmrGuardado As System.Windows.Forms.Timer
    Friend WithEvents btnPlantilla4 As System.Windows.Forms.Button
    Private WithEvents rbPlantilla4 As System.Windows.Forms.RadioButton
    Friend WithEvents frmPlantilla4 As System.Windows.Forms.Panel
    Friend WithEvents txtPlantilla4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
