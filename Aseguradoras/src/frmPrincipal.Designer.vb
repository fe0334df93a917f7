Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmPrincipal
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, Optional vieneDeGastos As Boolean = False) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _empleadoAcceso, vieneDeGastos)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property

    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, codSeguro As Long) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _empleadoAcceso, codSeguro)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdPago = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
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
        Me.lblCaracteres = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.cmdCancelarEmail = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtBuscaCIF = New System.Windows.Forms.TextBox()
        Me.gridProveedores = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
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
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPais = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.cmdDatosContacto = New System.Windows.Forms.Button()
        Me.cmdDatosBanco = New System.Windows.Forms.Button()
        Me.cmdRedes = New System.Windows.Forms.Button()
        Me.frContacto = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtContacto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMovil = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.picEnviarCorreo1 = New System.Windows.Forms.PictureBox()
        Me.frBanco = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNomBanco = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtIBAN = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCuenta = New System.Windows.Forms.MaskedTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtSwift = New System.Windows.Forms.TextBox()
        Me.frRedesSociales = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.picEnviarCorreo2 = New System.Windows.Forms.PictureBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.picFacebook = New System.Windows.Forms.PictureBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtTwitter = New System.Windows.Forms.TextBox()
        Me.picTwitter = New System.Windows.Forms.PictureBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtWhatsapp = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtLine = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtYoutube = New System.Windows.Forms.TextBox()
        Me.picYoutube = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.picColorTPV = New System.Windows.Forms.Button()
        Me.cmdQuitarColor = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.picImagenTPV = New System.Windows.Forms.PictureBox()
        Me.cmdQuitarImagen = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.SetBounds(0, 673, 1032, 109)
        Me.frOkCancel.Visible = False
        Me.Controls.Add(Me.frOkCancel)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.SetBounds(640, 20, 180, 56)
        Me.cmdGuardar.Text = "Guardar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.SetBounds(834, 20, 180, 56)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.SetBounds(0, 0, 1032, 83)
        Me.Controls.Add(Me.Panel1)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.SetBounds(381, 20, 300, 38)
        Me.lblTitulo.Text = "Aseguradoras"
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.SetBounds(0, 673, 1032, 109)
        Me.Controls.Add(Me.Panel2)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.SetBounds(3, 20, 71, 56)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.SetBounds(80, 20, 71, 56)
        Me.cmdYoutube.Visible = False
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.cmdPago.Name = "cmdPago"
        Me.cmdPago.SetBounds(160, 20, 180, 56)
        Me.cmdPago.Text = "Pago"
        Me.cmdPago.Visible = False
        Me.Panel2.Controls.Add(Me.cmdPago)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.SetBounds(446, 20, 180, 56)
        Me.cmdNuevo.Text = "Nuevo"
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.SetBounds(640, 20, 180, 56)
        Me.cmdEliminar.Text = "Eliminar"
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.SetBounds(834, 20, 180, 56)
        Me.cmdSalir.Text = "Salir"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.SetBounds(0, 84, 1032, 588)
        Me.Controls.Add(Me.Panel3)
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.SetBounds(0, 0, 1032, 588)
        Me.frEliminar.Visible = False
        Me.Panel3.Controls.Add(Me.frEliminar)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.SetBounds(316, 180, 400, 200)
        Me.frEliminar.Controls.Add(Me.Panel4)
        Me.Label23.Name = "Label23"
        Me.Label23.SetBounds(10, 10, 380, 24)
        Me.Label23.Text = "¿Desea eliminar la aseguradora?"
        Me.Panel4.Controls.Add(Me.Label23)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.SetBounds(10, 40, 380, 24)
        Me.Panel4.Controls.Add(Me.lblDescripcion)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.SetBounds(10, 70, 380, 40)
        Me.lblInfo.Text = "La aseguradora dejará de aparecer en la lista."
        Me.Panel4.Controls.Add(Me.lblInfo)
        Me.cmdEliminarProveedor.Name = "cmdEliminarProveedor"
        Me.cmdEliminarProveedor.SetBounds(10, 130, 180, 56)
        Me.cmdEliminarProveedor.Text = "Eliminar"
        Me.Panel4.Controls.Add(Me.cmdEliminarProveedor)
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.SetBounds(210, 130, 180, 56)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.Panel4.Controls.Add(Me.cmdCancelarEliminar)
        Me.frEnviarEmail.Name = "frEnviarEmail"
        Me.frEnviarEmail.SetBounds(10, 0, 480, 580)
        Me.Panel3.Controls.Add(Me.frEnviarEmail)
        Me.Label56.Name = "Label56"
        Me.Label56.SetBounds(10, 10, 300, 24)
        Me.Label56.Text = "Enviar correo"
        Me.frEnviarEmail.Controls.Add(Me.Label56)
        Me.Label57.Name = "Label57"
        Me.Label57.SetBounds(10, 44, 80, 20)
        Me.Label57.Text = "Para"
        Me.frEnviarEmail.Controls.Add(Me.Label57)
        Me.txtDirEnvio.Name = "txtDirEnvio"
        Me.txtDirEnvio.SetBounds(100, 41, 370, 23)
        Me.frEnviarEmail.Controls.Add(Me.txtDirEnvio)
        Me.Label58.Name = "Label58"
        Me.Label58.SetBounds(10, 74, 80, 20)
        Me.Label58.Text = "Asunto"
        Me.frEnviarEmail.Controls.Add(Me.Label58)
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.SetBounds(100, 71, 370, 23)
        Me.frEnviarEmail.Controls.Add(Me.txtAsunto)
        Me.Label55.Name = "Label55"
        Me.Label55.SetBounds(10, 104, 80, 20)
        Me.Label55.Text = "Mensaje"
        Me.frEnviarEmail.Controls.Add(Me.Label55)
        Me.txtMensajeCorreo.Name = "txtMensajeCorreo"
        Me.txtMensajeCorreo.SetBounds(100, 101, 370, 360)
        Me.txtMensajeCorreo.Multiline = True
        Me.frEnviarEmail.Controls.Add(Me.txtMensajeCorreo)
        Me.lblCaracteres.Name = "lblCaracteres"
        Me.lblCaracteres.SetBounds(100, 466, 50, 20)
        Me.lblCaracteres.Text = "500"
        Me.frEnviarEmail.Controls.Add(Me.lblCaracteres)
        Me.Label59.Name = "Label59"
        Me.Label59.SetBounds(150, 466, 100, 20)
        Me.Label59.Text = "caracteres"
        Me.frEnviarEmail.Controls.Add(Me.Label59)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.SetBounds(100, 500, 180, 56)
        Me.cmdEnviarEmail.Text = "Enviar"
        Me.frEnviarEmail.Controls.Add(Me.cmdEnviarEmail)
        Me.cmdCancelarEmail.Name = "cmdCancelarEmail"
        Me.cmdCancelarEmail.SetBounds(290, 500, 180, 56)
        Me.cmdCancelarEmail.Text = "Cancelar"
        Me.frEnviarEmail.Controls.Add(Me.cmdCancelarEmail)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.SetBounds(10, 5, 480, 60)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.SetBounds(5, 15, 32, 32)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Label10.Name = "Label10"
        Me.Label10.SetBounds(45, 5, 150, 20)
        Me.Label10.Text = "Buscar por nombre"
        Me.Panel5.Controls.Add(Me.Label10)
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.SetBounds(45, 27, 200, 23)
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        Me.Label11.Name = "Label11"
        Me.Label11.SetBounds(260, 5, 150, 20)
        Me.Label11.Text = "Buscar por C.I.F."
        Me.Panel5.Controls.Add(Me.Label11)
        Me.txtBuscaCIF.Name = "txtBuscaCIF"
        Me.txtBuscaCIF.SetBounds(260, 27, 150, 23)
        Me.Panel5.Controls.Add(Me.txtBuscaCIF)
        Me.gridProveedores.Name = "gridProveedores"
        Me.gridProveedores.SetBounds(10, 70, 480, 510)
        Me.gridProveedores.AllowUserToAddRows = False
        Me.gridProveedores.AllowUserToDeleteRows = False
        Me.gridProveedores.ReadOnly = True
        Me.gridProveedores.RowHeadersVisible = False
        Me.gridProveedores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Panel3.Controls.Add(Me.gridProveedores)
        Me.Label8.Name = "Label8"
        Me.Label8.SetBounds(500, 5, 300, 20)
        Me.Label8.Text = "Datos de la aseguradora"
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Label2.Name = "Label2"
        Me.Label2.SetBounds(500, 30, 95, 20)
        Me.Label2.Text = "Nombre"
        Me.Panel3.Controls.Add(Me.Label2)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.SetBounds(600, 27, 400, 23)
        Me.Panel3.Controls.Add(Me.txtNombre)
        Me.Label12.Name = "Label12"
        Me.Label12.SetBounds(500, 58, 95, 20)
        Me.Label12.Text = "C.I.F."
        Me.Panel3.Controls.Add(Me.Label12)
        Me.txtCIF.Name = "txtCIF"
        Me.txtCIF.SetBounds(600, 55, 150, 23)
        Me.Panel3.Controls.Add(Me.txtCIF)
        Me.Label14.Name = "Label14"
        Me.Label14.SetBounds(760, 58, 75, 20)
        Me.Label14.Text = "Teléfono"
        Me.Panel3.Controls.Add(Me.Label14)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.SetBounds(840, 55, 160, 23)
        Me.Panel3.Controls.Add(Me.txtTelefono)
        Me.Label6.Name = "Label6"
        Me.Label6.SetBounds(500, 86, 95, 20)
        Me.Label6.Text = "Dirección"
        Me.Panel3.Controls.Add(Me.Label6)
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.SetBounds(600, 83, 400, 23)
        Me.Panel3.Controls.Add(Me.txtDireccion)
        Me.Label7.Name = "Label7"
        Me.Label7.SetBounds(500, 114, 95, 20)
        Me.Label7.Text = "Población"
        Me.Panel3.Controls.Add(Me.Label7)
        Me.txtPoblacion.Name = "txtPoblacion"
        Me.txtPoblacion.SetBounds(600, 111, 180, 23)
        Me.Panel3.Controls.Add(Me.txtPoblacion)
        Me.Label13.Name = "Label13"
        Me.Label13.SetBounds(790, 114, 65, 20)
        Me.Label13.Text = "Provincia"
        Me.Panel3.Controls.Add(Me.Label13)
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.SetBounds(860, 111, 140, 23)
        Me.Panel3.Controls.Add(Me.txtProvincia)
        Me.Label17.Name = "Label17"
        Me.Label17.SetBounds(500, 142, 95, 20)
        Me.Label17.Text = "C.P."
        Me.Panel3.Controls.Add(Me.Label17)
        Me.txtCP.Name = "txtCP"
        Me.txtCP.SetBounds(600, 139, 80, 23)
        Me.Panel3.Controls.Add(Me.txtCP)
        Me.Label16.Name = "Label16"
        Me.Label16.SetBounds(700, 142, 50, 20)
        Me.Label16.Text = "País"
        Me.Panel3.Controls.Add(Me.Label16)
        Me.txtPais.Name = "txtPais"
        Me.txtPais.SetBounds(760, 139, 240, 23)
        Me.Panel3.Controls.Add(Me.txtPais)
        Me.Label3.Name = "Label3"
        Me.Label3.SetBounds(500, 170, 95, 20)
        Me.Label3.Text = "Web"
        Me.Panel3.Controls.Add(Me.Label3)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.SetBounds(600, 167, 400, 23)
        Me.Panel3.Controls.Add(Me.txtWeb)
        Me.Label9.Name = "Label9"
        Me.Label9.SetBounds(500, 198, 95, 20)
        Me.Label9.Text = "Observaciones"
        Me.Panel3.Controls.Add(Me.Label9)
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.SetBounds(600, 195, 400, 60)
        Me.txtObservaciones.Multiline = True
        Me.Panel3.Controls.Add(Me.txtObservaciones)
        Me.cmdDatosContacto.Name = "cmdDatosContacto"
        Me.cmdDatosContacto.SetBounds(500, 265, 160, 30)
        Me.cmdDatosContacto.Text = "Contacto"
        Me.Panel3.Controls.Add(Me.cmdDatosContacto)
        Me.cmdDatosBanco.Name = "cmdDatosBanco"
        Me.cmdDatosBanco.SetBounds(665, 265, 160, 30)
        Me.cmdDatosBanco.Text = "Banco"
        Me.Panel3.Controls.Add(Me.cmdDatosBanco)
        Me.cmdRedes.Name = "cmdRedes"
        Me.cmdRedes.SetBounds(830, 265, 160, 30)
        Me.cmdRedes.Text = "Redes sociales"
        Me.Panel3.Controls.Add(Me.cmdRedes)
        Me.frContacto.Name = "frContacto"
        Me.frContacto.SetBounds(500, 300, 520, 200)
        Me.Panel3.Controls.Add(Me.frContacto)
        Me.Label5.Name = "Label5"
        Me.Label5.SetBounds(10, 10, 95, 20)
        Me.Label5.Text = "Contacto"
        Me.frContacto.Controls.Add(Me.Label5)
        Me.txtContacto.Name = "txtContacto"
        Me.txtContacto.SetBounds(110, 7, 380, 23)
        Me.frContacto.Controls.Add(Me.txtContacto)
        Me.Label15.Name = "Label15"
        Me.Label15.SetBounds(10, 40, 95, 20)
        Me.Label15.Text = "Móvil"
        Me.frContacto.Controls.Add(Me.Label15)
        Me.txtMovil.Name = "txtMovil"
        Me.txtMovil.SetBounds(110, 37, 200, 23)
        Me.frContacto.Controls.Add(Me.txtMovil)
        Me.Label4.Name = "Label4"
        Me.Label4.SetBounds(10, 70, 95, 20)
        Me.Label4.Text = "Email"
        Me.frContacto.Controls.Add(Me.Label4)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.SetBounds(110, 67, 340, 23)
        Me.frContacto.Controls.Add(Me.txtEmail)
        Me.picEnviarCorreo1.Name = "picEnviarCorreo1"
        Me.picEnviarCorreo1.SetBounds(460, 64, 30, 30)
        Me.picEnviarCorreo1.BackColor = System.Drawing.Color.White
        Me.frContacto.Controls.Add(Me.picEnviarCorreo1)
        Me.frBanco.Name = "frBanco"
        Me.frBanco.SetBounds(500, 300, 520, 200)
        Me.Panel3.Controls.Add(Me.frBanco)
        Me.Label18.Name = "Label18"
        Me.Label18.SetBounds(10, 10, 95, 20)
        Me.Label18.Text = "Banco"
        Me.frBanco.Controls.Add(Me.Label18)
        Me.txtNomBanco.Name = "txtNomBanco"
        Me.txtNomBanco.SetBounds(110, 7, 380, 23)
        Me.frBanco.Controls.Add(Me.txtNomBanco)
        Me.Label20.Name = "Label20"
        Me.Label20.SetBounds(10, 40, 95, 20)
        Me.Label20.Text = "IBAN"
        Me.frBanco.Controls.Add(Me.Label20)
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.SetBounds(110, 37, 200, 23)
        Me.frBanco.Controls.Add(Me.txtIBAN)
        Me.Label19.Name = "Label19"
        Me.Label19.SetBounds(10, 70, 95, 20)
        Me.Label19.Text = "Cuenta"
        Me.frBanco.Controls.Add(Me.Label19)
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.SetBounds(110, 67, 300, 23)
        Me.frBanco.Controls.Add(Me.txtCuenta)
        Me.Label21.Name = "Label21"
        Me.Label21.SetBounds(10, 100, 95, 20)
        Me.Label21.Text = "Swift"
        Me.frBanco.Controls.Add(Me.Label21)
        Me.txtSwift.Name = "txtSwift"
        Me.txtSwift.SetBounds(110, 97, 200, 23)
        Me.frBanco.Controls.Add(Me.txtSwift)
        Me.frRedesSociales.Name = "frRedesSociales"
        Me.frRedesSociales.SetBounds(500, 300, 520, 200)
        Me.Panel3.Controls.Add(Me.frRedesSociales)
        Me.Label50.Name = "Label50"
        Me.Label50.SetBounds(10, 10, 95, 20)
        Me.Label50.Text = "Email"
        Me.frRedesSociales.Controls.Add(Me.Label50)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.SetBounds(110, 7, 340, 23)
        Me.frRedesSociales.Controls.Add(Me.txtEmail2)
        Me.picEnviarCorreo2.Name = "picEnviarCorreo2"
        Me.picEnviarCorreo2.SetBounds(460, 4, 30, 30)
        Me.picEnviarCorreo2.BackColor = System.Drawing.Color.White
        Me.frRedesSociales.Controls.Add(Me.picEnviarCorreo2)
        Me.Label49.Name = "Label49"
        Me.Label49.SetBounds(10, 40, 95, 20)
        Me.Label49.Text = "Facebook"
        Me.frRedesSociales.Controls.Add(Me.Label49)
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.SetBounds(110, 37, 340, 23)
        Me.frRedesSociales.Controls.Add(Me.txtFacebook)
        Me.picFacebook.Name = "picFacebook"
        Me.picFacebook.SetBounds(460, 34, 30, 30)
        Me.picFacebook.BackColor = System.Drawing.Color.White
        Me.frRedesSociales.Controls.Add(Me.picFacebook)
        Me.Label51.Name = "Label51"
        Me.Label51.SetBounds(10, 70, 95, 20)
        Me.Label51.Text = "Twitter"
        Me.frRedesSociales.Controls.Add(Me.Label51)
        Me.txtTwitter.Name = "txtTwitter"
        Me.txtTwitter.SetBounds(110, 67, 340, 23)
        Me.frRedesSociales.Controls.Add(Me.txtTwitter)
        Me.picTwitter.Name = "picTwitter"
        Me.picTwitter.SetBounds(460, 64, 30, 30)
        Me.picTwitter.BackColor = System.Drawing.Color.White
        Me.frRedesSociales.Controls.Add(Me.picTwitter)
        Me.Label47.Name = "Label47"
        Me.Label47.SetBounds(10, 100, 95, 20)
        Me.Label47.Text = "Whatsapp"
        Me.frRedesSociales.Controls.Add(Me.Label47)
        Me.txtWhatsapp.Name = "txtWhatsapp"
        Me.txtWhatsapp.SetBounds(110, 97, 340, 23)
        Me.frRedesSociales.Controls.Add(Me.txtWhatsapp)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.SetBounds(460, 94, 30, 30)
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.frRedesSociales.Controls.Add(Me.PictureBox2)
        Me.Label52.Name = "Label52"
        Me.Label52.SetBounds(10, 130, 95, 20)
        Me.Label52.Text = "Line"
        Me.frRedesSociales.Controls.Add(Me.Label52)
        Me.txtLine.Name = "txtLine"
        Me.txtLine.SetBounds(110, 127, 340, 23)
        Me.frRedesSociales.Controls.Add(Me.txtLine)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.SetBounds(460, 124, 30, 30)
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.frRedesSociales.Controls.Add(Me.PictureBox3)
        Me.Label60.Name = "Label60"
        Me.Label60.SetBounds(10, 160, 95, 20)
        Me.Label60.Text = "Youtube"
        Me.frRedesSociales.Controls.Add(Me.Label60)
        Me.txtYoutube.Name = "txtYoutube"
        Me.txtYoutube.SetBounds(110, 157, 340, 23)
        Me.frRedesSociales.Controls.Add(Me.txtYoutube)
        Me.picYoutube.Name = "picYoutube"
        Me.picYoutube.SetBounds(460, 154, 30, 30)
        Me.picYoutube.BackColor = System.Drawing.Color.White
        Me.frRedesSociales.Controls.Add(Me.picYoutube)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.SetBounds(500, 505, 520, 75)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Label27.Name = "Label27"
        Me.Label27.SetBounds(10, 10, 90, 20)
        Me.Label27.Text = "Color TPV"
        Me.Panel6.Controls.Add(Me.Label27)
        Me.picColorTPV.Name = "picColorTPV"
        Me.picColorTPV.SetBounds(100, 5, 60, 30)
        Me.Panel6.Controls.Add(Me.picColorTPV)
        Me.cmdQuitarColor.Name = "cmdQuitarColor"
        Me.cmdQuitarColor.SetBounds(165, 5, 70, 30)
        Me.cmdQuitarColor.Text = "Quitar"
        Me.Panel6.Controls.Add(Me.cmdQuitarColor)
        Me.Label28.Name = "Label28"
        Me.Label28.SetBounds(250, 10, 90, 20)
        Me.Label28.Text = "Imagen TPV"
        Me.Panel6.Controls.Add(Me.Label28)
        Me.picImagenTPV.Name = "picImagenTPV"
        Me.picImagenTPV.SetBounds(340, 5, 60, 60)
        Me.picImagenTPV.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.picImagenTPV)
        Me.cmdQuitarImagen.Name = "cmdQuitarImagen"
        Me.cmdQuitarImagen.SetBounds(405, 5, 70, 30)
        Me.cmdQuitarImagen.Text = "Quitar"
        Me.Panel6.Controls.Add(Me.cmdQuitarImagen)
        Me.Label1.Name = "Label1"
        Me.Label1.SetBounds(500, 580, 10, 5)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.ClientSize = New System.Drawing.Size(1032, 783)
        Me.Text = "Aseguradoras"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    'Es necesario para el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
