<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level declares a Private field, so only code in this class, across all its
    ''' partial files, can reach it. As a Long it is a signed 64-bit integer.
    ''' </summary>
    Dim conexion_inicial As Long
    ''' <summary>
    ''' Holds a reference that is Nothing until assigned, so any member call through it before then
    ''' throws NullReferenceException. It is not WithEvents, so no Handles clause can bind to events
    ''' of the object it holds.
    ''' </summary>
    Dim conBase As ConexionBD.ConexionBD

    ''' <summary>
    ''' Like conBase, this is a per-instance reference that is Nothing until assigned. Each open
    ''' copy of the form gets its own value, unlike the Shared InstanciaEspecial.
    ''' </summary>
    Dim utl As Utilidades.Utilidades1
    ''' <summary>
    ''' In Visual Basic the = operator treats a Nothing string as equal to an empty string, so
    ''' connectionString = "" is True before assignment. Calling a method on it at that point still
    ''' throws.
    ''' </summary>
    Dim connectionString As String
    ''' <summary>
    ''' Assigning a Double to this Long rounds to the nearest even integer rather than truncating:
    ''' 2.5 gives 2 and 3.5 gives 4.
    ''' </summary>
    Dim empleado As Long
    ''' <summary>
    ''' A Long field starts at 0 until it is assigned.
    ''' </summary>
    Dim idCliente As Long
    ''' <summary>
    ''' A Date field starts as 1 January 0001 at midnight (Date.MinValue) until it is assigned.
    ''' </summary>
    Private fechaActual As Date
    ''' <summary>
    ''' Any code that reads this Boolean before it is set takes the False branch.
    ''' </summary>
    Private BuscaEntrada As Boolean

    ''' <summary>
    ''' Shared, so one value serves every open copy of this form. A form held here stays reachable,
    ''' and is not collected, until the field is reassigned or set to Nothing.
    ''' </summary>
    Private Shared InstanciaEspecial As frmOrdenTrabajoDistribucion

    ''' <summary>
    ''' Windows Forms uses this container for non-control components that are disposed along with
    ''' the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Like every Friend WithEvents control field here, this holds Nothing until a control is
    ''' assigned. A handler written with Handles frDescuento.Event follows whatever panel the field
    ''' currently holds. Hiding a panel also hides all the controls placed inside it.
    ''' </summary>
    Friend WithEvents frDescuento As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Button raises Click for a mouse click and also for the Space key while it has focus, so
    ''' one handler covers both.
    ''' </summary>
    Friend WithEvents cmdAplicarDescuento As System.Windows.Forms.Button
    Friend WithEvents lblInfoDescuento As System.Windows.Forms.Label
    Friend WithEvents frDatosEntregaCliente As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblProvEntrega As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblPobEntrega As System.Windows.Forms.Label
    Friend WithEvents lblDirEntrega As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' A column raises no click events of its own. Clicks on its cells arrive through the grid's
    ''' CellClick or CellContentClick events, carrying this column's index.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    ''' <summary>
    ''' Holding a column in a field lets code find it by reference, for example
    ''' rEquiv_porcentaje.Index, instead of by a name string that could drift out of step.
    ''' </summary>
    Friend WithEvents rEquiv_porcentaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents desc_unitario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_Albaran As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha_albaran As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frImpuestos As System.Windows.Forms.Panel
    ''' <summary>
    ''' Cells hold Object values. An empty cell gives Nothing in an unbound grid and DBNull.Value in
    ''' a bound one, so summing code must handle both before converting to a number.
    ''' </summary>
    Friend WithEvents gridImpuesto As System.Windows.Forms.DataGridView
    Friend WithEvents baseImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblInfoLista As System.Windows.Forms.Label
    Friend WithEvents frIrpfREquiv As System.Windows.Forms.Panel
    ''' <summary>
    ''' If chkIRPF and chkREquiv sit in the same container with AutoCheck True (the default),
    ''' checking one unchecks the other. Clicking chkREquiv while chkIRPF is checked then raises
    ''' CheckedChanged twice, once for each button.
    ''' </summary>
    Friend WithEvents chkIRPF As System.Windows.Forms.RadioButton
    Friend WithEvents lblREquiv As System.Windows.Forms.Label
    Friend WithEvents lblValREquiv As System.Windows.Forms.Label
    Friend WithEvents lblValIRPF As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox's Text is never Nothing and returns "" when empty. CDbl("") throws
    ''' InvalidCastException, while Val("") returns 0.
    ''' </summary>
    Friend WithEvents txtIrpf As System.Windows.Forms.TextBox
    Friend WithEvents txtREquiv As System.Windows.Forms.TextBox
    Friend WithEvents lblirpf As System.Windows.Forms.Label
    Friend WithEvents chkREquiv As System.Windows.Forms.RadioButton
    Friend WithEvents lblInfoPago As System.Windows.Forms.Label
    Friend WithEvents cmdDatosFact As System.Windows.Forms.Button
    ''' <summary>
    ''' Like gridImpuesto, this grid's cells return Object values that need converting before
    ''' arithmetic.
    ''' </summary>
    Friend WithEvents gridTotales As System.Windows.Forms.DataGridView
    Friend WithEvents TotalBruto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDescuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Neto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IRPF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REquiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalGeneral As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Assigning a new Image to a PictureBox does not dispose the image it showed before.
    ''' </summary>
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Value carries a time of day even when only the date is displayed. A comparison with a Date
    ''' field such as fechaActual therefore needs .Date on both sides, or 10:00 and 00:00 on the
    ''' same day compare unequal. ValueChanged also fires when code sets Value.
    ''' </summary>
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    ''' <summary>
    ''' These are Windows Forms timers, so Tick fires on the UI thread and handlers can change
    ''' controls directly. A long-running handler blocks the whole screen while it runs.
    ''' </summary>
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    ''' <summary>
    ''' A Timer does nothing until Start is called or Enabled is True. With Interval 100, Tick comes
    ''' roughly every 100 ms. Ticks missed while the UI thread is busy are not queued up afterwards.
    ''' </summary>
    Friend WithEvents tmrInicio As System.Windows.Forms.Timer
    Friend WithEvents tmrSelProducto As System.Windows.Forms.Timer
    Friend WithEvents tmrEnvio As System.Windows.Forms.Timer
    Friend WithEvents tmrMueveObs As System.Windows.Forms.Timer
    Friend WithEvents tmrMueveGridVentas As System.Windows.Forms.Timer
    ''' <summary>
    ''' Stop or Enabled = False prevents further ticks but does not cancel a Tick handler that is
    ''' already running.
    ''' </summary>
    Friend WithEvents tmrMensajeCliente As System.Windows.Forms.Timer
    Friend WithEvents TipoItemDetalle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    ''' <summary>
    ''' This uses the short type name, which relies on System.Windows.Forms being imported. It is
    ''' the same type as the fully qualified columns around it.
    ''' </summary>
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents cmdDatosEnvio As System.Windows.Forms.Button
    Friend WithEvents lblInfoMoneda As System.Windows.Forms.Label
    ''' <summary>
    ''' While AllowUserToAddRows is True, the grid keeps a blank new row at the end. Loops over Rows
    ''' must skip it (Row.IsNewRow) or its empty cells are read as data.
    ''' </summary>
    Friend WithEvents gridDetalles As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A click on the column header also raises the cell events, with e.RowIndex = -1. Handlers
    ''' must check e.RowIndex &gt;= 0 before indexing Rows.
    ''' </summary>
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents codigoBarras As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_Interno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Like the other text columns, its cells store whatever object is assigned. The formatted text
    ''' shown does not change the stored value.
    ''' </summary>
    Friend WithEvents cantidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bruto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valrEquiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdPendientes As System.Windows.Forms.Button
    Friend WithEvents cmdPagadas As System.Windows.Forms.Button
    Friend WithEvents frCliente As System.Windows.Forms.Panel
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is selected, so Items(SelectedIndex) then throws
    ''' ArgumentOutOfRangeException. SelectedIndexChanged also fires when code clears or changes the
    ''' selection.
    ''' </summary>
    Friend WithEvents lbClientes As System.Windows.Forms.ListBox
    ''' <summary>
    ''' TextChanged fires on every keystroke and on every assignment to Text from code. Setting Text
    ''' programmatically therefore reruns any handler tied to it.
    ''' </summary>
    Friend WithEvents txtBuscaCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblInfoCambiosGuardados As System.Windows.Forms.Label
    Friend WithEvents lblEnviado As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdAbono As System.Windows.Forms.Button
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdEnviarEmail As System.Windows.Forms.Button
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdPasarAFactura As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frAddItem As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblGenerico As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cmdBuscaCliente As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdHistorico As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents frDatosFactCliente As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents cmdIrAFichaCliente As System.Windows.Forms.Button
    Friend WithEvents lblNomCif As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblTelefono As System.Windows.Forms.Label
    Friend WithEvents lblProvFact As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lblCif As System.Windows.Forms.Label
    Friend WithEvents lblPobFact As System.Windows.Forms.Label
    Friend WithEvents lblDirFact As System.Windows.Forms.Label
    Friend WithEvents lblNomCliente As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents frObservaciones As System.Windows.Forms.Panel
    Friend WithEvents cmdMoverObs As System.Windows.Forms.Button
    ''' <summary>
    ''' MaxLength limits only typing and pasting. Text assigned from code is not cut to that length.
    ''' </summary>
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents lblObservaciones As System.Windows.Forms.Label
    Friend WithEvents frSelItem As System.Windows.Forms.Panel
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents cmdLibre As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents frInfoVenta As System.Windows.Forms.Panel
    Friend WithEvents frInfoEstado As System.Windows.Forms.Panel
    Friend WithEvents lblNumPresupuesto As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblEstado As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents frInfoPagadas As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblInfoPagadas As System.Windows.Forms.Label
    Friend WithEvents cmdPagadasFecha As System.Windows.Forms.Button
    ''' <summary>
    ''' As with gridDetalles, a user-editable grid can end with a blank new row that loops must
    ''' skip.
    ''' </summary>
    Friend WithEvents gridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents borrar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents estado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valirpf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents irpf_porcentaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frSelProducto As System.Windows.Forms.Panel
    Friend WithEvents lblInfoSubSeccion As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents panelSubSecciones As PanelTactil.PanelTactil
    ''' <summary>
    ''' A grid bound to a BindingSource shows only the rows that pass its Filter. Setting Filter to
    ''' Nothing shows all rows again.
    ''' </summary>
    Friend WithEvents gridProductos As System.Windows.Forms.DataGridView
    Friend WithEvents codigoBarrasProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionProd As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Values shown in a grid column are not recalculated by the grid; the column shows only what
    ''' was last assigned or bound.
    ''' </summary>
    Friend WithEvents Stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuestoprod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion_prod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subseccion_prod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblInfoSeccion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panelSecciones As PanelTactil.PanelTactil
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblBuscaCodBarras As System.Windows.Forms.Label
    Friend WithEvents txtBuscaProducto As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblEscribaProd As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdNuevoServ As System.Windows.Forms.Button
    Friend WithEvents gridServicios As System.Windows.Forms.DataGridView
    Friend WithEvents codigobarrasServ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionServ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioServ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoServ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuestoServ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion_serv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subseccion_serv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblSelProd As System.Windows.Forms.Label
    Friend WithEvents lblListaProd As System.Windows.Forms.Label
    Friend WithEvents cmdRegresar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoProd As System.Windows.Forms.Button

    ''' <summary>
    ''' The type comes from the Principal namespace. The field is per-instance and holds Nothing
    ''' until assigned, as does _Item_Submenu.
    ''' </summary>
    Dim _Item_Menu As Principal.Item
    Dim _Item_Submenu As Principal.Item


    ''' <summary>
    ''' Starts False, so a client is treated as not matching this flag until code sets it.
    ''' </summary>
    Dim ClienteEsComercial As Boolean
    ''' <summary>
    ''' Friend, so other code in the same assembly can read or set it. Until it is assigned, it
    ''' holds 0.
    ''' </summary>
    Friend idVenta As Long
    ''' <summary>
    ''' Visual Basic checks integer overflow by default, so incrementing past Long.MaxValue throws
    ''' OverflowException rather than wrapping to a negative number.
    ''' </summary>
    Dim contadorLineas As Long
    ''' <summary>
    ''' A Double holds most decimal cent amounts only approximately. For example, 0.1 + 0.2 gives
    ''' 0.30000000000000004, so totals built from it can differ from exact decimal sums in the last
    ''' places.
    ''' </summary>
    Dim subtotalVenta As Double
    ''' <summary>
    ''' String fields start as Nothing, not an empty string. Calling a member such as Length on them
    ''' before assignment throws NullReferenceException.
    ''' </summary>
    Private numpresupuesto As String
    ''' <summary>
    ''' Plain Dim without WithEvents, so no Handles clause can bind to this source's events.
    ''' </summary>
    Dim sourceArt As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Like sourceArt, this is a plain BindingSource. Changing its Filter or DataSource raises
    ''' ListChanged, which redraws any grid bound to it and can move that grid's current row.
    ''' </summary>
    Dim sourceServ As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' This is Nothing until assigned, so the = operator sees it as "" while any method call on it
    ''' throws.
    ''' </summary>
    Private familiaProd As String
    ''' <summary>
    ''' This Long starts at 0, which a lookup keyed on it would treat as an ordinary value unless
    ''' the code tests for 0.
    ''' </summary>
    Private codCliente As Long
    ''' <summary>
    ''' The same Nothing-until-assigned rule as familiaProd applies.
    ''' </summary>
    Private cifCliente As String
    ''' <summary>
    ''' Color is a structure, and its default is Color.Empty (IsEmpty is True) until a value is
    ''' assigned.
    ''' </summary>
    Dim colorsel As System.Drawing.Color
    ''' <summary>
    ''' Assigning Color.Empty to a control's BackColor makes the control use its parent's
    ''' background, so an unset colorDes shows up as the parent's color instead of raising an error.
    ''' </summary>
    Dim colorDes As System.Drawing.Color
    ''' <summary>
    ''' If this text is ever put into a BindingSource Filter expression, a single quote inside it
    ''' breaks the expression and raises an error when the filter is applied.
    ''' </summary>
    Private strCriterioBusqueda As String
    ''' <summary>
    ''' Integer is 32-bit (−2,147,483,648 to 2,147,483,647), narrower than the Long fields.
    ''' Assigning a Long outside that range to it throws OverflowException.
    ''' </summary>
    Private seccActual As Integer

    ''' <summary>
    ''' This flag keeps its last value until code changes it. Code that sets it on one mouse event
    ''' must clear it on the matching one, or it stays True.
    ''' </summary>
    Dim MouseEstaEncima As Boolean
    ''' <summary>
    ''' The same rule as MouseEstaEncima applies: a flag set when a button is pressed must be
    ''' cleared when it is released, or later checks see a stale True.
    ''' </summary>
    Dim RatonPulsadoEncimaPanelItem As Boolean

    ''' <summary>
    ''' A Boolean field starts as False, so any check against it treats discounts as not permitted
    ''' until it is set.
    ''' </summary>
    Dim TienePermiso_Descuentos As Boolean

    ''' <summary>
    ''' WithEvents means that assigning a new object to this field detaches any Handles-bound
    ''' handlers from the old object and attaches them to the new one. Setting it to Nothing stops
    ''' those events from reaching this form.
    ''' </summary>
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Same WithEvents rule as objpanel_Secc: reassigning this field moves the handlers to the new
    ''' object.
    ''' </summary>
    Friend WithEvents objpanel_SubSecc As PanelTactil.ObjetoPanel
End Class
