<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFiltroGestion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFiltroGestion))
        Me.cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.botones = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdAceptarSeccion = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cabecera.SuspendLayout()
        Me.botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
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
        Me.cabecera.Location = New System.Drawing.Point(1, 2)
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
        Me.botones.Controls.Add(Me.cmd_Salir)
        Me.botones.Location = New System.Drawing.Point(1, 662)
        Me.botones.Name = "botones"
        Me.botones.Size = New System.Drawing.Size(1014, 70)
        Me.botones.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(1, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(340, 50)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = "cliente"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'cmdAceptarSeccion
        '
        Me.cmdAceptarSeccion.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAceptarSeccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarSeccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmdAceptarSeccion.Image = CType(resources.GetObject("cmdAceptarSeccion.Image"), System.Drawing.Image)
        Me.cmdAceptarSeccion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAceptarSeccion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarSeccion.Location = New System.Drawing.Point(332, 136)
        Me.cmdAceptarSeccion.Name = "cmdAceptarSeccion"
        Me.cmdAceptarSeccion.Size = New System.Drawing.Size(340, 50)
        Me.cmdAceptarSeccion.TabIndex = 23
        Me.cmdAceptarSeccion.Text = "Gestion de indicadores"
        Me.cmdAceptarSeccion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarSeccion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarSeccion.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(681, 5)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(340, 50)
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
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(454, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "Indicadores de Gestor Digital"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Button3)
        Me.frHijo.Controls.Add(Me.Button2)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.cmdAceptarSeccion)
        Me.frHijo.Controls.Add(Me.Label6)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1024, 594)
        Me.frHijo.TabIndex = 5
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
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(243, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(530, 29)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Clientes"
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
        Me.LblInfo_Zoom2.Text = "Presione CTRL, menos la tecla ' - ' para desactivar"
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
        Me.lblInfo_bandera.Text = "PRESIONE   <    >   1  o  2  o  3  o  4  para cambiar el idioma"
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
        Me.LblInfo_Zoom1.Text = "Presione CTRL, compl, la tecla ' - ' para activar"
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
        Me.LblInfo_Zoom4.Text = "Presione CTRL y la tecla ' - ' para desactivar"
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
        Me.LblInfo_Zoom3.Text = "Presione CTRL y la tecla ' +  ' para activar"
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom3.Visible = False
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(332, 250)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(340, 50)
        Me.Button2.TabIndex = 265
        Me.Button2.Text = "Listado de clientes"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(332, 367)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(340, 50)
        Me.Button3.TabIndex = 266
        Me.Button3.Text = "Derivaciones recibidas"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'frmFiltroGestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.cabecera)
        Me.Name = "frmFiltroGestion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmFiltroGestion"
        Me.cabecera.ResumeLayout(False)
        Me.cabecera.PerformLayout()
        Me.botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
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
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
End Class
