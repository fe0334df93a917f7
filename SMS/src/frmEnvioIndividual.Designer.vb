<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEnvioIndividual
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioIndividual))
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.Label10 = New System.Windows.Forms.Label()
      Me.frError = New System.Windows.Forms.Panel()
      Me.cmdInforme = New System.Windows.Forms.Button()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.frEnvio = New System.Windows.Forms.Panel()
      Me.lblMensajeEnvio = New System.Windows.Forms.Label()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
      Me.cmdAceptar = New System.Windows.Forms.Button()
      Me.cmd_Salir = New System.Windows.Forms.Button()
      Me.Panel2 = New System.Windows.Forms.Panel()
      Me.Label9 = New System.Windows.Forms.Label()
      Me.txtMensaje = New System.Windows.Forms.TextBox()
      Me.cmdSeleccionPlantilla = New System.Windows.Forms.Button()
      Me.lblNumCaracteres = New System.Windows.Forms.Label()
      Me.lblNomCliente = New System.Windows.Forms.Label()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.cmdBuscarCliente = New System.Windows.Forms.Button()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.txtTelefono = New System.Windows.Forms.TextBox()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.txtRemitente = New System.Windows.Forms.TextBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.tmrProgreso = New System.Windows.Forms.Timer(Me.components)
      Me.Panel1.SuspendLayout()
      Me.frError.SuspendLayout()
      Me.frEnvio.SuspendLayout()
      Me.Panel2.SuspendLayout()
      Me.SuspendLayout()
      '
      'Panel1
      '
      Me.Panel1.Controls.Add(Me.Label10)
      Me.Panel1.Controls.Add(Me.frError)
      Me.Panel1.Controls.Add(Me.frEnvio)
      Me.Panel1.Controls.Add(Me.cmdAceptar)
      Me.Panel1.Controls.Add(Me.cmd_Salir)
      Me.Panel1.Controls.Add(Me.Panel2)
      Me.Panel1.Controls.Add(Me.Label2)
      Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Panel1.Location = New System.Drawing.Point(0, 0)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(701, 656)
      Me.Panel1.TabIndex = 2
      '
      'Label10
      '
      Me.Label10.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label10.ForeColor = System.Drawing.Color.Black
      Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.Label10.Location = New System.Drawing.Point(114, 380)
      Me.Label10.Name = "Label10"
      Me.Label10.Size = New System.Drawing.Size(473, 23)
      Me.Label10.TabIndex = 10
      Me.Label10.Text = "                    "
      Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
      Me.Label10.Visible = False
      '
      'frError
      '
      Me.frError.Controls.Add(Me.cmdInforme)
      Me.frError.Controls.Add(Me.Label6)
      Me.frError.Location = New System.Drawing.Point(37, 453)
      Me.frError.Name = "frError"
      Me.frError.Size = New System.Drawing.Size(473, 78)
      Me.frError.TabIndex = 9
      Me.frError.Visible = False
      '
      'cmdInforme
      '
      Me.cmdInforme.BackColor = System.Drawing.Color.White
      Me.cmdInforme.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdInforme.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdInforme.Image = CType(resources.GetObject("cmdInforme.Image"), System.Drawing.Image)
      Me.cmdInforme.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.cmdInforme.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.cmdInforme.Location = New System.Drawing.Point(3, 50)
      Me.cmdInforme.Name = "cmdInforme"
      Me.cmdInforme.Size = New System.Drawing.Size(468, 24)
      Me.cmdInforme.TabIndex = 16
      Me.cmdInforme.Text = "Ver informe completo del envío"
      Me.cmdInforme.UseVisualStyleBackColor = False
      '
      'Label6
      '
      Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
      Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.Label6.Location = New System.Drawing.Point(50, 6)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(372, 40)
      Me.Label6.TabIndex = 5
      Me.Label6.Text = "Algunos mensajes no se han mandado"
      Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'frEnvio
      '
      Me.frEnvio.Controls.Add(Me.lblMensajeEnvio)
      Me.frEnvio.Controls.Add(Me.Label5)
      Me.frEnvio.Controls.Add(Me.ProgressBar1)
      Me.frEnvio.Location = New System.Drawing.Point(114, 414)
      Me.frEnvio.Name = "frEnvio"
      Me.frEnvio.Size = New System.Drawing.Size(473, 78)
      Me.frEnvio.TabIndex = 8
      Me.frEnvio.Visible = False
      '
      'lblMensajeEnvio
      '
      Me.lblMensajeEnvio.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblMensajeEnvio.ForeColor = System.Drawing.Color.WhiteSmoke
      Me.lblMensajeEnvio.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.lblMensajeEnvio.Location = New System.Drawing.Point(252, 13)
      Me.lblMensajeEnvio.Name = "lblMensajeEnvio"
      Me.lblMensajeEnvio.Size = New System.Drawing.Size(414, 23)
      Me.lblMensajeEnvio.TabIndex = 6
      Me.lblMensajeEnvio.Text = "                    "
      Me.lblMensajeEnvio.TextAlign = System.Drawing.ContentAlignment.TopCenter
      Me.lblMensajeEnvio.Visible = False
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
      Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.Label5.Location = New System.Drawing.Point(22, 9)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(208, 23)
      Me.Label5.TabIndex = 5
      Me.Label5.Text = "                    "
      Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'ProgressBar1
      '
      Me.ProgressBar1.Location = New System.Drawing.Point(26, 39)
      Me.ProgressBar1.Name = "ProgressBar1"
      Me.ProgressBar1.Size = New System.Drawing.Size(414, 25)
      Me.ProgressBar1.TabIndex = 0
      '
      'cmdAceptar
      '
      Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdAceptar.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
      Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.cmdAceptar.Location = New System.Drawing.Point(261, 537)
      Me.cmdAceptar.Name = "cmdAceptar"
      Me.cmdAceptar.Size = New System.Drawing.Size(326, 56)
      Me.cmdAceptar.TabIndex = 6
      Me.cmdAceptar.Text = "Aceptar "
      Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
      Me.cmdAceptar.UseVisualStyleBackColor = False
      '
      'cmd_Salir
      '
      Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
      Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.cmd_Salir.Location = New System.Drawing.Point(114, 537)
      Me.cmd_Salir.Name = "cmd_Salir"
      Me.cmd_Salir.Size = New System.Drawing.Size(148, 56)
      Me.cmd_Salir.TabIndex = 7
      Me.cmd_Salir.Text = "Cancelar"
      Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
      Me.cmd_Salir.UseVisualStyleBackColor = False
      '
      'Panel2
      '
      Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
      Me.Panel2.Controls.Add(Me.Label9)
      Me.Panel2.Controls.Add(Me.txtMensaje)
      Me.Panel2.Controls.Add(Me.cmdSeleccionPlantilla)
      Me.Panel2.Controls.Add(Me.lblNumCaracteres)
      Me.Panel2.Controls.Add(Me.lblNomCliente)
      Me.Panel2.Controls.Add(Me.Label3)
      Me.Panel2.Controls.Add(Me.cmdBuscarCliente)
      Me.Panel2.Controls.Add(Me.Label8)
      Me.Panel2.Controls.Add(Me.Label7)
      Me.Panel2.Controls.Add(Me.txtTelefono)
      Me.Panel2.Controls.Add(Me.Label4)
      Me.Panel2.Controls.Add(Me.txtRemitente)
      Me.Panel2.Controls.Add(Me.Label1)
      Me.Panel2.Location = New System.Drawing.Point(114, 79)
      Me.Panel2.Name = "Panel2"
      Me.Panel2.Size = New System.Drawing.Size(473, 298)
      Me.Panel2.TabIndex = 5
      '
      'Label9
      '
      Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label9.Location = New System.Drawing.Point(2, 177)
      Me.Label9.Name = "Label9"
      Me.Label9.Size = New System.Drawing.Size(145, 100)
      Me.Label9.TabIndex = 20
      Me.Label9.Text = "CARACTERES PROHIBIDOS |*|" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CARACTERES ESPECIALES EN REDUCIDO '(retorn" &
    "o de carro),º,””, ‘, á, é, í, ó, ú, €'"
      '
      'txtMensaje
      '
      Me.txtMensaje.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtMensaje.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtMensaje.Location = New System.Drawing.Point(149, 92)
      Me.txtMensaje.MaxLength = 150
      Me.txtMensaje.Multiline = True
      Me.txtMensaje.Name = "txtMensaje"
      Me.txtMensaje.Size = New System.Drawing.Size(302, 147)
      Me.txtMensaje.TabIndex = 13
      '
      'cmdSeleccionPlantilla
      '
      Me.cmdSeleccionPlantilla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.cmdSeleccionPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdSeleccionPlantilla.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdSeleccionPlantilla.Image = CType(resources.GetObject("cmdSeleccionPlantilla.Image"), System.Drawing.Image)
      Me.cmdSeleccionPlantilla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.cmdSeleccionPlantilla.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.cmdSeleccionPlantilla.Location = New System.Drawing.Point(149, 263)
      Me.cmdSeleccionPlantilla.Name = "cmdSeleccionPlantilla"
      Me.cmdSeleccionPlantilla.Size = New System.Drawing.Size(302, 24)
      Me.cmdSeleccionPlantilla.TabIndex = 15
      Me.cmdSeleccionPlantilla.Text = "                   "
      Me.cmdSeleccionPlantilla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.cmdSeleccionPlantilla.UseVisualStyleBackColor = False
      '
      'lblNumCaracteres
      '
      Me.lblNumCaracteres.AutoSize = True
      Me.lblNumCaracteres.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblNumCaracteres.ForeColor = System.Drawing.Color.WhiteSmoke
      Me.lblNumCaracteres.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.lblNumCaracteres.Location = New System.Drawing.Point(413, 242)
      Me.lblNumCaracteres.Name = "lblNumCaracteres"
      Me.lblNumCaracteres.Size = New System.Drawing.Size(41, 18)
      Me.lblNumCaracteres.TabIndex = 19
      Me.lblNumCaracteres.Text = "150"
      Me.lblNumCaracteres.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblNomCliente
      '
      Me.lblNomCliente.AutoSize = True
      Me.lblNomCliente.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblNomCliente.Location = New System.Drawing.Point(450, 107)
      Me.lblNomCliente.Name = "lblNomCliente"
      Me.lblNomCliente.Size = New System.Drawing.Size(0, 14)
      Me.lblNomCliente.TabIndex = 16
      Me.lblNomCliente.Visible = False
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label3.Location = New System.Drawing.Point(23, 93)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(126, 14)
      Me.Label3.TabIndex = 14
      Me.Label3.Text = "Texto a mandar: "
      '
      'cmdBuscarCliente
      '
      Me.cmdBuscarCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
      Me.cmdBuscarCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdBuscarCliente.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdBuscarCliente.Image = CType(resources.GetObject("cmdBuscarCliente.Image"), System.Drawing.Image)
      Me.cmdBuscarCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.cmdBuscarCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.cmdBuscarCliente.Location = New System.Drawing.Point(284, 47)
      Me.cmdBuscarCliente.Name = "cmdBuscarCliente"
      Me.cmdBuscarCliente.Size = New System.Drawing.Size(167, 24)
      Me.cmdBuscarCliente.TabIndex = 12
      Me.cmdBuscarCliente.Text = "                   "
      Me.cmdBuscarCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.cmdBuscarCliente.UseVisualStyleBackColor = False
      '
      'Label8
      '
      Me.Label8.AutoSize = True
      Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label8.Location = New System.Drawing.Point(144, 75)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(309, 14)
      Me.Label8.TabIndex = 11
      Me.Label8.Text = "(sin 34+, sin prefijo internacional , nº de 9 cifras)"
      '
      'Label7
      '
      Me.Label7.AutoSize = True
      Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label7.Location = New System.Drawing.Point(253, 28)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(155, 14)
      Me.Label7.TabIndex = 10
      Me.Label7.Text = "( sin prefijo, máx 11 digitos)"
      '
      'txtTelefono
      '
      Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtTelefono.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtTelefono.Location = New System.Drawing.Point(149, 51)
      Me.txtTelefono.MaxLength = 20
      Me.txtTelefono.Name = "txtTelefono"
      Me.txtTelefono.Size = New System.Drawing.Size(129, 16)
      Me.txtTelefono.TabIndex = 3
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label4.Location = New System.Drawing.Point(23, 52)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(117, 14)
      Me.Label4.TabIndex = 4
      Me.Label4.Text = "Nº de teléfono :"
      '
      'txtRemitente
      '
      Me.txtRemitente.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtRemitente.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtRemitente.Location = New System.Drawing.Point(149, 27)
      Me.txtRemitente.MaxLength = 11
      Me.txtRemitente.Name = "txtRemitente"
      Me.txtRemitente.Size = New System.Drawing.Size(98, 16)
      Me.txtRemitente.TabIndex = 1
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.Location = New System.Drawing.Point(23, 29)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(76, 14)
      Me.Label1.TabIndex = 0
      Me.Label1.Text = "Remitente:"
      '
      'Label2
      '
      Me.Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
      Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
      Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.Label2.Location = New System.Drawing.Point(16, 28)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(669, 29)
      Me.Label2.TabIndex = 4
      Me.Label2.Text = "Envío Individual "
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'tmrProgreso
      '
      Me.tmrProgreso.Interval = 50
      '
      'frmEnvioIndividual
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(701, 656)
      Me.Controls.Add(Me.Panel1)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
      Me.Name = "frmEnvioIndividual"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
      Me.Text = "frmEnvioIndividual"
      Me.Panel1.ResumeLayout(False)
      Me.frError.ResumeLayout(False)
      Me.frEnvio.ResumeLayout(False)
      Me.frEnvio.PerformLayout()
      Me.Panel2.ResumeLayout(False)
      Me.Panel2.PerformLayout()
      Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents cmdAceptar As System.Windows.Forms.Button
  Friend WithEvents cmd_Salir As System.Windows.Forms.Button
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents txtRemitente As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents frEnvio As System.Windows.Forms.Panel
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
  Friend WithEvents cmdSeleccionPlantilla As System.Windows.Forms.Button
  Friend WithEvents txtMensaje As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents cmdBuscarCliente As System.Windows.Forms.Button
  Friend WithEvents lblNomCliente As System.Windows.Forms.Label
  Friend WithEvents frError As System.Windows.Forms.Panel
  Friend WithEvents cmdInforme As System.Windows.Forms.Button
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents lblMensajeEnvio As System.Windows.Forms.Label
  Friend WithEvents tmrProgreso As System.Windows.Forms.Timer
  Friend WithEvents lblNumCaracteres As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
