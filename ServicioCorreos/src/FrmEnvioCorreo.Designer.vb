<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEnvioCorreo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEnvioCorreo))
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.lblRemitente = New System.Windows.Forms.Label()
        Me.lblEnviado = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.txtAsunto = New System.Windows.Forms.TextBox()
        Me.txtDestinatario = New System.Windows.Forms.TextBox()
        Me.editor = New LiveSwitch.TextControl.Editor()
        Me.SeparacionPanelSuperior = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblEnviados = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDisponibles = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lb_tituloprograma = New System.Windows.Forms.Label()
        Me.SeparacionPanelInferior = New System.Windows.Forms.Panel()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.PanelFondo = New System.Windows.Forms.Panel()
        Me.bt_Enviar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SeparacionPanelSuperior.SuspendLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SeparacionPanelInferior.SuspendLayout()
        Me.PanelFondo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'lblRemitente
        '
        Me.lblRemitente.AutoSize = True
        Me.lblRemitente.Location = New System.Drawing.Point(112, 20)
        Me.lblRemitente.Name = "lblRemitente"
        Me.lblRemitente.Size = New System.Drawing.Size(35, 13)
        Me.lblRemitente.TabIndex = 12
        Me.lblRemitente.Text = "label8"
        '
        'lblEnviado
        '
        Me.lblEnviado.AutoSize = True
        Me.lblEnviado.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnviado.Location = New System.Drawing.Point(276, 628)
        Me.lblEnviado.Name = "lblEnviado"
        Me.lblEnviado.Size = New System.Drawing.Size(477, 59)
        Me.lblEnviado.TabIndex = 11
        Me.lblEnviado.Text = "Mensaje enviado"
        Me.lblEnviado.Visible = False
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label4.Location = New System.Drawing.Point(23, 19)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(71, 14)
        Me.label4.TabIndex = 9
        Me.label4.Text = "Remitente"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(23, 45)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(84, 14)
        Me.label3.TabIndex = 8
        Me.label3.Text = "Destinatario"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(23, 71)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(51, 14)
        Me.label2.TabIndex = 7
        Me.label2.Text = "Asunto"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(263, 97)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(125, 29)
        Me.label1.TabIndex = 6
        Me.label1.Text = "Documento"
        '
        'txtAsunto
        '
        Me.txtAsunto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAsunto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAsunto.Location = New System.Drawing.Point(115, 68)
        Me.txtAsunto.MaxLength = 150
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.Size = New System.Drawing.Size(406, 15)
        Me.txtAsunto.TabIndex = 2
        '
        'txtDestinatario
        '
        Me.txtDestinatario.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDestinatario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestinatario.Location = New System.Drawing.Point(115, 42)
        Me.txtDestinatario.MaxLength = 100
        Me.txtDestinatario.Name = "txtDestinatario"
        Me.txtDestinatario.Size = New System.Drawing.Size(190, 15)
        Me.txtDestinatario.TabIndex = 1
        '
        'editor
        '
        Me.editor.BackColor = System.Drawing.SystemColors.Control
        Me.editor.BodyBackgroundColor = System.Drawing.Color.White
        Me.editor.BodyHtml = Nothing
        Me.editor.BodyText = Nothing
        Me.editor.DocumentText = resources.GetString("editor.DocumentText")
        Me.editor.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.editor.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.editor.FontSize = CType(2, LiveSwitch.TextControl.FontSize)
        Me.editor.Html = Nothing
        Me.editor.Location = New System.Drawing.Point(2, 135)
        Me.editor.Name = "editor"
        Me.editor.Size = New System.Drawing.Size(678, 299)
        Me.editor.TabIndex = 4
        Me.editor.Tag = "InsertContenido"
        '
        'SeparacionPanelSuperior
        '
        Me.SeparacionPanelSuperior.BackColor = System.Drawing.Color.White
        Me.SeparacionPanelSuperior.Controls.Add(Me.fr_SeparacionH1)
        Me.SeparacionPanelSuperior.Controls.Add(Me.Label9)
        Me.SeparacionPanelSuperior.Controls.Add(Me.lblEnviados)
        Me.SeparacionPanelSuperior.Controls.Add(Me.Label7)
        Me.SeparacionPanelSuperior.Controls.Add(Me.lblDisponibles)
        Me.SeparacionPanelSuperior.Controls.Add(Me.Label5)
        Me.SeparacionPanelSuperior.Controls.Add(Me.lblID)
        Me.SeparacionPanelSuperior.Controls.Add(Me.pictureBox1)
        Me.SeparacionPanelSuperior.Controls.Add(Me.lb_tituloprograma)
        Me.SeparacionPanelSuperior.Location = New System.Drawing.Point(0, 0)
        Me.SeparacionPanelSuperior.Name = "SeparacionPanelSuperior"
        Me.SeparacionPanelSuperior.Size = New System.Drawing.Size(1024, 90)
        Me.SeparacionPanelSuperior.TabIndex = 0
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 85)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 263
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(594, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 18)
        Me.Label9.TabIndex = 244
        Me.Label9.Text = "Enviados: "
        Me.Label9.Visible = False
        '
        'lblEnviados
        '
        Me.lblEnviados.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnviados.Location = New System.Drawing.Point(811, 63)
        Me.lblEnviados.Name = "lblEnviados"
        Me.lblEnviados.Size = New System.Drawing.Size(155, 23)
        Me.lblEnviados.TabIndex = 245
        Me.lblEnviados.Text = "Label6"
        Me.lblEnviados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEnviados.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(594, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 18)
        Me.Label7.TabIndex = 242
        Me.Label7.Text = "Quedan:"
        Me.Label7.Visible = False
        '
        'lblDisponibles
        '
        Me.lblDisponibles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisponibles.Location = New System.Drawing.Point(816, 36)
        Me.lblDisponibles.Name = "lblDisponibles"
        Me.lblDisponibles.Size = New System.Drawing.Size(151, 23)
        Me.lblDisponibles.TabIndex = 243
        Me.lblDisponibles.Text = "Label6"
        Me.lblDisponibles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDisponibles.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(594, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 23)
        Me.Label5.TabIndex = 240
        Me.Label5.Text = "Código "
        Me.Label5.Visible = False
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.Location = New System.Drawing.Point(732, 10)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(234, 23)
        Me.lblID.TabIndex = 241
        Me.lblID.Text = "Label6"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblID.Visible = False
        '
        'pictureBox1
        '
        Me.pictureBox1.Image = CType(resources.GetObject("pictureBox1.Image"), System.Drawing.Image)
        Me.pictureBox1.Location = New System.Drawing.Point(12, 19)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.pictureBox1.TabIndex = 24
        Me.pictureBox1.TabStop = False
        '
        'lb_tituloprograma
        '
        Me.lb_tituloprograma.AutoSize = True
        Me.lb_tituloprograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_tituloprograma.Location = New System.Drawing.Point(68, 30)
        Me.lb_tituloprograma.Name = "lb_tituloprograma"
        Me.lb_tituloprograma.Size = New System.Drawing.Size(336, 29)
        Me.lb_tituloprograma.TabIndex = 23
        Me.lb_tituloprograma.Text = "Envío de Email - Factur@Cloud"
        '
        'SeparacionPanelInferior
        '
        Me.SeparacionPanelInferior.BackColor = System.Drawing.Color.White
        Me.SeparacionPanelInferior.Controls.Add(Me.bt_salir)
        Me.SeparacionPanelInferior.Location = New System.Drawing.Point(0, 690)
        Me.SeparacionPanelInferior.Name = "SeparacionPanelInferior"
        Me.SeparacionPanelInferior.Size = New System.Drawing.Size(1024, 70)
        Me.SeparacionPanelInferior.TabIndex = 1
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.Location = New System.Drawing.Point(171, 3)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(682, 60)
        Me.bt_salir.TabIndex = 3
        Me.bt_salir.Text = "Cerrar"
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.PanelFondo.Controls.Add(Me.lblEnviado)
        Me.PanelFondo.Controls.Add(Me.bt_Enviar)
        Me.PanelFondo.Controls.Add(Me.SeparacionPanelInferior)
        Me.PanelFondo.Controls.Add(Me.SeparacionPanelSuperior)
        Me.PanelFondo.Controls.Add(Me.Panel1)
        Me.PanelFondo.Location = New System.Drawing.Point(0, 0)
        Me.PanelFondo.Name = "PanelFondo"
        Me.PanelFondo.Size = New System.Drawing.Size(1024, 768)
        Me.PanelFondo.TabIndex = 2
        '
        'bt_Enviar
        '
        Me.bt_Enviar.BackColor = System.Drawing.Color.NavajoWhite
        Me.bt_Enviar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_Enviar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.bt_Enviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_Enviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_Enviar.ForeColor = System.Drawing.Color.Black
        Me.bt_Enviar.Image = CType(resources.GetObject("bt_Enviar.Image"), System.Drawing.Image)
        Me.bt_Enviar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_Enviar.Location = New System.Drawing.Point(171, 550)
        Me.bt_Enviar.Name = "bt_Enviar"
        Me.bt_Enviar.Size = New System.Drawing.Size(682, 60)
        Me.bt_Enviar.TabIndex = 5
        Me.bt_Enviar.Text = "Enviar"
        Me.bt_Enviar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_Enviar.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.editor)
        Me.Panel1.Controls.Add(Me.lblRemitente)
        Me.Panel1.Controls.Add(Me.txtDestinatario)
        Me.Panel1.Controls.Add(Me.txtAsunto)
        Me.Panel1.Controls.Add(Me.label1)
        Me.Panel1.Controls.Add(Me.label4)
        Me.Panel1.Controls.Add(Me.label2)
        Me.Panel1.Controls.Add(Me.label3)
        Me.Panel1.Location = New System.Drawing.Point(171, 111)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(682, 437)
        Me.Panel1.TabIndex = 13
        '
        'FrmEnvioCorreo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.PanelFondo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmEnvioCorreo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Enviar correo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SeparacionPanelSuperior.ResumeLayout(False)
        Me.SeparacionPanelSuperior.PerformLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SeparacionPanelInferior.ResumeLayout(False)
        Me.PanelFondo.ResumeLayout(False)
        Me.PanelFondo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrIdiomas As Timer
    Private WithEvents lblRemitente As Label
    Private WithEvents lblEnviado As Label
    Friend WithEvents bt_Enviar As Button
    Private WithEvents label4 As Label
    Private WithEvents label3 As Label
    Private WithEvents label2 As Label
    Private WithEvents label1 As Label
    Private WithEvents pictureBox1 As PictureBox
    Private WithEvents txtAsunto As TextBox
    Private WithEvents txtDestinatario As TextBox
    Private WithEvents editor As LiveSwitch.TextControl.Editor
    Friend WithEvents SeparacionPanelSuperior As Panel
    Friend WithEvents lb_tituloprograma As Label
    Friend WithEvents SeparacionPanelInferior As Panel
    Friend WithEvents PanelFondo As Panel
    Friend WithEvents bt_salir As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents lblEnviados As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblDisponibles As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblID As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
End Class
