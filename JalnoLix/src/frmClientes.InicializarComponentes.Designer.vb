Namespace Global.Clientes
Partial Class frmClientes
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtDescuento = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkVip = New System.Windows.Forms.CheckBox()
        Me.chkClienteMuerto = New System.Windows.Forms.CheckBox()
        Me.chkNoAtender = New System.Windows.Forms.CheckBox()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.frDirEnt = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCPEnt = New System.Windows.Forms.TextBox()
        Me.txtProvEnt = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPobEnt = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDirEnt = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtCif = New System.Windows.Forms.TextBox()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtNomComercial = New System.Windows.Forms.TextBox()
        Me.frDirFact = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCPFact = New System.Windows.Forms.TextBox()
        Me.txtProvFact = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPobFact = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDirFact = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdDirEnt = New System.Windows.Forms.Button()
        Me.cmdDirFact = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMovil = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.gridObservaciones = New System.Windows.Forms.DataGridView()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdHistEnvios = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.cmdComunicacion = New System.Windows.Forms.Button()
        Me.cmdMensaje = New System.Windows.Forms.Button()
        Me.cmdFacturas = New System.Windows.Forms.Button()
        Me.cmdPresupuestos = New System.Windows.Forms.Button()
        Me.frTab = New System.Windows.Forms.Panel()
        Me.frObservaciones = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.frPresupuestos = New System.Windows.Forms.Panel()
        Me.txtContacto = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cmdEliminarMensaje = New System.Windows.Forms.Button()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.cmdNuevoMensaje = New System.Windows.Forms.Button()
        Me.cmdGuardarMensaje = New System.Windows.Forms.Button()
        Me.cmdBuscarVenta = New System.Windows.Forms.Button()
        Me.cmdNuevoPresupuesto = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.gridVentas = New System.Windows.Forms.DataGridView()
        Me.frModificacion = New System.Windows.Forms.Panel()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.tmrResaltoMensaje = New System.Windows.Forms.Timer(Me.components)
        Me.lblIngMensaje = New System.Windows.Forms.Label()
        Me.txtMensaje = New System.Windows.Forms.TextBox()
        Me.frLlamadas = New System.Windows.Forms.Panel()
        Me.lblLlaman = New System.Windows.Forms.Label()
        Me.lblLlamamos = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.gridLlamadas = New System.Windows.Forms.DataGridView()
        Me.cmdLlamamos = New System.Windows.Forms.Button()
        Me.cmdNosLlaman = New System.Windows.Forms.Button()
        Me.frNuevaLlamada = New System.Windows.Forms.Panel()
        Me.cmdCancelarLlamada = New System.Windows.Forms.Button()
        Me.cmdAceptarLlamada = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtNuevaLlamada = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbTipoCliente = New System.Windows.Forms.ComboBox()
        Me.frMasDatos = New System.Windows.Forms.Panel()
        Me.cmdMenosDatos = New System.Windows.Forms.Button()
        Me.cmdMasDatos = New System.Windows.Forms.Button()
        Me.tmrMasDatos = New System.Windows.Forms.Timer(Me.components)
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtFechaAlta = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtRiesgoCurso = New System.Windows.Forms.TextBox()
        Me.txtRiesgoMaximo = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbTransportista = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cbPortes = New System.Windows.Forms.ComboBox()
        Me.cbVencimientos = New System.Windows.Forms.ComboBox()
        Me.cbFPago = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSwift = New System.Windows.Forms.TextBox()
        Me.txtCuenta = New System.Windows.Forms.MaskedTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtIBAN = New System.Windows.Forms.TextBox()
        Me.txtNomBanco = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.tmrMenosDatos = New System.Windows.Forms.Timer(Me.components)
        Me.frEstadisticas = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.gridEstadisticas = New System.Windows.Forms.DataGridView()
        Me.picCalcular = New System.Windows.Forms.PictureBox()
        Me.frBuscaPresupuesto = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmdFiltroVentas = New System.Windows.Forms.Button()
        Me.chartEstadisticas = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdEliminarProducto = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtRecargo = New System.Windows.Forms.TextBox()
        Me.lblRecargo = New System.Windows.Forms.Label()
        Me.frRecargo = New System.Windows.Forms.GroupBox()
        Me.optNingunRecargo = New System.Windows.Forms.RadioButton()
        Me.optREquiv = New System.Windows.Forms.RadioButton()
        Me.optIRPF = New System.Windows.Forms.RadioButton()
        Me.tmrResaltoBoton = New System.Windows.Forms.Timer(Me.components)
        Me.frMensaje = New System.Windows.Forms.Panel()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tmrNoAtender = New System.Windows.Forms.Timer(Me.components)
        Me.tmrResaltoNuevo = New System.Windows.Forms.Timer(Me.components)
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cbTarifas = New System.Windows.Forms.ComboBox()
        Me.cmdAlbaranes = New System.Windows.Forms.Button()
        Me.frHistEnvios = New System.Windows.Forms.Panel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.gridHistEnvios = New System.Windows.Forms.DataGridView()
        Me.frLlamaCliente = New System.Windows.Forms.Panel()
        Me.frLlamamos = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.picTwitter = New System.Windows.Forms.PictureBox()
        Me.picFacebook = New System.Windows.Forms.PictureBox()
        Me.txtTwitter = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.picClientesEmpleado = New System.Windows.Forms.PictureBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.txtLine = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtWhatsapp = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtTelefono2 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.cbEmpleados = New System.Windows.Forms.ComboBox()
        Me.lblnomEmp = New System.Windows.Forms.Label()
        Me.gridClientes = New System.Windows.Forms.DataGridView()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.frEnviarEmail = New System.Windows.Forms.Panel()
        Me.cmdCancelarEmail = New System.Windows.Forms.Button()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.txtMensajeCorreo = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtDirEnvio = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtAsunto = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.frListaClientes = New System.Windows.Forms.Panel()
        Me.lblCaracteres = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picYoutube = New System.Windows.Forms.PictureBox()
        Me.txtYoutube = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.optDebito = New System.Windows.Forms.RadioButton()
        Me.optCredito = New System.Windows.Forms.RadioButton()
        Me.lblObligatorioCuenta = New System.Windows.Forms.Label()
        Me.lblObligatorioBanco = New System.Windows.Forms.Label()
        Me.txtVenc2 = New System.Windows.Forms.TextBox()
        Me.lblVencimiento = New System.Windows.Forms.Label()
        Me.txtPendiente = New System.Windows.Forms.TextBox()
        Me.lblInfoPendiente = New System.Windows.Forms.Label()
        Me.frPagos = New System.Windows.Forms.Panel()
        Me.lblInfoSaldo = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.frEliminarPago = New System.Windows.Forms.Panel()
        Me.frEliminacionFactura = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.gridPagos = New System.Windows.Forms.DataGridView()
        Me.lblTotalSaldo = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.lblNumFacturaCobro = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtVenc3 = New System.Windows.Forms.TextBox()
        Me.txtVenc1 = New System.Windows.Forms.TextBox()
        Me.frVencimientos = New System.Windows.Forms.Panel()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.cbZona = New System.Windows.Forms.ComboBox()
        Me.cbPais_Fact = New System.Windows.Forms.ComboBox()
        Me.cbPais_Ent = New System.Windows.Forms.ComboBox()
        Me.frRegistros = New System.Windows.Forms.Panel()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.gridRegistros = New System.Windows.Forms.DataGridView()
        Me.lblInfoCliente = New System.Windows.Forms.Label()
        Me.cmdNuevoVentaTPV = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.frPasarelaCobros = New System.Windows.Forms.Panel()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtPWPasarela = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtIDPasarela = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lblInfoDistribucion = New System.Windows.Forms.Label()
        Me.tmrDatafono = New System.Windows.Forms.Timer(Me.components)
        Me.frBotonera = New PanelRedondeado()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Botonera1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Botonera2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.tmrMovBotonera = New System.Windows.Forms.Timer(Me.components)
        Me.Label85 = New System.Windows.Forms.Label()
        Me.chkDistribuidor = New System.Windows.Forms.CheckBox()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmdVisorAzure = New System.Windows.Forms.Button()
        Me.cmdVersionAnterior = New System.Windows.Forms.Button()
        Me.cmdAnalytics = New System.Windows.Forms.Button()
        Me.cmdMySQL = New System.Windows.Forms.Button()
        Me.lblFormaPago = New System.Windows.Forms.Label()
        Me.picEnviarCorreo1 = New System.Windows.Forms.PictureBox()
        Me.picEnviarCorreo2 = New System.Windows.Forms.PictureBox()
        Me.regAz = New RegistroAzure()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.cmdVisor = New System.Windows.Forms.Button()
        Me.lblLeyenda = New System.Windows.Forms.Label()
        Me.gridAzure = New System.Windows.Forms.DataGridView()
        Me.cmdActualizarRegistros = New System.Windows.Forms.Button()
        Me.cmdBuscarDemosLicencias = New System.Windows.Forms.Button()
        Me.cmdRegistroNew = New System.Windows.Forms.Button()
        Me.frRegistroAlbaranes = New System.Windows.Forms.Panel()
        Me.btnRegresar = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.gridRegistroAlbaranes = New System.Windows.Forms.DataGridView()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.cmdActualizarRegistrosNuevo = New System.Windows.Forms.Button()
        Me.gridAzureNuevo = New System.Windows.Forms.DataGridView()
        Me.btnRespuestas = New System.Windows.Forms.Button()
        Me.cmdContConfi = New System.Windows.Forms.Button()
        Me.btnLimpiarBD = New System.Windows.Forms.Button()
        Me.btnTablonNotas = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.btnAgenda = New System.Windows.Forms.Button()
        Me.btnEnviarEmail = New System.Windows.Forms.Button()
        Me.btnImprimirSobre = New System.Windows.Forms.Button()
        Me.btnEstadisticaXProducto = New System.Windows.Forms.Button()
        Me.btnVentasAnuales = New System.Windows.Forms.Button()
        Me.btnEstadisticas = New System.Windows.Forms.Button()
        Me.btnVentasDiarias = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.bote = New BoteLicencias()
        Me.btnEnviarRenovaciones = New System.Windows.Forms.Button()
        Me.btnEnviarActualizaciones = New System.Windows.Forms.Button()
        Me.btnGuardarBoteAct = New System.Windows.Forms.Button()
        Me.lblNumLlamadas = New System.Windows.Forms.Label()
        Me.Mes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumVentas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Neto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalEntero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo_cli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EliminarRegistro = New System.Windows.Forms.DataGridViewImageColumn()
        Me.FechaRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HoraRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NroLicencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Disco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Procesador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Licencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.caducidad_Anual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.caducidad_Mantenimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Version = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Quitar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Local = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Quien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codPrograma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EliminarEnvio = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DireccionEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mostrar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.respCorreo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoObs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Texto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idLlamada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaLlamada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HoraLlamada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescLlamada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmpleadoLlamada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoLlamada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.llamadarecibida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EliminarLlamada = New System.Windows.Forms.DataGridViewImageColumn()
        Me.id_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Programa_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Modificar_Az = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cliente_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Telefono_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Email_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pais_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.licencia_azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha_Alta_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.F_Caducidad_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ultimo_Acceso_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hora_Acceso_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NroAccesos_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NroFacturas_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estadoLicencia_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTipoLicencia_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoLicencia_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VersionCliente_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.disco_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.procesador_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codPrograma_Azure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Borrar_hist = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Historial = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NroMovimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechapago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Debe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Haber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Saldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importePago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codFPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Devolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deuda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagoXDevolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Forma_Pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_Abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.programa_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Modificar_az_1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.enviar_promo_1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cliente_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefono_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.email_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pais_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.licencia_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaInicio_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_caducidad_Azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ultimo_Acceso_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HoraAcceso_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NroAccesos_Azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NroFacutar_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estadoLicencia_Azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTipolicencia_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoLicencia_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.version_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.disco_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.procesaador_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codPrograma_azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TABLA_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LicTemporal_Azure_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Copiar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.borrar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Modificar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoToString = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codTipoAlbaran = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datoscliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Conceptos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MostrarFormaPago = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalPresupuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valirpf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.irpf_porcentaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valrEquiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rEquiv_porcentaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ver = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Enviar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.movimientos = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SuspendLayout()
        Me.Panel3.Name = "Panel3"
        Me.Panel3.SetBounds(6, 6, 1180, 18)
        Me.Controls.Add(Me.Panel3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.SetBounds(6, 30, 1180, 18)
        Me.Controls.Add(Me.Panel1)
        Me.txtDescuento.Name = "txtDescuento"
        Me.txtDescuento.SetBounds(6, 54, 150, 23)
        Me.Controls.Add(Me.txtDescuento)
        Me.Label8.Name = "Label8"
        Me.Label8.SetBounds(162, 54, 150, 20)
        Me.Controls.Add(Me.Label8)
        Me.chkVip.Name = "chkVip"
        Me.chkVip.SetBounds(318, 54, 150, 30)
        Me.chkVip.Text = "Vip"
        Me.Controls.Add(Me.chkVip)
        Me.chkClienteMuerto.Name = "chkClienteMuerto"
        Me.chkClienteMuerto.SetBounds(474, 54, 150, 30)
        Me.chkClienteMuerto.Text = "ClienteMuerto"
        Me.Controls.Add(Me.chkClienteMuerto)
        Me.chkNoAtender.Name = "chkNoAtender"
        Me.chkNoAtender.SetBounds(630, 54, 150, 30)
        Me.chkNoAtender.Text = "NoAtender"
        Me.Controls.Add(Me.chkNoAtender)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.SetBounds(786, 54, 150, 30)
        Me.cmdBuscar.Text = "Buscar"
        Me.Controls.Add(Me.cmdBuscar)
        Me.Button2.Name = "Button2"
        Me.Button2.SetBounds(942, 54, 150, 30)
        Me.Button2.Text = "Button2"
        Me.Controls.Add(Me.Button2)
        Me.Button1.Name = "Button1"
        Me.Button1.SetBounds(6, 90, 150, 30)
        Me.Button1.Text = "Button1"
        Me.Controls.Add(Me.Button1)
        Me.frDirEnt.Name = "frDirEnt"
        Me.frDirEnt.SetBounds(6, 126, 1180, 18)
        Me.Controls.Add(Me.frDirEnt)
        Me.Label18.Name = "Label18"
        Me.Label18.SetBounds(6, 150, 150, 20)
        Me.Controls.Add(Me.Label18)
        Me.txtCPEnt.Name = "txtCPEnt"
        Me.txtCPEnt.SetBounds(162, 150, 150, 23)
        Me.Controls.Add(Me.txtCPEnt)
        Me.txtProvEnt.Name = "txtProvEnt"
        Me.txtProvEnt.SetBounds(318, 150, 150, 23)
        Me.Controls.Add(Me.txtProvEnt)
        Me.Label19.Name = "Label19"
        Me.Label19.SetBounds(474, 150, 150, 20)
        Me.Controls.Add(Me.Label19)
        Me.txtPobEnt.Name = "txtPobEnt"
        Me.txtPobEnt.SetBounds(630, 150, 150, 23)
        Me.Controls.Add(Me.txtPobEnt)
        Me.Label20.Name = "Label20"
        Me.Label20.SetBounds(786, 150, 150, 20)
        Me.Controls.Add(Me.Label20)
        Me.txtDirEnt.Name = "txtDirEnt"
        Me.txtDirEnt.SetBounds(942, 150, 150, 23)
        Me.Controls.Add(Me.txtDirEnt)
        Me.Label21.Name = "Label21"
        Me.Label21.SetBounds(6, 179, 150, 20)
        Me.Controls.Add(Me.Label21)
        Me.Label22.Name = "Label22"
        Me.Label22.SetBounds(162, 179, 150, 20)
        Me.Controls.Add(Me.Label22)
        Me.txtCif.Name = "txtCif"
        Me.txtCif.SetBounds(318, 179, 150, 23)
        Me.Controls.Add(Me.txtCif)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.SetBounds(474, 179, 150, 23)
        Me.Controls.Add(Me.txtNombre)
        Me.txtNomComercial.Name = "txtNomComercial"
        Me.txtNomComercial.SetBounds(630, 179, 150, 23)
        Me.Controls.Add(Me.txtNomComercial)
        Me.frDirFact.Name = "frDirFact"
        Me.frDirFact.SetBounds(6, 208, 1180, 18)
        Me.Controls.Add(Me.frDirFact)
        Me.Label17.Name = "Label17"
        Me.Label17.SetBounds(6, 232, 150, 20)
        Me.Controls.Add(Me.Label17)
        Me.txtCPFact.Name = "txtCPFact"
        Me.txtCPFact.SetBounds(162, 232, 150, 23)
        Me.Controls.Add(Me.txtCPFact)
        Me.txtProvFact.Name = "txtProvFact"
        Me.txtProvFact.SetBounds(318, 232, 150, 23)
        Me.Controls.Add(Me.txtProvFact)
        Me.Label13.Name = "Label13"
        Me.Label13.SetBounds(474, 232, 150, 20)
        Me.Controls.Add(Me.Label13)
        Me.txtPobFact.Name = "txtPobFact"
        Me.txtPobFact.SetBounds(630, 232, 150, 23)
        Me.Controls.Add(Me.txtPobFact)
        Me.Label7.Name = "Label7"
        Me.Label7.SetBounds(786, 232, 150, 20)
        Me.Controls.Add(Me.Label7)
        Me.txtDirFact.Name = "txtDirFact"
        Me.txtDirFact.SetBounds(942, 232, 150, 23)
        Me.Controls.Add(Me.txtDirFact)
        Me.Label6.Name = "Label6"
        Me.Label6.SetBounds(6, 261, 150, 20)
        Me.Controls.Add(Me.Label6)
        Me.Label16.Name = "Label16"
        Me.Label16.SetBounds(162, 261, 150, 20)
        Me.Controls.Add(Me.Label16)
        Me.cmdDirEnt.Name = "cmdDirEnt"
        Me.cmdDirEnt.SetBounds(318, 261, 150, 30)
        Me.cmdDirEnt.Text = "DirEnt"
        Me.Controls.Add(Me.cmdDirEnt)
        Me.cmdDirFact.Name = "cmdDirFact"
        Me.cmdDirFact.SetBounds(474, 261, 150, 30)
        Me.cmdDirFact.Text = "DirFact"
        Me.Controls.Add(Me.cmdDirFact)
        Me.Label2.Name = "Label2"
        Me.Label2.SetBounds(630, 261, 150, 20)
        Me.Controls.Add(Me.Label2)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.SetBounds(786, 261, 150, 23)
        Me.Controls.Add(Me.txtEmail)
        Me.Label5.Name = "Label5"
        Me.Label5.SetBounds(942, 261, 150, 20)
        Me.Controls.Add(Me.Label5)
        Me.txtMovil.Name = "txtMovil"
        Me.txtMovil.SetBounds(6, 297, 150, 23)
        Me.Controls.Add(Me.txtMovil)
        Me.Label15.Name = "Label15"
        Me.Label15.SetBounds(162, 297, 150, 20)
        Me.Controls.Add(Me.Label15)
        Me.Label3.Name = "Label3"
        Me.Label3.SetBounds(318, 297, 150, 20)
        Me.Controls.Add(Me.Label3)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.SetBounds(474, 297, 150, 23)
        Me.Controls.Add(Me.txtTelefono)
        Me.Label9.Name = "Label9"
        Me.Label9.SetBounds(630, 297, 150, 20)
        Me.Controls.Add(Me.Label9)
        Me.Label14.Name = "Label14"
        Me.Label14.SetBounds(786, 297, 150, 20)
        Me.Controls.Add(Me.Label14)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.SetBounds(942, 297, 150, 23)
        Me.Controls.Add(Me.txtWeb)
        Me.Label12.Name = "Label12"
        Me.Label12.SetBounds(6, 326, 150, 20)
        Me.Controls.Add(Me.Label12)
        Me.Label4.Name = "Label4"
        Me.Label4.SetBounds(162, 326, 150, 20)
        Me.Controls.Add(Me.Label4)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.SetBounds(318, 326, 150, 30)
        Me.cmdGuardar.Text = "Guardar"
        Me.Controls.Add(Me.cmdGuardar)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.SetBounds(474, 326, 150, 30)
        Me.cmdEliminar.Text = "Eliminar"
        Me.Controls.Add(Me.cmdEliminar)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.SetBounds(630, 326, 150, 30)
        Me.cmdNuevo.Text = "Nuevo"
        Me.Controls.Add(Me.cmdNuevo)
        Me.gridObservaciones.Name = "gridObservaciones"
        Me.gridObservaciones.SetBounds(6, 362, 460, 160)
        Me.Controls.Add(Me.gridObservaciones)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.SetBounds(472, 362, 150, 30)
        Me.cmdSalir.Text = "Salir"
        Me.Controls.Add(Me.cmdSalir)
        Me.cmdHistEnvios.Name = "cmdHistEnvios"
        Me.cmdHistEnvios.SetBounds(628, 362, 150, 30)
        Me.cmdHistEnvios.Text = "HistEnvios"
        Me.Controls.Add(Me.cmdHistEnvios)
        Me.Button10.Name = "Button10"
        Me.Button10.SetBounds(784, 362, 150, 30)
        Me.Button10.Text = "Button10"
        Me.Controls.Add(Me.Button10)
        Me.cmdComunicacion.Name = "cmdComunicacion"
        Me.cmdComunicacion.SetBounds(940, 362, 150, 30)
        Me.cmdComunicacion.Text = "Comunicacion"
        Me.Controls.Add(Me.cmdComunicacion)
        Me.cmdMensaje.Name = "cmdMensaje"
        Me.cmdMensaje.SetBounds(6, 528, 150, 30)
        Me.cmdMensaje.Text = "Mensaje"
        Me.Controls.Add(Me.cmdMensaje)
        Me.cmdFacturas.Name = "cmdFacturas"
        Me.cmdFacturas.SetBounds(162, 528, 150, 30)
        Me.cmdFacturas.Text = "Facturas"
        Me.Controls.Add(Me.cmdFacturas)
        Me.cmdPresupuestos.Name = "cmdPresupuestos"
        Me.cmdPresupuestos.SetBounds(318, 528, 150, 30)
        Me.cmdPresupuestos.Text = "Presupuestos"
        Me.Controls.Add(Me.cmdPresupuestos)
        Me.frTab.Name = "frTab"
        Me.frTab.SetBounds(6, 564, 1180, 18)
        Me.Controls.Add(Me.frTab)
        Me.frObservaciones.Name = "frObservaciones"
        Me.frObservaciones.SetBounds(6, 588, 1180, 18)
        Me.Controls.Add(Me.frObservaciones)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.SetBounds(6, 612, 1180, 18)
        Me.Controls.Add(Me.Panel2)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.SetBounds(6, 636, 150, 20)
        Me.Controls.Add(Me.lblTitulo)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.SetBounds(6, 662, 1180, 18)
        Me.Controls.Add(Me.Panel6)
        Me.frPresupuestos.Name = "frPresupuestos"
        Me.frPresupuestos.SetBounds(6, 686, 1180, 18)
        Me.Controls.Add(Me.frPresupuestos)
        Me.txtContacto.Name = "txtContacto"
        Me.txtContacto.SetBounds(6, 710, 150, 23)
        Me.Controls.Add(Me.txtContacto)
        Me.Label23.Name = "Label23"
        Me.Label23.SetBounds(162, 710, 150, 20)
        Me.Controls.Add(Me.Label23)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.SetBounds(6, 739, 1180, 18)
        Me.Controls.Add(Me.Panel8)
        Me.cmdEliminarMensaje.Name = "cmdEliminarMensaje"
        Me.cmdEliminarMensaje.SetBounds(6, 763, 150, 30)
        Me.cmdEliminarMensaje.Text = "EliminarMensaje"
        Me.Controls.Add(Me.cmdEliminarMensaje)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.SetBounds(162, 763, 150, 20)
        Me.Controls.Add(Me.lblMensaje)
        Me.cmdNuevoMensaje.Name = "cmdNuevoMensaje"
        Me.cmdNuevoMensaje.SetBounds(318, 763, 150, 30)
        Me.cmdNuevoMensaje.Text = "NuevoMensaje"
        Me.Controls.Add(Me.cmdNuevoMensaje)
        Me.cmdGuardarMensaje.Name = "cmdGuardarMensaje"
        Me.cmdGuardarMensaje.SetBounds(474, 763, 150, 30)
        Me.cmdGuardarMensaje.Text = "GuardarMensaje"
        Me.Controls.Add(Me.cmdGuardarMensaje)
        Me.cmdBuscarVenta.Name = "cmdBuscarVenta"
        Me.cmdBuscarVenta.SetBounds(630, 763, 150, 30)
        Me.cmdBuscarVenta.Text = "BuscarVenta"
        Me.Controls.Add(Me.cmdBuscarVenta)
        Me.cmdNuevoPresupuesto.Name = "cmdNuevoPresupuesto"
        Me.cmdNuevoPresupuesto.SetBounds(786, 763, 150, 30)
        Me.cmdNuevoPresupuesto.Text = "NuevoPresupuesto"
        Me.Controls.Add(Me.cmdNuevoPresupuesto)
        Me.Label11.Name = "Label11"
        Me.Label11.SetBounds(942, 763, 150, 20)
        Me.Controls.Add(Me.Label11)
        Me.gridVentas.Name = "gridVentas"
        Me.gridVentas.SetBounds(6, 799, 460, 160)
        Me.Controls.Add(Me.gridVentas)
        Me.frModificacion.Name = "frModificacion"
        Me.frModificacion.SetBounds(6, 965, 1180, 18)
        Me.Controls.Add(Me.frModificacion)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.SetBounds(6, 989, 150, 30)
        Me.cmdCancelar.Text = "Cancelar"
        Me.Controls.Add(Me.cmdCancelar)
        Me.lblIngMensaje.Name = "lblIngMensaje"
        Me.lblIngMensaje.SetBounds(162, 989, 150, 20)
        Me.Controls.Add(Me.lblIngMensaje)
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.SetBounds(318, 989, 150, 23)
        Me.Controls.Add(Me.txtMensaje)
        Me.frLlamadas.Name = "frLlamadas"
        Me.frLlamadas.SetBounds(6, 1025, 1180, 18)
        Me.Controls.Add(Me.frLlamadas)
        Me.lblLlaman.Name = "lblLlaman"
        Me.lblLlaman.SetBounds(6, 1049, 150, 20)
        Me.Controls.Add(Me.lblLlaman)
        Me.lblLlamamos.Name = "lblLlamamos"
        Me.lblLlamamos.SetBounds(162, 1049, 150, 20)
        Me.Controls.Add(Me.lblLlamamos)
        Me.Label24.Name = "Label24"
        Me.Label24.SetBounds(318, 1049, 150, 20)
        Me.Controls.Add(Me.Label24)
        Me.gridLlamadas.Name = "gridLlamadas"
        Me.gridLlamadas.SetBounds(474, 1049, 460, 160)
        Me.Controls.Add(Me.gridLlamadas)
        Me.cmdLlamamos.Name = "cmdLlamamos"
        Me.cmdLlamamos.SetBounds(940, 1049, 150, 30)
        Me.cmdLlamamos.Text = "Llamamos"
        Me.Controls.Add(Me.cmdLlamamos)
        Me.cmdNosLlaman.Name = "cmdNosLlaman"
        Me.cmdNosLlaman.SetBounds(6, 1215, 150, 30)
        Me.cmdNosLlaman.Text = "NosLlaman"
        Me.Controls.Add(Me.cmdNosLlaman)
        Me.frNuevaLlamada.Name = "frNuevaLlamada"
        Me.frNuevaLlamada.SetBounds(6, 1251, 1180, 18)
        Me.Controls.Add(Me.frNuevaLlamada)
        Me.cmdCancelarLlamada.Name = "cmdCancelarLlamada"
        Me.cmdCancelarLlamada.SetBounds(6, 1275, 150, 30)
        Me.cmdCancelarLlamada.Text = "CancelarLlamada"
        Me.Controls.Add(Me.cmdCancelarLlamada)
        Me.cmdAceptarLlamada.Name = "cmdAceptarLlamada"
        Me.cmdAceptarLlamada.SetBounds(162, 1275, 150, 30)
        Me.cmdAceptarLlamada.Text = "AceptarLlamada"
        Me.Controls.Add(Me.cmdAceptarLlamada)
        Me.Label25.Name = "Label25"
        Me.Label25.SetBounds(318, 1275, 150, 20)
        Me.Controls.Add(Me.Label25)
        Me.txtNuevaLlamada.Name = "txtNuevaLlamada"
        Me.txtNuevaLlamada.SetBounds(474, 1275, 150, 23)
        Me.Controls.Add(Me.txtNuevaLlamada)
        Me.Label26.Name = "Label26"
        Me.Label26.SetBounds(630, 1275, 150, 20)
        Me.Controls.Add(Me.Label26)
        Me.cbTipoCliente.Name = "cbTipoCliente"
        Me.cbTipoCliente.SetBounds(786, 1275, 150, 23)
        Me.Controls.Add(Me.cbTipoCliente)
        Me.frMasDatos.Name = "frMasDatos"
        Me.frMasDatos.SetBounds(6, 1311, 1180, 18)
        Me.Controls.Add(Me.frMasDatos)
        Me.cmdMenosDatos.Name = "cmdMenosDatos"
        Me.cmdMenosDatos.SetBounds(6, 1335, 150, 30)
        Me.cmdMenosDatos.Text = "MenosDatos"
        Me.Controls.Add(Me.cmdMenosDatos)
        Me.cmdMasDatos.Name = "cmdMasDatos"
        Me.cmdMasDatos.SetBounds(162, 1335, 150, 30)
        Me.cmdMasDatos.Text = "MasDatos"
        Me.Controls.Add(Me.cmdMasDatos)
        Me.Label32.Name = "Label32"
        Me.Label32.SetBounds(318, 1335, 150, 20)
        Me.Controls.Add(Me.Label32)
        Me.txtFechaAlta.Name = "txtFechaAlta"
        Me.txtFechaAlta.SetBounds(474, 1335, 150, 23)
        Me.Controls.Add(Me.txtFechaAlta)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.SetBounds(6, 1371, 1180, 18)
        Me.Controls.Add(Me.GroupBox3)
        Me.txtRiesgoCurso.Name = "txtRiesgoCurso"
        Me.txtRiesgoCurso.SetBounds(6, 1395, 150, 23)
        Me.Controls.Add(Me.txtRiesgoCurso)
        Me.txtRiesgoMaximo.Name = "txtRiesgoMaximo"
        Me.txtRiesgoMaximo.SetBounds(162, 1395, 150, 23)
        Me.Controls.Add(Me.txtRiesgoMaximo)
        Me.Label36.Name = "Label36"
        Me.Label36.SetBounds(318, 1395, 150, 20)
        Me.Controls.Add(Me.Label36)
        Me.Label38.Name = "Label38"
        Me.Label38.SetBounds(474, 1395, 150, 20)
        Me.Controls.Add(Me.Label38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.SetBounds(6, 1424, 1180, 18)
        Me.Controls.Add(Me.GroupBox2)
        Me.cbTransportista.Name = "cbTransportista"
        Me.cbTransportista.SetBounds(6, 1448, 150, 23)
        Me.Controls.Add(Me.cbTransportista)
        Me.Label31.Name = "Label31"
        Me.Label31.SetBounds(162, 1448, 150, 20)
        Me.Controls.Add(Me.Label31)
        Me.cbPortes.Name = "cbPortes"
        Me.cbPortes.SetBounds(318, 1448, 150, 23)
        Me.Controls.Add(Me.cbPortes)
        Me.cbVencimientos.Name = "cbVencimientos"
        Me.cbVencimientos.SetBounds(474, 1448, 150, 23)
        Me.Controls.Add(Me.cbVencimientos)
        Me.cbFPago.Name = "cbFPago"
        Me.cbFPago.SetBounds(630, 1448, 150, 23)
        Me.Controls.Add(Me.cbFPago)
        Me.Label33.Name = "Label33"
        Me.Label33.SetBounds(786, 1448, 150, 20)
        Me.Controls.Add(Me.Label33)
        Me.Label34.Name = "Label34"
        Me.Label34.SetBounds(942, 1448, 150, 20)
        Me.Controls.Add(Me.Label34)
        Me.Label35.Name = "Label35"
        Me.Label35.SetBounds(6, 1477, 150, 20)
        Me.Controls.Add(Me.Label35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.SetBounds(6, 1503, 1180, 18)
        Me.Controls.Add(Me.GroupBox1)
        Me.txtSwift.Name = "txtSwift"
        Me.txtSwift.SetBounds(6, 1527, 150, 23)
        Me.Controls.Add(Me.txtSwift)
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.SetBounds(162, 1527, 150, 23)
        Me.Controls.Add(Me.txtCuenta)
        Me.Label27.Name = "Label27"
        Me.Label27.SetBounds(318, 1527, 150, 20)
        Me.Controls.Add(Me.Label27)
        Me.Label28.Name = "Label28"
        Me.Label28.SetBounds(474, 1527, 150, 20)
        Me.Controls.Add(Me.Label28)
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.SetBounds(630, 1527, 150, 23)
        Me.Controls.Add(Me.txtIBAN)
        Me.txtNomBanco.Name = "txtNomBanco"
        Me.txtNomBanco.SetBounds(786, 1527, 150, 23)
        Me.Controls.Add(Me.txtNomBanco)
        Me.Label29.Name = "Label29"
        Me.Label29.SetBounds(942, 1527, 150, 20)
        Me.Controls.Add(Me.Label29)
        Me.Label30.Name = "Label30"
        Me.Label30.SetBounds(6, 1556, 150, 20)
        Me.Controls.Add(Me.Label30)
        Me.frEstadisticas.Name = "frEstadisticas"
        Me.frEstadisticas.SetBounds(6, 1582, 1180, 18)
        Me.Controls.Add(Me.frEstadisticas)
        Me.Label37.Name = "Label37"
        Me.Label37.SetBounds(6, 1606, 150, 20)
        Me.Controls.Add(Me.Label37)
        Me.gridEstadisticas.Name = "gridEstadisticas"
        Me.gridEstadisticas.SetBounds(162, 1606, 460, 160)
        Me.Controls.Add(Me.gridEstadisticas)
        Me.picCalcular.Name = "picCalcular"
        Me.picCalcular.SetBounds(628, 1606, 40, 40)
        Me.Controls.Add(Me.picCalcular)
        Me.frBuscaPresupuesto.Name = "frBuscaPresupuesto"
        Me.frBuscaPresupuesto.SetBounds(6, 1772, 1180, 18)
        Me.Controls.Add(Me.frBuscaPresupuesto)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.SetBounds(6, 1796, 1180, 18)
        Me.Controls.Add(Me.GroupBox4)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.SetBounds(6, 1820, 150, 23)
        Me.Controls.Add(Me.txtNumero)
        Me.Label1.Name = "Label1"
        Me.Label1.SetBounds(162, 1820, 150, 20)
        Me.Controls.Add(Me.Label1)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.SetBounds(6, 1849, 1180, 18)
        Me.Controls.Add(Me.GroupBox5)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.SetBounds(6, 1873, 150, 23)
        Me.Controls.Add(Me.dtpHasta)
        Me.Label39.Name = "Label39"
        Me.Label39.SetBounds(162, 1873, 150, 20)
        Me.Controls.Add(Me.Label39)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.SetBounds(318, 1873, 150, 23)
        Me.Controls.Add(Me.dtpDesde)
        Me.Label40.Name = "Label40"
        Me.Label40.SetBounds(474, 1873, 150, 20)
        Me.Controls.Add(Me.Label40)
        Me.cmdFiltroVentas.Name = "cmdFiltroVentas"
        Me.cmdFiltroVentas.SetBounds(630, 1873, 150, 30)
        Me.cmdFiltroVentas.Text = "FiltroVentas"
        Me.Controls.Add(Me.cmdFiltroVentas)
        Me.chartEstadisticas.Name = "chartEstadisticas"
        Me.chartEstadisticas.SetBounds(6, 1909, 460, 200)
        Me.Controls.Add(Me.chartEstadisticas)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.SetBounds(472, 1909, 40, 40)
        Me.Controls.Add(Me.Bandera)
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.SetBounds(6, 2115, 1180, 18)
        Me.Controls.Add(Me.frEliminar)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.SetBounds(6, 2139, 1180, 18)
        Me.Controls.Add(Me.Panel4)
        Me.cmdEliminarProducto.Name = "cmdEliminarProducto"
        Me.cmdEliminarProducto.SetBounds(6, 2163, 150, 30)
        Me.cmdEliminarProducto.Text = "EliminarProducto"
        Me.Controls.Add(Me.cmdEliminarProducto)
        Me.Label41.Name = "Label41"
        Me.Label41.SetBounds(162, 2163, 150, 20)
        Me.Controls.Add(Me.Label41)
        Me.Button3.Name = "Button3"
        Me.Button3.SetBounds(318, 2163, 150, 30)
        Me.Button3.Text = "Button3"
        Me.Controls.Add(Me.Button3)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.SetBounds(474, 2163, 150, 20)
        Me.Controls.Add(Me.lblInfo)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.SetBounds(630, 2163, 150, 20)
        Me.Controls.Add(Me.lblDescripcion)
        Me.Label42.Name = "Label42"
        Me.Label42.SetBounds(786, 2163, 150, 20)
        Me.Controls.Add(Me.Label42)
        Me.txtRecargo.Name = "txtRecargo"
        Me.txtRecargo.SetBounds(942, 2163, 150, 23)
        Me.Controls.Add(Me.txtRecargo)
        Me.lblRecargo.Name = "lblRecargo"
        Me.lblRecargo.SetBounds(6, 2199, 150, 20)
        Me.Controls.Add(Me.lblRecargo)
        Me.frRecargo.Name = "frRecargo"
        Me.frRecargo.SetBounds(6, 2225, 1180, 48)
        Me.Controls.Add(Me.frRecargo)
        Me.optNingunRecargo.Name = "optNingunRecargo"
        Me.optNingunRecargo.SetBounds(6, 6, 150, 30)
        Me.optNingunRecargo.Text = "NingunRecargo"
        Me.frRecargo.Controls.Add(Me.optNingunRecargo)
        Me.optREquiv.Name = "optREquiv"
        Me.optREquiv.SetBounds(162, 6, 150, 30)
        Me.optREquiv.Text = "REquiv"
        Me.frRecargo.Controls.Add(Me.optREquiv)
        Me.optIRPF.Name = "optIRPF"
        Me.optIRPF.SetBounds(318, 6, 150, 30)
        Me.optIRPF.Text = "IRPF"
        Me.frRecargo.Controls.Add(Me.optIRPF)
        Me.frMensaje.Name = "frMensaje"
        Me.frMensaje.SetBounds(6, 2279, 1180, 18)
        Me.Controls.Add(Me.frMensaje)
        Me.Label43.Name = "Label43"
        Me.Label43.SetBounds(6, 2303, 150, 20)
        Me.Controls.Add(Me.Label43)
        Me.Label44.Name = "Label44"
        Me.Label44.SetBounds(162, 2303, 150, 20)
        Me.Controls.Add(Me.Label44)
        Me.cbTarifas.Name = "cbTarifas"
        Me.cbTarifas.SetBounds(318, 2303, 150, 23)
        Me.Controls.Add(Me.cbTarifas)
        Me.cmdAlbaranes.Name = "cmdAlbaranes"
        Me.cmdAlbaranes.SetBounds(474, 2303, 150, 30)
        Me.cmdAlbaranes.Text = "Albaranes"
        Me.Controls.Add(Me.cmdAlbaranes)
        Me.frHistEnvios.Name = "frHistEnvios"
        Me.frHistEnvios.SetBounds(6, 2339, 1180, 18)
        Me.Controls.Add(Me.frHistEnvios)
        Me.Label48.Name = "Label48"
        Me.Label48.SetBounds(6, 2363, 150, 20)
        Me.Controls.Add(Me.Label48)
        Me.gridHistEnvios.Name = "gridHistEnvios"
        Me.gridHistEnvios.SetBounds(162, 2363, 460, 160)
        Me.Controls.Add(Me.gridHistEnvios)
        Me.frLlamaCliente.Name = "frLlamaCliente"
        Me.frLlamaCliente.SetBounds(6, 2529, 1180, 18)
        Me.Controls.Add(Me.frLlamaCliente)
        Me.frLlamamos.Name = "frLlamamos"
        Me.frLlamamos.SetBounds(6, 2553, 1180, 18)
        Me.Controls.Add(Me.frLlamamos)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.SetBounds(6, 2577, 1180, 18)
        Me.Controls.Add(Me.GroupBox6)
        Me.picTwitter.Name = "picTwitter"
        Me.picTwitter.SetBounds(6, 2601, 40, 40)
        Me.Controls.Add(Me.picTwitter)
        Me.picFacebook.Name = "picFacebook"
        Me.picFacebook.SetBounds(52, 2601, 40, 40)
        Me.Controls.Add(Me.picFacebook)
        Me.txtTwitter.Name = "txtTwitter"
        Me.txtTwitter.SetBounds(98, 2601, 150, 23)
        Me.Controls.Add(Me.txtTwitter)
        Me.Label49.Name = "Label49"
        Me.Label49.SetBounds(254, 2601, 150, 20)
        Me.Controls.Add(Me.Label49)
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.SetBounds(410, 2601, 150, 23)
        Me.Controls.Add(Me.txtFacebook)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.SetBounds(566, 2601, 150, 23)
        Me.Controls.Add(Me.txtEmail2)
        Me.Label50.Name = "Label50"
        Me.Label50.SetBounds(722, 2601, 150, 20)
        Me.Controls.Add(Me.Label50)
        Me.Label51.Name = "Label51"
        Me.Label51.SetBounds(878, 2601, 150, 20)
        Me.Controls.Add(Me.Label51)
        Me.picClientesEmpleado.Name = "picClientesEmpleado"
        Me.picClientesEmpleado.SetBounds(1034, 2601, 40, 40)
        Me.Controls.Add(Me.picClientesEmpleado)
        Me.Label46.Name = "Label46"
        Me.Label46.SetBounds(6, 2647, 150, 20)
        Me.Controls.Add(Me.Label46)
        Me.Label45.Name = "Label45"
        Me.Label45.SetBounds(162, 2647, 150, 20)
        Me.Controls.Add(Me.Label45)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.SetBounds(318, 2647, 40, 40)
        Me.Controls.Add(Me.PictureBox5)
        Me.txtLine.Name = "txtLine"
        Me.txtLine.SetBounds(364, 2647, 150, 23)
        Me.Controls.Add(Me.txtLine)
        Me.Label52.Name = "Label52"
        Me.Label52.SetBounds(520, 2647, 150, 20)
        Me.Controls.Add(Me.Label52)
        Me.txtWhatsapp.Name = "txtWhatsapp"
        Me.txtWhatsapp.SetBounds(676, 2647, 150, 23)
        Me.Controls.Add(Me.txtWhatsapp)
        Me.Label47.Name = "Label47"
        Me.Label47.SetBounds(832, 2647, 150, 20)
        Me.Controls.Add(Me.Label47)
        Me.txtTelefono2.Name = "txtTelefono2"
        Me.txtTelefono2.SetBounds(988, 2647, 150, 23)
        Me.Controls.Add(Me.txtTelefono2)
        Me.Label53.Name = "Label53"
        Me.Label53.SetBounds(6, 2693, 150, 20)
        Me.Controls.Add(Me.Label53)
        Me.cbEmpleados.Name = "cbEmpleados"
        Me.cbEmpleados.SetBounds(162, 2693, 150, 23)
        Me.Controls.Add(Me.cbEmpleados)
        Me.lblnomEmp.Name = "lblnomEmp"
        Me.lblnomEmp.SetBounds(318, 2693, 150, 20)
        Me.Controls.Add(Me.lblnomEmp)
        Me.gridClientes.Name = "gridClientes"
        Me.gridClientes.SetBounds(474, 2693, 460, 160)
        Me.Controls.Add(Me.gridClientes)
        Me.Label54.Name = "Label54"
        Me.Label54.SetBounds(940, 2693, 150, 20)
        Me.Controls.Add(Me.Label54)
        Me.frEnviarEmail.Name = "frEnviarEmail"
        Me.frEnviarEmail.SetBounds(6, 2859, 1180, 18)
        Me.Controls.Add(Me.frEnviarEmail)
        Me.cmdCancelarEmail.Name = "cmdCancelarEmail"
        Me.cmdCancelarEmail.SetBounds(6, 2883, 150, 30)
        Me.cmdCancelarEmail.Text = "CancelarEmail"
        Me.Controls.Add(Me.cmdCancelarEmail)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.SetBounds(162, 2883, 150, 30)
        Me.cmdEnviarEmail.Text = "EnviarEmail"
        Me.Controls.Add(Me.cmdEnviarEmail)
        Me.txtMensajeCorreo.Name = "txtMensajeCorreo"
        Me.txtMensajeCorreo.SetBounds(318, 2883, 150, 23)
        Me.Controls.Add(Me.txtMensajeCorreo)
        Me.Label55.Name = "Label55"
        Me.Label55.SetBounds(474, 2883, 150, 20)
        Me.Controls.Add(Me.Label55)
        Me.txtDirEnvio.Name = "txtDirEnvio"
        Me.txtDirEnvio.SetBounds(630, 2883, 150, 23)
        Me.Controls.Add(Me.txtDirEnvio)
        Me.Label57.Name = "Label57"
        Me.Label57.SetBounds(786, 2883, 150, 20)
        Me.Controls.Add(Me.Label57)
        Me.Label58.Name = "Label58"
        Me.Label58.SetBounds(942, 2883, 150, 20)
        Me.Controls.Add(Me.Label58)
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.SetBounds(6, 2919, 150, 23)
        Me.Controls.Add(Me.txtAsunto)
        Me.Label56.Name = "Label56"
        Me.Label56.SetBounds(162, 2919, 150, 20)
        Me.Controls.Add(Me.Label56)
        Me.frListaClientes.Name = "frListaClientes"
        Me.frListaClientes.SetBounds(6, 2948, 1180, 18)
        Me.Controls.Add(Me.frListaClientes)
        Me.lblCaracteres.Name = "lblCaracteres"
        Me.lblCaracteres.SetBounds(6, 2972, 150, 20)
        Me.Controls.Add(Me.lblCaracteres)
        Me.Label59.Name = "Label59"
        Me.Label59.SetBounds(162, 2972, 150, 20)
        Me.Controls.Add(Me.Label59)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.SetBounds(318, 2972, 40, 40)
        Me.Controls.Add(Me.PictureBox1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.SetBounds(364, 2972, 40, 40)
        Me.Controls.Add(Me.PictureBox2)
        Me.picYoutube.Name = "picYoutube"
        Me.picYoutube.SetBounds(410, 2972, 40, 40)
        Me.Controls.Add(Me.picYoutube)
        Me.txtYoutube.Name = "txtYoutube"
        Me.txtYoutube.SetBounds(456, 2972, 150, 23)
        Me.Controls.Add(Me.txtYoutube)
        Me.Label60.Name = "Label60"
        Me.Label60.SetBounds(612, 2972, 150, 20)
        Me.Controls.Add(Me.Label60)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.SetBounds(6, 3018, 1180, 48)
        Me.Controls.Add(Me.GroupBox7)
        Me.optDebito.Name = "optDebito"
        Me.optDebito.SetBounds(6, 6, 150, 30)
        Me.optDebito.Text = "Debito"
        Me.GroupBox7.Controls.Add(Me.optDebito)
        Me.optCredito.Name = "optCredito"
        Me.optCredito.SetBounds(162, 6, 150, 30)
        Me.optCredito.Text = "Credito"
        Me.GroupBox7.Controls.Add(Me.optCredito)
        Me.lblObligatorioCuenta.Name = "lblObligatorioCuenta"
        Me.lblObligatorioCuenta.SetBounds(6, 3072, 150, 20)
        Me.Controls.Add(Me.lblObligatorioCuenta)
        Me.lblObligatorioBanco.Name = "lblObligatorioBanco"
        Me.lblObligatorioBanco.SetBounds(162, 3072, 150, 20)
        Me.Controls.Add(Me.lblObligatorioBanco)
        Me.txtVenc2.Name = "txtVenc2"
        Me.txtVenc2.SetBounds(318, 3072, 150, 23)
        Me.Controls.Add(Me.txtVenc2)
        Me.lblVencimiento.Name = "lblVencimiento"
        Me.lblVencimiento.SetBounds(474, 3072, 150, 20)
        Me.Controls.Add(Me.lblVencimiento)
        Me.txtPendiente.Name = "txtPendiente"
        Me.txtPendiente.SetBounds(630, 3072, 150, 23)
        Me.Controls.Add(Me.txtPendiente)
        Me.lblInfoPendiente.Name = "lblInfoPendiente"
        Me.lblInfoPendiente.SetBounds(786, 3072, 150, 20)
        Me.Controls.Add(Me.lblInfoPendiente)
        Me.frPagos.Name = "frPagos"
        Me.frPagos.SetBounds(6, 3101, 1180, 18)
        Me.Controls.Add(Me.frPagos)
        Me.lblInfoSaldo.Name = "lblInfoSaldo"
        Me.lblInfoSaldo.SetBounds(6, 3125, 150, 20)
        Me.Controls.Add(Me.lblInfoSaldo)
        Me.Label61.Name = "Label61"
        Me.Label61.SetBounds(162, 3125, 150, 20)
        Me.Controls.Add(Me.Label61)
        Me.frEliminarPago.Name = "frEliminarPago"
        Me.frEliminarPago.SetBounds(6, 3151, 1180, 18)
        Me.Controls.Add(Me.frEliminarPago)
        Me.frEliminacionFactura.Name = "frEliminacionFactura"
        Me.frEliminacionFactura.SetBounds(6, 3175, 1180, 18)
        Me.Controls.Add(Me.frEliminacionFactura)
        Me.Button4.Name = "Button4"
        Me.Button4.SetBounds(6, 3199, 150, 30)
        Me.Button4.Text = "Button4"
        Me.Controls.Add(Me.Button4)
        Me.Label62.Name = "Label62"
        Me.Label62.SetBounds(162, 3199, 150, 20)
        Me.Controls.Add(Me.Label62)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.SetBounds(6, 3235, 1180, 18)
        Me.Controls.Add(Me.Panel5)
        Me.Label63.Name = "Label63"
        Me.Label63.SetBounds(6, 3259, 150, 20)
        Me.Controls.Add(Me.Label63)
        Me.Label64.Name = "Label64"
        Me.Label64.SetBounds(162, 3259, 150, 20)
        Me.Controls.Add(Me.Label64)
        Me.Button5.Name = "Button5"
        Me.Button5.SetBounds(318, 3259, 150, 30)
        Me.Button5.Text = "Button5"
        Me.Controls.Add(Me.Button5)
        Me.Label65.Name = "Label65"
        Me.Label65.SetBounds(474, 3259, 150, 20)
        Me.Controls.Add(Me.Label65)
        Me.Button6.Name = "Button6"
        Me.Button6.SetBounds(630, 3259, 150, 30)
        Me.Button6.Text = "Button6"
        Me.Controls.Add(Me.Button6)
        Me.gridPagos.Name = "gridPagos"
        Me.gridPagos.SetBounds(6, 3295, 460, 160)
        Me.Controls.Add(Me.gridPagos)
        Me.lblTotalSaldo.Name = "lblTotalSaldo"
        Me.lblTotalSaldo.SetBounds(472, 3295, 150, 20)
        Me.Controls.Add(Me.lblTotalSaldo)
        Me.Label66.Name = "Label66"
        Me.Label66.SetBounds(628, 3295, 150, 20)
        Me.Controls.Add(Me.Label66)
        Me.lblNumFacturaCobro.Name = "lblNumFacturaCobro"
        Me.lblNumFacturaCobro.SetBounds(784, 3295, 150, 20)
        Me.Controls.Add(Me.lblNumFacturaCobro)
        Me.Label67.Name = "Label67"
        Me.Label67.SetBounds(940, 3295, 150, 20)
        Me.Controls.Add(Me.Label67)
        Me.Button7.Name = "Button7"
        Me.Button7.SetBounds(6, 3461, 150, 30)
        Me.Button7.Text = "Button7"
        Me.Controls.Add(Me.Button7)
        Me.Label70.Name = "Label70"
        Me.Label70.SetBounds(162, 3461, 150, 20)
        Me.Controls.Add(Me.Label70)
        Me.Label69.Name = "Label69"
        Me.Label69.SetBounds(318, 3461, 150, 20)
        Me.Controls.Add(Me.Label69)
        Me.Label68.Name = "Label68"
        Me.Label68.SetBounds(474, 3461, 150, 20)
        Me.Controls.Add(Me.Label68)
        Me.txtVenc3.Name = "txtVenc3"
        Me.txtVenc3.SetBounds(630, 3461, 150, 23)
        Me.Controls.Add(Me.txtVenc3)
        Me.txtVenc1.Name = "txtVenc1"
        Me.txtVenc1.SetBounds(786, 3461, 150, 23)
        Me.Controls.Add(Me.txtVenc1)
        Me.frVencimientos.Name = "frVencimientos"
        Me.frVencimientos.SetBounds(6, 3497, 1180, 18)
        Me.Controls.Add(Me.frVencimientos)
        Me.Label71.Name = "Label71"
        Me.Label71.SetBounds(6, 3521, 150, 20)
        Me.Controls.Add(Me.Label71)
        Me.cbZona.Name = "cbZona"
        Me.cbZona.SetBounds(162, 3521, 150, 23)
        Me.Controls.Add(Me.cbZona)
        Me.cbPais_Fact.Name = "cbPais_Fact"
        Me.cbPais_Fact.SetBounds(318, 3521, 150, 23)
        Me.Controls.Add(Me.cbPais_Fact)
        Me.cbPais_Ent.Name = "cbPais_Ent"
        Me.cbPais_Ent.SetBounds(474, 3521, 150, 23)
        Me.Controls.Add(Me.cbPais_Ent)
        Me.frRegistros.Name = "frRegistros"
        Me.frRegistros.SetBounds(6, 3550, 1180, 18)
        Me.Controls.Add(Me.frRegistros)
        Me.Button9.Name = "Button9"
        Me.Button9.SetBounds(6, 3574, 150, 30)
        Me.Button9.Text = "Button9"
        Me.Controls.Add(Me.Button9)
        Me.Label72.Name = "Label72"
        Me.Label72.SetBounds(162, 3574, 150, 20)
        Me.Controls.Add(Me.Label72)
        Me.gridRegistros.Name = "gridRegistros"
        Me.gridRegistros.SetBounds(318, 3574, 460, 160)
        Me.Controls.Add(Me.gridRegistros)
        Me.lblInfoCliente.Name = "lblInfoCliente"
        Me.lblInfoCliente.SetBounds(784, 3574, 150, 20)
        Me.Controls.Add(Me.lblInfoCliente)
        Me.cmdNuevoVentaTPV.Name = "cmdNuevoVentaTPV"
        Me.cmdNuevoVentaTPV.SetBounds(940, 3574, 150, 30)
        Me.cmdNuevoVentaTPV.Text = "NuevoVentaTPV"
        Me.Controls.Add(Me.cmdNuevoVentaTPV)
        Me.Label10.Name = "Label10"
        Me.Label10.SetBounds(6, 3740, 150, 20)
        Me.Controls.Add(Me.Label10)
        Me.Button8.Name = "Button8"
        Me.Button8.SetBounds(162, 3740, 150, 30)
        Me.Button8.Text = "Button8"
        Me.Controls.Add(Me.Button8)
        Me.frPasarelaCobros.Name = "frPasarelaCobros"
        Me.frPasarelaCobros.SetBounds(6, 3776, 1180, 18)
        Me.Controls.Add(Me.frPasarelaCobros)
        Me.Label74.Name = "Label74"
        Me.Label74.SetBounds(6, 3800, 150, 20)
        Me.Controls.Add(Me.Label74)
        Me.txtPWPasarela.Name = "txtPWPasarela"
        Me.txtPWPasarela.SetBounds(162, 3800, 150, 23)
        Me.Controls.Add(Me.txtPWPasarela)
        Me.Label73.Name = "Label73"
        Me.Label73.SetBounds(318, 3800, 150, 20)
        Me.Controls.Add(Me.Label73)
        Me.txtIDPasarela.Name = "txtIDPasarela"
        Me.txtIDPasarela.SetBounds(474, 3800, 150, 23)
        Me.Controls.Add(Me.txtIDPasarela)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.SetBounds(630, 3800, 40, 40)
        Me.Controls.Add(Me.PictureBox3)
        Me.lblInfoDistribucion.Name = "lblInfoDistribucion"
        Me.lblInfoDistribucion.SetBounds(676, 3800, 150, 20)
        Me.Controls.Add(Me.lblInfoDistribucion)
        Me.frBotonera.Name = "frBotonera"
        Me.frBotonera.SetBounds(6, 3846, 1180, 18)
        Me.Controls.Add(Me.frBotonera)
        Me.Label75.Name = "Label75"
        Me.Label75.SetBounds(6, 3870, 150, 20)
        Me.Controls.Add(Me.Label75)
        Me.Botonera1.Name = "Botonera1"
        Me.Botonera1.SetBounds(6, 3896, 1180, 48)
        Me.Controls.Add(Me.Botonera1)
        Me.Label81.Name = "Label81"
        Me.Label81.SetBounds(6, 3950, 150, 20)
        Me.Controls.Add(Me.Label81)
        Me.Label79.Name = "Label79"
        Me.Label79.SetBounds(162, 3950, 150, 20)
        Me.Controls.Add(Me.Label79)
        Me.Label78.Name = "Label78"
        Me.Label78.SetBounds(318, 3950, 150, 20)
        Me.Controls.Add(Me.Label78)
        Me.Label76.Name = "Label76"
        Me.Label76.SetBounds(474, 3950, 150, 20)
        Me.Controls.Add(Me.Label76)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.SetBounds(6, 6, 150, 30)
        Me.RadioButton2.Text = "RadioButton2"
        Me.Botonera1.Controls.Add(Me.RadioButton2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.SetBounds(162, 6, 150, 30)
        Me.RadioButton1.Text = "RadioButton1"
        Me.Botonera1.Controls.Add(Me.RadioButton1)
        Me.Botonera2.Name = "Botonera2"
        Me.Botonera2.SetBounds(6, 3976, 1180, 18)
        Me.Controls.Add(Me.Botonera2)
        Me.Label82.Name = "Label82"
        Me.Label82.SetBounds(6, 4000, 150, 20)
        Me.Controls.Add(Me.Label82)
        Me.Label85.Name = "Label85"
        Me.Label85.SetBounds(162, 4000, 150, 20)
        Me.Controls.Add(Me.Label85)
        Me.chkDistribuidor.Name = "chkDistribuidor"
        Me.chkDistribuidor.SetBounds(318, 4000, 150, 30)
        Me.chkDistribuidor.Text = "Distribuidor"
        Me.Controls.Add(Me.chkDistribuidor)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.SetBounds(474, 4000, 150, 30)
        Me.cmdYoutube.Text = "Youtube"
        Me.Controls.Add(Me.cmdYoutube)
        Me.Button11.Name = "Button11"
        Me.Button11.SetBounds(630, 4000, 150, 30)
        Me.Button11.Text = "Button11"
        Me.Controls.Add(Me.Button11)
        Me.cmdVisorAzure.Name = "cmdVisorAzure"
        Me.cmdVisorAzure.SetBounds(786, 4000, 150, 30)
        Me.cmdVisorAzure.Text = "VisorAzure"
        Me.Controls.Add(Me.cmdVisorAzure)
        Me.cmdVersionAnterior.Name = "cmdVersionAnterior"
        Me.cmdVersionAnterior.SetBounds(942, 4000, 150, 30)
        Me.cmdVersionAnterior.Text = "VersionAnterior"
        Me.Controls.Add(Me.cmdVersionAnterior)
        Me.cmdAnalytics.Name = "cmdAnalytics"
        Me.cmdAnalytics.SetBounds(6, 4036, 150, 30)
        Me.cmdAnalytics.Text = "Analytics"
        Me.Controls.Add(Me.cmdAnalytics)
        Me.cmdMySQL.Name = "cmdMySQL"
        Me.cmdMySQL.SetBounds(162, 4036, 150, 30)
        Me.cmdMySQL.Text = "MySQL"
        Me.Controls.Add(Me.cmdMySQL)
        Me.lblFormaPago.Name = "lblFormaPago"
        Me.lblFormaPago.SetBounds(318, 4036, 150, 20)
        Me.Controls.Add(Me.lblFormaPago)
        Me.picEnviarCorreo1.Name = "picEnviarCorreo1"
        Me.picEnviarCorreo1.SetBounds(474, 4036, 40, 40)
        Me.Controls.Add(Me.picEnviarCorreo1)
        Me.picEnviarCorreo2.Name = "picEnviarCorreo2"
        Me.picEnviarCorreo2.SetBounds(520, 4036, 40, 40)
        Me.Controls.Add(Me.picEnviarCorreo2)
        Me.regAz.Name = "regAz"
        Me.regAz.SetBounds(566, 4036, 455, 361)
        Me.Controls.Add(Me.regAz)
        Me.Button12.Name = "Button12"
        Me.Button12.SetBounds(1027, 4036, 150, 30)
        Me.Button12.Text = "Button12"
        Me.Controls.Add(Me.Button12)
        Me.cmdVisor.Name = "cmdVisor"
        Me.cmdVisor.SetBounds(6, 4403, 150, 30)
        Me.cmdVisor.Text = "Visor"
        Me.Controls.Add(Me.cmdVisor)
        Me.lblLeyenda.Name = "lblLeyenda"
        Me.lblLeyenda.SetBounds(162, 4403, 150, 20)
        Me.Controls.Add(Me.lblLeyenda)
        Me.gridAzure.Name = "gridAzure"
        Me.gridAzure.SetBounds(318, 4403, 460, 160)
        Me.Controls.Add(Me.gridAzure)
        Me.cmdActualizarRegistros.Name = "cmdActualizarRegistros"
        Me.cmdActualizarRegistros.SetBounds(784, 4403, 150, 30)
        Me.cmdActualizarRegistros.Text = "ActualizarRegistros"
        Me.Controls.Add(Me.cmdActualizarRegistros)
        Me.cmdBuscarDemosLicencias.Name = "cmdBuscarDemosLicencias"
        Me.cmdBuscarDemosLicencias.SetBounds(940, 4403, 150, 30)
        Me.cmdBuscarDemosLicencias.Text = "BuscarDemosLicencias"
        Me.Controls.Add(Me.cmdBuscarDemosLicencias)
        Me.cmdRegistroNew.Name = "cmdRegistroNew"
        Me.cmdRegistroNew.SetBounds(6, 4569, 150, 30)
        Me.cmdRegistroNew.Text = "RegistroNew"
        Me.Controls.Add(Me.cmdRegistroNew)
        Me.frRegistroAlbaranes.Name = "frRegistroAlbaranes"
        Me.frRegistroAlbaranes.SetBounds(6, 4605, 1180, 18)
        Me.Controls.Add(Me.frRegistroAlbaranes)
        Me.btnRegresar.Name = "btnRegresar"
        Me.btnRegresar.SetBounds(6, 4629, 150, 30)
        Me.btnRegresar.Text = "Regresar"
        Me.Controls.Add(Me.btnRegresar)
        Me.Label84.Name = "Label84"
        Me.Label84.SetBounds(162, 4629, 150, 20)
        Me.Controls.Add(Me.Label84)
        Me.gridRegistroAlbaranes.Name = "gridRegistroAlbaranes"
        Me.gridRegistroAlbaranes.SetBounds(318, 4629, 460, 160)
        Me.Controls.Add(Me.gridRegistroAlbaranes)
        Me.Label86.Name = "Label86"
        Me.Label86.SetBounds(784, 4629, 150, 20)
        Me.Controls.Add(Me.Label86)
        Me.cmdActualizarRegistrosNuevo.Name = "cmdActualizarRegistrosNuevo"
        Me.cmdActualizarRegistrosNuevo.SetBounds(940, 4629, 150, 30)
        Me.cmdActualizarRegistrosNuevo.Text = "ActualizarRegistrosNuevo"
        Me.Controls.Add(Me.cmdActualizarRegistrosNuevo)
        Me.gridAzureNuevo.Name = "gridAzureNuevo"
        Me.gridAzureNuevo.SetBounds(6, 4795, 460, 160)
        Me.Controls.Add(Me.gridAzureNuevo)
        Me.btnRespuestas.Name = "btnRespuestas"
        Me.btnRespuestas.SetBounds(472, 4795, 150, 30)
        Me.btnRespuestas.Text = "Respuestas"
        Me.Controls.Add(Me.btnRespuestas)
        Me.cmdContConfi.Name = "cmdContConfi"
        Me.cmdContConfi.SetBounds(628, 4795, 150, 30)
        Me.cmdContConfi.Text = "ContConfi"
        Me.Controls.Add(Me.cmdContConfi)
        Me.btnLimpiarBD.Name = "btnLimpiarBD"
        Me.btnLimpiarBD.SetBounds(784, 4795, 150, 30)
        Me.btnLimpiarBD.Text = "LimpiarBD"
        Me.Controls.Add(Me.btnLimpiarBD)
        Me.btnTablonNotas.Name = "btnTablonNotas"
        Me.btnTablonNotas.SetBounds(940, 4795, 150, 30)
        Me.btnTablonNotas.Text = "TablonNotas"
        Me.Controls.Add(Me.btnTablonNotas)
        Me.Button19.Name = "Button19"
        Me.Button19.SetBounds(6, 4961, 150, 30)
        Me.Button19.Text = "Button19"
        Me.Controls.Add(Me.Button19)
        Me.btnAgenda.Name = "btnAgenda"
        Me.btnAgenda.SetBounds(162, 4961, 150, 30)
        Me.btnAgenda.Text = "Agenda"
        Me.Controls.Add(Me.btnAgenda)
        Me.btnEnviarEmail.Name = "btnEnviarEmail"
        Me.btnEnviarEmail.SetBounds(318, 4961, 150, 30)
        Me.btnEnviarEmail.Text = "EnviarEmail"
        Me.Controls.Add(Me.btnEnviarEmail)
        Me.btnImprimirSobre.Name = "btnImprimirSobre"
        Me.btnImprimirSobre.SetBounds(474, 4961, 150, 30)
        Me.btnImprimirSobre.Text = "ImprimirSobre"
        Me.Controls.Add(Me.btnImprimirSobre)
        Me.btnEstadisticaXProducto.Name = "btnEstadisticaXProducto"
        Me.btnEstadisticaXProducto.SetBounds(630, 4961, 150, 30)
        Me.btnEstadisticaXProducto.Text = "EstadisticaXProducto"
        Me.Controls.Add(Me.btnEstadisticaXProducto)
        Me.btnVentasAnuales.Name = "btnVentasAnuales"
        Me.btnVentasAnuales.SetBounds(786, 4961, 150, 30)
        Me.btnVentasAnuales.Text = "VentasAnuales"
        Me.Controls.Add(Me.btnVentasAnuales)
        Me.btnEstadisticas.Name = "btnEstadisticas"
        Me.btnEstadisticas.SetBounds(942, 4961, 150, 30)
        Me.btnEstadisticas.Text = "Estadisticas"
        Me.Controls.Add(Me.btnEstadisticas)
        Me.btnVentasDiarias.Name = "btnVentasDiarias"
        Me.btnVentasDiarias.SetBounds(6, 4997, 150, 30)
        Me.btnVentasDiarias.Text = "VentasDiarias"
        Me.Controls.Add(Me.btnVentasDiarias)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.SetBounds(162, 4997, 40, 40)
        Me.Controls.Add(Me.PictureBox4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.SetBounds(6, 5043, 1180, 18)
        Me.Controls.Add(Me.Panel7)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.SetBounds(6, 5067, 1180, 18)
        Me.Controls.Add(Me.Panel9)
        Me.Label77.Name = "Label77"
        Me.Label77.SetBounds(6, 5091, 150, 20)
        Me.Controls.Add(Me.Label77)
        Me.Label80.Name = "Label80"
        Me.Label80.SetBounds(162, 5091, 150, 20)
        Me.Controls.Add(Me.Label80)
        Me.Label90.Name = "Label90"
        Me.Label90.SetBounds(318, 5091, 150, 20)
        Me.Controls.Add(Me.Label90)
        Me.Label89.Name = "Label89"
        Me.Label89.SetBounds(474, 5091, 150, 20)
        Me.Controls.Add(Me.Label89)
        Me.Label88.Name = "Label88"
        Me.Label88.SetBounds(630, 5091, 150, 20)
        Me.Controls.Add(Me.Label88)
        Me.Label83.Name = "Label83"
        Me.Label83.SetBounds(786, 5091, 150, 20)
        Me.Controls.Add(Me.Label83)
        Me.Label87.Name = "Label87"
        Me.Label87.SetBounds(942, 5091, 150, 20)
        Me.Controls.Add(Me.Label87)
        Me.Label91.Name = "Label91"
        Me.Label91.SetBounds(6, 5117, 150, 20)
        Me.Controls.Add(Me.Label91)
        Me.Button13.Name = "Button13"
        Me.Button13.SetBounds(162, 5117, 150, 30)
        Me.Button13.Text = "Button13"
        Me.Controls.Add(Me.Button13)
        Me.Button14.Name = "Button14"
        Me.Button14.SetBounds(318, 5117, 150, 30)
        Me.Button14.Text = "Button14"
        Me.Controls.Add(Me.Button14)
        Me.Button15.Name = "Button15"
        Me.Button15.SetBounds(474, 5117, 150, 30)
        Me.Button15.Text = "Button15"
        Me.Controls.Add(Me.Button15)
        Me.bote.Name = "bote"
        Me.bote.SetBounds(630, 5117, 455, 361)
        Me.Controls.Add(Me.bote)
        Me.btnEnviarRenovaciones.Name = "btnEnviarRenovaciones"
        Me.btnEnviarRenovaciones.SetBounds(6, 5484, 150, 30)
        Me.btnEnviarRenovaciones.Text = "EnviarRenovaciones"
        Me.Controls.Add(Me.btnEnviarRenovaciones)
        Me.btnEnviarActualizaciones.Name = "btnEnviarActualizaciones"
        Me.btnEnviarActualizaciones.SetBounds(162, 5484, 150, 30)
        Me.btnEnviarActualizaciones.Text = "EnviarActualizaciones"
        Me.Controls.Add(Me.btnEnviarActualizaciones)
        Me.btnGuardarBoteAct.Name = "btnGuardarBoteAct"
        Me.btnGuardarBoteAct.SetBounds(318, 5484, 150, 30)
        Me.btnGuardarBoteAct.Text = "GuardarBoteAct"
        Me.Controls.Add(Me.btnGuardarBoteAct)
        Me.lblNumLlamadas.Name = "lblNumLlamadas"
        Me.lblNumLlamadas.SetBounds(474, 5484, 150, 20)
        Me.Controls.Add(Me.lblNumLlamadas)
        Me.Mes.Name = "Mes"
        Me.Mes.HeaderText = "Mes"
        Me.Mes.DataPropertyName = "Mes"
        Me.NumVentas.Name = "NumVentas"
        Me.NumVentas.HeaderText = "NumVentas"
        Me.NumVentas.DataPropertyName = "NumVentas"
        Me.Neto.Name = "Neto"
        Me.Neto.HeaderText = "Neto"
        Me.Neto.DataPropertyName = "Neto"
        Me.Descuento.Name = "Descuento"
        Me.Descuento.HeaderText = "Descuento"
        Me.Descuento.DataPropertyName = "Descuento"
        Me.Impuesto.Name = "Impuesto"
        Me.Impuesto.HeaderText = "Impuesto"
        Me.Impuesto.DataPropertyName = "Impuesto"
        Me.Total.Name = "Total"
        Me.Total.HeaderText = "Total"
        Me.Total.DataPropertyName = "Total"
        Me.totalEntero.Name = "totalEntero"
        Me.totalEntero.HeaderText = "totalEntero"
        Me.totalEntero.DataPropertyName = "totalEntero"
        Me.gridEstadisticas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Mes, Me.NumVentas, Me.Neto, Me.Descuento, Me.Impuesto, Me.Total, Me.totalEntero})
        Me.codigo_cli.Name = "codigo_cli"
        Me.codigo_cli.HeaderText = "codigo_cli"
        Me.codigo_cli.DataPropertyName = "codigo_cli"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.DataPropertyName = "Nombre"
        Me.gridClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_cli, Me.Nombre})
        Me.EliminarRegistro.Name = "EliminarRegistro"
        Me.EliminarRegistro.HeaderText = "EliminarRegistro"
        Me.FechaRegistro.Name = "FechaRegistro"
        Me.FechaRegistro.HeaderText = "FechaRegistro"
        Me.FechaRegistro.DataPropertyName = "FechaRegistro"
        Me.HoraRegistro.Name = "HoraRegistro"
        Me.HoraRegistro.HeaderText = "HoraRegistro"
        Me.HoraRegistro.DataPropertyName = "HoraRegistro"
        Me.NroLicencia.Name = "NroLicencia"
        Me.NroLicencia.HeaderText = "NroLicencia"
        Me.NroLicencia.DataPropertyName = "NroLicencia"
        Me.Disco.Name = "Disco"
        Me.Disco.HeaderText = "Disco"
        Me.Disco.DataPropertyName = "Disco"
        Me.Procesador.Name = "Procesador"
        Me.Procesador.HeaderText = "Procesador"
        Me.Procesador.DataPropertyName = "Procesador"
        Me.Licencia.Name = "Licencia"
        Me.Licencia.HeaderText = "Licencia"
        Me.Licencia.DataPropertyName = "Licencia"
        Me.caducidad_Anual.Name = "caducidad_Anual"
        Me.caducidad_Anual.HeaderText = "caducidad_Anual"
        Me.caducidad_Anual.DataPropertyName = "caducidad_Anual"
        Me.caducidad_Mantenimiento.Name = "caducidad_Mantenimiento"
        Me.caducidad_Mantenimiento.HeaderText = "caducidad_Mantenimiento"
        Me.caducidad_Mantenimiento.DataPropertyName = "caducidad_Mantenimiento"
        Me.ID.Name = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.DataPropertyName = "ID"
        Me.Version.Name = "Version"
        Me.Version.HeaderText = "Version"
        Me.Version.DataPropertyName = "Version"
        Me.Quitar.Name = "Quitar"
        Me.Quitar.HeaderText = "Quitar"
        Me.Quitar.DataPropertyName = "Quitar"
        Me.Local.Name = "Local"
        Me.Local.HeaderText = "Local"
        Me.Local.DataPropertyName = "Local"
        Me.Quien.Name = "Quien"
        Me.Quien.HeaderText = "Quien"
        Me.Quien.DataPropertyName = "Quien"
        Me.codPrograma.Name = "codPrograma"
        Me.codPrograma.HeaderText = "codPrograma"
        Me.codPrograma.DataPropertyName = "codPrograma"
        Me.codRegistro.Name = "codRegistro"
        Me.codRegistro.HeaderText = "codRegistro"
        Me.codRegistro.DataPropertyName = "codRegistro"
        Me.numEnvio.Name = "numEnvio"
        Me.numEnvio.HeaderText = "numEnvio"
        Me.numEnvio.DataPropertyName = "numEnvio"
        Me.EliminarEnvio.Name = "EliminarEnvio"
        Me.EliminarEnvio.HeaderText = "EliminarEnvio"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.HeaderText = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.HeaderText = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "DataGridViewTextBoxColumn3"
        Me.DireccionEnvio.Name = "DireccionEnvio"
        Me.DireccionEnvio.HeaderText = "DireccionEnvio"
        Me.DireccionEnvio.DataPropertyName = "DireccionEnvio"
        Me.Mostrar.Name = "Mostrar"
        Me.Mostrar.HeaderText = "Mostrar"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.HeaderText = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.HeaderText = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "DataGridViewTextBoxColumn5"
        Me.respCorreo.Name = "respCorreo"
        Me.respCorreo.HeaderText = "respCorreo"
        Me.respCorreo.DataPropertyName = "respCorreo"
        Me.codigoObs.Name = "codigoObs"
        Me.codigoObs.HeaderText = "codigoObs"
        Me.codigoObs.DataPropertyName = "codigoObs"
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.HeaderText = "Eliminar"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.DataPropertyName = "Fecha"
        Me.Texto.Name = "Texto"
        Me.Texto.HeaderText = "Texto"
        Me.Texto.DataPropertyName = "Texto"
        Me.idLlamada.Name = "idLlamada"
        Me.idLlamada.HeaderText = "idLlamada"
        Me.idLlamada.DataPropertyName = "idLlamada"
        Me.FechaLlamada.Name = "FechaLlamada"
        Me.FechaLlamada.HeaderText = "FechaLlamada"
        Me.FechaLlamada.DataPropertyName = "FechaLlamada"
        Me.HoraLlamada.Name = "HoraLlamada"
        Me.HoraLlamada.HeaderText = "HoraLlamada"
        Me.HoraLlamada.DataPropertyName = "HoraLlamada"
        Me.DescLlamada.Name = "DescLlamada"
        Me.DescLlamada.HeaderText = "DescLlamada"
        Me.DescLlamada.DataPropertyName = "DescLlamada"
        Me.EmpleadoLlamada.Name = "EmpleadoLlamada"
        Me.EmpleadoLlamada.HeaderText = "EmpleadoLlamada"
        Me.EmpleadoLlamada.DataPropertyName = "EmpleadoLlamada"
        Me.TipoLlamada.Name = "TipoLlamada"
        Me.TipoLlamada.HeaderText = "TipoLlamada"
        Me.TipoLlamada.DataPropertyName = "TipoLlamada"
        Me.llamadarecibida.Name = "llamadarecibida"
        Me.llamadarecibida.HeaderText = "llamadarecibida"
        Me.llamadarecibida.DataPropertyName = "llamadarecibida"
        Me.EliminarLlamada.Name = "EliminarLlamada"
        Me.EliminarLlamada.HeaderText = "EliminarLlamada"
        Me.gridRegistros.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EliminarRegistro, Me.FechaRegistro, Me.HoraRegistro, Me.NroLicencia, Me.Disco, Me.Procesador, Me.Licencia, Me.caducidad_Anual, Me.caducidad_Mantenimiento, Me.ID, Me.Version, Me.Quitar, Me.Local, Me.Quien, Me.codPrograma, Me.codRegistro, Me.numEnvio, Me.EliminarEnvio, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DireccionEnvio, Me.Mostrar, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.respCorreo, Me.codigoObs, Me.Eliminar, Me.Fecha, Me.Texto, Me.idLlamada, Me.FechaLlamada, Me.HoraLlamada, Me.DescLlamada, Me.EmpleadoLlamada, Me.TipoLlamada, Me.llamadarecibida, Me.EliminarLlamada})
        Me.id_Azure.Name = "id_Azure"
        Me.id_Azure.HeaderText = "id_Azure"
        Me.id_Azure.DataPropertyName = "id_Azure"
        Me.Programa_Azure.Name = "Programa_Azure"
        Me.Programa_Azure.HeaderText = "Programa_Azure"
        Me.Programa_Azure.DataPropertyName = "Programa_Azure"
        Me.Modificar_Az.Name = "Modificar_Az"
        Me.Modificar_Az.HeaderText = "Modificar_Az"
        Me.cliente_Azure.Name = "cliente_Azure"
        Me.cliente_Azure.HeaderText = "cliente_Azure"
        Me.cliente_Azure.DataPropertyName = "cliente_Azure"
        Me.Telefono_Azure.Name = "Telefono_Azure"
        Me.Telefono_Azure.HeaderText = "Telefono_Azure"
        Me.Telefono_Azure.DataPropertyName = "Telefono_Azure"
        Me.Email_Azure.Name = "Email_Azure"
        Me.Email_Azure.HeaderText = "Email_Azure"
        Me.Email_Azure.DataPropertyName = "Email_Azure"
        Me.Pais_Azure.Name = "Pais_Azure"
        Me.Pais_Azure.HeaderText = "Pais_Azure"
        Me.Pais_Azure.DataPropertyName = "Pais_Azure"
        Me.licencia_azure.Name = "licencia_azure"
        Me.licencia_azure.HeaderText = "licencia_azure"
        Me.licencia_azure.DataPropertyName = "licencia_azure"
        Me.Fecha_Alta_Azure.Name = "Fecha_Alta_Azure"
        Me.Fecha_Alta_Azure.HeaderText = "Fecha_Alta_Azure"
        Me.Fecha_Alta_Azure.DataPropertyName = "Fecha_Alta_Azure"
        Me.F_Caducidad_Azure.Name = "F_Caducidad_Azure"
        Me.F_Caducidad_Azure.HeaderText = "F_Caducidad_Azure"
        Me.F_Caducidad_Azure.DataPropertyName = "F_Caducidad_Azure"
        Me.Ultimo_Acceso_Azure.Name = "Ultimo_Acceso_Azure"
        Me.Ultimo_Acceso_Azure.HeaderText = "Ultimo_Acceso_Azure"
        Me.Ultimo_Acceso_Azure.DataPropertyName = "Ultimo_Acceso_Azure"
        Me.Hora_Acceso_Azure.Name = "Hora_Acceso_Azure"
        Me.Hora_Acceso_Azure.HeaderText = "Hora_Acceso_Azure"
        Me.Hora_Acceso_Azure.DataPropertyName = "Hora_Acceso_Azure"
        Me.NroAccesos_Azure.Name = "NroAccesos_Azure"
        Me.NroAccesos_Azure.HeaderText = "NroAccesos_Azure"
        Me.NroAccesos_Azure.DataPropertyName = "NroAccesos_Azure"
        Me.NroFacturas_Azure.Name = "NroFacturas_Azure"
        Me.NroFacturas_Azure.HeaderText = "NroFacturas_Azure"
        Me.NroFacturas_Azure.DataPropertyName = "NroFacturas_Azure"
        Me.estadoLicencia_Azure.Name = "estadoLicencia_Azure"
        Me.estadoLicencia_Azure.HeaderText = "estadoLicencia_Azure"
        Me.estadoLicencia_Azure.DataPropertyName = "estadoLicencia_Azure"
        Me.cTipoLicencia_Azure.Name = "cTipoLicencia_Azure"
        Me.cTipoLicencia_Azure.HeaderText = "cTipoLicencia_Azure"
        Me.cTipoLicencia_Azure.DataPropertyName = "cTipoLicencia_Azure"
        Me.tipoLicencia_Azure.Name = "tipoLicencia_Azure"
        Me.tipoLicencia_Azure.HeaderText = "tipoLicencia_Azure"
        Me.tipoLicencia_Azure.DataPropertyName = "tipoLicencia_Azure"
        Me.VersionCliente_Azure.Name = "VersionCliente_Azure"
        Me.VersionCliente_Azure.HeaderText = "VersionCliente_Azure"
        Me.VersionCliente_Azure.DataPropertyName = "VersionCliente_Azure"
        Me.disco_Azure.Name = "disco_Azure"
        Me.disco_Azure.HeaderText = "disco_Azure"
        Me.disco_Azure.DataPropertyName = "disco_Azure"
        Me.procesador_Azure.Name = "procesador_Azure"
        Me.procesador_Azure.HeaderText = "procesador_Azure"
        Me.procesador_Azure.DataPropertyName = "procesador_Azure"
        Me.codPrograma_Azure.Name = "codPrograma_Azure"
        Me.codPrograma_Azure.HeaderText = "codPrograma_Azure"
        Me.codPrograma_Azure.DataPropertyName = "codPrograma_Azure"
        Me.gridAzure.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id_Azure, Me.Programa_Azure, Me.Modificar_Az, Me.cliente_Azure, Me.Telefono_Azure, Me.Email_Azure, Me.Pais_Azure, Me.licencia_azure, Me.Fecha_Alta_Azure, Me.F_Caducidad_Azure, Me.Ultimo_Acceso_Azure, Me.Hora_Acceso_Azure, Me.NroAccesos_Azure, Me.NroFacturas_Azure, Me.estadoLicencia_Azure, Me.cTipoLicencia_Azure, Me.tipoLicencia_Azure, Me.VersionCliente_Azure, Me.disco_Azure, Me.procesador_Azure, Me.codPrograma_Azure})
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.HeaderText = "DataGridViewImageColumn3"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.HeaderText = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.HeaderText = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.HeaderText = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.HeaderText = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.HeaderText = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.HeaderText = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.HeaderText = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.HeaderText = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.HeaderText = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.HeaderText = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.HeaderText = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.HeaderText = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.HeaderText = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.HeaderText = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.HeaderText = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.HeaderText = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "DataGridViewTextBoxColumn20"
        Me.gridRegistroAlbaranes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20})
        Me.Borrar_hist.Name = "Borrar_hist"
        Me.Borrar_hist.HeaderText = "Borrar_hist"
        Me.Historial.Name = "Historial"
        Me.Historial.HeaderText = "Historial"
        Me.NroMovimiento.Name = "NroMovimiento"
        Me.NroMovimiento.HeaderText = "NroMovimiento"
        Me.NroMovimiento.DataPropertyName = "NroMovimiento"
        Me.fechapago.Name = "fechapago"
        Me.fechapago.HeaderText = "fechapago"
        Me.fechapago.DataPropertyName = "fechapago"
        Me.Debe.Name = "Debe"
        Me.Debe.HeaderText = "Debe"
        Me.Debe.DataPropertyName = "Debe"
        Me.Haber.Name = "Haber"
        Me.Haber.HeaderText = "Haber"
        Me.Haber.DataPropertyName = "Haber"
        Me.Saldo.Name = "Saldo"
        Me.Saldo.HeaderText = "Saldo"
        Me.Saldo.DataPropertyName = "Saldo"
        Me.importePago.Name = "importePago"
        Me.importePago.HeaderText = "importePago"
        Me.importePago.DataPropertyName = "importePago"
        Me.Pago.Name = "Pago"
        Me.Pago.HeaderText = "Pago"
        Me.Pago.DataPropertyName = "Pago"
        Me.codFPago.Name = "codFPago"
        Me.codFPago.HeaderText = "codFPago"
        Me.codFPago.DataPropertyName = "codFPago"
        Me.Devolucion.Name = "Devolucion"
        Me.Devolucion.HeaderText = "Devolucion"
        Me.Devolucion.DataPropertyName = "Devolucion"
        Me.Deuda.Name = "Deuda"
        Me.Deuda.HeaderText = "Deuda"
        Me.Deuda.DataPropertyName = "Deuda"
        Me.PagoXDevolucion.Name = "PagoXDevolucion"
        Me.PagoXDevolucion.HeaderText = "PagoXDevolucion"
        Me.PagoXDevolucion.DataPropertyName = "PagoXDevolucion"
        Me.Forma_Pago.Name = "Forma_Pago"
        Me.Forma_Pago.HeaderText = "Forma_Pago"
        Me.Forma_Pago.DataPropertyName = "Forma_Pago"
        Me.Observacion.Name = "Observacion"
        Me.Observacion.HeaderText = "Observacion"
        Me.Observacion.DataPropertyName = "Observacion"
        Me.Empleado.Name = "Empleado"
        Me.Empleado.HeaderText = "Empleado"
        Me.Empleado.DataPropertyName = "Empleado"
        Me.num_pago.Name = "num_pago"
        Me.num_pago.HeaderText = "num_pago"
        Me.num_pago.DataPropertyName = "num_pago"
        Me.num_Abono.Name = "num_Abono"
        Me.num_Abono.HeaderText = "num_Abono"
        Me.num_Abono.DataPropertyName = "num_Abono"
        Me.id_azure_1.Name = "id_azure_1"
        Me.id_azure_1.HeaderText = "id_azure_1"
        Me.id_azure_1.DataPropertyName = "id_azure_1"
        Me.programa_azure_1.Name = "programa_azure_1"
        Me.programa_azure_1.HeaderText = "programa_azure_1"
        Me.programa_azure_1.DataPropertyName = "programa_azure_1"
        Me.Modificar_az_1.Name = "Modificar_az_1"
        Me.Modificar_az_1.HeaderText = "Modificar_az_1"
        Me.enviar_promo_1.Name = "enviar_promo_1"
        Me.enviar_promo_1.HeaderText = "enviar_promo_1"
        Me.cliente_azure_1.Name = "cliente_azure_1"
        Me.cliente_azure_1.HeaderText = "cliente_azure_1"
        Me.cliente_azure_1.DataPropertyName = "cliente_azure_1"
        Me.telefono_azure_1.Name = "telefono_azure_1"
        Me.telefono_azure_1.HeaderText = "telefono_azure_1"
        Me.telefono_azure_1.DataPropertyName = "telefono_azure_1"
        Me.email_azure_1.Name = "email_azure_1"
        Me.email_azure_1.HeaderText = "email_azure_1"
        Me.email_azure_1.DataPropertyName = "email_azure_1"
        Me.pais_azure_1.Name = "pais_azure_1"
        Me.pais_azure_1.HeaderText = "pais_azure_1"
        Me.pais_azure_1.DataPropertyName = "pais_azure_1"
        Me.licencia_azure_1.Name = "licencia_azure_1"
        Me.licencia_azure_1.HeaderText = "licencia_azure_1"
        Me.licencia_azure_1.DataPropertyName = "licencia_azure_1"
        Me.FechaInicio_azure_1.Name = "FechaInicio_azure_1"
        Me.FechaInicio_azure_1.HeaderText = "FechaInicio_azure_1"
        Me.FechaInicio_azure_1.DataPropertyName = "FechaInicio_azure_1"
        Me.f_caducidad_Azure_1.Name = "f_caducidad_Azure_1"
        Me.f_caducidad_Azure_1.HeaderText = "f_caducidad_Azure_1"
        Me.f_caducidad_Azure_1.DataPropertyName = "f_caducidad_Azure_1"
        Me.ultimo_Acceso_azure_1.Name = "ultimo_Acceso_azure_1"
        Me.ultimo_Acceso_azure_1.HeaderText = "ultimo_Acceso_azure_1"
        Me.ultimo_Acceso_azure_1.DataPropertyName = "ultimo_Acceso_azure_1"
        Me.HoraAcceso_azure_1.Name = "HoraAcceso_azure_1"
        Me.HoraAcceso_azure_1.HeaderText = "HoraAcceso_azure_1"
        Me.HoraAcceso_azure_1.DataPropertyName = "HoraAcceso_azure_1"
        Me.NroAccesos_Azure_1.Name = "NroAccesos_Azure_1"
        Me.NroAccesos_Azure_1.HeaderText = "NroAccesos_Azure_1"
        Me.NroAccesos_Azure_1.DataPropertyName = "NroAccesos_Azure_1"
        Me.NroFacutar_azure_1.Name = "NroFacutar_azure_1"
        Me.NroFacutar_azure_1.HeaderText = "NroFacutar_azure_1"
        Me.NroFacutar_azure_1.DataPropertyName = "NroFacutar_azure_1"
        Me.estadoLicencia_Azure_1.Name = "estadoLicencia_Azure_1"
        Me.estadoLicencia_Azure_1.HeaderText = "estadoLicencia_Azure_1"
        Me.estadoLicencia_Azure_1.DataPropertyName = "estadoLicencia_Azure_1"
        Me.cTipolicencia_azure_1.Name = "cTipolicencia_azure_1"
        Me.cTipolicencia_azure_1.HeaderText = "cTipolicencia_azure_1"
        Me.cTipolicencia_azure_1.DataPropertyName = "cTipolicencia_azure_1"
        Me.tipoLicencia_azure_1.Name = "tipoLicencia_azure_1"
        Me.tipoLicencia_azure_1.HeaderText = "tipoLicencia_azure_1"
        Me.tipoLicencia_azure_1.DataPropertyName = "tipoLicencia_azure_1"
        Me.version_azure_1.Name = "version_azure_1"
        Me.version_azure_1.HeaderText = "version_azure_1"
        Me.version_azure_1.DataPropertyName = "version_azure_1"
        Me.disco_azure_1.Name = "disco_azure_1"
        Me.disco_azure_1.HeaderText = "disco_azure_1"
        Me.disco_azure_1.DataPropertyName = "disco_azure_1"
        Me.procesaador_azure_1.Name = "procesaador_azure_1"
        Me.procesaador_azure_1.HeaderText = "procesaador_azure_1"
        Me.procesaador_azure_1.DataPropertyName = "procesaador_azure_1"
        Me.codPrograma_azure_1.Name = "codPrograma_azure_1"
        Me.codPrograma_azure_1.HeaderText = "codPrograma_azure_1"
        Me.codPrograma_azure_1.DataPropertyName = "codPrograma_azure_1"
        Me.TABLA_1.Name = "TABLA_1"
        Me.TABLA_1.HeaderText = "TABLA_1"
        Me.TABLA_1.DataPropertyName = "TABLA_1"
        Me.LicTemporal_Azure_1.Name = "LicTemporal_Azure_1"
        Me.LicTemporal_Azure_1.HeaderText = "LicTemporal_Azure_1"
        Me.LicTemporal_Azure_1.DataPropertyName = "LicTemporal_Azure_1"
        Me.Copiar.Name = "Copiar"
        Me.Copiar.HeaderText = "Copiar"
        Me.borrar.Name = "borrar"
        Me.borrar.HeaderText = "borrar"
        Me.Modificar.Name = "Modificar"
        Me.Modificar.HeaderText = "Modificar"
        Me.numero.Name = "numero"
        Me.numero.HeaderText = "numero"
        Me.numero.DataPropertyName = "numero"
        Me.tipoToString.Name = "tipoToString"
        Me.tipoToString.HeaderText = "tipoToString"
        Me.tipoToString.DataPropertyName = "tipoToString"
        Me.codTipoAlbaran.Name = "codTipoAlbaran"
        Me.codTipoAlbaran.HeaderText = "codTipoAlbaran"
        Me.codTipoAlbaran.DataPropertyName = "codTipoAlbaran"
        Me.fechaVenta.Name = "fechaVenta"
        Me.fechaVenta.HeaderText = "fechaVenta"
        Me.fechaVenta.DataPropertyName = "fechaVenta"
        Me.datoscliente.Name = "datoscliente"
        Me.datoscliente.HeaderText = "datoscliente"
        Me.datoscliente.DataPropertyName = "datoscliente"
        Me.Conceptos.Name = "Conceptos"
        Me.Conceptos.HeaderText = "Conceptos"
        Me.Conceptos.DataPropertyName = "Conceptos"
        Me.MostrarFormaPago.Name = "MostrarFormaPago"
        Me.MostrarFormaPago.HeaderText = "MostrarFormaPago"
        Me.cliente.Name = "cliente"
        Me.cliente.HeaderText = "cliente"
        Me.cliente.DataPropertyName = "cliente"
        Me.estado.Name = "estado"
        Me.estado.HeaderText = "estado"
        Me.estado.DataPropertyName = "estado"
        Me.totalPresupuesto.Name = "totalPresupuesto"
        Me.totalPresupuesto.HeaderText = "totalPresupuesto"
        Me.totalPresupuesto.DataPropertyName = "totalPresupuesto"
        Me.valirpf.Name = "valirpf"
        Me.valirpf.HeaderText = "valirpf"
        Me.valirpf.DataPropertyName = "valirpf"
        Me.irpf_porcentaje.Name = "irpf_porcentaje"
        Me.irpf_porcentaje.HeaderText = "irpf_porcentaje"
        Me.irpf_porcentaje.DataPropertyName = "irpf_porcentaje"
        Me.valrEquiv.Name = "valrEquiv"
        Me.valrEquiv.HeaderText = "valrEquiv"
        Me.valrEquiv.DataPropertyName = "valrEquiv"
        Me.rEquiv_porcentaje.Name = "rEquiv_porcentaje"
        Me.rEquiv_porcentaje.HeaderText = "rEquiv_porcentaje"
        Me.rEquiv_porcentaje.DataPropertyName = "rEquiv_porcentaje"
        Me.Ver.Name = "Ver"
        Me.Ver.HeaderText = "Ver"
        Me.Enviar.Name = "Enviar"
        Me.Enviar.HeaderText = "Enviar"
        Me.movimientos.Name = "movimientos"
        Me.movimientos.HeaderText = "movimientos"
        Me.gridAzureNuevo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Borrar_hist, Me.Historial, Me.NroMovimiento, Me.fechapago, Me.Debe, Me.Haber, Me.Saldo, Me.importePago, Me.Pago, Me.codFPago, Me.Devolucion, Me.Deuda, Me.PagoXDevolucion, Me.Forma_Pago, Me.Observacion, Me.Empleado, Me.num_pago, Me.num_Abono, Me.id_azure_1, Me.programa_azure_1, Me.Modificar_az_1, Me.enviar_promo_1, Me.cliente_azure_1, Me.telefono_azure_1, Me.email_azure_1, Me.pais_azure_1, Me.licencia_azure_1, Me.FechaInicio_azure_1, Me.f_caducidad_Azure_1, Me.ultimo_Acceso_azure_1, Me.HoraAcceso_azure_1, Me.NroAccesos_Azure_1, Me.NroFacutar_azure_1, Me.estadoLicencia_Azure_1, Me.cTipolicencia_azure_1, Me.tipoLicencia_azure_1, Me.version_azure_1, Me.disco_azure_1, Me.procesaador_azure_1, Me.codPrograma_azure_1, Me.TABLA_1, Me.LicTemporal_Azure_1, Me.Copiar, Me.borrar, Me.Modificar, Me.numero, Me.tipoToString, Me.codTipoAlbaran, Me.fechaVenta, Me.datoscliente, Me.Conceptos, Me.MostrarFormaPago, Me.cliente, Me.estado, Me.totalPresupuesto, Me.valirpf, Me.irpf_porcentaje, Me.valrEquiv, Me.rEquiv_porcentaje, Me.Ver, Me.Enviar, Me.movimientos})
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1200, 700)
        Me.ResumeLayout(False)
    End Sub



End Class
End Namespace
