' Declares the state fields and control references of the frmRecogida form, a Windows Forms form
' that inherits System.Windows.Forms.Form and carries the designer-generated attribute. Controls,
' grid columns, timers and the two ObjetoPanel objects are Friend WithEvents fields. Any handler
' written with a Handles clause for one of them follows whatever object the field holds. Plain
' fields hold codes, flags, text, prices, binding sources and colours, and none is initialised in
' its declaration. Each therefore starts at its type default until some code assigns it: zero for
' numbers, False for Boolean, Nothing for strings and objects.
Imports ConexionBD
Imports Utilidades
Imports PanelTactil
Imports System.Drawing.Drawing2D
Imports Principal
Imports System.ComponentModel
Imports System.Threading
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports Comprobaciones
Imports Caja
Imports Conversiones
Imports Avisos
Imports Clientes
Imports ComprobacionQR

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRecogida
    Inherits System.Windows.Forms.Form

#Region "Definiciones"
    ''' <summary>
    ''' A 64-bit Long that starts at zero, so a zero here also means the field was never assigned.
    ''' </summary>
    Private nCodPres As Long
    ''' <summary>
    ''' Written in the qualified form ConexionBD.ConexionBD. Like oUtiles below, it holds Nothing
    ''' until an object is assigned, and any member access before that raises
    ''' NullReferenceException.
    ''' </summary>
    Private objconexBD As ConexionBD.ConexionBD
    Private oUtiles As Utilidades1

    ''' <summary>
    ''' Starts as Nothing rather than an empty string. The VB = operator treats Nothing and "" as
    ''' equal, but calling a method such as Length on it before assignment throws.
    ''' </summary>
    Private strEstadoInicio As String 'Ultimo Estado del Panel Tactil
    ''' <summary>
    ''' Both codes are Long and start at zero until assigned.
    ''' </summary>
    Private nCodProductoEliminado As Long
    Private nCodclienteActual As Long
    ''' <summary>
    ''' A Date field defaults to Date.MinValue. Assigning that to a DateTimePicker's Value, such as
    ''' dtpFecha's, throws ArgumentOutOfRangeException because it is below the picker's MinDate.
    ''' </summary>
    Private dtFechaDefecto As Date
    ''' <summary>
    ''' Starts False, so the form counts as not loaded until code sets it.
    ''' </summary>
    Private bPedidoCargado As Boolean
    ''' <summary>
    ''' Shared, so a single reference is held by the class itself and seen by every frmRecogida
    ''' object. It keeps the referenced form reachable until it is reassigned or set to Nothing.
    ''' </summary>
    Private Shared frmInstance As frmRecogida

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, not only from this
    ''' form.
    ''' </summary>
    Friend WithEvents lblEnviado As Label
    Friend WithEvents cmdProductos As Button
    Friend WithEvents cmdLibre As Button
    Friend WithEvents cmdServicios As Button
    Friend WithEvents lblInfoCambiosGuardados As Label
    ''' <summary>
    ''' Column objects kept as fields let cells be found through the column's Index or Name. This
    ''' stays correct even when the column order in the grid changes.
    ''' </summary>
    Friend WithEvents Eliminar As DataGridViewImageColumn
    Friend WithEvents codigo_Interno As DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As DataGridViewTextBoxColumn
    Friend WithEvents cantidad As DataGridViewTextBoxColumn
    Friend WithEvents bruto As DataGridViewTextBoxColumn
    Friend WithEvents seccion As DataGridViewTextBoxColumn
    Friend WithEvents descuento As DataGridViewTextBoxColumn
    Friend WithEvents preciounitario As DataGridViewTextBoxColumn
    Friend WithEvents codigoBarras As DataGridViewTextBoxColumn
    Friend WithEvents importeImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents Panel8 As Panel
    Friend WithEvents cmdIrAFichaCliente As Button
    Friend WithEvents lblNomCif As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblEmail As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblTelefono As Label
    Friend WithEvents lblProvFact As Label
    Friend WithEvents lbl6 As Label
    Friend WithEvents lblCif As Label
    Friend WithEvents lblPobFact As Label
    Friend WithEvents lblDirFact As Label
    Friend WithEvents lblNomCliente As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents btnNuevoVehiculo As Button
    Friend WithEvents cmdBuscaCliente As Button
    Friend WithEvents cmdNuevoPresupuesto As Button
    Friend WithEvents cmdHistorico As Button
    ''' <summary>
    ''' DataGridView fields; each grid's columns are the column fields declared near it, while the
    ''' grid itself owns the order in which they appear.
    ''' </summary>
    Friend WithEvents gridDetalles As DataGridView
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents TipoItemDetalle As DataGridViewTextBoxColumn
    Friend WithEvents indice As DataGridViewTextBoxColumn
    Friend WithEvents desc_unitario As DataGridViewTextBoxColumn
    Friend WithEvents num_Albaran As DataGridViewTextBoxColumn
    Friend WithEvents fecha_albaran As DataGridViewTextBoxColumn
    Friend WithEvents frSelItem As Panel
    Friend WithEvents lblNumPresupuesto As Label
    Friend WithEvents lblEstado As Label
    ''' <summary>
    ''' As a RadioButton with AutoCheck left True, it unchecks itself when another RadioButton in
    ''' the same parent container is checked. It is not an independent on/off switch like the
    ''' CheckBox controls.
    ''' </summary>
    Friend WithEvents chkIRPF As RadioButton
    Friend WithEvents lblREquiv As Label
    Friend WithEvents lblValREquiv As Label
    Friend WithEvents lblValIRPF As Label
    ''' <summary>
    ''' TextBox values arrive as text, so any numeric percentage typed here must be parsed. Empty or
    ''' non-numeric input needs handling before arithmetic.
    ''' </summary>
    Friend WithEvents txtIrpf As TextBox
    Friend WithEvents txtREquiv As TextBox
    Friend WithEvents lblirpf As Label
    Friend WithEvents lblInfo As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents gridTotales As DataGridView
    Friend WithEvents TotalBruto As DataGridViewTextBoxColumn
    Friend WithEvents TotalDescuento As DataGridViewTextBoxColumn
    Friend WithEvents Neto As DataGridViewTextBoxColumn
    Friend WithEvents IRPF As DataGridViewTextBoxColumn
    Friend WithEvents REquiv As DataGridViewTextBoxColumn
    Friend WithEvents ImpTotal As DataGridViewTextBoxColumn
    Friend WithEvents totalGeneral As DataGridViewTextBoxColumn
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents dtpFecha As DateTimePicker
    Friend WithEvents lblFecha As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdGuardar As Button
    Friend WithEvents cmdAbono As Button
    Friend WithEvents cmdImprimir As Button
    Friend WithEvents cmdEnviarEmail As Button
    Friend WithEvents cmdPasarAFactura As Button
    Friend WithEvents cmdSalir As Button
    Friend WithEvents frCliente As Panel
    Friend WithEvents lbClientes As ListBox
    Friend WithEvents txtBuscaCliente As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents cmdPendientes As Button
    Friend WithEvents cmdPagadas As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents frInfoPagadas As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents lblInfoPagadas As Label
    Friend WithEvents cmdPagadasFecha As Button
    ''' <summary>
    ''' Grid whose columns include an image column, borrar, and the text columns declared after it.
    ''' </summary>
    Friend WithEvents gridVentas As DataGridView
    Friend WithEvents borrar As DataGridViewImageColumn
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As DataGridViewTextBoxColumn
    Friend WithEvents cliente As DataGridViewTextBoxColumn
    Friend WithEvents estado As DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As DataGridViewTextBoxColumn
    Friend WithEvents valirpf As DataGridViewTextBoxColumn
    Friend WithEvents irpf_porcentaje As DataGridViewTextBoxColumn
    Friend WithEvents valrEquiv As DataGridViewTextBoxColumn
    Friend WithEvents rEquiv_porcentaje As DataGridViewTextBoxColumn
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label30 As Label
    Friend WithEvents frDatosVehiculo As Panel
    Friend WithEvents gridVehiculos As DataGridView
    Friend WithEvents codigovehiculo As DataGridViewTextBoxColumn
    Friend WithEvents matricula As DataGridViewTextBoxColumn
    Friend WithEvents Nommarca As DataGridViewTextBoxColumn
    Friend WithEvents Nommodelo As DataGridViewTextBoxColumn
    Friend WithEvents frAddItem As Panel
    Friend WithEvents Button4 As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents lblGenerico As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents frDescuento As Panel
    Friend WithEvents cmdAplicarDescuento As Button
    Friend WithEvents lblInfoDescuento As Label
    Friend WithEvents frDatosEntregaCliente As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents lblProvEntrega As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents lblPobEntrega As Label
    Friend WithEvents lblDirEntrega As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents frDatosFactCliente As Panel
    Friend WithEvents cmdDatosEnvio As Button
    Friend WithEvents lblInfoMoneda As Label
    Friend WithEvents frImpuestos As Panel
    Friend WithEvents gridImpuesto As DataGridView
    Friend WithEvents baseImp As DataGridViewTextBoxColumn
    Friend WithEvents tipoImp As DataGridViewTextBoxColumn
    Friend WithEvents cuotaImp As DataGridViewTextBoxColumn
    Friend WithEvents TotalImpuesto As DataGridViewTextBoxColumn
    Friend WithEvents Label22 As Label
    Friend WithEvents lblInfoLista As Label
    Friend WithEvents frIrpfREquiv As Panel
    ''' <summary>
    ''' Shares the RadioButton behaviour described for chkIRPF. If both sit in the same container,
    ''' checking one clears the other.
    ''' </summary>
    Friend WithEvents chkREquiv As RadioButton
    Friend WithEvents lblInfoPago As Label
    Friend WithEvents cmdDatosFact As Button
    Friend WithEvents frInfoVenta As Panel
    Friend WithEvents frInfoEstado As Panel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents lblTitulo As Label
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, so Tick handlers may touch controls
    ''' directly but block the form while they run. A timer does nothing until Enabled is True or
    ''' Start is called, and it repeats every Interval until stopped.
    ''' </summary>
    Friend WithEvents tmrMueveGridVentas As System.Windows.Forms.Timer
    Friend WithEvents tmrMensajeCliente As System.Windows.Forms.Timer
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents tmrMueveObs As System.Windows.Forms.Timer
    Friend WithEvents tmrEnvio As System.Windows.Forms.Timer
    Friend WithEvents tmrSelProducto As System.Windows.Forms.Timer
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents tmrInicio As System.Windows.Forms.Timer
    Friend WithEvents Panel4 As Panel
    Friend WithEvents txtTextoCliente As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents frObservaciones As Panel
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents lblObservaciones As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents txtRecepcion As TextBox
    Friend WithEvents Label4 As Label
    ''' <summary>
    ''' Unlike the RadioButtons, these CheckBoxes are independent of each other, and any combination
    ''' can be checked at once.
    ''' </summary>
    Friend WithEvents chkGrua As CheckBox
    Friend WithEvents chkSiniestro As CheckBox
    Friend WithEvents chkGarantia As CheckBox
    Friend WithEvents chkPiezas As CheckBox
    ''' <summary>
    ''' Both are TextBoxes, so quantities entered here are strings. Empty or non-numeric text must
    ''' be handled before conversion.
    ''' </summary>
    Friend WithEvents txtGasolina As TextBox
    Friend WithEvents txtKilometros As TextBox
    Friend WithEvents chkPresupuesto As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents PictureBox3 As PictureBox
    ''' <summary>
    ''' ComboBox whose selected item is Nothing and SelectedIndex is -1 while nothing is chosen.
    ''' </summary>
    Friend WithEvents cbAseguradora As ComboBox
    Friend WithEvents Panel10 As Panel
    Friend WithEvents txtTextoTaller As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents btnGuardarRecepcion As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents btnCambiarRecpcion As Button
    Friend WithEvents btnClausuladefecto As Button
    ''' <summary>
    ''' Five vehicle panels follow, each declared together with its own PictureBox, labels and
    ''' buttons.
    ''' </summary>
    Friend WithEvents PanelCoche As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label16 As Label
    Friend WithEvents bt_9 As Button
    Friend WithEvents bt_1 As Button
    Friend WithEvents bt_2 As Button
    Friend WithEvents bt_3 As Button
    Friend WithEvents bt_4 As Button
    Friend WithEvents bt_5 As Button
    Friend WithEvents bt_6 As Button
    Friend WithEvents bt_7 As Button
    Friend WithEvents bt_8 As Button
    Friend WithEvents PanelBici As Panel
    Friend WithEvents Button36 As Button
    Friend WithEvents Button37 As Button
    Friend WithEvents Button38 As Button
    Friend WithEvents Button39 As Button
    Friend WithEvents Button40 As Button
    Friend WithEvents Button41 As Button
    Friend WithEvents Button42 As Button
    Friend WithEvents Button43 As Button
    Friend WithEvents Button44 As Button
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents Label39 As Label
    Friend WithEvents Panel22 As Panel
    Friend WithEvents Panel23 As Panel
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents PanelMoto As Panel
    Friend WithEvents Button27 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button31 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents Button35 As Button
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Panel19 As Panel
    Friend WithEvents Panel20 As Panel
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents PanelCamion As Panel
    Friend WithEvents Button18 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Panel16 As Panel
    Friend WithEvents Panel17 As Panel
    Friend WithEvents Label29 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents PanelAutobus As Panel
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Panel14 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    ''' <summary>
    ''' Buttons whose Click handlers, if any, attach through the Handles clause because the fields
    ''' are WithEvents.
    ''' </summary>
    Friend WithEvents cmdBicicleta As Button
    Friend WithEvents cmdMoto As Button
    Friend WithEvents cmdCamion As Button
    Friend WithEvents cmdAutobus As Button
    Friend WithEvents cmdCoche As Button
    Friend WithEvents lblKilometraje As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents txtPeritacion As TextBox
    Friend WithEvents lblPErito As Label

#Region "Propiedades"

    ''' <summary>
    ''' Both Principal.Item references start as Nothing until an item is assigned.
    ''' </summary>
    Private ItemSeleccionado As Principal.Item
    Private ItemSeleccionadoFam As Principal.Item

    ''' <summary>
    ''' Starts False, so editing counts as not permitted until code grants it.
    ''' </summary>
    Private bPedidoEditable As Boolean
    'Permiso para editar el pedido
    Friend nCodAlbaran As Long 'Codigo del albaran
    ''' <summary>
    ''' Long; starts at zero, the same default as nCodAlbaran above it.
    ''' </summary>
    Private nNumAlbaran As Long 'Numero del albaran
    ''' <summary>
    ''' Double is binary floating point, so a price such as 0.1 is held approximately. Sums of
    ''' several prices can differ from the exact decimal result in the last digits.
    ''' </summary>
    Private lPrecioUnitario As Double
    Private strTipoDeVenta As String
    ''' <summary>
    ''' BindingSource objects start as Nothing. Once created, they expose no rows until their
    ''' DataSource is set.
    ''' </summary>
    Private bsDatosFormasV As BindingSource
    Private bsFormasV As BindingSource

    ''' <summary>
    ''' Starts as Nothing; its comparisons follow the same VB string rule noted for strEstadoInicio.
    ''' </summary>
    Private strRefExt As String
    Private lngCodClienteEnt As Long 'Variable para guardaqr el cliente entidad ( es decir, si es si el cliente es de tipo Entidad)
    Private strCodContableEntidad As String 'Variable para guardar el codigo contable del cliente asociado en el caso de que el cliente se Emntidad

    ''' <summary>
    ''' Dim at class level declares a Private field. Color is a structure whose default is
    ''' Color.Empty, with IsEmpty True, which is not the same as any named colour.
    ''' </summary>
    Dim backImpuestos As Color
    Dim backVehiculos As Color

    Dim strCodContable As String 'Codigo Contable del cliente

    ''' <summary>
    ''' Integer that starts at zero until assigned.
    ''' </summary>
    Dim nPosPanelObs As Integer
    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Dim bPuntoAdicional As Boolean 'Variable para controlar que no se memte contantenidosmse anteriores 
    Dim bPuntoAdicionalEnvio As Boolean 'Variable para controlar que no se memte contantenidosmse anteriores 
    ''' <summary>
    ''' Starts False like the two flags above it.
    ''' </summary>
    Dim bAccionEnvi As Boolean

    ''' <summary>
    ''' WithEvents ObjetoPanel fields. Handles clauses naming them receive events only from the
    ''' object currently assigned, and none before the first assignment.
    ''' </summary>
    Friend WithEvents objpanel_Secc As ObjetoPanel
    Friend WithEvents objpanel_SubSecc As ObjetoPanel
    ''' <summary>
    ''' Integers that start at zero until assigned.
    ''' </summary>
    Dim nTamLetraDetalle As Integer
    Dim nTamLetraTotales As Integer

#End Region

End Class
