<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfEnvioAuto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfEnvioAuto))
        Me.cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.botones = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdAceptarSeccion = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.lblGuardado = New System.Windows.Forms.Label()
        Me.fr_Separacion1 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmbCumple_Envios = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbCumple = New System.Windows.Forms.ComboBox()
        Me.chkNoRecordar = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbCitas = New System.Windows.Forms.ComboBox()
        Me.chkBonos = New System.Windows.Forms.CheckBox()
        Me.chkCitas = New System.Windows.Forms.CheckBox()
        Me.chkCumple = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cmbBonos = New System.Windows.Forms.ComboBox()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.cabecera.SuspendLayout()
        Me.botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.fr_Separacion1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'cabecera
        '
        Me.cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.cabecera.Controls.Add(Me.ImagenTitulo)
        Me.cabecera.Controls.Add(Me.botones)
        Me.cabecera.Controls.Add(Me.Bandera)
        Me.cabecera.Controls.Add(Me.lblTitulo)
        Me.cabecera.Controls.Add(Me.frHijo)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.cabecera.Controls.Add(Me.LblInfo_Zoom3)
        Me.cabecera.Location = New System.Drawing.Point(0, 0)
        Me.cabecera.Name = "cabecera"
        Me.cabecera.Size = New System.Drawing.Size(1024, 768)
        Me.cabecera.TabIndex = 2
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(7, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 13
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'botones
        '
        Me.botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.botones.Controls.Add(Me.Button1)
        Me.botones.Controls.Add(Me.cmdAceptarSeccion)
        Me.botones.Controls.Add(Me.cmd_Salir)
        Me.botones.Location = New System.Drawing.Point(1, 662)
        Me.botones.Name = "botones"
        Me.botones.Size = New System.Drawing.Size(1024, 70)
        Me.botones.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(1, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(340, 60)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = "Cargar Histórico"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'cmdAceptarSeccion
        '
        Me.cmdAceptarSeccion.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAceptarSeccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarSeccion.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.cmdAceptarSeccion.Image = CType(resources.GetObject("cmdAceptarSeccion.Image"), System.Drawing.Image)
        Me.cmdAceptarSeccion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAceptarSeccion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarSeccion.Location = New System.Drawing.Point(341, 5)
        Me.cmdAceptarSeccion.Name = "cmdAceptarSeccion"
        Me.cmdAceptarSeccion.Size = New System.Drawing.Size(340, 60)
        Me.cmdAceptarSeccion.TabIndex = 23
        Me.cmdAceptarSeccion.Text = "Confirmar"
        Me.cmdAceptarSeccion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarSeccion.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(681, 5)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(340, 60)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(986, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 10
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(440, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "CONFIGURACION DE ENVIOS AUTOMATIZADOS"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frHijo.Controls.Add(Me.lblGuardado)
        Me.frHijo.Controls.Add(Me.fr_Separacion1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.Label6)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1024, 594)
        Me.frHijo.TabIndex = 5
        '
        'lblGuardado
        '
        Me.lblGuardado.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuardado.Location = New System.Drawing.Point(247, 496)
        Me.lblGuardado.Name = "lblGuardado"
        Me.lblGuardado.Size = New System.Drawing.Size(523, 63)
        Me.lblGuardado.TabIndex = 266
        Me.lblGuardado.Text = "Datos Guardados"
        Me.lblGuardado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGuardado.Visible = False
        '
        'fr_Separacion1
        '
        Me.fr_Separacion1.Controls.Add(Me.Panel1)
        Me.fr_Separacion1.Location = New System.Drawing.Point(76, 123)
        Me.fr_Separacion1.Name = "fr_Separacion1"
        Me.fr_Separacion1.Size = New System.Drawing.Size(860, 325)
        Me.fr_Separacion1.TabIndex = 265
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.chkNoRecordar)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.chkBonos)
        Me.Panel1.Controls.Add(Me.chkCitas)
        Me.Panel1.Controls.Add(Me.chkCumple)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(857, 323)
        Me.Panel1.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Silver
        Me.Panel4.Controls.Add(Me.cmbCumple_Envios)
        Me.Panel4.Location = New System.Drawing.Point(375, 59)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(182, 54)
        Me.Panel4.TabIndex = 6
        '
        'cmbCumple_Envios
        '
        Me.cmbCumple_Envios.FormattingEnabled = True
        Me.cmbCumple_Envios.Location = New System.Drawing.Point(2, 20)
        Me.cmbCumple_Envios.Name = "cmbCumple_Envios"
        Me.cmbCumple_Envios.Size = New System.Drawing.Size(178, 21)
        Me.cmbCumple_Envios.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(585, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Horario para el envio programado:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(377, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Limitar a los siguientes dias:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.Controls.Add(Me.cmbCumple)
        Me.Panel3.Location = New System.Drawing.Point(585, 59)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(180, 54)
        Me.Panel3.TabIndex = 7
        '
        'cmbCumple
        '
        Me.cmbCumple.FormattingEnabled = True
        Me.cmbCumple.Location = New System.Drawing.Point(1, 20)
        Me.cmbCumple.Name = "cmbCumple"
        Me.cmbCumple.Size = New System.Drawing.Size(178, 21)
        Me.cmbCumple.TabIndex = 0
        '
        'chkNoRecordar
        '
        Me.chkNoRecordar.AutoSize = True
        Me.chkNoRecordar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoRecordar.Location = New System.Drawing.Point(50, 256)
        Me.chkNoRecordar.Name = "chkNoRecordar"
        Me.chkNoRecordar.Size = New System.Drawing.Size(244, 22)
        Me.chkNoRecordar.TabIndex = 6
        Me.chkNoRecordar.Text = "No volver a recordar en este equipo"
        Me.chkNoRecordar.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.Controls.Add(Me.cmbCitas)
        Me.Panel2.Location = New System.Drawing.Point(375, 121)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(182, 54)
        Me.Panel2.TabIndex = 5
        '
        'cmbCitas
        '
        Me.cmbCitas.FormattingEnabled = True
        Me.cmbCitas.Location = New System.Drawing.Point(2, 19)
        Me.cmbCitas.Name = "cmbCitas"
        Me.cmbCitas.Size = New System.Drawing.Size(178, 21)
        Me.cmbCitas.TabIndex = 0
        '
        'chkBonos
        '
        Me.chkBonos.AutoSize = True
        Me.chkBonos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBonos.Location = New System.Drawing.Point(50, 199)
        Me.chkBonos.Name = "chkBonos"
        Me.chkBonos.Size = New System.Drawing.Size(244, 22)
        Me.chkBonos.TabIndex = 4
        Me.chkBonos.Text = "Avisar de bonos caducados en:"
        Me.chkBonos.UseVisualStyleBackColor = True
        '
        'chkCitas
        '
        Me.chkCitas.AutoSize = True
        Me.chkCitas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCitas.Location = New System.Drawing.Point(50, 140)
        Me.chkCitas.Name = "chkCitas"
        Me.chkCitas.Size = New System.Drawing.Size(146, 22)
        Me.chkCitas.TabIndex = 3
        Me.chkCitas.Text = "Avisar cita en:"
        Me.chkCitas.UseVisualStyleBackColor = True
        '
        'chkCumple
        '
        Me.chkCumple.AutoSize = True
        Me.chkCumple.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCumple.Location = New System.Drawing.Point(50, 76)
        Me.chkCumple.Name = "chkCumple"
        Me.chkCumple.Size = New System.Drawing.Size(330, 22)
        Me.chkCumple.TabIndex = 2
        Me.chkCumple.Text = "Avisar cumpleaños de clientes registrados"
        Me.chkCumple.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Silver
        Me.Panel5.Controls.Add(Me.cmbBonos)
        Me.Panel5.Location = New System.Drawing.Point(375, 181)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(182, 54)
        Me.Panel5.TabIndex = 1
        '
        'cmbBonos
        '
        Me.cmbBonos.FormattingEnabled = True
        Me.cmbBonos.Location = New System.Drawing.Point(2, 18)
        Me.cmbBonos.Name = "cmbBonos"
        Me.cmbBonos.Size = New System.Drawing.Size(178, 21)
        Me.cmbBonos.TabIndex = 0
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 3)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 264
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Century Gothic", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(3, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1006, 29)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Definir las configuraciones automatizadas:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(785, 39)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(228, 13)
        Me.LblInfo_Zoom2.TabIndex = 15
        Me.LblInfo_Zoom2.Text = "Version Zoom 2  (Tienda Norte)"
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom2.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo_bandera.Location = New System.Drawing.Point(748, 39)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(269, 13)
        Me.lblInfo_bandera.TabIndex = 18
        Me.lblInfo_bandera.Text = "Usuario conectado en Base de Datos de Andorra"
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(770, 39)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(245, 13)
        Me.LblInfo_Zoom1.TabIndex = 14
        Me.LblInfo_Zoom1.Text = "Versión Zoom 1   (Tienda Centro) (tienda 1)"
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(793, 39)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(224, 13)
        Me.LblInfo_Zoom4.TabIndex = 17
        Me.LblInfo_Zoom4.Text = "Versión Zoom 4   (Tienda Sur)"
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom4.Visible = False
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(802, 39)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(211, 13)
        Me.LblInfo_Zoom3.TabIndex = 16
        Me.LblInfo_Zoom3.Text = "Versión Zoom 3   (Tienda Este)"
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom3.Visible = False
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'frmConfEnvioAuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfEnvioAuto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Servicio de Correos Start CRM"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cabecera.ResumeLayout(False)
        Me.cabecera.PerformLayout()
        Me.botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
        Me.fr_Separacion1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cabecera As Panel
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents botones As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdAceptarSeccion As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents fr_Separacion1 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmbCitas As ComboBox
    Friend WithEvents chkBonos As CheckBox
    Friend WithEvents chkCitas As CheckBox
    Friend WithEvents chkCumple As CheckBox
    Friend WithEvents cmbBonos As ComboBox
    Friend WithEvents lblGuardado As Label
    Friend WithEvents chkNoRecordar As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmbCumple As ComboBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmbCumple_Envios As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
End Class
