<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextoEnvioFacturas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextoEnvioFacturas))
        Me.PanelInferior = New System.Windows.Forms.Panel()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.PanelSuperior = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lb_tituloprograma = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.PanelFondo = New System.Windows.Forms.Panel()
        Me.picAlbaran = New System.Windows.Forms.PictureBox()
        Me.picPresu = New System.Windows.Forms.PictureBox()
        Me.picFactura = New System.Windows.Forms.PictureBox()
        Me.rbAlbaran = New System.Windows.Forms.RadioButton()
        Me.rbPresu = New System.Windows.Forms.RadioButton()
        Me.rbFactura = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTexto = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.bt_aceptar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelInferior.SuspendLayout()
        Me.PanelSuperior.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFondo.SuspendLayout()
        CType(Me.picAlbaran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPresu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFactura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelInferior
        '
        Me.PanelInferior.BackColor = System.Drawing.Color.Transparent
        Me.PanelInferior.Controls.Add(Me.bt_salir)
        Me.PanelInferior.Location = New System.Drawing.Point(0, 650)
        Me.PanelInferior.Name = "PanelInferior"
        Me.PanelInferior.Size = New System.Drawing.Size(1024, 126)
        Me.PanelInferior.TabIndex = 4
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.Location = New System.Drawing.Point(25, 5)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(944, 60)
        Me.bt_salir.TabIndex = 4
        Me.bt_salir.Text = "SALIR"
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'PanelSuperior
        '
        Me.PanelSuperior.BackColor = System.Drawing.Color.Transparent
        Me.PanelSuperior.Controls.Add(Me.PictureBox2)
        Me.PanelSuperior.Controls.Add(Me.lb_tituloprograma)
        Me.PanelSuperior.Controls.Add(Me.Bandera)
        Me.PanelSuperior.Location = New System.Drawing.Point(0, 1)
        Me.PanelSuperior.Name = "PanelSuperior"
        Me.PanelSuperior.Size = New System.Drawing.Size(1024, 90)
        Me.PanelSuperior.TabIndex = 2
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(25, 22)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.TabIndex = 95
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "logo"
        '
        'lb_tituloprograma
        '
        Me.lb_tituloprograma.AutoSize = True
        Me.lb_tituloprograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_tituloprograma.Location = New System.Drawing.Point(81, 34)
        Me.lb_tituloprograma.Name = "lb_tituloprograma"
        Me.lb_tituloprograma.Size = New System.Drawing.Size(185, 29)
        Me.lb_tituloprograma.TabIndex = 24
        Me.lb_tituloprograma.Text = "TITULO PROGRAMA"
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
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.PanelFondo.Controls.Add(Me.Label3)
        Me.PanelFondo.Controls.Add(Me.Label1)
        Me.PanelFondo.Controls.Add(Me.picAlbaran)
        Me.PanelFondo.Controls.Add(Me.picPresu)
        Me.PanelFondo.Controls.Add(Me.picFactura)
        Me.PanelFondo.Controls.Add(Me.rbAlbaran)
        Me.PanelFondo.Controls.Add(Me.rbPresu)
        Me.PanelFondo.Controls.Add(Me.rbFactura)
        Me.PanelFondo.Controls.Add(Me.Label2)
        Me.PanelFondo.Controls.Add(Me.txtTexto)
        Me.PanelFondo.Controls.Add(Me.Label8)
        Me.PanelFondo.Controls.Add(Me.bt_aceptar)
        Me.PanelFondo.Location = New System.Drawing.Point(0, 92)
        Me.PanelFondo.Name = "PanelFondo"
        Me.PanelFondo.Size = New System.Drawing.Size(1024, 557)
        Me.PanelFondo.TabIndex = 3
        '
        'picAlbaran
        '
        Me.picAlbaran.Image = CType(resources.GetObject("picAlbaran.Image"), System.Drawing.Image)
        Me.picAlbaran.Location = New System.Drawing.Point(737, 292)
        Me.picAlbaran.Name = "picAlbaran"
        Me.picAlbaran.Size = New System.Drawing.Size(402, 167)
        Me.picAlbaran.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAlbaran.TabIndex = 242
        Me.picAlbaran.TabStop = False
        Me.picAlbaran.Visible = False
        '
        'picPresu
        '
        Me.picPresu.Image = CType(resources.GetObject("picPresu.Image"), System.Drawing.Image)
        Me.picPresu.Location = New System.Drawing.Point(579, 311)
        Me.picPresu.Name = "picPresu"
        Me.picPresu.Size = New System.Drawing.Size(402, 167)
        Me.picPresu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPresu.TabIndex = 241
        Me.picPresu.TabStop = False
        Me.picPresu.Visible = False
        '
        'picFactura
        '
        Me.picFactura.Image = CType(resources.GetObject("picFactura.Image"), System.Drawing.Image)
        Me.picFactura.Location = New System.Drawing.Point(302, 296)
        Me.picFactura.Name = "picFactura"
        Me.picFactura.Size = New System.Drawing.Size(402, 167)
        Me.picFactura.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFactura.TabIndex = 240
        Me.picFactura.TabStop = False
        Me.picFactura.Visible = False
        '
        'rbAlbaran
        '
        Me.rbAlbaran.AutoSize = True
        Me.rbAlbaran.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAlbaran.Location = New System.Drawing.Point(695, 106)
        Me.rbAlbaran.Name = "rbAlbaran"
        Me.rbAlbaran.Size = New System.Drawing.Size(90, 20)
        Me.rbAlbaran.TabIndex = 239
        Me.rbAlbaran.Text = "Albarán"
        Me.rbAlbaran.UseVisualStyleBackColor = True
        '
        'rbPresu
        '
        Me.rbPresu.AutoSize = True
        Me.rbPresu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPresu.Location = New System.Drawing.Point(456, 106)
        Me.rbPresu.Name = "rbPresu"
        Me.rbPresu.Size = New System.Drawing.Size(114, 20)
        Me.rbPresu.TabIndex = 238
        Me.rbPresu.Text = "Presupuesto"
        Me.rbPresu.UseVisualStyleBackColor = True
        '
        'rbFactura
        '
        Me.rbFactura.AutoSize = True
        Me.rbFactura.Checked = True
        Me.rbFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFactura.Location = New System.Drawing.Point(217, 106)
        Me.rbFactura.Name = "rbFactura"
        Me.rbFactura.Size = New System.Drawing.Size(83, 20)
        Me.rbFactura.TabIndex = 237
        Me.rbFactura.TabStop = True
        Me.rbFactura.Text = "Factura"
        Me.rbFactura.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(680, 255)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 14)
        Me.Label2.TabIndex = 236
        Me.Label2.Text = "Min0/Max255"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTexto
        '
        Me.txtTexto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTexto.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTexto.Location = New System.Drawing.Point(217, 156)
        Me.txtTexto.MaxLength = 255
        Me.txtTexto.Multiline = True
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.Size = New System.Drawing.Size(568, 96)
        Me.txtTexto.TabIndex = 235
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(243, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(523, 63)
        Me.Label8.TabIndex = 234
        Me.Label8.Text = "¡PERSONALICE EL TEXTO QUE DESEA INCLUIR EN SUS CORREOS!"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bt_aceptar
        '
        Me.bt_aceptar.BackColor = System.Drawing.Color.NavajoWhite
        Me.bt_aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_aceptar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.bt_aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aceptar.ForeColor = System.Drawing.Color.Black
        Me.bt_aceptar.Image = CType(resources.GetObject("bt_aceptar.Image"), System.Drawing.Image)
        Me.bt_aceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_aceptar.Location = New System.Drawing.Point(217, 479)
        Me.bt_aceptar.Name = "bt_aceptar"
        Me.bt_aceptar.Size = New System.Drawing.Size(568, 60)
        Me.bt_aceptar.TabIndex = 230
        Me.bt_aceptar.Text = "GUARDAR"
        Me.bt_aceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_aceptar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(214, 139)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(356, 14)
        Me.Label1.TabIndex = 243
        Me.Label1.Text = "Vista previa:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(546, 279)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 14)
        Me.Label3.TabIndex = 244
        Me.Label3.Text = "Vista previa:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmTextoEnvioFacturas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.PanelInferior)
        Me.Controls.Add(Me.PanelSuperior)
        Me.Controls.Add(Me.PanelFondo)
        Me.Name = "frmTextoEnvioFacturas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TITULO PROGRAMA"
        Me.PanelInferior.ResumeLayout(False)
        Me.PanelSuperior.ResumeLayout(False)
        Me.PanelSuperior.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFondo.ResumeLayout(False)
        Me.PanelFondo.PerformLayout()
        CType(Me.picAlbaran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPresu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFactura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelInferior As Panel
    Friend WithEvents bt_salir As Button
    Friend WithEvents PanelSuperior As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents lb_tituloprograma As Label
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents PanelFondo As Panel
    Friend WithEvents bt_aceptar As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents txtTexto As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents rbAlbaran As RadioButton
    Friend WithEvents rbPresu As RadioButton
    Friend WithEvents rbFactura As RadioButton
    Friend WithEvents picAlbaran As PictureBox
    Friend WithEvents picPresu As PictureBox
    Friend WithEvents picFactura As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
End Class
