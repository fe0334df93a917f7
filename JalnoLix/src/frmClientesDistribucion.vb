<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This Boolean and the two flags after _CodigoActual start as False on every new instance. The
    ''' same holds for every Boolean field below.
    ''' </summary>
    Private _Cargando As Boolean
    Private _Permisos As PermisosEmpleado.PermisosEmpleado
    Private _Utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' String fields start as Nothing, not as a string object, until they are assigned. The same
    ''' holds for _TextoAux, _TextoAux2 and _TextoAux3.
    ''' </summary>
    Private _CadenaAux As String
    ''' <summary>
    ''' This is an Int64 and reads 0 until it is first assigned. Any check that treats 0 as "no
    ''' record" depends on that starting value.
    ''' </summary>
    Private _CodigoActual As Long
    Private _EsNuevo As Boolean
    Private _Modificado As Boolean
    ''' <summary>
    ''' An OleDbConnection holds a provider connection until Close or Dispose is called. As a plain
    ''' field it is not part of components, so disposing components does not close or dispose it.
    ''' </summary>
    Private _Conn2 As System.Data.OleDb.OleDbConnection
    Private _Colorear As Redimensionar.Colorear
    ''' <summary>
    ''' Shared means there is one field for the whole process, not one per open window. Whatever
    ''' form it points to stays reachable, and is kept from garbage collection, until the field is
    ''' reassigned or set to Nothing. If it is not cleared when that form closes, it keeps pointing
    ''' at a disposed form.
    ''' </summary>
    Private Shared _Instancia As frmClientesDistribucion
    ''' <summary>
    ''' Components added to this container are disposed together with it. Anything held only in the
    ''' private fields below is not covered by that.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' For every WithEvents field, assigning a new object moves the Handles-clause handlers from
    ''' the old object to the new one. Setting the field to Nothing detaches them, and no handler is
    ''' attached before the first assignment.
    ''' </summary>
    Friend WithEvents frBuscaPresupuesto As Panel
    Friend WithEvents GroupBox5 As GroupBox
    ''' <summary>
    ''' DateTimePicker.Value is a full DateTime and carries the time of day even when the display
    ''' shows only the date. Setting Value outside MinDate to MaxDate throws
    ''' ArgumentOutOfRangeException. If this value is compared as a full DateTime, an end of 17:30
    ''' on a day leaves out records from 18:00 that same day.
    ''' </summary>
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents Label39 As Label
    ''' <summary>
    ''' Nothing in either picker keeps dtpDesde earlier than dtpHasta. Each picker enforces only its
    ''' own MinDate and MaxDate, so a reversed range reaches any code that reads both values.
    ''' </summary>
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents Label40 As Label
    Friend WithEvents cmdFiltroVentas As Button
    Friend WithEvents GroupBox4 As GroupBox
    ''' <summary>
    ''' A TextBox accepts whatever is typed or pasted unless its settings or a handler restrict it,
    ''' so a number taken from Text still has to be parsed. In VB, Val("12a") returns 12, while
    ''' Integer.Parse on the same text throws FormatException.
    ''' </summary>
    Friend WithEvents txtNumero As TextBox
    Friend WithEvents Label1 As Label
    ''' <summary>
    ''' This image column is declared apart from its grid. Which DataGridView it belongs to is set
    ''' where the grids' Columns are filled, not here.
    ''' </summary>
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents Label4 As Label
    ''' <summary>
    ''' When AllowUserToAddRows is True, Rows ends with the blank new-row placeholder. Three data
    ''' rows then give Rows.Count 4, and a loop over Rows reaches that last row with IsNewRow True
    ''' and empty cell values.
    ''' </summary>
    Friend WithEvents gridObservaciones As DataGridView
    ''' <summary>
    ''' A column keeps its cell values when its Visible is False, so an identifier can be read from
    ''' a column the user never sees. For a bound grid, a column is filled by matching its
    ''' DataPropertyName, not its Name.
    ''' </summary>
    Friend WithEvents codigoObs As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Automatic sorting compares the cell values. If dates are stored as strings, "10/01" sorts
    ''' before "2/01"; if they are stored as Date values, they sort in time order.
    ''' </summary>
    Friend WithEvents Fecha As DataGridViewTextBoxColumn
    Friend WithEvents Texto As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Hiding a Panel by setting Visible to False neither clears nor disposes its child controls.
    ''' Showing it again brings back whatever was last in them, unless code resets them.
    ''' </summary>
    Friend WithEvents frObservaciones As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents respCorreo As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A click on an image cell arrives through the grid's CellClick or CellContentClick events,
    ''' and ColumnIndex identifies the column. A click on the column header also raises CellClick,
    ''' with RowIndex -1, so a handler that indexes Rows must rule that out first.
    ''' </summary>
    Friend WithEvents Mostrar As DataGridViewImageColumn
    Friend WithEvents DireccionEnvio As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents EliminarEnvio As DataGridViewImageColumn
    Friend WithEvents Label48 As Label
    Friend WithEvents numEnvio As DataGridViewTextBoxColumn
    Friend WithEvents gridHistEnvios As DataGridView
    Friend WithEvents frHistEnvios As Panel
    Friend WithEvents lblFormaPago As Label
    Friend WithEvents frRegistroAlbaranes As Panel
    Friend WithEvents Label86 As Label
    Friend WithEvents btnRegresar As Button
    Friend WithEvents Label84 As Label
    Friend WithEvents gridRegistroAlbaranes As DataGridView
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents lblLeyenda As Label
    Friend WithEvents frPagos As Panel
    Friend WithEvents frEliminarPago As Panel
    Friend WithEvents frEliminacionFactura As Panel
    Friend WithEvents Button4 As Button
    Friend WithEvents Label62 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label63 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents Label65 As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents lblInfoSaldo As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents gridPagos As DataGridView
    Friend WithEvents Borrar_hist As DataGridViewImageColumn
    Friend WithEvents Historial As DataGridViewImageColumn
    Friend WithEvents NroMovimiento As DataGridViewTextBoxColumn
    Friend WithEvents fechapago As DataGridViewTextBoxColumn
    ''' <summary>
    ''' If the column uses a format such as N2, a value of 12.345 is shown as 12.35 while Value
    ''' still holds 12.345. A total added up from cell values can therefore differ from a total of
    ''' the displayed figures.
    ''' </summary>
    Friend WithEvents Debe As DataGridViewTextBoxColumn
    Friend WithEvents Haber As DataGridViewTextBoxColumn
    Friend WithEvents Saldo As DataGridViewTextBoxColumn
    Friend WithEvents importePago As DataGridViewTextBoxColumn
    Friend WithEvents Pago As DataGridViewTextBoxColumn
    Friend WithEvents codFPago As DataGridViewTextBoxColumn
    Friend WithEvents Devolucion As DataGridViewTextBoxColumn
    Friend WithEvents Deuda As DataGridViewTextBoxColumn
    Friend WithEvents PagoXDevolucion As DataGridViewTextBoxColumn
    Friend WithEvents Forma_Pago As DataGridViewTextBoxColumn
    Friend WithEvents Observacion As DataGridViewTextBoxColumn
    Friend WithEvents Empleado As DataGridViewTextBoxColumn
    Friend WithEvents num_pago As DataGridViewTextBoxColumn
    Friend WithEvents num_Abono As DataGridViewTextBoxColumn
    Friend WithEvents lblTotalSaldo As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents lblNumFacturaCobro As Label
    Friend WithEvents Label67 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents Label5 As Label
    ''' <summary>
    ''' With nothing chosen, SelectedIndex is -1 and SelectedItem is Nothing. Code that reads the
    ''' selection has to handle that state before any country has been picked or loaded.
    ''' </summary>
    Friend WithEvents cbPais_Fact As ComboBox
    Friend WithEvents txtCPFact As TextBox
    Friend WithEvents txtDirFact As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtProvFact As TextBox
    Friend WithEvents txtPobFact As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtMovil As TextBox
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents Label14 As Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread through the message loop, and only while
    ''' Enabled is True. A handler that blocks therefore delays painting and input for the whole
    ''' form.
    ''' </summary>
    Friend WithEvents tmrDatafono As Timer
    Friend WithEvents Label13 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents frRecargo As GroupBox
    ''' <summary>
    ''' RadioButtons with AutoCheck set to True are mutually exclusive only among siblings in the
    ''' same parent container. Buttons in different containers can be checked at the same time.
    ''' </summary>
    Friend WithEvents optNingunRecargo As RadioButton
    Friend WithEvents optREquiv As RadioButton
    Friend WithEvents optIRPF As RadioButton
    ''' <summary>
    ''' In VB, Val stops at the first character it cannot read as part of a number, and a comma
    ''' counts as one. Val("1,5") therefore returns 1, not 1.5.
    ''' </summary>
    Friend WithEvents txtRecargo As TextBox
    Friend WithEvents lblRecargo As Label
    Friend WithEvents txtCif As TextBox
    Friend WithEvents txtNomComercial As TextBox
    ''' <summary>
    ''' Double.Parse follows the current culture. "1,5" becomes 1.5 under es-ES but 15 under en-US,
    ''' where the comma is a group separator, so the same text can give different percentages on
    ''' different machines.
    ''' </summary>
    Friend WithEvents txtDescuento As TextBox
    Friend WithEvents txtNombre As TextBox
    ''' <summary>
    ''' Interval is in milliseconds and must be at least 1. An interval of 50 asks for about 20
    ''' ticks a second, but ticks come through the message loop no faster than the UI thread can
    ''' handle them. Each timer down to tmrResaltoMensaje has its own Interval and Enabled, so
    ''' stopping one leaves the others running.
    ''' </summary>
    Friend WithEvents tmrMovBotonera As Timer
    Friend WithEvents tmrResaltoNuevo As Timer
    Friend WithEvents tmrNoAtender As Timer
    Friend WithEvents tmrResaltoBoton As Timer
    Friend WithEvents tmrMenosDatos As Timer
    Friend WithEvents tmrMasDatos As Timer
    Friend WithEvents tmrResaltoMensaje As Timer
    Friend WithEvents cmdContConfi As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents frModificacion As Panel
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdGuardar As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdNuevo As Button
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents bote As BoteLicencias
    Friend WithEvents lblInfoDistribucion As Label
    ''' <summary>
    ''' Assigning a new Image to a PictureBox does not dispose the previous one. The code that set
    ''' the old image owns it and has to release it.
    ''' </summary>
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblInfoCliente As Label
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Label76 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Button15 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents frEliminar As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmdEliminarProducto As Button
    Friend WithEvents Label41 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents lblInfo As Label
    Friend WithEvents lblDescripcion As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents txtWhatsapp As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    ''' <summary>
    ''' A PictureBox cannot receive keyboard focus, so its Click comes only from the mouse, and a
    ''' keyboard user cannot reach it with Tab.
    ''' </summary>
    Friend WithEvents picEnviarCorreo1 As PictureBox
    ''' <summary>
    ''' When ThreeState is True and CheckState is Indeterminate, Checked still returns True. Code
    ''' that tests only Checked cannot tell the two states apart.
    ''' </summary>
    Friend WithEvents chkDistribuidor As CheckBox
    Friend WithEvents frBotonera As PanelRedondeado
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    ''' <summary>
    ''' Children of a TableLayoutPanel sit in cells by column and row. A control added without a
    ''' position takes the next free cell, and once every cell is full the default GrowStyle adds
    ''' rows.
    ''' </summary>
    Friend WithEvents Botonera2 As TableLayoutPanel
    Friend WithEvents Label90 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label81 As Label
    Friend WithEvents Botonera1 As TableLayoutPanel
    Friend WithEvents Label91 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label79 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents Label75 As Label
    Friend WithEvents Label82 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents Label80 As Label
    Friend WithEvents Label83 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label85 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label71 As Label
    Friend WithEvents frPasarelaCobros As Panel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label74 As Label
    ''' <summary>
    ''' PasswordChar or UseSystemPasswordChar changes only how the text is drawn. Text still returns
    ''' the characters exactly as typed.
    ''' </summary>
    Friend WithEvents txtPWPasarela As TextBox
    Friend WithEvents Label73 As Label
    Friend WithEvents txtIDPasarela As TextBox
    Friend WithEvents cbZona As ComboBox
    Friend WithEvents txtTelefono2 As TextBox
    Friend WithEvents Label53 As Label
    Friend WithEvents frMasDatos As Panel
    Friend WithEvents frEnviarEmail As Panel
    Friend WithEvents lblCaracteres As Label
    Friend WithEvents cmdCancelarEmail As Button
    Friend WithEvents cmdEnviarEmail As Button
    ''' <summary>
    ''' MaxLength, 32767 by default, limits only what the user types or pastes. Assigning Text from
    ''' code can exceed it.
    ''' </summary>
    Friend WithEvents txtMensajeCorreo As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents txtDirEnvio As TextBox
    Friend WithEvents Label57 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents txtAsunto As TextBox
    Friend WithEvents Label56 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents frVencimientos As Panel
    Friend WithEvents Label70 As Label
    Friend WithEvents Label69 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents txtVenc3 As TextBox
    Friend WithEvents txtVenc1 As TextBox
    Friend WithEvents txtVenc2 As TextBox
    Friend WithEvents lblVencimiento As Label
    Friend WithEvents optDebito As RadioButton
    Friend WithEvents optCredito As RadioButton
    Friend WithEvents frListaClientes As Panel
    Friend WithEvents lblnomEmp As Label
    ''' <summary>
    ''' SelectedRows lists only rows selected as a whole. Under a cell-selection mode it can be
    ''' empty while CurrentRow is set, so the two can disagree about which customer is meant.
    ''' </summary>
    Friend WithEvents gridClientes As DataGridView
    ''' <summary>
    ''' With AutoGenerateColumns left True, setting DataSource reuses columns whose DataPropertyName
    ''' matches a source property and adds new columns for unmatched properties. A designer column
    ''' with no match stays empty.
    ''' </summary>
    Friend WithEvents codigo_cli As DataGridViewTextBoxColumn
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
    Friend WithEvents Label54 As Label
    ''' <summary>
    ''' With DropDownStyle set to DropDown, the user can type text that is not in the list.
    ''' SelectedIndex then stays -1 while Text is not empty.
    ''' </summary>
    Friend WithEvents cbEmpleados As ComboBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents txtYoutube As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents txtLine As TextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents txtTwitter As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents txtFacebook As TextBox
    Friend WithEvents txtEmail2 As TextBox
    Friend WithEvents Label50 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents picClientesEmpleado As PictureBox
    Friend WithEvents Label46 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label32 As Label
    ''' <summary>
    ''' Parsing date text follows the current culture. "03/04" reads as 3 April under es-ES and as 4
    ''' March under en-US.
    ''' </summary>
    Friend WithEvents txtFechaAlta As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents picCalcular As PictureBox
    Friend WithEvents txtRiesgoCurso As TextBox
    Friend WithEvents txtRiesgoMaximo As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cbTransportista As ComboBox
    Friend WithEvents Label31 As Label
    Friend WithEvents cbPortes As ComboBox
    ''' <summary>
    ''' SelectedIndexChanged fires for changes made in code as well as by the user, including
    ''' setting SelectedIndex or DataSource. A handler on this combo therefore also runs while it is
    ''' being filled.
    ''' </summary>
    Friend WithEvents cbVencimientos As ComboBox
    Friend WithEvents cbFPago As ComboBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblObligatorioCuenta As Label
    Friend WithEvents lblObligatorioBanco As Label
    Friend WithEvents txtSwift As TextBox
    ''' <summary>
    ''' The Text of a MaskedTextBox follows its TextMaskFormat setting. Depending on that setting,
    ''' the string may include the mask literals and prompt characters, not only the digits typed.
    ''' </summary>
    Friend WithEvents txtCuenta As MaskedTextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents txtIBAN As TextBox
    Friend WithEvents txtNomBanco As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents cmdMenosDatos As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents txtWeb As TextBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Label44 As Label
    Friend WithEvents cbTarifas As ComboBox
    Friend WithEvents frMensaje As Panel
    Friend WithEvents Label43 As Label
    Friend WithEvents cmdMasDatos As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents cbTipoCliente As ComboBox
    Friend WithEvents frDirEnt As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents cbPais_Ent As ComboBox
    Friend WithEvents txtDirEnt As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents txtCPEnt As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txtProvEnt As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtPobEnt As TextBox
    Friend WithEvents txtContacto As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents frTab As Panel
    Friend WithEvents btnAgenda As Button
    Friend WithEvents btnEnviarEmail As Button
    Friend WithEvents btnEstadisticaXProducto As Button
    Friend WithEvents btnVentasAnuales As Button
    Friend WithEvents btnEstadisticas As Button
    Friend WithEvents btnVentasDiarias As Button
    Friend WithEvents btnTablonNotas As Button
    Friend WithEvents frPresupuestos As Panel
    Friend WithEvents cmdNuevoVentaTPV As Button
    Friend WithEvents txtPendiente As TextBox
    Friend WithEvents lblInfoPendiente As Label
    Friend WithEvents cmdBuscarVenta As Button
    Friend WithEvents cmdNuevoPresupuesto As Button
    Friend WithEvents Label11 As Label
    ''' <summary>
    ''' Each DataGridViewImageColumn and DataGridViewTextBoxColumn field from borrar through
    ''' movimientos is only a declared column. Its place and order in this grid come from the grid's
    ''' Columns collection, and DisplayIndex can differ from the index used in code.
    ''' </summary>
    Friend WithEvents gridVentas As DataGridView
    Friend WithEvents frLlamadas As Panel
    Friend WithEvents frNuevaLlamada As Panel
    Friend WithEvents cmdCancelarLlamada As Button
    Friend WithEvents cmdAceptarLlamada As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents txtNuevaLlamada As TextBox
    Friend WithEvents frLlamaCliente As Panel
    Friend WithEvents frLlamamos As Panel
    Friend WithEvents lblLlaman As Label
    Friend WithEvents lblLlamamos As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents gridLlamadas As DataGridView
    Friend WithEvents idLlamada As DataGridViewTextBoxColumn
    Friend WithEvents FechaLlamada As DataGridViewTextBoxColumn
    ''' <summary>
    ''' If times are stored as text, "9:05" sorts after "10:30", because the comparison runs
    ''' character by character.
    ''' </summary>
    Friend WithEvents HoraLlamada As DataGridViewTextBoxColumn
    Friend WithEvents DescLlamada As DataGridViewTextBoxColumn
    Friend WithEvents EmpleadoLlamada As DataGridViewTextBoxColumn
    Friend WithEvents TipoLlamada As DataGridViewTextBoxColumn
    Friend WithEvents llamadarecibida As DataGridViewTextBoxColumn
    Friend WithEvents EliminarLlamada As DataGridViewImageColumn
    Friend WithEvents cmdLlamamos As Button
    Friend WithEvents cmdNosLlaman As Button
    Friend WithEvents frEstadisticas As Panel
    ''' <summary>
    ''' This control comes from the System.Windows.Forms.DataVisualization assembly, so the project
    ''' must reference it alongside System.Windows.Forms.
    ''' </summary>
    Friend WithEvents chartEstadisticas As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label37 As Label
    Friend WithEvents gridEstadisticas As DataGridView
    Friend WithEvents Mes As DataGridViewTextBoxColumn
    Friend WithEvents NumVentas As DataGridViewTextBoxColumn
    Friend WithEvents Neto As DataGridViewTextBoxColumn
    Friend WithEvents Descuento As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents totalEntero As DataGridViewTextBoxColumn
    Friend WithEvents Panel8 As Panel
    ''' <summary>
    ''' A multiline TextBox stores each line break as CR LF. A message of "ab", a line break and
    ''' "cd" has Length 6, not 5, and any character count taken from Text includes those two
    ''' characters per break.
    ''' </summary>
    Friend WithEvents txtMensaje As TextBox
    Friend WithEvents lblIngMensaje As Label
    Friend WithEvents cmdEliminarMensaje As Button
    Friend WithEvents lblMensaje As Label
    Friend WithEvents cmdNuevoMensaje As Button
    Friend WithEvents cmdGuardarMensaje As Button
    Friend WithEvents cmdAlbaranes As Button
    Friend WithEvents cmdPresupuestos As Button
    Friend WithEvents cmdHistEnvios As Button
    Friend WithEvents cmdFacturas As Button
    Friend WithEvents cmdMensaje As Button
    Friend WithEvents cmdComunicacion As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label8 As Label
    ''' <summary>
    ''' CheckedChanged fires when Checked is set from code, not only on a user click. Loading a
    ''' record into this box therefore runs the same handlers as a click would.
    ''' </summary>
    Friend WithEvents chkVip As CheckBox
    Friend WithEvents chkClienteMuerto As CheckBox
    Friend WithEvents chkNoAtender As CheckBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents cmdDirEnt As Button
    Friend WithEvents btnOrdenTrabajo As Button
    Friend WithEvents picEnviarCorreo2 As PictureBox
    Friend WithEvents picFacebook As PictureBox
    Friend WithEvents cmdHistOTrabajo As Button
    Friend WithEvents cmHistPresu As Button
    Friend WithEvents cmdHistFacturas As Button
    Friend WithEvents cmdDevoluciones As Button
    Friend WithEvents cmdFacturasPendientes As Button
    Friend WithEvents cmdHistDevoluciones As Button
    Friend WithEvents tmrResaltoTitulo As Timer
    Friend WithEvents cmdHistEnvios2 As Button
    Friend WithEvents cmdComunicacion2 As Button
    Friend WithEvents lblTituloMenu As Label
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label93 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label95 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label96 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents frTitulo As Panel
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents frBotonraInferior As Panel
    Friend WithEvents borrar As DataGridViewImageColumn
    Friend WithEvents Modificar As DataGridViewImageColumn
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents tipoToString As DataGridViewTextBoxColumn
    Friend WithEvents NumPresuAsociado As DataGridViewTextBoxColumn
    Friend WithEvents NumAlbAsociado As DataGridViewTextBoxColumn
    Friend WithEvents NumOTAsociado As DataGridViewTextBoxColumn
    Friend WithEvents codTipoAlbaran As DataGridViewTextBoxColumn
    Friend WithEvents fechaVenta As DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As DataGridViewTextBoxColumn
    Friend WithEvents Conceptos As DataGridViewTextBoxColumn
    Friend WithEvents MostrarFormaPago As DataGridViewImageColumn
    Friend WithEvents ConvertirPedido As DataGridViewImageColumn
    Friend WithEvents convertirOT As DataGridViewImageColumn
    Friend WithEvents convertirFactura As DataGridViewImageColumn
    Friend WithEvents cliente As DataGridViewTextBoxColumn
    Friend WithEvents UltFPago As DataGridViewTextBoxColumn
    Friend WithEvents estado As DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As DataGridViewTextBoxColumn
    Friend WithEvents valirpf As DataGridViewTextBoxColumn
    Friend WithEvents irpf_porcentaje As DataGridViewTextBoxColumn
    Friend WithEvents valrEquiv As DataGridViewTextBoxColumn
    Friend WithEvents rEquiv_porcentaje As DataGridViewTextBoxColumn
    Friend WithEvents Ver As DataGridViewImageColumn
    Friend WithEvents Enviar As DataGridViewImageColumn
    Friend WithEvents movimientos As DataGridViewImageColumn
    ''' <summary>
    ''' The form reference stays set after that form is closed, unless it is reassigned.
    ''' </summary>
    Private _VisorRegistros As VisorRegistros.frmVisorRegistros
    Private _ConnBD As ConexionBD.ConexionBD
    Private _TextoAux As String
    Private _Guardado As Boolean
    Private _TextoAux2 As String
    ''' <summary>
    ''' This holds a reference to one of the form's buttons, not a copy. Changes made through it
    ''' affect the live control.
    ''' </summary>
    Private _BotonActual As System.Windows.Forms.Button
    Private _TextoAux3 As String
    Private _MostrandoBotonera As Boolean
    Private _Resaltado As Boolean
    ''' <summary>
    ''' A Double stores decimal amounts as binary approximations. For example, 0.1 + 0.2 gives
    ''' 0.30000000000000004, so exact equality with a decimal literal can fail unless the value is
    ''' rounded first.
    ''' </summary>
    Private _ImporteAux As Double
    ''' <summary>
    ''' With VB's default overflow checking, incrementing an Integer past 2,147,483,647 throws
    ''' OverflowException instead of wrapping to a negative value. This also applies to
    ''' _ContadorAux2, _ContadorAux3 and _ContadorAux4, and all four start at 0.
    ''' </summary>
    Private _ContadorAux1 As Integer
    Private _ContadorAux2 As Integer
    Private _IndicadorAux As Boolean
    Private _ContadorAux3 As Integer
    Private _ContadorAux4 As Integer
    ''' <summary>
    ''' This starts as False, like _IndicadorAux.
    ''' </summary>
    Private _IndicadorAux2 As Boolean

End Class
