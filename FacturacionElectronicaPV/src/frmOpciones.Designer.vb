<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOpciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpciones))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnActivación = New System.Windows.Forms.Button()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.frBotones = New System.Windows.Forms.Panel()
        Me.btnConfiguracion = New System.Windows.Forms.Button()
        Me.btnEnvioFacturas = New System.Windows.Forms.Button()
        Me.btnConsultaFacturas = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel2.Location = New System.Drawing.Point(0, 626)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1036, 109)
        Me.Panel2.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH1)
        Me.Panel1.Controls.Add(Me.ImagenTitulo)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, -7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1036, 109)
        Me.Panel1.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(462, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 61)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 135
        Me.PictureBox1.TabStop = False
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(3, 101)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1024, 1)
        Me.fr_SeparacionH1.TabIndex = 134
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(17, 34)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 14
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(110, 46)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(346, 38)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "STICKET - VENTAS"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel3.Controls.Add(Me.btnActivación)
        Me.Panel3.Controls.Add(Me.BotonAyuda1)
        Me.Panel3.Controls.Add(Me.frBotones)
        Me.Panel3.Controls.Add(Me.cmd_Salir)
        Me.Panel3.Location = New System.Drawing.Point(0, 102)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1037, 523)
        Me.Panel3.TabIndex = 8
        '
        'btnActivación
        '
        Me.btnActivación.BackColor = System.Drawing.Color.White
        Me.btnActivación.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnActivación.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActivación.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActivación.ForeColor = System.Drawing.Color.Black
        Me.btnActivación.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnActivación.Location = New System.Drawing.Point(327, 346)
        Me.btnActivación.Name = "btnActivación"
        Me.btnActivación.Size = New System.Drawing.Size(349, 56)
        Me.btnActivación.TabIndex = 135
        Me.btnActivación.Text = "Alta Ticket Bai"
        Me.btnActivación.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnActivación.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnActivación.UseVisualStyleBackColor = False
        Me.btnActivación.Visible = False
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(447, 457)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(94, 60)
        Me.BotonAyuda1.TabIndex = 0
        Me.BotonAyuda1.WebAyuda = "Opcion"
        '
        'frBotones
        '
        Me.frBotones.Controls.Add(Me.btnConfiguracion)
        Me.frBotones.Controls.Add(Me.btnEnvioFacturas)
        Me.frBotones.Controls.Add(Me.btnConsultaFacturas)
        Me.frBotones.Location = New System.Drawing.Point(327, 124)
        Me.frBotones.Name = "frBotones"
        Me.frBotones.Size = New System.Drawing.Size(349, 180)
        Me.frBotones.TabIndex = 134
        '
        'btnConfiguracion
        '
        Me.btnConfiguracion.BackColor = System.Drawing.Color.White
        Me.btnConfiguracion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnConfiguracion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConfiguracion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfiguracion.ForeColor = System.Drawing.Color.Black
        Me.btnConfiguracion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfiguracion.Location = New System.Drawing.Point(0, 0)
        Me.btnConfiguracion.Name = "btnConfiguracion"
        Me.btnConfiguracion.Size = New System.Drawing.Size(349, 56)
        Me.btnConfiguracion.TabIndex = 92
        Me.btnConfiguracion.Text = "Datos servicio"
        Me.btnConfiguracion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfiguracion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConfiguracion.UseVisualStyleBackColor = False
        '
        'btnEnvioFacturas
        '
        Me.btnEnvioFacturas.BackColor = System.Drawing.Color.White
        Me.btnEnvioFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnEnvioFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnvioFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnvioFacturas.ForeColor = System.Drawing.Color.Black
        Me.btnEnvioFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnvioFacturas.Location = New System.Drawing.Point(0, 62)
        Me.btnEnvioFacturas.Name = "btnEnvioFacturas"
        Me.btnEnvioFacturas.Size = New System.Drawing.Size(349, 56)
        Me.btnEnvioFacturas.TabIndex = 93
        Me.btnEnvioFacturas.Text = "Envio facturas"
        Me.btnEnvioFacturas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnvioFacturas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnvioFacturas.UseVisualStyleBackColor = False
        '
        'btnConsultaFacturas
        '
        Me.btnConsultaFacturas.BackColor = System.Drawing.Color.White
        Me.btnConsultaFacturas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnConsultaFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConsultaFacturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsultaFacturas.ForeColor = System.Drawing.Color.Black
        Me.btnConsultaFacturas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConsultaFacturas.Location = New System.Drawing.Point(0, 124)
        Me.btnConsultaFacturas.Name = "btnConsultaFacturas"
        Me.btnConsultaFacturas.Size = New System.Drawing.Size(349, 56)
        Me.btnConsultaFacturas.TabIndex = 94
        Me.btnConsultaFacturas.Text = "Consulta facturas"
        Me.btnConsultaFacturas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConsultaFacturas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConsultaFacturas.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(842, 457)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(160, 60)
        Me.cmd_Salir.TabIndex = 133
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'frmOpciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOpciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "STICKET"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.frBotones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents btnConsultaFacturas As Button
    Friend WithEvents btnEnvioFacturas As Button
    Friend WithEvents btnConfiguracion As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents frBotones As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents btnActivación As Button
End Class
