''' <summary>
''' The layout of the employees screen: the designer file keeps only the control fields, so this
''' creates and places them (data fields, employee list and search, the "more data", delete and
''' customers panels, and the buttons).
''' </summary>
Partial Class frmPrincipal

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdEliminarProveedor = New System.Windows.Forms.Button()
        Me.cmdCancelarEliminar = New System.Windows.Forms.Button()
        Me.frListaClientes = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblnomEmp = New System.Windows.Forms.Label()
        Me.gridClientes = New System.Windows.Forms.DataGridView()
        Me.codigo_cli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.frMasDatos = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtFechaAlta = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtRiesgoCurso = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtRiesgoMaximo = New System.Windows.Forms.TextBox()
        Me.picCalcular = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cbFPago = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cbVencimientos = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cbPortes = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cbTransportista = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtNomBanco = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtIBAN = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtSwift = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCuenta = New System.Windows.Forms.MaskedTextBox()
        Me.cmdMenosDatos = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtApellidos = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDNI = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMovil = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPoblacion = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtClave = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.chkAgenda = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.picColor = New System.Windows.Forms.PictureBox()
        Me.lblEjemploColor = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picFoto = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.picClientesEmpleado = New System.Windows.Forms.PictureBox()
        Me.cmdMasDatos = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridEmpleados = New System.Windows.Forms.DataGridView()
        Me.codigo_emp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Apellidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dni = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.movil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.direccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.localidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.provincia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.color = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.imagen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mostrar_agenda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_alta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.posicion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.observaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombanco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iban = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.swift = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuentabancaria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuscaNombre = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtBuscaCIF = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.tmrMasDatos = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMenosDatos = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(1032, 83)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.Controls.Add(Me.Panel1)
        '
        'lblTitulo
        '
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Location = New System.Drawing.Point(20, 18)
        Me.lblTitulo.Size = New System.Drawing.Size(500, 45)
        Me.lblTitulo.Text = "Empleados"
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblTitulo)
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(0, 84)
        Me.Panel3.Size = New System.Drawing.Size(1032, 560)
        Me.Controls.Add(Me.Panel3)
        '
        'frEliminar
        '
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.Location = New System.Drawing.Point(0, 0)
        Me.frEliminar.Size = New System.Drawing.Size(1032, 560)
        Me.frEliminar.Visible = False
        Me.Panel3.Controls.Add(Me.frEliminar)
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(316, 160)
        Me.Panel4.Size = New System.Drawing.Size(400, 230)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frEliminar.Controls.Add(Me.Panel4)
        '
        'Label23
        '
        Me.Label23.Name = "Label23"
        Me.Label23.Location = New System.Drawing.Point(10, 10)
        Me.Label23.Size = New System.Drawing.Size(380, 30)
        Me.Label23.Text = "¿Desea eliminar este empleado?"
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Controls.Add(Me.Label23)
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 50)
        Me.lblDescripcion.Size = New System.Drawing.Size(380, 30)
        Me.lblDescripcion.Text = ""
        Me.lblDescripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Controls.Add(Me.lblDescripcion)
        '
        'lblInfo
        '
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Location = New System.Drawing.Point(10, 85)
        Me.lblInfo.Size = New System.Drawing.Size(380, 40)
        Me.lblInfo.Text = "El empleado se dará de baja y dejará de aparecer en las listas."
        Me.Panel4.Controls.Add(Me.lblInfo)
        '
        'cmdEliminarProveedor
        '
        Me.cmdEliminarProveedor.Name = "cmdEliminarProveedor"
        Me.cmdEliminarProveedor.Location = New System.Drawing.Point(40, 150)
        Me.cmdEliminarProveedor.Size = New System.Drawing.Size(140, 50)
        Me.cmdEliminarProveedor.Text = "Eliminar"
        Me.Panel4.Controls.Add(Me.cmdEliminarProveedor)
        '
        'cmdCancelarEliminar
        '
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.Location = New System.Drawing.Point(220, 150)
        Me.cmdCancelarEliminar.Size = New System.Drawing.Size(140, 50)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.Panel4.Controls.Add(Me.cmdCancelarEliminar)
        '
        'frListaClientes
        '
        Me.frListaClientes.Name = "frListaClientes"
        Me.frListaClientes.Location = New System.Drawing.Point(596, 35)
        Me.frListaClientes.Size = New System.Drawing.Size(413, 420)
        Me.frListaClientes.Visible = False
        Me.frListaClientes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frListaClientes.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.frListaClientes)
        '
        'Label54
        '
        Me.Label54.Name = "Label54"
        Me.Label54.Location = New System.Drawing.Point(10, 5)
        Me.Label54.Size = New System.Drawing.Size(300, 25)
        Me.Label54.Text = "Clientes del empleado"
        Me.frListaClientes.Controls.Add(Me.Label54)
        '
        'Label46
        '
        Me.Label46.Name = "Label46"
        Me.Label46.Location = New System.Drawing.Point(320, 5)
        Me.Label46.Size = New System.Drawing.Size(80, 25)
        Me.Label46.Text = "Cerrar"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Hand
        Me.frListaClientes.Controls.Add(Me.Label46)
        '
        'lblnomEmp
        '
        Me.lblnomEmp.Name = "lblnomEmp"
        Me.lblnomEmp.Location = New System.Drawing.Point(10, 30)
        Me.lblnomEmp.Size = New System.Drawing.Size(390, 25)
        Me.lblnomEmp.Text = ""
        Me.frListaClientes.Controls.Add(Me.lblnomEmp)
        '
        'gridClientes
        '
        Me.gridClientes.Name = "gridClientes"
        Me.gridClientes.Location = New System.Drawing.Point(10, 60)
        Me.gridClientes.Size = New System.Drawing.Size(391, 350)
        Me.gridClientes.AllowUserToAddRows = False
        Me.gridClientes.AllowUserToDeleteRows = False
        Me.gridClientes.ReadOnly = True
        Me.gridClientes.RowHeadersVisible = False
        Me.gridClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_cli, Me.DataGridViewTextBoxColumn1})
        Me.gridClientes.AutoGenerateColumns = False
        Me.gridClientes.BackgroundColor = System.Drawing.Color.White
        Me.frListaClientes.Controls.Add(Me.gridClientes)
        '
        'codigo_cli
        '
        Me.codigo_cli.Name = "codigo_cli"
        Me.codigo_cli.HeaderText = "Código"
        Me.codigo_cli.DataPropertyName = "codigo_cli"
        Me.codigo_cli.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nombre"
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "nombre"
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'frMasDatos
        '
        Me.frMasDatos.Name = "frMasDatos"
        Me.frMasDatos.Location = New System.Drawing.Point(20, 35)
        Me.frMasDatos.Size = New System.Drawing.Size(560, 0)
        Me.frMasDatos.Visible = False
        Me.frMasDatos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.frMasDatos)
        '
        'Label32
        '
        Me.Label32.Name = "Label32"
        Me.Label32.Location = New System.Drawing.Point(10, 10)
        Me.Label32.Size = New System.Drawing.Size(110, 22)
        Me.Label32.Text = "Fecha de alta"
        Me.frMasDatos.Controls.Add(Me.Label32)
        '
        'txtFechaAlta
        '
        Me.txtFechaAlta.Name = "txtFechaAlta"
        Me.txtFechaAlta.Location = New System.Drawing.Point(125, 8)
        Me.txtFechaAlta.Size = New System.Drawing.Size(120, 22)
        Me.frMasDatos.Controls.Add(Me.txtFechaAlta)
        '
        'GroupBox3
        '
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox3.Size = New System.Drawing.Size(260, 110)
        Me.GroupBox3.Text = "Riesgo"
        Me.frMasDatos.Controls.Add(Me.GroupBox3)
        '
        'Label36
        '
        Me.Label36.Name = "Label36"
        Me.Label36.Location = New System.Drawing.Point(10, 25)
        Me.Label36.Size = New System.Drawing.Size(100, 22)
        Me.Label36.Text = "En curso"
        Me.GroupBox3.Controls.Add(Me.Label36)
        '
        'txtRiesgoCurso
        '
        Me.txtRiesgoCurso.Name = "txtRiesgoCurso"
        Me.txtRiesgoCurso.Location = New System.Drawing.Point(115, 23)
        Me.txtRiesgoCurso.Size = New System.Drawing.Size(100, 22)
        Me.GroupBox3.Controls.Add(Me.txtRiesgoCurso)
        '
        'Label38
        '
        Me.Label38.Name = "Label38"
        Me.Label38.Location = New System.Drawing.Point(10, 60)
        Me.Label38.Size = New System.Drawing.Size(100, 22)
        Me.Label38.Text = "Máximo"
        Me.GroupBox3.Controls.Add(Me.Label38)
        '
        'txtRiesgoMaximo
        '
        Me.txtRiesgoMaximo.Name = "txtRiesgoMaximo"
        Me.txtRiesgoMaximo.Location = New System.Drawing.Point(115, 58)
        Me.txtRiesgoMaximo.Size = New System.Drawing.Size(100, 22)
        Me.GroupBox3.Controls.Add(Me.txtRiesgoMaximo)
        '
        'picCalcular
        '
        Me.picCalcular.Name = "picCalcular"
        Me.picCalcular.Location = New System.Drawing.Point(222, 23)
        Me.picCalcular.Size = New System.Drawing.Size(30, 30)
        Me.GroupBox3.Controls.Add(Me.picCalcular)
        '
        'GroupBox2
        '
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Location = New System.Drawing.Point(280, 40)
        Me.GroupBox2.Size = New System.Drawing.Size(270, 150)
        Me.GroupBox2.Text = "Cobros"
        Me.frMasDatos.Controls.Add(Me.GroupBox2)
        '
        'Label35
        '
        Me.Label35.Name = "Label35"
        Me.Label35.Location = New System.Drawing.Point(10, 25)
        Me.Label35.Size = New System.Drawing.Size(100, 22)
        Me.Label35.Text = "Forma de pago"
        Me.GroupBox2.Controls.Add(Me.Label35)
        '
        'cbFPago
        '
        Me.cbFPago.Name = "cbFPago"
        Me.cbFPago.Location = New System.Drawing.Point(115, 23)
        Me.cbFPago.Size = New System.Drawing.Size(145, 22)
        Me.GroupBox2.Controls.Add(Me.cbFPago)
        '
        'Label34
        '
        Me.Label34.Name = "Label34"
        Me.Label34.Location = New System.Drawing.Point(10, 55)
        Me.Label34.Size = New System.Drawing.Size(100, 22)
        Me.Label34.Text = "Vencimientos"
        Me.GroupBox2.Controls.Add(Me.Label34)
        '
        'cbVencimientos
        '
        Me.cbVencimientos.Name = "cbVencimientos"
        Me.cbVencimientos.Location = New System.Drawing.Point(115, 53)
        Me.cbVencimientos.Size = New System.Drawing.Size(145, 22)
        Me.GroupBox2.Controls.Add(Me.cbVencimientos)
        '
        'Label33
        '
        Me.Label33.Name = "Label33"
        Me.Label33.Location = New System.Drawing.Point(10, 85)
        Me.Label33.Size = New System.Drawing.Size(100, 22)
        Me.Label33.Text = "Portes"
        Me.GroupBox2.Controls.Add(Me.Label33)
        '
        'cbPortes
        '
        Me.cbPortes.Name = "cbPortes"
        Me.cbPortes.Location = New System.Drawing.Point(115, 83)
        Me.cbPortes.Size = New System.Drawing.Size(145, 22)
        Me.GroupBox2.Controls.Add(Me.cbPortes)
        '
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Label31.Location = New System.Drawing.Point(10, 115)
        Me.Label31.Size = New System.Drawing.Size(100, 22)
        Me.Label31.Text = "Transportista"
        Me.GroupBox2.Controls.Add(Me.Label31)
        '
        'cbTransportista
        '
        Me.cbTransportista.Name = "cbTransportista"
        Me.cbTransportista.Location = New System.Drawing.Point(115, 113)
        Me.cbTransportista.Size = New System.Drawing.Size(145, 22)
        Me.GroupBox2.Controls.Add(Me.cbTransportista)
        '
        'GroupBox4
        '
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Location = New System.Drawing.Point(10, 200)
        Me.GroupBox4.Size = New System.Drawing.Size(540, 150)
        Me.GroupBox4.Text = "Datos bancarios"
        Me.frMasDatos.Controls.Add(Me.GroupBox4)
        '
        'Label30
        '
        Me.Label30.Name = "Label30"
        Me.Label30.Location = New System.Drawing.Point(10, 25)
        Me.Label30.Size = New System.Drawing.Size(90, 22)
        Me.Label30.Text = "Banco"
        Me.GroupBox4.Controls.Add(Me.Label30)
        '
        'txtNomBanco
        '
        Me.txtNomBanco.Name = "txtNomBanco"
        Me.txtNomBanco.Location = New System.Drawing.Point(105, 23)
        Me.txtNomBanco.Size = New System.Drawing.Size(420, 22)
        Me.GroupBox4.Controls.Add(Me.txtNomBanco)
        '
        'Label29
        '
        Me.Label29.Name = "Label29"
        Me.Label29.Location = New System.Drawing.Point(10, 55)
        Me.Label29.Size = New System.Drawing.Size(90, 22)
        Me.Label29.Text = "IBAN"
        Me.GroupBox4.Controls.Add(Me.Label29)
        '
        'txtIBAN
        '
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.Location = New System.Drawing.Point(105, 53)
        Me.txtIBAN.Size = New System.Drawing.Size(420, 22)
        Me.GroupBox4.Controls.Add(Me.txtIBAN)
        '
        'Label28
        '
        Me.Label28.Name = "Label28"
        Me.Label28.Location = New System.Drawing.Point(10, 85)
        Me.Label28.Size = New System.Drawing.Size(90, 22)
        Me.Label28.Text = "SWIFT"
        Me.GroupBox4.Controls.Add(Me.Label28)
        '
        'txtSwift
        '
        Me.txtSwift.Name = "txtSwift"
        Me.txtSwift.Location = New System.Drawing.Point(105, 83)
        Me.txtSwift.Size = New System.Drawing.Size(200, 22)
        Me.GroupBox4.Controls.Add(Me.txtSwift)
        '
        'Label27
        '
        Me.Label27.Name = "Label27"
        Me.Label27.Location = New System.Drawing.Point(10, 115)
        Me.Label27.Size = New System.Drawing.Size(90, 22)
        Me.Label27.Text = "Cuenta"
        Me.GroupBox4.Controls.Add(Me.Label27)
        '
        'txtCuenta
        '
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.Location = New System.Drawing.Point(105, 113)
        Me.txtCuenta.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox4.Controls.Add(Me.txtCuenta)
        '
        'cmdMenosDatos
        '
        Me.cmdMenosDatos.Name = "cmdMenosDatos"
        Me.cmdMenosDatos.Location = New System.Drawing.Point(410, 360)
        Me.cmdMenosDatos.Size = New System.Drawing.Size(140, 45)
        Me.cmdMenosDatos.Text = "Menos datos"
        Me.frMasDatos.Controls.Add(Me.cmdMenosDatos)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(20, 35)
        Me.GroupBox1.Size = New System.Drawing.Size(560, 420)
        Me.GroupBox1.Text = "Datos del empleado"
        Me.Panel3.Controls.Add(Me.GroupBox1)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(10, 25)
        Me.Label2.Size = New System.Drawing.Size(90, 22)
        Me.Label2.Text = "Nombre"
        Me.GroupBox1.Controls.Add(Me.Label2)
        '
        'txtNombre
        '
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Location = New System.Drawing.Point(105, 23)
        Me.txtNombre.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(10, 53)
        Me.Label1.Size = New System.Drawing.Size(90, 22)
        Me.Label1.Text = "Apellidos"
        Me.GroupBox1.Controls.Add(Me.Label1)
        '
        'txtApellidos
        '
        Me.txtApellidos.Name = "txtApellidos"
        Me.txtApellidos.Location = New System.Drawing.Point(105, 51)
        Me.txtApellidos.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox1.Controls.Add(Me.txtApellidos)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(10, 81)
        Me.Label12.Size = New System.Drawing.Size(90, 22)
        Me.Label12.Text = "DNI"
        Me.GroupBox1.Controls.Add(Me.Label12)
        '
        'txtDNI
        '
        Me.txtDNI.Name = "txtDNI"
        Me.txtDNI.Location = New System.Drawing.Point(105, 79)
        Me.txtDNI.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox1.Controls.Add(Me.txtDNI)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(10, 109)
        Me.Label14.Size = New System.Drawing.Size(90, 22)
        Me.Label14.Text = "Teléfono"
        Me.GroupBox1.Controls.Add(Me.Label14)
        '
        'txtTelefono
        '
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Location = New System.Drawing.Point(105, 107)
        Me.txtTelefono.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox1.Controls.Add(Me.txtTelefono)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(10, 137)
        Me.Label15.Size = New System.Drawing.Size(90, 22)
        Me.Label15.Text = "Móvil"
        Me.GroupBox1.Controls.Add(Me.Label15)
        '
        'txtMovil
        '
        Me.txtMovil.Name = "txtMovil"
        Me.txtMovil.Location = New System.Drawing.Point(105, 135)
        Me.txtMovil.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox1.Controls.Add(Me.txtMovil)
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(10, 165)
        Me.Label18.Size = New System.Drawing.Size(90, 22)
        Me.Label18.Text = "Email"
        Me.GroupBox1.Controls.Add(Me.Label18)
        '
        'txtEmail
        '
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Location = New System.Drawing.Point(105, 163)
        Me.txtEmail.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox1.Controls.Add(Me.txtEmail)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(10, 193)
        Me.Label6.Size = New System.Drawing.Size(90, 22)
        Me.Label6.Text = "Dirección"
        Me.GroupBox1.Controls.Add(Me.Label6)
        '
        'txtDireccion
        '
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Location = New System.Drawing.Point(105, 191)
        Me.txtDireccion.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox1.Controls.Add(Me.txtDireccion)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(10, 221)
        Me.Label7.Size = New System.Drawing.Size(90, 22)
        Me.Label7.Text = "Población"
        Me.GroupBox1.Controls.Add(Me.Label7)
        '
        'txtPoblacion
        '
        Me.txtPoblacion.Name = "txtPoblacion"
        Me.txtPoblacion.Location = New System.Drawing.Point(105, 219)
        Me.txtPoblacion.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox1.Controls.Add(Me.txtPoblacion)
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(10, 249)
        Me.Label13.Size = New System.Drawing.Size(90, 22)
        Me.Label13.Text = "Provincia"
        Me.GroupBox1.Controls.Add(Me.Label13)
        '
        'txtProvincia
        '
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Location = New System.Drawing.Point(105, 247)
        Me.txtProvincia.Size = New System.Drawing.Size(300, 22)
        Me.GroupBox1.Controls.Add(Me.txtProvincia)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(10, 277)
        Me.Label16.Size = New System.Drawing.Size(90, 22)
        Me.Label16.Text = "C.P."
        Me.GroupBox1.Controls.Add(Me.Label16)
        '
        'txtCP
        '
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Location = New System.Drawing.Point(105, 275)
        Me.txtCP.Size = New System.Drawing.Size(150, 22)
        Me.GroupBox1.Controls.Add(Me.txtCP)
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(10, 305)
        Me.Label17.Size = New System.Drawing.Size(90, 22)
        Me.Label17.Text = "Clave"
        Me.GroupBox1.Controls.Add(Me.Label17)
        '
        'txtClave
        '
        Me.txtClave.Name = "txtClave"
        Me.txtClave.Location = New System.Drawing.Point(105, 303)
        Me.txtClave.Size = New System.Drawing.Size(150, 22)
        Me.txtClave.PasswordChar = "*"c
        Me.GroupBox1.Controls.Add(Me.txtClave)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(10, 333)
        Me.Label4.Size = New System.Drawing.Size(100, 22)
        Me.Label4.Text = "Observaciones"
        Me.GroupBox1.Controls.Add(Me.Label4)
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Location = New System.Drawing.Point(105, 331)
        Me.txtObservaciones.Size = New System.Drawing.Size(300, 60)
        Me.txtObservaciones.Multiline = True
        Me.GroupBox1.Controls.Add(Me.txtObservaciones)
        '
        'chkAgenda
        '
        Me.chkAgenda.Name = "chkAgenda"
        Me.chkAgenda.Location = New System.Drawing.Point(105, 398)
        Me.chkAgenda.Size = New System.Drawing.Size(250, 22)
        Me.chkAgenda.Text = "Mostrar en la agenda"
        Me.GroupBox1.Controls.Add(Me.chkAgenda)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(420, 25)
        Me.Label9.Size = New System.Drawing.Size(120, 22)
        Me.Label9.Text = "Color"
        Me.GroupBox1.Controls.Add(Me.Label9)
        '
        'Panel6
        '
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Location = New System.Drawing.Point(420, 50)
        Me.Panel6.Size = New System.Drawing.Size(125, 60)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GroupBox1.Controls.Add(Me.Panel6)
        '
        'picColor
        '
        Me.picColor.Name = "picColor"
        Me.picColor.Location = New System.Drawing.Point(2, 2)
        Me.picColor.Size = New System.Drawing.Size(30, 30)
        Me.picColor.BackColor = System.Drawing.Color.Silver
        Me.picColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel6.Controls.Add(Me.picColor)
        '
        'lblEjemploColor
        '
        Me.lblEjemploColor.Name = "lblEjemploColor"
        Me.lblEjemploColor.Location = New System.Drawing.Point(35, 2)
        Me.lblEjemploColor.Size = New System.Drawing.Size(85, 54)
        Me.lblEjemploColor.Text = "Ejemplo"
        Me.lblEjemploColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel6.Controls.Add(Me.lblEjemploColor)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(420, 120)
        Me.Label3.Size = New System.Drawing.Size(120, 22)
        Me.Label3.Text = "Foto"
        Me.GroupBox1.Controls.Add(Me.Label3)
        '
        'picFoto
        '
        Me.picFoto.Name = "picFoto"
        Me.picFoto.Location = New System.Drawing.Point(420, 145)
        Me.picFoto.Size = New System.Drawing.Size(125, 125)
        Me.picFoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GroupBox1.Controls.Add(Me.picFoto)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(420, 280)
        Me.Label5.Size = New System.Drawing.Size(120, 22)
        Me.Label5.Text = "Clientes"
        Me.GroupBox1.Controls.Add(Me.Label5)
        '
        'picClientesEmpleado
        '
        Me.picClientesEmpleado.Name = "picClientesEmpleado"
        Me.picClientesEmpleado.Location = New System.Drawing.Point(420, 305)
        Me.picClientesEmpleado.Size = New System.Drawing.Size(40, 40)
        Me.picClientesEmpleado.BackColor = System.Drawing.Color.LightGray
        Me.picClientesEmpleado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GroupBox1.Controls.Add(Me.picClientesEmpleado)
        '
        'cmdMasDatos
        '
        Me.cmdMasDatos.Name = "cmdMasDatos"
        Me.cmdMasDatos.Location = New System.Drawing.Point(405, 365)
        Me.cmdMasDatos.Size = New System.Drawing.Size(140, 45)
        Me.cmdMasDatos.Text = "Más datos"
        Me.GroupBox1.Controls.Add(Me.cmdMasDatos)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(596, 5)
        Me.Label8.Size = New System.Drawing.Size(300, 25)
        Me.Label8.Text = "Empleados"
        Me.Panel3.Controls.Add(Me.Label8)
        '
        'gridEmpleados
        '
        Me.gridEmpleados.Name = "gridEmpleados"
        Me.gridEmpleados.Location = New System.Drawing.Point(596, 35)
        Me.gridEmpleados.Size = New System.Drawing.Size(413, 420)
        Me.gridEmpleados.AllowUserToAddRows = False
        Me.gridEmpleados.AllowUserToDeleteRows = False
        Me.gridEmpleados.ReadOnly = True
        Me.gridEmpleados.RowHeadersVisible = False
        Me.gridEmpleados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridEmpleados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_emp, Me.nombre, Me.Apellidos, Me.dni, Me.telefono, Me.email, Me.movil, Me.direccion, Me.localidad, Me.provincia, Me.color, Me.imagen, Me.clave, Me.mostrar_agenda, Me.fecha_alta, Me.posicion, Me.cp, Me.observaciones, Me.nombanco, Me.iban, Me.swift, Me.cuentabancaria})
        Me.gridEmpleados.AutoGenerateColumns = False
        Me.gridEmpleados.BackgroundColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.gridEmpleados)
        '
        'codigo_emp
        '
        Me.codigo_emp.Name = "codigo_emp"
        Me.codigo_emp.HeaderText = "Código"
        Me.codigo_emp.DataPropertyName = "CODIGO"
        Me.codigo_emp.Visible = False
        '
        'nombre
        '
        Me.nombre.Name = "nombre"
        Me.nombre.HeaderText = "Nombre"
        Me.nombre.DataPropertyName = "NOMBRE"
        '
        'Apellidos
        '
        Me.Apellidos.Name = "Apellidos"
        Me.Apellidos.HeaderText = "Apellidos"
        Me.Apellidos.DataPropertyName = "APELLIDOS"
        '
        'dni
        '
        Me.dni.Name = "dni"
        Me.dni.HeaderText = "DNI"
        Me.dni.DataPropertyName = "DNI"
        '
        'telefono
        '
        Me.telefono.Name = "telefono"
        Me.telefono.HeaderText = "Teléfono"
        Me.telefono.DataPropertyName = "TELEFONO"
        Me.telefono.Visible = False
        '
        'email
        '
        Me.email.Name = "email"
        Me.email.HeaderText = "Email"
        Me.email.DataPropertyName = "EMAIL"
        Me.email.Visible = False
        '
        'movil
        '
        Me.movil.Name = "movil"
        Me.movil.HeaderText = "Móvil"
        Me.movil.DataPropertyName = "MOVIL"
        Me.movil.Visible = False
        '
        'direccion
        '
        Me.direccion.Name = "direccion"
        Me.direccion.HeaderText = "Dirección"
        Me.direccion.DataPropertyName = "DIRECCION"
        Me.direccion.Visible = False
        '
        'localidad
        '
        Me.localidad.Name = "localidad"
        Me.localidad.HeaderText = "Población"
        Me.localidad.DataPropertyName = "LOCALIDAD"
        Me.localidad.Visible = False
        '
        'provincia
        '
        Me.provincia.Name = "provincia"
        Me.provincia.HeaderText = "Provincia"
        Me.provincia.DataPropertyName = "PROVINCIA"
        Me.provincia.Visible = False
        '
        'color
        '
        Me.color.Name = "color"
        Me.color.HeaderText = "Color"
        Me.color.DataPropertyName = "COLOR"
        Me.color.Visible = False
        '
        'imagen
        '
        Me.imagen.Name = "imagen"
        Me.imagen.HeaderText = "Imagen"
        Me.imagen.DataPropertyName = "IMAGEN"
        Me.imagen.Visible = False
        '
        'clave
        '
        Me.clave.Name = "clave"
        Me.clave.HeaderText = "Clave"
        Me.clave.DataPropertyName = "CONTRASEÑA"
        Me.clave.Visible = False
        '
        'mostrar_agenda
        '
        Me.mostrar_agenda.Name = "mostrar_agenda"
        Me.mostrar_agenda.HeaderText = "Agenda"
        Me.mostrar_agenda.DataPropertyName = "MOSTRAR_AGENDA"
        Me.mostrar_agenda.Visible = False
        '
        'fecha_alta
        '
        Me.fecha_alta.Name = "fecha_alta"
        Me.fecha_alta.HeaderText = "Alta"
        Me.fecha_alta.DataPropertyName = "FECHA_ALTA"
        Me.fecha_alta.Visible = False
        '
        'posicion
        '
        Me.posicion.Name = "posicion"
        Me.posicion.HeaderText = "Posición"
        Me.posicion.DataPropertyName = "POSICION"
        Me.posicion.Visible = False
        '
        'cp
        '
        Me.cp.Name = "cp"
        Me.cp.HeaderText = "C.P."
        Me.cp.DataPropertyName = "CP"
        Me.cp.Visible = False
        '
        'observaciones
        '
        Me.observaciones.Name = "observaciones"
        Me.observaciones.HeaderText = "Observaciones"
        Me.observaciones.DataPropertyName = "OBSERVACIONES"
        Me.observaciones.Visible = False
        '
        'nombanco
        '
        Me.nombanco.Name = "nombanco"
        Me.nombanco.HeaderText = "Banco"
        Me.nombanco.DataPropertyName = "NOMBANCO"
        Me.nombanco.Visible = False
        '
        'iban
        '
        Me.iban.Name = "iban"
        Me.iban.HeaderText = "IBAN"
        Me.iban.DataPropertyName = "IBAN"
        Me.iban.Visible = False
        '
        'swift
        '
        Me.swift.Name = "swift"
        Me.swift.HeaderText = "SWIFT"
        Me.swift.DataPropertyName = "SWIFT"
        Me.swift.Visible = False
        '
        'cuentabancaria
        '
        Me.cuentabancaria.Name = "cuentabancaria"
        Me.cuentabancaria.HeaderText = "Cuenta"
        Me.cuentabancaria.DataPropertyName = "CUENTABANCARIA"
        Me.cuentabancaria.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(596, 465)
        Me.Panel5.Size = New System.Drawing.Size(413, 80)
        Me.Panel3.Controls.Add(Me.Panel5)
        '
        'PictureBox1
        '
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(40, 8)
        Me.Label10.Size = New System.Drawing.Size(70, 22)
        Me.Label10.Text = "Nombre"
        Me.Panel5.Controls.Add(Me.Label10)
        '
        'txtBuscaNombre
        '
        Me.txtBuscaNombre.Name = "txtBuscaNombre"
        Me.txtBuscaNombre.Location = New System.Drawing.Point(115, 5)
        Me.txtBuscaNombre.Size = New System.Drawing.Size(290, 22)
        Me.Panel5.Controls.Add(Me.txtBuscaNombre)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(40, 42)
        Me.Label11.Size = New System.Drawing.Size(70, 22)
        Me.Label11.Text = "DNI"
        Me.Panel5.Controls.Add(Me.Label11)
        '
        'txtBuscaCIF
        '
        Me.txtBuscaCIF.Name = "txtBuscaCIF"
        Me.txtBuscaCIF.Location = New System.Drawing.Point(115, 40)
        Me.txtBuscaCIF.Size = New System.Drawing.Size(290, 22)
        Me.Panel5.Controls.Add(Me.txtBuscaCIF)
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(0, 645)
        Me.Panel2.Size = New System.Drawing.Size(1032, 75)
        Me.Controls.Add(Me.Panel2)
        '
        'frOkCancel
        '
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Location = New System.Drawing.Point(0, 0)
        Me.frOkCancel.Size = New System.Drawing.Size(1032, 75)
        Me.frOkCancel.Visible = False
        Me.Panel2.Controls.Add(Me.frOkCancel)
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Location = New System.Drawing.Point(700, 12)
        Me.cmdGuardar.Size = New System.Drawing.Size(150, 50)
        Me.cmdGuardar.Text = "Guardar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Location = New System.Drawing.Point(860, 12)
        Me.cmdCancelar.Size = New System.Drawing.Size(150, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        '
        'cmdNuevo
        '
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Location = New System.Drawing.Point(20, 12)
        Me.cmdNuevo.Size = New System.Drawing.Size(150, 50)
        Me.cmdNuevo.Text = "Nuevo"
        Me.Panel2.Controls.Add(Me.cmdNuevo)
        '
        'cmdEliminar
        '
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Location = New System.Drawing.Point(180, 12)
        Me.cmdEliminar.Size = New System.Drawing.Size(150, 50)
        Me.cmdEliminar.Text = "Eliminar"
        Me.Panel2.Controls.Add(Me.cmdEliminar)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(700, 12)
        Me.Button1.Size = New System.Drawing.Size(150, 50)
        Me.Button1.Text = "Ayuda"
        Me.Panel2.Controls.Add(Me.Button1)
        '
        'cmdYoutube
        '
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Location = New System.Drawing.Point(700, 12)
        Me.cmdYoutube.Size = New System.Drawing.Size(150, 50)
        Me.cmdYoutube.Text = "Vídeo"
        Me.cmdYoutube.Visible = False
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        '
        'cmdSalir
        '
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Location = New System.Drawing.Point(860, 12)
        Me.cmdSalir.Size = New System.Drawing.Size(150, 50)
        Me.cmdSalir.Text = "Salir"
        Me.Panel2.Controls.Add(Me.cmdSalir)
        '
        'tmrMasDatos
        '
        Me.tmrMasDatos.Interval = 10
        '
        'tmrMenosDatos
        '
        Me.tmrMenosDatos.Interval = 10
        '
        'frmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(1032, 720)
        Me.Name = "frmPrincipal"
        Me.Text = "Empleados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

End Class
