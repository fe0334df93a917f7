<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAviso
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAviso))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblActualizacionIndebida = New System.Windows.Forms.Label()
        Me.lblTipoPrograma = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdComprar = New System.Windows.Forms.Button()
        Me.frAvisoRenovacion = New System.Windows.Forms.Panel()
        Me.frAvisoCaducidadMantenimiento = New System.Windows.Forms.Panel()
        Me.lblMantenimientoCaducado = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblInfoCad = New System.Windows.Forms.Label()
        Me.lblRenovacion = New System.Windows.Forms.Label()
        Me.tmrAbrir = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.frCabecera.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frAvisoRenovacion.SuspendLayout()
        Me.frAvisoCaducidadMantenimiento.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.Controls.Add(Me.Panel2)
        Me.frCabecera.Controls.Add(Me.Panel3)
        Me.frCabecera.Controls.Add(Me.cmdSalir)
        Me.frCabecera.Controls.Add(Me.cmdComprar)
        Me.frCabecera.Controls.Add(Me.frAvisoRenovacion)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(544, 187)
        Me.frCabecera.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(15, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(40, 176)
        Me.Panel2.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(47, 58)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblActualizacionIndebida)
        Me.Panel3.Controls.Add(Me.lblTipoPrograma)
        Me.Panel3.Location = New System.Drawing.Point(15, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(520, 28)
        Me.Panel3.TabIndex = 8
        '
        'lblActualizacionIndebida
        '
        Me.lblActualizacionIndebida.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualizacionIndebida.Location = New System.Drawing.Point(7, 3)
        Me.lblActualizacionIndebida.Name = "lblActualizacionIndebida"
        Me.lblActualizacionIndebida.Size = New System.Drawing.Size(509, 24)
        Me.lblActualizacionIndebida.TabIndex = 5
        Me.lblActualizacionIndebida.Text = "Suscripción caducada. No podemos ayudarle."
        Me.lblActualizacionIndebida.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblActualizacionIndebida.Visible = False
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPrograma.Location = New System.Drawing.Point(300, 2)
        Me.lblTipoPrograma.Name = "lblTipoPrograma"
        Me.lblTipoPrograma.Size = New System.Drawing.Size(217, 24)
        Me.lblTipoPrograma.TabIndex = 4
        Me.lblTipoPrograma.Text = "Label2"
        Me.lblTipoPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(15, 127)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(250, 50)
        Me.cmdSalir.TabIndex = 7
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdComprar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.cmdComprar.Image = CType(resources.GetObject("cmdComprar.Image"), System.Drawing.Image)
        Me.cmdComprar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComprar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprar.Location = New System.Drawing.Point(280, 127)
        Me.cmdComprar.Name = "cmdComprar"
        Me.cmdComprar.Size = New System.Drawing.Size(249, 50)
        Me.cmdComprar.TabIndex = 6
        Me.cmdComprar.Text = "Comprar Web"
        Me.cmdComprar.UseVisualStyleBackColor = True
        '
        'frAvisoRenovacion
        '
        Me.frCabecera.Controls.Add(Me.frAvisoCaducidadMantenimiento)
        Me.frAvisoRenovacion.Controls.Add(Me.Label3)
        Me.frAvisoRenovacion.Controls.Add(Me.lblInfoCad)
        Me.frAvisoRenovacion.Controls.Add(Me.lblRenovacion)
        Me.frAvisoRenovacion.Location = New System.Drawing.Point(120, 35)
        Me.frAvisoRenovacion.Name = "frAvisoRenovacion"
        Me.frAvisoRenovacion.Size = New System.Drawing.Size(412, 58)
        Me.frAvisoRenovacion.TabIndex = 5
        Me.frAvisoRenovacion.Visible = False
        '
        'frAvisoCaducidadMantenimiento
        '
        Me.frAvisoCaducidadMantenimiento.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.frAvisoCaducidadMantenimiento.Controls.Add(Me.lblMantenimientoCaducado)
        Me.frAvisoCaducidadMantenimiento.Controls.Add(Me.Label2)
        Me.frAvisoCaducidadMantenimiento.Controls.Add(Me.Label4)
        Me.frAvisoCaducidadMantenimiento.Location = New System.Drawing.Point(12, 30)
        Me.frAvisoCaducidadMantenimiento.Name = "frAvisoCaducidadMantenimiento"
        Me.frAvisoCaducidadMantenimiento.Size = New System.Drawing.Size(380, 21)
        Me.frAvisoCaducidadMantenimiento.TabIndex = 7
        Me.frAvisoCaducidadMantenimiento.Visible = False
        '
        'lblMantenimientoCaducado
        '
        Me.lblMantenimientoCaducado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMantenimientoCaducado.Location = New System.Drawing.Point(10, 3)
        Me.lblMantenimientoCaducado.Name = "lblMantenimientoCaducado"
        Me.lblMantenimientoCaducado.Size = New System.Drawing.Size(355, 15)
        Me.lblMantenimientoCaducado.TabIndex = 5
        Me.lblMantenimientoCaducado.Text = "VERSIÓN DE PRUEBAS CADUCADA"
        Me.lblMantenimientoCaducado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(-4, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(536, 135)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Gracias por su pago pero el mantenimiento de sus programas JALSANIA tiene fecha de cad" & _
            "ucidad el"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(-4, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(546, 53)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Gracias por su pago pero el mantenimiento de sus programas JALSANIA tiene fecha de cad" & _
            "ucidad el"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(-3, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(577, 67)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Gracias por su pago pero el mantenimiento de sus programas JALSANIA tiene fecha de cad" & _
            "ucidad el"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfoCad
        '
        Me.lblInfoCad.Location = New System.Drawing.Point(36, 38)
        Me.lblInfoCad.Name = "lblInfoCad"
        Me.lblInfoCad.Size = New System.Drawing.Size(346, 24)
        Me.lblInfoCad.TabIndex = 3
        Me.lblInfoCad.Text = "fecha cad."
        Me.lblInfoCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRenovacion
        '
        Me.lblRenovacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRenovacion.Location = New System.Drawing.Point(36, 3)
        Me.lblRenovacion.Name = "lblRenovacion"
        Me.lblRenovacion.Size = New System.Drawing.Size(346, 28)
        Me.lblRenovacion.TabIndex = 4
        Me.lblRenovacion.Text = "CADUCA SU MANTENIMIENTO"
        Me.lblRenovacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrAbrir
        '
        Me.tmrAbrir.Enabled = True
        Me.tmrAbrir.Interval = 10
        '
        'tmrCerrar
        '
        Me.tmrCerrar.Interval = 10
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 1500
        '
        'frmAviso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 187)
        Me.Controls.Add(Me.frCabecera)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAviso"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAviso"
        Me.TopMost = True
        Me.frCabecera.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.frAvisoRenovacion.ResumeLayout(False)
        Me.frAvisoCaducidadMantenimiento.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents frAvisoRenovacion As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblInfoCad As System.Windows.Forms.Label
    Friend WithEvents lblRenovacion As System.Windows.Forms.Label
    Friend WithEvents tmrAbrir As System.Windows.Forms.Timer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents lblMantenimientoCaducado As System.Windows.Forms.Label
    Friend WithEvents frAvisoCaducidadMantenimiento As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblActualizacionIndebida As System.Windows.Forms.Label
    Friend WithEvents tmrCerrar As System.Windows.Forms.Timer
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
End Class
