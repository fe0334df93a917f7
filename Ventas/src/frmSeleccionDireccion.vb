' Declares the state and controls of a Windows Forms dialog that holds two groups of address and
' contact fields, along with the constructor that prepares it. Several fields take their starting
' values from GetConfiguracion when the object is created, and the constructor then replaces some
' of those values with its arguments. The constructor keeps the database, utilities and permission
' objects passed in by the caller, builds the controls, and then runs two setup calls.
Imports ConexionBD
Imports Redimensionar
Imports System.Data.OleDb
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSeleccionDireccion
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Field initializers run before the constructor body, so this configured value only lasts
    ''' until the constructor overwrites it with the _vieneCaja argument. CBool throws
    ''' InvalidCastException when the setting is text it cannot read as a Boolean or a number, which
    ''' would stop the form from being created.
    ''' </summary>
    Private VieneCaja As Boolean = CBool(GetConfiguracion(58))
    Private empleadoAcceso As PermisosEmpleado.PermisosEmpleado
    Private ut As Utilidades.Utilidades1
    Private TipoIva As String = GetConfiguracion(19977)
    ''' <summary>
    ''' Whatever GetConfiguracion returns here must convert to Long when the form is created, or
    ''' construction fails.
    ''' </summary>
    Private codBanco As Long = GetConfiguracion(19978)
    Private HabilitarEdicionEntrega As Boolean = CBool(GetConfiguracion(19976))
    Private HabilitaContactoEntrega As Boolean = CBool(GetConfiguracion(19980))
    ''' <summary>
    ''' Stays -1 when the caller omits the sale number.
    ''' </summary>
    Private numVenta As Long
    Private conex As OleDbConnection
    Private colores As Redimensionar.Colorear
    Private Shared instancia As frmSeleccionDireccion

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and
    ''' assigning a new control to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panel_datoscliente As System.Windows.Forms.Panel
    Friend WithEvents txtCpFact As System.Windows.Forms.TextBox
    Friend WithEvents txtPobFact As System.Windows.Forms.TextBox
    Friend WithEvents lb_cp As System.Windows.Forms.Label
    Friend WithEvents txtCif As System.Windows.Forms.TextBox
    Friend WithEvents lb_cif As System.Windows.Forms.Label
    Friend WithEvents lb_movil As System.Windows.Forms.Label
    Friend WithEvents txtTelefono2 As System.Windows.Forms.TextBox
    Friend WithEvents lb_telefono As System.Windows.Forms.Label
    Friend WithEvents txttelefono As System.Windows.Forms.TextBox
    Friend WithEvents lb_mail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lb_Provincia As System.Windows.Forms.Label
    Friend WithEvents txtProvFact As System.Windows.Forms.TextBox
    Friend WithEvents lb_poblacion As System.Windows.Forms.Label
    Friend WithEvents txt_puertaFact As System.Windows.Forms.TextBox
    Friend WithEvents lb_puerta As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_numeroFact As System.Windows.Forms.TextBox
    Friend WithEvents lb_piso As System.Windows.Forms.Label
    Friend WithEvents txt_pisoFact As System.Windows.Forms.TextBox
    Friend WithEvents lb_direccion As System.Windows.Forms.Label
    Friend WithEvents txtDirFact As System.Windows.Forms.TextBox
    Friend WithEvents lb_apellidos As System.Windows.Forms.Label
    Friend WithEvents txtNomComercial As System.Windows.Forms.TextBox
    Friend WithEvents Lb_nombre As System.Windows.Forms.Label
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents frModificacion As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents lblInfoCliente As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frDatosEntregaCliente As System.Windows.Forms.Panel
    Friend WithEvents txtCPEnt As System.Windows.Forms.TextBox
    Friend WithEvents txtPobEnt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProvEnt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_puertaEnt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_NumeroEnt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_pisoEnt As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDirEnt As System.Windows.Forms.TextBox
    Friend WithEvents cmdDatosEnvio As System.Windows.Forms.Button
    Friend WithEvents cmdDatosFact As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbPais_Fact As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbPais_Ent As System.Windows.Forms.ComboBox
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents frDatosFactCliente As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents txtTelefonoEnt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtContactoEnt As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox

    Private bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' As with VieneCaja, the constructor always replaces this configured sale type. When the
    ''' caller omits _tipo_Venta, it becomes an empty string instead of the configured value.
    ''' </summary>
    Private Tipo_Venta As String = GetConfiguracion(19972)
    Private ModificaDirecciones As Boolean = CBool(GetConfiguracion(19982))
    Private TipoOrdenHecha As String = ""
    ''' <summary>
    ''' Public, so code outside the form can read the customer code. The constructor always sets it
    ''' from _codCliente, so it is -1 rather than the configured value when no customer is passed.
    ''' </summary>
    Public codigo As Long = GetConfiguracion(19983)
#End Region
#Region "Funciones Cargas"

    ''' <summary>
    ''' The optional arguments use -1 for the customer code and sale number, and an empty string for
    ''' the sale type, when the caller supplies none. For example, New(bd, ut, permisos, True)
    ''' leaves codigo and numVenta at -1 and Tipo_Venta empty.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                   ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado,
                   ByVal _vieneCaja As Boolean,
                   Optional _codCliente As Long = -1, Optional ByVal _tipo_Venta As String = "",
                   Optional ByVal _numVenta As Long = -1)
        ' The arguments are stored before InitializeComponent, so the fields already hold the
        ' caller's values while the controls are built.
        bd = _bd
        ut = _ut
        codigo = _codCliente
        empleadoAcceso = _empleadoAcceso
        VieneCaja = _vieneCaja
        Tipo_Venta = _tipo_Venta
        numVenta = _numVenta
        InitializeComponent()
        AbroConexionInformes()
        CargarColores()
    End Sub
#End Region

End Class
