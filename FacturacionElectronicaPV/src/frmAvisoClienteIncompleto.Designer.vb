<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAvisoClienteIncompleto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoClienteIncompleto))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.cmdCancelaTRegalo = New System.Windows.Forms.Button()
        Me.frNoExisteVale = New System.Windows.Forms.Panel()
        Me.lblVeriFactu = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblPais = New System.Windows.Forms.Label()
        Me.cmbPaises = New System.Windows.Forms.ComboBox()
        Me.chkEsExtranjero = New System.Windows.Forms.CheckBox()
        Me.picDir = New System.Windows.Forms.PictureBox()
        Me.picCp = New System.Windows.Forms.PictureBox()
        Me.picNom = New System.Windows.Forms.PictureBox()
        Me.picErrorDni = New System.Windows.Forms.PictureBox()
        Me.txtApellidos = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.txtNIF = New System.Windows.Forms.TextBox()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdAplicaTRegalo = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tmrPic = New System.Windows.Forms.Timer(Me.components)
        Me.frNoExisteVale.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picDir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picErrorDni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(54, 502)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(434, 15)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Si completa los datos podrá realizar venta a crédito y mantendrá su ficha actuali" &
    "zada."
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(116, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(287, 45)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Los datos que introduzca deberán coincidir con la tarjeta de identificación que d" &
    "ispone el cliente"
        '
        'txtDireccion
        '
        Me.txtDireccion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDireccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtDireccion.Location = New System.Drawing.Point(117, 222)
        Me.txtDireccion.MaxLength = 100
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Size = New System.Drawing.Size(268, 15)
        Me.txtDireccion.TabIndex = 5
        '
        'cmdCancelaTRegalo
        '
        Me.cmdCancelaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdCancelaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelaTRegalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelaTRegalo.Image = CType(resources.GetObject("cmdCancelaTRegalo.Image"), System.Drawing.Image)
        Me.cmdCancelaTRegalo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancelaTRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelaTRegalo.Location = New System.Drawing.Point(57, 524)
        Me.cmdCancelaTRegalo.Name = "cmdCancelaTRegalo"
        Me.cmdCancelaTRegalo.Size = New System.Drawing.Size(149, 78)
        Me.cmdCancelaTRegalo.TabIndex = 87
        Me.cmdCancelaTRegalo.Text = "Cancelar"
        Me.cmdCancelaTRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancelaTRegalo.UseVisualStyleBackColor = False
        '
        'frNoExisteVale
        '
        Me.frNoExisteVale.Controls.Add(Me.lblVeriFactu)
        Me.frNoExisteVale.Controls.Add(Me.Label16)
        Me.frNoExisteVale.Controls.Add(Me.Panel2)
        Me.frNoExisteVale.Location = New System.Drawing.Point(57, 77)
        Me.frNoExisteVale.Name = "frNoExisteVale"
        Me.frNoExisteVale.Size = New System.Drawing.Size(431, 388)
        Me.frNoExisteVale.TabIndex = 86
        '
        'lblVeriFactu
        '
        Me.lblVeriFactu.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVeriFactu.Location = New System.Drawing.Point(16, 22)
        Me.lblVeriFactu.Name = "lblVeriFactu"
        Me.lblVeriFactu.Size = New System.Drawing.Size(415, 116)
        Me.lblVeriFactu.TabIndex = 12
        Me.lblVeriFactu.Text = "La legislación vigente obliga a que se incluyan en todas las tickets factura (sim" &
    "plificada)  Razón social, número de identificación fiscal (NIF), domicilio fisca" &
    "l "
        Me.lblVeriFactu.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblVeriFactu.Visible = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(415, 116)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "La legislación vigente obliga a que se incluyan en todas las facturas  Razón soci" &
    "al, número de identificación fiscal (NIF), domicilio fiscal y número de factura "
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LblPais)
        Me.Panel2.Controls.Add(Me.cmbPaises)
        Me.Panel2.Controls.Add(Me.chkEsExtranjero)
        Me.Panel2.Controls.Add(Me.picDir)
        Me.Panel2.Controls.Add(Me.picCp)
        Me.Panel2.Controls.Add(Me.picNom)
        Me.Panel2.Controls.Add(Me.picErrorDni)
        Me.Panel2.Controls.Add(Me.txtApellidos)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtDireccion)
        Me.Panel2.Controls.Add(Me.txtCP)
        Me.Panel2.Controls.Add(Me.txtNIF)
        Me.Panel2.Controls.Add(Me.txtnombre)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(15, 125)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(406, 260)
        Me.Panel2.TabIndex = 10
        '
        'LblPais
        '
        Me.LblPais.AutoSize = True
        Me.LblPais.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPais.Location = New System.Drawing.Point(23, 161)
        Me.LblPais.Name = "LblPais"
        Me.LblPais.Size = New System.Drawing.Size(47, 16)
        Me.LblPais.TabIndex = 21
        Me.LblPais.Text = "Pais "
        Me.LblPais.Visible = False
        '
        'cmbPaises
        '
        Me.cmbPaises.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaises.FormattingEnabled = True
        Me.cmbPaises.Items.AddRange(New Object() {"32:Bélgica", "33:Francia", "34:España", "43:Austria", "351:Portugal", "44:Reino Unido", "352:Luxemburgo", "353:Irlanda", "355:Albania", "358:Finlandia", "359:Bulgaria", "30:Grecia", "31:Holanda", "33:Francia", "34:España", "36:Hungría", "376:Andorra", "39:Italia", "40:Rumanía", "41:Suiza", "420:                                                                          ", "423:Liechtenstein", "44:Reino Unido", "45:Dinamarca", "46:Suecia", "47:Noruega", "48:Polonia", "49:Alemania", "351:Portugal", "352:Luxemburgo", "353:Irlanda", "355:Albania", "356:Malta", "357:Chipre", "358:Finlandia", "359:Bulgaria", "36:Hungria", "370:Lituania", "371:Letonia", "372:Estonia", "373:Moldavia", "374:Armenia", "375:Bielorrusia", "376:Andorra", "380:Ucrania", "381:Serbia", "385:Croacia", "386:Eslovenia", "387:Bosnia y Herzegovina", "389:Macedonia", "39:Italia", "Otro Pais"})
        Me.cmbPaises.Location = New System.Drawing.Point(119, 159)
        Me.cmbPaises.Name = "cmbPaises"
        Me.cmbPaises.Size = New System.Drawing.Size(266, 21)
        Me.cmbPaises.TabIndex = 20
        Me.cmbPaises.Visible = False
        '
        'chkEsExtranjero
        '
        Me.chkEsExtranjero.AutoSize = True
        Me.chkEsExtranjero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEsExtranjero.Location = New System.Drawing.Point(267, 82)
        Me.chkEsExtranjero.Name = "chkEsExtranjero"
        Me.chkEsExtranjero.Size = New System.Drawing.Size(92, 17)
        Me.chkEsExtranjero.TabIndex = 19
        Me.chkEsExtranjero.Text = "Es extranjero"
        Me.chkEsExtranjero.UseVisualStyleBackColor = True
        '
        'picDir
        '
        Me.picDir.Image = CType(resources.GetObject("picDir.Image"), System.Drawing.Image)
        Me.picDir.Location = New System.Drawing.Point(388, 223)
        Me.picDir.Name = "picDir"
        Me.picDir.Size = New System.Drawing.Size(15, 15)
        Me.picDir.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDir.TabIndex = 18
        Me.picDir.TabStop = False
        Me.picDir.Visible = False
        '
        'picCp
        '
        Me.picCp.Image = CType(resources.GetObject("picCp.Image"), System.Drawing.Image)
        Me.picCp.Location = New System.Drawing.Point(191, 189)
        Me.picCp.Name = "picCp"
        Me.picCp.Size = New System.Drawing.Size(15, 15)
        Me.picCp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCp.TabIndex = 17
        Me.picCp.TabStop = False
        Me.picCp.Visible = False
        '
        'picNom
        '
        Me.picNom.Image = CType(resources.GetObject("picNom.Image"), System.Drawing.Image)
        Me.picNom.Location = New System.Drawing.Point(388, 11)
        Me.picNom.Name = "picNom"
        Me.picNom.Size = New System.Drawing.Size(15, 15)
        Me.picNom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNom.TabIndex = 16
        Me.picNom.TabStop = False
        Me.picNom.Visible = False
        '
        'picErrorDni
        '
        Me.picErrorDni.Image = CType(resources.GetObject("picErrorDni.Image"), System.Drawing.Image)
        Me.picErrorDni.Location = New System.Drawing.Point(246, 80)
        Me.picErrorDni.Name = "picErrorDni"
        Me.picErrorDni.Size = New System.Drawing.Size(15, 15)
        Me.picErrorDni.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picErrorDni.TabIndex = 15
        Me.picErrorDni.TabStop = False
        Me.picErrorDni.Visible = False
        '
        'txtApellidos
        '
        Me.txtApellidos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtApellidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtApellidos.Location = New System.Drawing.Point(117, 53)
        Me.txtApellidos.MaxLength = 100
        Me.txtApellidos.Name = "txtApellidos"
        Me.txtApellidos.Size = New System.Drawing.Size(268, 15)
        Me.txtApellidos.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(23, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Apellidos "
        '
        'txtCP
        '
        Me.txtCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtCP.Location = New System.Drawing.Point(117, 192)
        Me.txtCP.MaxLength = 8
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(68, 15)
        Me.txtCP.TabIndex = 4
        '
        'txtNIF
        '
        Me.txtNIF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNIF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtNIF.Location = New System.Drawing.Point(117, 83)
        Me.txtNIF.MaxLength = 25
        Me.txtNIF.Name = "txtNIF"
        Me.txtNIF.Size = New System.Drawing.Size(123, 15)
        Me.txtNIF.TabIndex = 3
        '
        'txtnombre
        '
        Me.txtnombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtnombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtnombre.Location = New System.Drawing.Point(117, 14)
        Me.txtnombre.MaxLength = 30
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Size = New System.Drawing.Size(268, 15)
        Me.txtnombre.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(23, 222)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Dirección "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 191)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Código postal"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "NIF/CIF/DNI"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 32)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Razón social/Nombre" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "del cliente"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(54, 468)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(434, 28)
        Me.Label7.TabIndex = 89
        Me.Label7.Tag = "4780"
        Me.Label7.Text = "El cliente no tiene la ficha completa. Para saldo grupo complete los datos. Si no" &
    " desea completarlos pulse cancelar"
        '
        'cmdAplicaTRegalo
        '
        Me.cmdAplicaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdAplicaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAplicaTRegalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAplicaTRegalo.Image = CType(resources.GetObject("cmdAplicaTRegalo.Image"), System.Drawing.Image)
        Me.cmdAplicaTRegalo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAplicaTRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAplicaTRegalo.Location = New System.Drawing.Point(205, 524)
        Me.cmdAplicaTRegalo.Name = "cmdAplicaTRegalo"
        Me.cmdAplicaTRegalo.Size = New System.Drawing.Size(283, 78)
        Me.cmdAplicaTRegalo.TabIndex = 88
        Me.cmdAplicaTRegalo.Text = "Guardar Datos y Aplicar"
        Me.cmdAplicaTRegalo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAplicaTRegalo.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cmdAplicaTRegalo)
        Me.Panel1.Controls.Add(Me.cmdCancelaTRegalo)
        Me.Panel1.Controls.Add(Me.frNoExisteVale)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(542, 618)
        Me.Panel1.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(11, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(520, 45)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "ESPECTADOR SIN FICHA"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tmrPic
        '
        Me.tmrPic.Interval = 1000
        '
        'frmAvisoClienteIncompleto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 620)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAvisoClienteIncompleto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAvisoClienteIncompleto"
        Me.frNoExisteVale.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picDir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picErrorDni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtDireccion As TextBox
    Friend WithEvents cmdCancelaTRegalo As Button
    Friend WithEvents frNoExisteVale As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtCP As TextBox
    Friend WithEvents txtNIF As TextBox
    Friend WithEvents txtnombre As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents cmdAplicaTRegalo As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents txtApellidos As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents picErrorDni As PictureBox
    Friend WithEvents picDir As PictureBox
    Friend WithEvents picCp As PictureBox
    Friend WithEvents picNom As PictureBox
    Friend WithEvents tmrPic As Timer
    Friend WithEvents chkEsExtranjero As CheckBox
    Friend WithEvents cmbPaises As ComboBox
    Friend WithEvents LblPais As Label
    Friend WithEvents lblVeriFactu As Label
End Class
