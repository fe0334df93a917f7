Partial Class frmPrincipal

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtBuscaCIF = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridProveedores = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCIF = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPoblacion = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPais = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.cmdDatosContacto = New System.Windows.Forms.Button()
        Me.cmdDatosBanco = New System.Windows.Forms.Button()
        Me.cmdRedes = New System.Windows.Forms.Button()
        Me.frContacto = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtContacto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMovil = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.picEnviarCorreo1 = New System.Windows.Forms.PictureBox()
        Me.frBanco = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNomBanco = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtIBAN = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtCuenta = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSwift = New System.Windows.Forms.TextBox()
        Me.frRedesSociales = New System.Windows.Forms.Panel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.picEnviarCorreo2 = New System.Windows.Forms.PictureBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.picFacebook = New System.Windows.Forms.PictureBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtTwitter = New System.Windows.Forms.TextBox()
        Me.picTwitter = New System.Windows.Forms.PictureBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtYoutube = New System.Windows.Forms.TextBox()
        Me.picYoutube = New System.Windows.Forms.PictureBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtWhatsapp = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtLine = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.picColorTPV = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.picImagenTPV = New System.Windows.Forms.PictureBox()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdEliminarProveedor = New System.Windows.Forms.Button()
        Me.cmdCancelarEliminar = New System.Windows.Forms.Button()
        Me.frEnviarEmail = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtDirEnvio = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtAsunto = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtMensajeCorreo = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblCaracteres = New System.Windows.Forms.Label()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.cmdCancelarEmail = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdPago = New System.Windows.Forms.Button()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodigoProv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTelefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDireccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPoblacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProvincia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPais = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWeb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObservaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNomcontacto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmailcontacto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMovilcontacto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombanco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIban = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuenta1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSwift = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colColor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImagen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmail2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacebook = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTwitter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colYoutube = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWhatsapp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLine = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 60)
        Me.Controls.Add(Me.Panel1)
        Me.lblTitulo.Location = New System.Drawing.Point(10, 10)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(400, 40)
        Me.lblTitulo.Text = "Proveedores"
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel3.Location = New System.Drawing.Point(0, 61)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1024, 560)
        Me.Controls.Add(Me.Panel3)
        Me.Panel5.Location = New System.Drawing.Point(10, 5)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(480, 60)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Label10.Location = New System.Drawing.Point(5, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 20)
        Me.Label10.Text = "Buscar por nombre:"
        Me.Panel5.Controls.Add(Me.Label10)
        Me.txtBuscaNombre.Location = New System.Drawing.Point(160, 5)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Size = New System.Drawing.Size(250, 20)
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        Me.Label11.Location = New System.Drawing.Point(5, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 20)
        Me.Label11.Text = "Buscar por C.I.F.:"
        Me.Panel5.Controls.Add(Me.Label11)
        Me.txtBuscaCIF.Location = New System.Drawing.Point(160, 32)
        Me.txtBuscaCIF.Name = "txtBuscaCIF"
        Me.txtBuscaCIF.Size = New System.Drawing.Size(250, 20)
        Me.Panel5.Controls.Add(Me.txtBuscaCIF)
        Me.PictureBox1.Location = New System.Drawing.Point(420, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Label8.Location = New System.Drawing.Point(10, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(300, 20)
        Me.Label8.Text = "Listado de proveedores"
        Me.Panel3.Controls.Add(Me.Label8)
        Me.gridProveedores.Location = New System.Drawing.Point(10, 92)
        Me.gridProveedores.Name = "gridProveedores"
        Me.gridProveedores.Size = New System.Drawing.Size(480, 460)
        Me.gridProveedores.AllowUserToAddRows = False
        Me.gridProveedores.ReadOnly = True
        Me.gridProveedores.RowHeadersVisible = False
        Me.gridProveedores.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNombre, Me.colCif, Me.colCodigoProv, Me.colTelefono, Me.colDireccion, Me.colPoblacion, Me.colProvincia, Me.colCp, Me.colPais, Me.colWeb, Me.colObservaciones, Me.colNomcontacto, Me.colEmailcontacto, Me.colMovilcontacto, Me.colNombanco, Me.colIban, Me.colCuenta1, Me.colSwift, Me.colColor, Me.colImagen, Me.colEmail2, Me.colFacebook, Me.colTwitter, Me.colYoutube, Me.colWhatsapp, Me.colLine})
        Me.Panel3.Controls.Add(Me.gridProveedores)
        Me.Label2.Location = New System.Drawing.Point(500, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.Text = "Nombre *:"
        Me.Panel3.Controls.Add(Me.Label2)
        Me.txtNombre.Location = New System.Drawing.Point(620, 5)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(390, 20)
        Me.Panel3.Controls.Add(Me.txtNombre)
        Me.Label12.Location = New System.Drawing.Point(500, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 20)
        Me.Label12.Text = "C.I.F. *:"
        Me.Panel3.Controls.Add(Me.Label12)
        Me.txtCIF.Location = New System.Drawing.Point(620, 30)
        Me.txtCIF.Name = "txtCIF"
        Me.txtCIF.Size = New System.Drawing.Size(150, 20)
        Me.Panel3.Controls.Add(Me.txtCIF)
        Me.Label14.Location = New System.Drawing.Point(780, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 20)
        Me.Label14.Text = "Teléfono:"
        Me.Panel3.Controls.Add(Me.Label14)
        Me.txtTelefono.Location = New System.Drawing.Point(860, 30)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(150, 20)
        Me.Panel3.Controls.Add(Me.txtTelefono)
        Me.Label6.Location = New System.Drawing.Point(500, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.Text = "Dirección:"
        Me.Panel3.Controls.Add(Me.Label6)
        Me.txtDireccion.Location = New System.Drawing.Point(620, 55)
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Size = New System.Drawing.Size(390, 20)
        Me.Panel3.Controls.Add(Me.txtDireccion)
        Me.Label7.Location = New System.Drawing.Point(500, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.Text = "Población:"
        Me.Panel3.Controls.Add(Me.Label7)
        Me.txtPoblacion.Location = New System.Drawing.Point(620, 80)
        Me.txtPoblacion.Name = "txtPoblacion"
        Me.txtPoblacion.Size = New System.Drawing.Size(150, 20)
        Me.Panel3.Controls.Add(Me.txtPoblacion)
        Me.Label13.Location = New System.Drawing.Point(780, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 20)
        Me.Label13.Text = "Provincia:"
        Me.Panel3.Controls.Add(Me.Label13)
        Me.txtProvincia.Location = New System.Drawing.Point(860, 80)
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(150, 20)
        Me.Panel3.Controls.Add(Me.txtProvincia)
        Me.Label16.Location = New System.Drawing.Point(500, 105)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 20)
        Me.Label16.Text = "C.P.:"
        Me.Panel3.Controls.Add(Me.Label16)
        Me.txtCP.Location = New System.Drawing.Point(620, 105)
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(150, 20)
        Me.Panel3.Controls.Add(Me.txtCP)
        Me.Label17.Location = New System.Drawing.Point(780, 105)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 20)
        Me.Label17.Text = "País:"
        Me.Panel3.Controls.Add(Me.Label17)
        Me.txtPais.Location = New System.Drawing.Point(860, 105)
        Me.txtPais.Name = "txtPais"
        Me.txtPais.Size = New System.Drawing.Size(150, 20)
        Me.Panel3.Controls.Add(Me.txtPais)
        Me.Label3.Location = New System.Drawing.Point(500, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.Text = "Web:"
        Me.Panel3.Controls.Add(Me.Label3)
        Me.txtWeb.Location = New System.Drawing.Point(620, 130)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(390, 20)
        Me.Panel3.Controls.Add(Me.txtWeb)
        Me.Label4.Location = New System.Drawing.Point(500, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.Text = "Observaciones:"
        Me.Panel3.Controls.Add(Me.Label4)
        Me.txtObservaciones.Location = New System.Drawing.Point(620, 155)
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(390, 60)
        Me.txtObservaciones.Multiline = True
        Me.Panel3.Controls.Add(Me.txtObservaciones)
        Me.cmdDatosContacto.Location = New System.Drawing.Point(500, 225)
        Me.cmdDatosContacto.Name = "cmdDatosContacto"
        Me.cmdDatosContacto.Size = New System.Drawing.Size(160, 25)
        Me.cmdDatosContacto.Text = "Datos de contacto"
        Me.Panel3.Controls.Add(Me.cmdDatosContacto)
        Me.cmdDatosBanco.Location = New System.Drawing.Point(665, 250)
        Me.cmdDatosBanco.Name = "cmdDatosBanco"
        Me.cmdDatosBanco.Size = New System.Drawing.Size(160, 25)
        Me.cmdDatosBanco.Text = "Datos bancarios"
        Me.Panel3.Controls.Add(Me.cmdDatosBanco)
        Me.cmdRedes.Location = New System.Drawing.Point(830, 250)
        Me.cmdRedes.Name = "cmdRedes"
        Me.cmdRedes.Size = New System.Drawing.Size(160, 25)
        Me.cmdRedes.Text = "Redes sociales"
        Me.Panel3.Controls.Add(Me.cmdRedes)
        Me.frContacto.Location = New System.Drawing.Point(500, 275)
        Me.frContacto.Name = "frContacto"
        Me.frContacto.Size = New System.Drawing.Size(510, 150)
        Me.Panel3.Controls.Add(Me.frContacto)
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Text = "Contacto:"
        Me.frContacto.Controls.Add(Me.Label5)
        Me.txtContacto.Location = New System.Drawing.Point(120, 5)
        Me.txtContacto.Name = "txtContacto"
        Me.txtContacto.Size = New System.Drawing.Size(380, 20)
        Me.frContacto.Controls.Add(Me.txtContacto)
        Me.Label15.Location = New System.Drawing.Point(5, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 20)
        Me.Label15.Text = "Móvil:"
        Me.frContacto.Controls.Add(Me.Label15)
        Me.txtMovil.Location = New System.Drawing.Point(120, 30)
        Me.txtMovil.Name = "txtMovil"
        Me.txtMovil.Size = New System.Drawing.Size(200, 20)
        Me.frContacto.Controls.Add(Me.txtMovil)
        Me.Label9.Location = New System.Drawing.Point(5, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 20)
        Me.Label9.Text = "Email:"
        Me.frContacto.Controls.Add(Me.Label9)
        Me.txtEmail.Location = New System.Drawing.Point(120, 55)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(330, 20)
        Me.frContacto.Controls.Add(Me.txtEmail)
        Me.picEnviarCorreo1.Location = New System.Drawing.Point(455, 50)
        Me.picEnviarCorreo1.Name = "picEnviarCorreo1"
        Me.picEnviarCorreo1.Size = New System.Drawing.Size(30, 30)
        Me.frContacto.Controls.Add(Me.picEnviarCorreo1)
        Me.frBanco.Location = New System.Drawing.Point(500, 275)
        Me.frBanco.Name = "frBanco"
        Me.frBanco.Size = New System.Drawing.Size(510, 150)
        Me.Panel3.Controls.Add(Me.frBanco)
        Me.Label19.Location = New System.Drawing.Point(5, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 20)
        Me.Label19.Text = "Banco:"
        Me.frBanco.Controls.Add(Me.Label19)
        Me.txtNomBanco.Location = New System.Drawing.Point(120, 5)
        Me.txtNomBanco.Name = "txtNomBanco"
        Me.txtNomBanco.Size = New System.Drawing.Size(380, 20)
        Me.frBanco.Controls.Add(Me.txtNomBanco)
        Me.Label18.Location = New System.Drawing.Point(5, 30)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 20)
        Me.Label18.Text = "IBAN:"
        Me.frBanco.Controls.Add(Me.Label18)
        Me.txtIBAN.Location = New System.Drawing.Point(120, 30)
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.Size = New System.Drawing.Size(100, 20)
        Me.frBanco.Controls.Add(Me.txtIBAN)
        Me.Label20.Location = New System.Drawing.Point(5, 55)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(110, 20)
        Me.Label20.Text = "Cuenta:"
        Me.frBanco.Controls.Add(Me.Label20)
        Me.txtCuenta.Location = New System.Drawing.Point(120, 55)
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.Size = New System.Drawing.Size(300, 20)
        Me.frBanco.Controls.Add(Me.txtCuenta)
        Me.Label1.Location = New System.Drawing.Point(5, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "SWIFT:"
        Me.frBanco.Controls.Add(Me.Label1)
        Me.txtSwift.Location = New System.Drawing.Point(120, 80)
        Me.txtSwift.Name = "txtSwift"
        Me.txtSwift.Size = New System.Drawing.Size(200, 20)
        Me.frBanco.Controls.Add(Me.txtSwift)
        Me.frRedesSociales.Location = New System.Drawing.Point(500, 275)
        Me.frRedesSociales.Name = "frRedesSociales"
        Me.frRedesSociales.Size = New System.Drawing.Size(510, 150)
        Me.Panel3.Controls.Add(Me.frRedesSociales)
        Me.Label51.Location = New System.Drawing.Point(5, 5)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(100, 20)
        Me.Label51.Text = "Email 2:"
        Me.frRedesSociales.Controls.Add(Me.Label51)
        Me.txtEmail2.Location = New System.Drawing.Point(110, 5)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Size = New System.Drawing.Size(330, 20)
        Me.frRedesSociales.Controls.Add(Me.txtEmail2)
        Me.picEnviarCorreo2.Location = New System.Drawing.Point(445, 0)
        Me.picEnviarCorreo2.Name = "picEnviarCorreo2"
        Me.picEnviarCorreo2.Size = New System.Drawing.Size(30, 30)
        Me.frRedesSociales.Controls.Add(Me.picEnviarCorreo2)
        Me.Label50.Location = New System.Drawing.Point(5, 30)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(100, 20)
        Me.Label50.Text = "Facebook:"
        Me.frRedesSociales.Controls.Add(Me.Label50)
        Me.txtFacebook.Location = New System.Drawing.Point(110, 30)
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.Size = New System.Drawing.Size(330, 20)
        Me.frRedesSociales.Controls.Add(Me.txtFacebook)
        Me.picFacebook.Location = New System.Drawing.Point(445, 30)
        Me.picFacebook.Name = "picFacebook"
        Me.picFacebook.Size = New System.Drawing.Size(25, 25)
        Me.frRedesSociales.Controls.Add(Me.picFacebook)
        Me.Label49.Location = New System.Drawing.Point(5, 55)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(100, 20)
        Me.Label49.Text = "Twitter:"
        Me.frRedesSociales.Controls.Add(Me.Label49)
        Me.txtTwitter.Location = New System.Drawing.Point(110, 55)
        Me.txtTwitter.Name = "txtTwitter"
        Me.txtTwitter.Size = New System.Drawing.Size(330, 20)
        Me.frRedesSociales.Controls.Add(Me.txtTwitter)
        Me.picTwitter.Location = New System.Drawing.Point(445, 55)
        Me.picTwitter.Name = "picTwitter"
        Me.picTwitter.Size = New System.Drawing.Size(25, 25)
        Me.frRedesSociales.Controls.Add(Me.picTwitter)
        Me.Label60.Location = New System.Drawing.Point(5, 80)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(100, 20)
        Me.Label60.Text = "Youtube:"
        Me.frRedesSociales.Controls.Add(Me.Label60)
        Me.txtYoutube.Location = New System.Drawing.Point(110, 80)
        Me.txtYoutube.Name = "txtYoutube"
        Me.txtYoutube.Size = New System.Drawing.Size(330, 20)
        Me.frRedesSociales.Controls.Add(Me.txtYoutube)
        Me.picYoutube.Location = New System.Drawing.Point(445, 80)
        Me.picYoutube.Name = "picYoutube"
        Me.picYoutube.Size = New System.Drawing.Size(25, 25)
        Me.frRedesSociales.Controls.Add(Me.picYoutube)
        Me.Label47.Location = New System.Drawing.Point(5, 105)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(100, 20)
        Me.Label47.Text = "Whatsapp:"
        Me.frRedesSociales.Controls.Add(Me.Label47)
        Me.txtWhatsapp.Location = New System.Drawing.Point(110, 105)
        Me.txtWhatsapp.Name = "txtWhatsapp"
        Me.txtWhatsapp.Size = New System.Drawing.Size(150, 20)
        Me.frRedesSociales.Controls.Add(Me.txtWhatsapp)
        Me.Label52.Location = New System.Drawing.Point(265, 105)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(50, 20)
        Me.Label52.Text = "Line:"
        Me.frRedesSociales.Controls.Add(Me.Label52)
        Me.txtLine.Location = New System.Drawing.Point(320, 105)
        Me.txtLine.Name = "txtLine"
        Me.txtLine.Size = New System.Drawing.Size(120, 20)
        Me.frRedesSociales.Controls.Add(Me.txtLine)
        Me.PictureBox2.Location = New System.Drawing.Point(475, 110)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 25)
        Me.frRedesSociales.Controls.Add(Me.PictureBox2)
        Me.Panel6.Location = New System.Drawing.Point(500, 430)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(510, 120)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Label27.Location = New System.Drawing.Point(5, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(300, 30)
        Me.Label27.Text = "Haz click para cambiar el color del botón en el TPV"
        Me.Panel6.Controls.Add(Me.Label27)
        Me.picColorTPV.Location = New System.Drawing.Point(310, 5)
        Me.picColorTPV.Name = "picColorTPV"
        Me.picColorTPV.Size = New System.Drawing.Size(80, 40)
        Me.Panel6.Controls.Add(Me.picColorTPV)
        Me.Label28.Location = New System.Drawing.Point(5, 60)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(300, 30)
        Me.Label28.Text = "Haz click para subir tu imagen(.jpg)"
        Me.Panel6.Controls.Add(Me.Label28)
        Me.picImagenTPV.Location = New System.Drawing.Point(310, 50)
        Me.picImagenTPV.Name = "picImagenTPV"
        Me.picImagenTPV.Size = New System.Drawing.Size(80, 65)
        Me.picImagenTPV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Panel6.Controls.Add(Me.picImagenTPV)
        Me.frEliminar.Location = New System.Drawing.Point(61, 64)
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.Size = New System.Drawing.Size(600, 300)
        Me.frEliminar.Visible = False
        Me.Panel3.Controls.Add(Me.frEliminar)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(600, 30)
        Me.frEliminar.Controls.Add(Me.Panel4)
        Me.Label21.Location = New System.Drawing.Point(5, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(200, 20)
        Me.Label21.Text = "Atención"
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Label23.Location = New System.Drawing.Point(10, 40)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(580, 40)
        Me.Label23.Text = "Se va a eliminar definitivamente el registro..."
        Me.frEliminar.Controls.Add(Me.Label23)
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 85)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(580, 30)
        Me.lblDescripcion.Text = "¿Seguro que deseas eliminarlo?"
        Me.frEliminar.Controls.Add(Me.lblDescripcion)
        Me.lblInfo.Location = New System.Drawing.Point(10, 120)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(580, 40)
        Me.lblInfo.Text = "Si continúa, se presentarán nuevos datos en blanco para nuevas entradas..."
        Me.frEliminar.Controls.Add(Me.lblInfo)
        Me.cmdEliminarProveedor.Location = New System.Drawing.Point(10, 200)
        Me.cmdEliminarProveedor.Name = "cmdEliminarProveedor"
        Me.cmdEliminarProveedor.Size = New System.Drawing.Size(180, 40)
        Me.cmdEliminarProveedor.Text = "Eliminar proveedor"
        Me.frEliminar.Controls.Add(Me.cmdEliminarProveedor)
        Me.cmdCancelarEliminar.Location = New System.Drawing.Point(200, 200)
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.Size = New System.Drawing.Size(180, 40)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.frEliminar.Controls.Add(Me.cmdCancelarEliminar)
        Me.frEnviarEmail.Location = New System.Drawing.Point(10, 92)
        Me.frEnviarEmail.Name = "frEnviarEmail"
        Me.frEnviarEmail.Size = New System.Drawing.Size(480, 400)
        Me.frEnviarEmail.Visible = False
        Me.Panel3.Controls.Add(Me.frEnviarEmail)
        Me.Label56.Location = New System.Drawing.Point(5, 5)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(300, 20)
        Me.Label56.Text = "Enviar correo al proveedor"
        Me.frEnviarEmail.Controls.Add(Me.Label56)
        Me.Label57.Location = New System.Drawing.Point(5, 30)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(80, 20)
        Me.Label57.Text = "Para:"
        Me.frEnviarEmail.Controls.Add(Me.Label57)
        Me.txtDirEnvio.Location = New System.Drawing.Point(90, 30)
        Me.txtDirEnvio.Name = "txtDirEnvio"
        Me.txtDirEnvio.Size = New System.Drawing.Size(380, 20)
        Me.frEnviarEmail.Controls.Add(Me.txtDirEnvio)
        Me.Label58.Location = New System.Drawing.Point(5, 55)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(80, 20)
        Me.Label58.Text = "Asunto:"
        Me.frEnviarEmail.Controls.Add(Me.Label58)
        Me.txtAsunto.Location = New System.Drawing.Point(90, 55)
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.Size = New System.Drawing.Size(380, 20)
        Me.frEnviarEmail.Controls.Add(Me.txtAsunto)
        Me.Label55.Location = New System.Drawing.Point(5, 80)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(80, 20)
        Me.Label55.Text = "Mensaje:"
        Me.frEnviarEmail.Controls.Add(Me.Label55)
        Me.txtMensajeCorreo.Location = New System.Drawing.Point(90, 80)
        Me.txtMensajeCorreo.Name = "txtMensajeCorreo"
        Me.txtMensajeCorreo.Size = New System.Drawing.Size(380, 220)
        Me.txtMensajeCorreo.Multiline = True
        Me.txtMensajeCorreo.MaxLength = 500
        Me.frEnviarEmail.Controls.Add(Me.txtMensajeCorreo)
        Me.Label59.Location = New System.Drawing.Point(90, 305)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(200, 20)
        Me.Label59.Text = "Caracteres restantes:"
        Me.frEnviarEmail.Controls.Add(Me.Label59)
        Me.lblCaracteres.Location = New System.Drawing.Point(290, 305)
        Me.lblCaracteres.Name = "lblCaracteres"
        Me.lblCaracteres.Size = New System.Drawing.Size(60, 20)
        Me.lblCaracteres.Text = "500"
        Me.frEnviarEmail.Controls.Add(Me.lblCaracteres)
        Me.cmdEnviarEmail.Location = New System.Drawing.Point(90, 340)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.Size = New System.Drawing.Size(150, 40)
        Me.cmdEnviarEmail.Text = "Enviar"
        Me.frEnviarEmail.Controls.Add(Me.cmdEnviarEmail)
        Me.cmdCancelarEmail.Location = New System.Drawing.Point(250, 340)
        Me.cmdCancelarEmail.Name = "cmdCancelarEmail"
        Me.cmdCancelarEmail.Size = New System.Drawing.Size(150, 40)
        Me.cmdCancelarEmail.Text = "Cancelar"
        Me.frEnviarEmail.Controls.Add(Me.cmdCancelarEmail)
        Me.Panel2.Location = New System.Drawing.Point(0, 622)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1024, 70)
        Me.Controls.Add(Me.Panel2)
        Me.cmdNuevo.Location = New System.Drawing.Point(10, 10)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Size = New System.Drawing.Size(160, 50)
        Me.cmdNuevo.Text = "Nuevo proveedor"
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        Me.cmdEliminar.Location = New System.Drawing.Point(180, 10)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(160, 50)
        Me.cmdEliminar.Text = "Eliminar proveedor"
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        Me.PictureBox3.Location = New System.Drawing.Point(350, 10)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(50, 50)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.cmdAyuda.Location = New System.Drawing.Point(700, 10)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(150, 50)
        Me.cmdAyuda.Text = "Ayuda"
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.cmdYoutube.Location = New System.Drawing.Point(700, 10)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(150, 50)
        Me.cmdYoutube.Text = "Video"
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.cmdSalir.Location = New System.Drawing.Point(860, 10)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(150, 50)
        Me.cmdSalir.Text = "Volver"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.frOkCancel.Location = New System.Drawing.Point(0, 622)
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Size = New System.Drawing.Size(1024, 70)
        Me.frOkCancel.Visible = False
        Me.Controls.Add(Me.frOkCancel)
        Me.cmdGuardar.Location = New System.Drawing.Point(10, 10)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(160, 50)
        Me.cmdGuardar.Text = "Guardar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.cmdCancelar.Location = New System.Drawing.Point(180, 10)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(160, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.cmdPago.Location = New System.Drawing.Point(350, 10)
        Me.cmdPago.Name = "cmdPago"
        Me.cmdPago.Size = New System.Drawing.Size(160, 50)
        Me.cmdPago.Text = "Pago"
        Me.cmdPago.Visible = False
        Me.frOkCancel.Controls.Add(Me.cmdPago)
        Me.colNombre.DataPropertyName = "nombre"
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.Name = "nombre"
        Me.colCif.DataPropertyName = "cif"
        Me.colCif.HeaderText = "C.I.F."
        Me.colCif.Name = "cif"
        Me.colCodigoProv.DataPropertyName = "codigo_prov"
        Me.colCodigoProv.HeaderText = "codigo prov"
        Me.colCodigoProv.Name = "codigo_prov"
        Me.colCodigoProv.Visible = False
        Me.colTelefono.DataPropertyName = "telefono"
        Me.colTelefono.HeaderText = "telefono"
        Me.colTelefono.Name = "telefono"
        Me.colTelefono.Visible = False
        Me.colDireccion.DataPropertyName = "direccion"
        Me.colDireccion.HeaderText = "direccion"
        Me.colDireccion.Name = "direccion"
        Me.colDireccion.Visible = False
        Me.colPoblacion.DataPropertyName = "poblacion"
        Me.colPoblacion.HeaderText = "poblacion"
        Me.colPoblacion.Name = "poblacion"
        Me.colPoblacion.Visible = False
        Me.colProvincia.DataPropertyName = "provincia"
        Me.colProvincia.HeaderText = "provincia"
        Me.colProvincia.Name = "provincia"
        Me.colProvincia.Visible = False
        Me.colCp.DataPropertyName = "cp"
        Me.colCp.HeaderText = "cp"
        Me.colCp.Name = "cp"
        Me.colCp.Visible = False
        Me.colPais.DataPropertyName = "pais"
        Me.colPais.HeaderText = "pais"
        Me.colPais.Name = "pais"
        Me.colPais.Visible = False
        Me.colWeb.DataPropertyName = "web"
        Me.colWeb.HeaderText = "web"
        Me.colWeb.Name = "web"
        Me.colWeb.Visible = False
        Me.colObservaciones.DataPropertyName = "observaciones"
        Me.colObservaciones.HeaderText = "observaciones"
        Me.colObservaciones.Name = "observaciones"
        Me.colObservaciones.Visible = False
        Me.colNomcontacto.DataPropertyName = "nomcontacto"
        Me.colNomcontacto.HeaderText = "nomcontacto"
        Me.colNomcontacto.Name = "nomcontacto"
        Me.colNomcontacto.Visible = False
        Me.colEmailcontacto.DataPropertyName = "emailcontacto"
        Me.colEmailcontacto.HeaderText = "emailcontacto"
        Me.colEmailcontacto.Name = "emailcontacto"
        Me.colEmailcontacto.Visible = False
        Me.colMovilcontacto.DataPropertyName = "movilcontacto"
        Me.colMovilcontacto.HeaderText = "movilcontacto"
        Me.colMovilcontacto.Name = "movilcontacto"
        Me.colMovilcontacto.Visible = False
        Me.colNombanco.DataPropertyName = "nombanco"
        Me.colNombanco.HeaderText = "nombanco"
        Me.colNombanco.Name = "nombanco"
        Me.colNombanco.Visible = False
        Me.colIban.DataPropertyName = "iban"
        Me.colIban.HeaderText = "iban"
        Me.colIban.Name = "iban"
        Me.colIban.Visible = False
        Me.colCuenta1.DataPropertyName = "cuenta1"
        Me.colCuenta1.HeaderText = "cuenta1"
        Me.colCuenta1.Name = "cuenta1"
        Me.colCuenta1.Visible = False
        Me.colSwift.DataPropertyName = "swift"
        Me.colSwift.HeaderText = "swift"
        Me.colSwift.Name = "swift"
        Me.colSwift.Visible = False
        Me.colColor.DataPropertyName = "color"
        Me.colColor.HeaderText = "color"
        Me.colColor.Name = "color"
        Me.colColor.Visible = False
        Me.colImagen.DataPropertyName = "imagen"
        Me.colImagen.HeaderText = "imagen"
        Me.colImagen.Name = "imagen"
        Me.colImagen.Visible = False
        Me.colEmail2.DataPropertyName = "email2"
        Me.colEmail2.HeaderText = "email2"
        Me.colEmail2.Name = "email2"
        Me.colEmail2.Visible = False
        Me.colFacebook.DataPropertyName = "facebook"
        Me.colFacebook.HeaderText = "facebook"
        Me.colFacebook.Name = "facebook"
        Me.colFacebook.Visible = False
        Me.colTwitter.DataPropertyName = "twitter"
        Me.colTwitter.HeaderText = "twitter"
        Me.colTwitter.Name = "twitter"
        Me.colTwitter.Visible = False
        Me.colYoutube.DataPropertyName = "youtube"
        Me.colYoutube.HeaderText = "youtube"
        Me.colYoutube.Name = "youtube"
        Me.colYoutube.Visible = False
        Me.colWhatsapp.DataPropertyName = "whatsapp"
        Me.colWhatsapp.HeaderText = "whatsapp"
        Me.colWhatsapp.Name = "whatsapp"
        Me.colWhatsapp.Visible = False
        Me.colLine.DataPropertyName = "line"
        Me.colLine.HeaderText = "line"
        Me.colLine.Name = "line"
        Me.colLine.Visible = False
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Name = "frmPrincipal"
        Me.Text = "Proveedores"
        Me.ResumeLayout(False)
    End Sub
End Class
