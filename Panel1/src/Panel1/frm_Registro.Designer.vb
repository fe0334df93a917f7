Namespace Panel1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Registro
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Registro))
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.frConfirmacion = New System.Windows.Forms.Panel()
        Me.cmdRegistrar = New System.Windows.Forms.Button()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblId = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdRecuperacion = New System.Windows.Forms.Button()
        Me.cmdSolicitar = New System.Windows.Forms.Button()
        Me.cmdCondiciones = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frHijo.SuspendLayout()
        Me.frConfirmacion.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.frHijo.Controls.Add(Me.frConfirmacion)
        resources.ApplyResources(Me.frHijo, "frHijo")
        Me.frHijo.Name = "frHijo"
        '
        'frConfirmacion
        '
        Me.frConfirmacion.Controls.Add(Me.cmdRegistrar)
        Me.frConfirmacion.Controls.Add(Me.txt5)
        Me.frConfirmacion.Controls.Add(Me.txt4)
        Me.frConfirmacion.Controls.Add(Me.txt3)
        Me.frConfirmacion.Controls.Add(Me.txt2)
        Me.frConfirmacion.Controls.Add(Me.txt1)
        Me.frConfirmacion.Controls.Add(Me.Label8)
        Me.frConfirmacion.Controls.Add(Me.Label7)
        Me.frConfirmacion.Controls.Add(Me.Panel1)
        Me.frConfirmacion.Controls.Add(Me.Label4)
        Me.frConfirmacion.Controls.Add(Me.Label3)
        Me.frConfirmacion.Controls.Add(Me.Label1)
        Me.frConfirmacion.Controls.Add(Me.PictureBox2)
        Me.frConfirmacion.Controls.Add(Me.PictureBox1)
        Me.frConfirmacion.Controls.Add(Me.Label2)
        Me.frConfirmacion.Controls.Add(Me.Label12)
        Me.frConfirmacion.Controls.Add(Me.Label11)
        Me.frConfirmacion.Controls.Add(Me.Label10)
        Me.frConfirmacion.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.frConfirmacion, "frConfirmacion")
        Me.frConfirmacion.Name = "frConfirmacion"
        '
        'cmdRegistrar
        '
        Me.cmdRegistrar.BackColor = System.Drawing.Color.White
        Me.cmdRegistrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdRegistrar, "cmdRegistrar")
        Me.cmdRegistrar.Name = "cmdRegistrar"
        Me.cmdRegistrar.UseVisualStyleBackColor = False
        '
        'txt5
        '
        resources.ApplyResources(Me.txt5, "txt5")
        Me.txt5.Name = "txt5"
        '
        'txt4
        '
        resources.ApplyResources(Me.txt4, "txt4")
        Me.txt4.Name = "txt4"
        '
        'txt3
        '
        resources.ApplyResources(Me.txt3, "txt3")
        Me.txt3.Name = "txt3"
        '
        'txt2
        '
        resources.ApplyResources(Me.txt2, "txt2")
        Me.txt2.Name = "txt2"
        '
        'txt1
        '
        resources.ApplyResources(Me.txt1, "txt1")
        Me.txt1.Name = "txt1"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblId)
        Me.Panel1.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lblId
        '
        resources.ApplyResources(Me.lblId, "lblId")
        Me.lblId.ForeColor = System.Drawing.Color.Black
        Me.lblId.Name = "lblId"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = "lblTitulo"
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, "Bandera")
        Me.Bandera.Name = "Bandera"
        Me.Bandera.TabStop = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmdRecuperacion)
        Me.fr_botones.Controls.Add(Me.cmdSolicitar)
        Me.fr_botones.Controls.Add(Me.cmdCondiciones)
        Me.fr_botones.Controls.Add(Me.cmdAyuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdYoutube)
        resources.ApplyResources(Me.fr_botones, "fr_botones")
        Me.fr_botones.Name = "fr_botones"
        '
        'cmdRecuperacion
        '
        Me.cmdRecuperacion.BackColor = System.Drawing.Color.White
        Me.cmdRecuperacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdRecuperacion, "cmdRecuperacion")
        Me.cmdRecuperacion.Name = "cmdRecuperacion"
        Me.cmdRecuperacion.UseVisualStyleBackColor = False
        '
        'cmdSolicitar
        '
        Me.cmdSolicitar.BackColor = System.Drawing.Color.White
        Me.cmdSolicitar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdSolicitar, "cmdSolicitar")
        Me.cmdSolicitar.Name = "cmdSolicitar"
        Me.cmdSolicitar.UseVisualStyleBackColor = False
        '
        'cmdCondiciones
        '
        Me.cmdCondiciones.BackColor = System.Drawing.Color.White
        Me.cmdCondiciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdCondiciones, "cmdCondiciones")
        Me.cmdCondiciones.Name = "cmdCondiciones"
        Me.cmdCondiciones.UseVisualStyleBackColor = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdAyuda, "cmdAyuda")
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdYoutube, "cmdYoutube")
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.ImagenTitulo, "ImagenTitulo")
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'frm_Registro
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.fr_cabecera)
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.fr_botones)
        Me.Name = "frm_Registro"
        Me.frHijo.ResumeLayout(False)
        Me.frConfirmacion.ResumeLayout(False)
        Me.frConfirmacion.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents cmdCondiciones As System.Windows.Forms.Button
    Friend WithEvents frConfirmacion As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdRegistrar As System.Windows.Forms.Button
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdRecuperacion As System.Windows.Forms.Button
    Friend WithEvents cmdSolicitar As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
End Class
End Namespace
