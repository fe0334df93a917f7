<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuscarDemos_Licencias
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBuscarDemos_Licencias))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLicencia = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblPromocionCaducada = New System.Windows.Forms.Label()
        Me.lblHoras = New System.Windows.Forms.Label()
        Me.txtNumPromocion = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPrograma = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDescuento = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFechaFin = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFecha = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTipoPromocion = New System.Windows.Forms.Label()
        Me.tmr_HorasPromo = New System.Windows.Forms.Timer(Me.components)
        Me.cmdRecuperarDatos = New System.Windows.Forms.Button()
        Me.cmdCrearPromocion = New System.Windows.Forms.Button()
        Me.cmdImpacto = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(36, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre:"
        '
        'txtNombre
        '
        Me.txtNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre.Location = New System.Drawing.Point(116, 77)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(371, 26)
        Me.txtNombre.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.txtSerie)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtLicencia)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtTelefono)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtEmail)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(547, 231)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos Cliente"
        '
        'txtSerie
        '
        Me.txtSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerie.Location = New System.Drawing.Point(116, 40)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Size = New System.Drawing.Size(139, 26)
        Me.txtSerie.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(36, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 18)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Serie:"
        '
        'txtLicencia
        '
        Me.txtLicencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLicencia.Location = New System.Drawing.Point(116, 190)
        Me.txtLicencia.Name = "txtLicencia"
        Me.txtLicencia.Size = New System.Drawing.Size(371, 26)
        Me.txtLicencia.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(36, 193)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Licencia:"
        '
        'txtTelefono
        '
        Me.txtTelefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefono.Location = New System.Drawing.Point(116, 151)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(170, 26)
        Me.txtTelefono.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(36, 154)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Teléfono:"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(116, 113)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(371, 26)
        Me.txtEmail.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(36, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Email:"
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.Color.White
        Me.cmdBuscar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscar.ForeColor = System.Drawing.Color.Black
        Me.cmdBuscar.Image = CType(resources.GetObject("cmdBuscar.Image"), System.Drawing.Image)
        Me.cmdBuscar.Location = New System.Drawing.Point(12, 249)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.Size = New System.Drawing.Size(286, 65)
        Me.cmdBuscar.TabIndex = 86
        Me.cmdBuscar.Text = "&Buscar"
        Me.cmdBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button15.Location = New System.Drawing.Point(446, 249)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(113, 65)
        Me.Button15.TabIndex = 85
        Me.Button15.Text = "&Cancelar"
        Me.Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblPromocionCaducada)
        Me.Panel1.Controls.Add(Me.lblHoras)
        Me.Panel1.Controls.Add(Me.txtNumPromocion)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtPrograma)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtDescuento)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtFechaFin)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtFecha)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lblTipoPromocion)
        Me.Panel1.Location = New System.Drawing.Point(12, 323)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(544, 137)
        Me.Panel1.TabIndex = 87
        '
        'lblPromocionCaducada
        '
        Me.lblPromocionCaducada.AutoSize = True
        Me.lblPromocionCaducada.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPromocionCaducada.ForeColor = System.Drawing.Color.Red
        Me.lblPromocionCaducada.Location = New System.Drawing.Point(290, 101)
        Me.lblPromocionCaducada.Name = "lblPromocionCaducada"
        Me.lblPromocionCaducada.Size = New System.Drawing.Size(235, 23)
        Me.lblPromocionCaducada.TabIndex = 17
        Me.lblPromocionCaducada.Text = "Promoción Caducada"
        Me.lblPromocionCaducada.Visible = False
        '
        'lblHoras
        '
        Me.lblHoras.AutoSize = True
        Me.lblHoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHoras.Location = New System.Drawing.Point(383, 73)
        Me.lblHoras.Name = "lblHoras"
        Me.lblHoras.Size = New System.Drawing.Size(116, 23)
        Me.lblHoras.TabIndex = 16
        Me.lblHoras.Text = "00:00:00:00"
        '
        'txtNumPromocion
        '
        Me.txtNumPromocion.BackColor = System.Drawing.Color.Lime
        Me.txtNumPromocion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumPromocion.Location = New System.Drawing.Point(148, 98)
        Me.txtNumPromocion.Name = "txtNumPromocion"
        Me.txtNumPromocion.Size = New System.Drawing.Size(84, 26)
        Me.txtNumPromocion.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(14, 101)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 18)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Nº Promoción:"
        '
        'txtPrograma
        '
        Me.txtPrograma.BackColor = System.Drawing.Color.Lime
        Me.txtPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrograma.Location = New System.Drawing.Point(116, 13)
        Me.txtPrograma.Name = "txtPrograma"
        Me.txtPrograma.Size = New System.Drawing.Size(383, 26)
        Me.txtPrograma.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(14, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 18)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Programa:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(291, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 18)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Descuento:"
        '
        'txtDescuento
        '
        Me.txtDescuento.BackColor = System.Drawing.Color.Lime
        Me.txtDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescuento.Location = New System.Drawing.Point(116, 70)
        Me.txtDescuento.Name = "txtDescuento"
        Me.txtDescuento.Size = New System.Drawing.Size(116, 26)
        Me.txtDescuento.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(14, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 18)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Descuento:"
        '
        'txtFechaFin
        '
        Me.txtFechaFin.BackColor = System.Drawing.Color.Lime
        Me.txtFechaFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFechaFin.Location = New System.Drawing.Point(383, 42)
        Me.txtFechaFin.Name = "txtFechaFin"
        Me.txtFechaFin.Size = New System.Drawing.Size(116, 26)
        Me.txtFechaFin.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(299, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 18)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Fecha Fin"
        '
        'txtFecha
        '
        Me.txtFecha.BackColor = System.Drawing.Color.Lime
        Me.txtFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFecha.Location = New System.Drawing.Point(116, 42)
        Me.txtFecha.Name = "txtFecha"
        Me.txtFecha.Size = New System.Drawing.Size(116, 26)
        Me.txtFecha.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 18)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Fecha Inicio:"
        '
        'lblTipoPromocion
        '
        Me.lblTipoPromocion.Location = New System.Drawing.Point(238, 106)
        Me.lblTipoPromocion.Name = "lblTipoPromocion"
        Me.lblTipoPromocion.Size = New System.Drawing.Size(46, 23)
        Me.lblTipoPromocion.TabIndex = 18
        Me.lblTipoPromocion.Text = "DEMO"
        '
        'tmr_HorasPromo
        '
        Me.tmr_HorasPromo.Interval = 1000
        '
        'cmdRecuperarDatos
        '
        Me.cmdRecuperarDatos.BackColor = System.Drawing.Color.White
        Me.cmdRecuperarDatos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRecuperarDatos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRecuperarDatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecuperarDatos.ForeColor = System.Drawing.Color.Black
        Me.cmdRecuperarDatos.Image = CType(resources.GetObject("cmdRecuperarDatos.Image"), System.Drawing.Image)
        Me.cmdRecuperarDatos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRecuperarDatos.Location = New System.Drawing.Point(304, 249)
        Me.cmdRecuperarDatos.Name = "cmdRecuperarDatos"
        Me.cmdRecuperarDatos.Size = New System.Drawing.Size(137, 65)
        Me.cmdRecuperarDatos.TabIndex = 88
        Me.cmdRecuperarDatos.Text = "&Recuperar Datos"
        Me.cmdRecuperarDatos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRecuperarDatos.UseVisualStyleBackColor = False
        Me.cmdRecuperarDatos.Visible = False
        '
        'cmdCrearPromocion
        '
        Me.cmdCrearPromocion.BackColor = System.Drawing.Color.White
        Me.cmdCrearPromocion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdCrearPromocion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCrearPromocion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCrearPromocion.ForeColor = System.Drawing.Color.Black
        Me.cmdCrearPromocion.Image = CType(resources.GetObject("cmdCrearPromocion.Image"), System.Drawing.Image)
        Me.cmdCrearPromocion.Location = New System.Drawing.Point(12, 474)
        Me.cmdCrearPromocion.Name = "cmdCrearPromocion"
        Me.cmdCrearPromocion.Size = New System.Drawing.Size(544, 30)
        Me.cmdCrearPromocion.TabIndex = 89
        Me.cmdCrearPromocion.Text = "&Crear Promoción"
        Me.cmdCrearPromocion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCrearPromocion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCrearPromocion.UseVisualStyleBackColor = False
        '
        'cmdImpacto
        '
        Me.cmdImpacto.BackColor = System.Drawing.Color.White
        Me.cmdImpacto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdImpacto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImpacto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImpacto.ForeColor = System.Drawing.Color.Black
        Me.cmdImpacto.Image = CType(resources.GetObject("cmdImpacto.Image"), System.Drawing.Image)
        Me.cmdImpacto.Location = New System.Drawing.Point(12, 510)
        Me.cmdImpacto.Name = "cmdImpacto"
        Me.cmdImpacto.Size = New System.Drawing.Size(544, 30)
        Me.cmdImpacto.TabIndex = 90
        Me.cmdImpacto.Text = "&Impacto clientes DEMO desde esta fecha"
        Me.cmdImpacto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImpacto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImpacto.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(261, 37)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(280, 29)
        Me.Button1.TabIndex = 90
        Me.Button1.Text = "&Borrar Cliente Demo"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'frmBuscarDemos_Licencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 551)
        Me.Controls.Add(Me.cmdImpacto)
        Me.Controls.Add(Me.cmdCrearPromocion)
        Me.Controls.Add(Me.cmdRecuperarDatos)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdBuscar)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmBuscarDemos_Licencias"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buscar Demos/Licencias/Promociones"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtNombre As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtLicencia As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents txtSerie As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents txtDescuento As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtFechaFin As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtFecha As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents tmr_HorasPromo As Timer
    Friend WithEvents txtNumPromocion As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtPrograma As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents lblHoras As Label
    Friend WithEvents lblPromocionCaducada As Label
    Friend WithEvents cmdRecuperarDatos As Button
    Friend WithEvents cmdCrearPromocion As Button
    Friend WithEvents cmdImpacto As Button
    Friend WithEvents lblTipoPromocion As Label
    Friend WithEvents Button1 As Button
End Class
