<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrdenListados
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrdenListados))
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optUltimaVisita = New System.Windows.Forms.RadioButton()
        Me.optCumple = New System.Windows.Forms.RadioButton()
        Me.optAlta = New System.Windows.Forms.RadioButton()
        Me.optApellidos = New System.Windows.Forms.RadioButton()
        Me.optNombre = New System.Windows.Forms.RadioButton()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.frHijo.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.frCabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frHijo.Controls.Add(Me.cmdAceptar)
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Location = New System.Drawing.Point(-8, 85)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1032, 587)
        Me.frHijo.TabIndex = 22
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(310, 413)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(413, 81)
        Me.cmdAceptar.TabIndex = 22
        Me.cmdAceptar.Text = "ACEPTAR"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial Unicode MS", 24.0!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(20, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1002, 38)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "¿Cómo quiere que se ordene el listado?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.optUltimaVisita)
        Me.Panel2.Controls.Add(Me.optCumple)
        Me.Panel2.Controls.Add(Me.optAlta)
        Me.Panel2.Controls.Add(Me.optApellidos)
        Me.Panel2.Controls.Add(Me.optNombre)
        Me.Panel2.Location = New System.Drawing.Point(254, 166)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(524, 140)
        Me.Panel2.TabIndex = 35
        '
        'optUltimaVisita
        '
        Me.optUltimaVisita.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optUltimaVisita.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optUltimaVisita.Font = New System.Drawing.Font("Arial Unicode MS", 14.25!)
        Me.optUltimaVisita.Image = CType(resources.GetObject("optUltimaVisita.Image"), System.Drawing.Image)
        Me.optUltimaVisita.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optUltimaVisita.Location = New System.Drawing.Point(102, 271)
        Me.optUltimaVisita.Name = "optUltimaVisita"
        Me.optUltimaVisita.Size = New System.Drawing.Size(334, 65)
        Me.optUltimaVisita.TabIndex = 38
        Me.optUltimaVisita.TabStop = True
        Me.optUltimaVisita.Text = "Última visita"
        Me.optUltimaVisita.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optUltimaVisita.UseVisualStyleBackColor = True
        Me.optUltimaVisita.Visible = False
        '
        'optCumple
        '
        Me.optCumple.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optCumple.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optCumple.Font = New System.Drawing.Font("Arial Unicode MS", 14.25!)
        Me.optCumple.Image = CType(resources.GetObject("optCumple.Image"), System.Drawing.Image)
        Me.optCumple.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optCumple.Location = New System.Drawing.Point(102, 204)
        Me.optCumple.Name = "optCumple"
        Me.optCumple.Size = New System.Drawing.Size(334, 65)
        Me.optCumple.TabIndex = 37
        Me.optCumple.TabStop = True
        Me.optCumple.Text = "Feha de cumpleaños"
        Me.optCumple.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optCumple.UseVisualStyleBackColor = True
        Me.optCumple.Visible = False
        '
        'optAlta
        '
        Me.optAlta.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optAlta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optAlta.Font = New System.Drawing.Font("Arial Unicode MS", 14.25!)
        Me.optAlta.Image = CType(resources.GetObject("optAlta.Image"), System.Drawing.Image)
        Me.optAlta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optAlta.Location = New System.Drawing.Point(102, 74)
        Me.optAlta.Name = "optAlta"
        Me.optAlta.Size = New System.Drawing.Size(334, 65)
        Me.optAlta.TabIndex = 36
        Me.optAlta.Text = "Fecha de alta"
        Me.optAlta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optAlta.UseVisualStyleBackColor = True
        '
        'optApellidos
        '
        Me.optApellidos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optApellidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optApellidos.Font = New System.Drawing.Font("Arial Unicode MS", 14.25!)
        Me.optApellidos.Image = CType(resources.GetObject("optApellidos.Image"), System.Drawing.Image)
        Me.optApellidos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optApellidos.Location = New System.Drawing.Point(102, 144)
        Me.optApellidos.Name = "optApellidos"
        Me.optApellidos.Size = New System.Drawing.Size(334, 65)
        Me.optApellidos.TabIndex = 35
        Me.optApellidos.Text = "Apellidos"
        Me.optApellidos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optApellidos.UseVisualStyleBackColor = True
        Me.optApellidos.Visible = False
        '
        'optNombre
        '
        Me.optNombre.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optNombre.Checked = True
        Me.optNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optNombre.Font = New System.Drawing.Font("Arial Unicode MS", 14.25!)
        Me.optNombre.Image = CType(resources.GetObject("optNombre.Image"), System.Drawing.Image)
        Me.optNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optNombre.Location = New System.Drawing.Point(102, 3)
        Me.optNombre.Name = "optNombre"
        Me.optNombre.Size = New System.Drawing.Size(334, 65)
        Me.optNombre.TabIndex = 34
        Me.optNombre.TabStop = True
        Me.optNombre.Text = "Nombre"
        Me.optNombre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optNombre.UseVisualStyleBackColor = True
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Arial Unicode MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(834, 20)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(180, 56)
        Me.cmdSalir.TabIndex = 20
        Me.cmdSalir.Text = "volver"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmdSalir)
        Me.fr_botones.Location = New System.Drawing.Point(-8, 673)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1032, 109)
        Me.fr_botones.TabIndex = 23
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial Unicode MS", 24.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(12, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(1002, 38)
        Me.lblTitulo.TabIndex = 14
        Me.lblTitulo.Text = "LISTADO DE CLIENTES"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frCabecera
        '
        Me.frCabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.frCabecera.Controls.Add(Me.Label1)
        Me.frCabecera.Controls.Add(Me.Bandera)
        Me.frCabecera.Controls.Add(Me.lblTitulo)
        Me.frCabecera.Location = New System.Drawing.Point(-8, 1)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(1032, 83)
        Me.frCabecera.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial Unicode MS", 24.0!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1002, 38)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "LISTADO DE CLIENTES"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(989, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(25, 22)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 31
        Me.Bandera.TabStop = False
        '
        'frmOrdenListados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frCabecera)
        Me.Name = "frmOrdenListados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ordenar listado"
        Me.frHijo.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.fr_botones.ResumeLayout(False)
        Me.frCabecera.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frHijo As Panel
    Friend WithEvents cmdSalir As Button
    Friend WithEvents fr_botones As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frCabecera As Panel
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents optUltimaVisita As RadioButton
    Friend WithEvents optCumple As RadioButton
    Friend WithEvents optAlta As RadioButton
    Friend WithEvents optApellidos As RadioButton
    Friend WithEvents optNombre As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdAceptar As Button
End Class
