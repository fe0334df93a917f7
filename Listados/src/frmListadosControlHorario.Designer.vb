<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListadosControlHorario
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadosControlHorario))
        Me.fr_Botones = New System.Windows.Forms.Panel()
        Me.frNoHayDatos = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frSeleccion = New System.Windows.Forms.GroupBox()
        Me.cmdAceptarXTipo = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbAnyo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbMeses = New System.Windows.Forms.ComboBox()
        Me.btnListadoEstadistica = New System.Windows.Forms.Button()
        Me.btnListadoFichar = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tmrNoHayDatos = New System.Windows.Forms.Timer(Me.components)
        Me.fr_Botones.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frSeleccion.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_Botones
        '
        Me.fr_Botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.fr_Botones.Controls.Add(Me.frNoHayDatos)
        Me.fr_Botones.Controls.Add(Me.cmd_Salir)
        Me.fr_Botones.Location = New System.Drawing.Point(-14, 626)
        Me.fr_Botones.Name = "fr_Botones"
        Me.fr_Botones.Size = New System.Drawing.Size(1036, 109)
        Me.fr_Botones.TabIndex = 22
        '
        'frNoHayDatos
        '
        Me.frNoHayDatos.Font = New System.Drawing.Font("Calibri", 36.0!, System.Drawing.FontStyle.Bold)
        Me.frNoHayDatos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.frNoHayDatos.Location = New System.Drawing.Point(116, 32)
        Me.frNoHayDatos.Name = "frNoHayDatos"
        Me.frNoHayDatos.Size = New System.Drawing.Size(812, 66)
        Me.frNoHayDatos.TabIndex = 134
        Me.frNoHayDatos.Text = "NO HAY DATOS"
        Me.frNoHayDatos.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.frNoHayDatos.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(328, 38)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(389, 60)
        Me.cmd_Salir.TabIndex = 133
        Me.cmd_Salir.Text = "SALIR"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.frSeleccion)
        Me.Panel3.Controls.Add(Me.btnListadoEstadistica)
        Me.Panel3.Controls.Add(Me.btnListadoFichar)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Location = New System.Drawing.Point(-14, 102)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1037, 523)
        Me.Panel3.TabIndex = 23
        '
        'frSeleccion
        '
        Me.frSeleccion.Controls.Add(Me.cmdAceptarXTipo)
        Me.frSeleccion.Controls.Add(Me.Label3)
        Me.frSeleccion.Controls.Add(Me.cbAnyo)
        Me.frSeleccion.Controls.Add(Me.Label2)
        Me.frSeleccion.Controls.Add(Me.cbMeses)
        Me.frSeleccion.Location = New System.Drawing.Point(333, 231)
        Me.frSeleccion.Name = "frSeleccion"
        Me.frSeleccion.Size = New System.Drawing.Size(384, 255)
        Me.frSeleccion.TabIndex = 143
        Me.frSeleccion.TabStop = False
        Me.frSeleccion.Visible = False
        '
        'cmdAceptarXTipo
        '
        Me.cmdAceptarXTipo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAceptarXTipo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarXTipo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarXTipo.Image = CType(resources.GetObject("cmdAceptarXTipo.Image"), System.Drawing.Image)
        Me.cmdAceptarXTipo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarXTipo.Location = New System.Drawing.Point(110, 175)
        Me.cmdAceptarXTipo.Name = "cmdAceptarXTipo"
        Me.cmdAceptarXTipo.Size = New System.Drawing.Size(162, 77)
        Me.cmdAceptarXTipo.TabIndex = 153
        Me.cmdAceptarXTipo.Text = "LISTADO"
        Me.cmdAceptarXTipo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAceptarXTipo.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(30, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(334, 27)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "MES:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbAnyo
        '
        Me.cbAnyo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnyo.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAnyo.FormattingEnabled = True
        Me.cbAnyo.Location = New System.Drawing.Point(110, 59)
        Me.cbAnyo.Name = "cbAnyo"
        Me.cbAnyo.Size = New System.Drawing.Size(162, 46)
        Me.cbAnyo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(28, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(339, 27)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "AÑO:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbMeses
        '
        Me.cbMeses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeses.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMeses.FormattingEnabled = True
        Me.cbMeses.Location = New System.Drawing.Point(110, 138)
        Me.cbMeses.Name = "cbMeses"
        Me.cbMeses.Size = New System.Drawing.Size(162, 31)
        Me.cbMeses.TabIndex = 150
        '
        'btnListadoEstadistica
        '
        Me.btnListadoEstadistica.BackColor = System.Drawing.Color.White
        Me.btnListadoEstadistica.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnListadoEstadistica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnListadoEstadistica.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListadoEstadistica.ForeColor = System.Drawing.Color.Black
        Me.btnListadoEstadistica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnListadoEstadistica.Location = New System.Drawing.Point(368, 169)
        Me.btnListadoEstadistica.Name = "btnListadoEstadistica"
        Me.btnListadoEstadistica.Size = New System.Drawing.Size(347, 56)
        Me.btnListadoEstadistica.TabIndex = 93
        Me.btnListadoEstadistica.Text = "HORAS TOTALES:"
        Me.btnListadoEstadistica.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnListadoEstadistica.UseVisualStyleBackColor = False
        '
        'btnListadoFichar
        '
        Me.btnListadoFichar.BackColor = System.Drawing.Color.White
        Me.btnListadoFichar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnListadoFichar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnListadoFichar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListadoFichar.ForeColor = System.Drawing.Color.Black
        Me.btnListadoFichar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnListadoFichar.Location = New System.Drawing.Point(368, 108)
        Me.btnListadoFichar.Name = "btnListadoFichar"
        Me.btnListadoFichar.Size = New System.Drawing.Size(347, 56)
        Me.btnListadoFichar.TabIndex = 92
        Me.btnListadoFichar.Text = "FICHAR DETALLADO:"
        Me.btnListadoFichar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnListadoFichar.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(336, 169)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(34, 56)
        Me.Button4.TabIndex = 141
        Me.Button4.Text = "»"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(336, 108)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 56)
        Me.Button3.TabIndex = 140
        Me.Button3.Text = "»"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(142, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(769, 38)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Listados de Control Horario"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(994, 10)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 138
        Me.Bandera.TabStop = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(22, 41)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 137
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(13, 108)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1024, 1)
        Me.fr_SeparacionH1.TabIndex = 134
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(120, 53)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(404, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Listados de Control Horario"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.ImagenTitulo)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH1)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(-14, -7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1036, 109)
        Me.Panel1.TabIndex = 21
        '
        'tmrNoHayDatos
        '
        Me.tmrNoHayDatos.Interval = 3000
        '
        'frmListadosControlHorario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.fr_Botones)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmListadosControlHorario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Listados de Control Horario"
        Me.fr_Botones.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.frSeleccion.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fr_Botones As System.Windows.Forms.Panel
    Friend WithEvents frNoHayDatos As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frSeleccion As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAceptarXTipo As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbAnyo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbMeses As System.Windows.Forms.ComboBox
    Friend WithEvents btnListadoEstadistica As System.Windows.Forms.Button
    Friend WithEvents btnListadoFichar As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tmrNoHayDatos As System.Windows.Forms.Timer
End Class
