' Declares the fields of a Windows Forms form that the designer-generated partial class shares
' with the form's other parts. A database connection, a list of objects, helpers for colouring,
' utilities and employee permissions, a touch-panel object, panel options and a database name make
' up the working state. A shared field can hold one instance of the form for the whole class. The
' rest are controls: track bars paired with labels and text boxes, a footer text box, check boxes
' with picture boxes, and buttons.
Imports Redimensionar.Colorear
Imports PanelTactil.ObjetoPanel
Imports PermisosEmpleado.PermisosEmpleado
Imports Comprobaciones.Comprobaciones
Imports ImpresionVentas.ImpresionVentas
Imports CambioIdiomas.CambioIdiomas
Imports Utilidades.Utilidades1

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Dim at class level in a class is Private, so this field and the other Dim fields here can be
    ''' reached only from code inside frmPrincipal.
    ''' </summary>
    Dim _conexionBd As ConexionBD.ConexionBD
    ''' <summary>
    ''' The list is typed as Object, so code that reads it must cast each item back to its real
    ''' type.
    ''' </summary>
    Dim _objectList As List(Of Object)

    'Permite saber si el formulario puede cerrarse (sino hay cambios no se graba)

    'Declaramos una nueva instancia
    Private WithEvents objpanel_Bandera As PanelTactil.ObjetoPanel

    Private _options As PanelData
    ''' <summary>
    ''' A Boolean starts as False, so a new form asks for no password until the settings load.
    ''' </summary>
    Private _pidePWCliente As Boolean

    ''' <summary>
    ''' These helper objects are Nothing until something assigns them, so any call on them before
    ''' that throws a NullReferenceException.
    ''' </summary>
    Dim _colorizador As Redimensionar.Colorear
    Dim _utilities As Utilidades.Utilidades1
    Dim _employeePermissions As PermisosEmpleado.PermisosEmpleado

    Dim _nombreBd As String
    ''' <summary>
    ''' Because this field is Shared, every frmPrincipal refers to the same single slot. It stays
    ''' Nothing until it is assigned.
    ''' </summary>
    Private Shared _defaultInstance As frmPrincipal

#End Region

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to each control, and reassigning the field moves those
    ''' handlers to the new object.
    ''' </summary>
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents tbPresupuesto As System.Windows.Forms.TrackBar
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents txtPresupuesto As System.Windows.Forms.TextBox
    Private WithEvents lblPresupuesto As System.Windows.Forms.Label
    Private WithEvents txtNumFactura As System.Windows.Forms.TextBox
    Private WithEvents lblInfoNumero As System.Windows.Forms.Label
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Label28 As System.Windows.Forms.Label
    Private WithEvents Label27 As System.Windows.Forms.Label
    Private WithEvents Label26 As System.Windows.Forms.Label
    Private WithEvents Label29 As System.Windows.Forms.Label
    Private WithEvents Label30 As System.Windows.Forms.Label
    Private WithEvents Label31 As System.Windows.Forms.Label
    Private WithEvents Label32 As System.Windows.Forms.Label
    Private WithEvents Label33 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend controls can be reached from any code in the same assembly, while the Private ones
    ''' can be reached only from inside this class.
    ''' </summary>
    Friend WithEvents slCadTarjetaRegalo As System.Windows.Forms.TrackBar
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents slDiasCad As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDiasTarjetaRegalo As System.Windows.Forms.Label
    Friend WithEvents lbldiasCad As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd_salirfacturas As System.Windows.Forms.Button
    Friend WithEvents lb_facturas As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txt_piefactura As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lblDuracion As System.Windows.Forms.Label
    Private WithEvents lb_localizacion As System.Windows.Forms.Label
    Friend WithEvents PicModFac1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdIncidencias As System.Windows.Forms.Button
    ''' <summary>
    ''' The check boxes are declared next to picture boxes, so code that changes one may also need
    ''' to update its matching picture.
    ''' </summary>
    Friend WithEvents chkMostrarObsPago As System.Windows.Forms.CheckBox
    Private WithEvents chkMostrarDesglose As System.Windows.Forms.CheckBox
    Private WithEvents PicSinDesglose As System.Windows.Forms.PictureBox
    Friend WithEvents picSinObsPago As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdIdiomas As System.Windows.Forms.Button

End Class
