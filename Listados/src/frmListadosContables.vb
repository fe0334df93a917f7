Imports System.Threading
Imports ConexionBD
Imports Utilidades
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Redimensionar
Imports PermisosEmpleado

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmListadosContables
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Permissions that ComprobarPermisos checks: each report button passes its Tag, and
    ''' BotonPermitido decides from these permissions, this form's Name and accesoTotal.
    ''' </summary>
    Private EmpAcceso As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Starts False, so nothing is treated as having data until it is set.
    ''' </summary>
    Dim hayDatos As Boolean = False
    ''' <summary>
    ''' Holds the same utilities object that the constructor also stores in padre and utiles.
    ''' </summary>
    Private ut As Utilidades1
    ''' <summary>
    ''' Set only at the end of the constructor, from the coloreador that InicializarFormulario
    ''' creates.
    ''' </summary>
    Private Redi As Colorear
    Private strListado As String
    Private LanguageID As String = ""
    ''' <summary>
    ''' Shared, so there is one reference for the whole application rather than one for each form.
    ''' </summary>
    Private Shared frmInstancia As frmListadosContables

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblCerrar As Label
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Button15 As Button
    ''' <summary>
    ''' Shown instead of a report window when a listing returns no rows, and tmrNoHayDatos is
    ''' enabled at the same time. Button4 also uses its size to size and centre the sales listing
    ''' area.
    ''' </summary>
    Friend WithEvents frNoHayDatos As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents tmrNoHayDatos As System.Windows.Forms.Timer
    Friend WithEvents Label15 As Label
    ''' <summary>
    ''' Load places Panel5 at this button's position and InicializarFormulario places frGarravio
    ''' there, so both panels start at its top-left corner.
    ''' </summary>
    Friend WithEvents bt_sto As Button
    ''' <summary>
    ''' Hidden only when the connection string lacks "bd_principal". The other branches leave it as
    ''' the designer set it.
    ''' </summary>
    Friend WithEvents PanelGrati As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents frGarravio As Panel
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents frReimprimir As Panel
    Friend WithEvents cmdReimpresion As Button
    ''' <summary>
    ''' CargarLogotipo clears and hides it first, then shows it only when the company row names a
    ''' logo file that exists under imagenes_ini.
    ''' </summary>
    Friend WithEvents Bandera As PictureBox
    ''' <summary>
    ''' Label1, Label15, Label16 and Label24 are the section titles that Load paints white on the
    ''' bar colour.
    ''' </summary>
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdRecargoEquiv As Button
    Friend WithEvents cmdBeneficiosXProductos As Button
    Friend WithEvents cmdResumenAlbaranes As Button
    Friend WithEvents cmdResumenImpuestos As Button
    Friend WithEvents cmdBeneficiosXServicios As Button
    Friend WithEvents cmdResumenFacturasDiarias As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdResumenIRPF As Button
    Friend WithEvents cmdResumenFacturasResumido As Button
    Friend WithEvents cmdResumenAlbaranesResumido As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents cmdResContDetAlbaranes As Button
    Friend WithEvents cmdBeneficios As Button
    Friend WithEvents cmdGastos As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents lblResumenAlbaranesResumido As Button
    Friend WithEvents lblResContDetAlbaranes As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents cmdPrevisionGastos As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents cmdGastosPendientes As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents cmdGastosPagados As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Button17 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents cmdventaseliminadas As Button
    Friend WithEvents Label24 As Label
    Friend WithEvents cmdModFacturas As Button
    Friend WithEvents cmdModAlbaranes As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents cmdAuditoriaVF As Button
    Friend WithEvents lblAuditoriaVF As Button
    Friend WithEvents cmdAlbaranesConvertidos As Button
    Friend WithEvents lblAlbaranesConvertidos As Button

    ''' <summary>
    ''' MostrarPanelProcesando passes this to Espera with True before a listing thread runs and with
    ''' False once the thread has ended.
    ''' </summary>
    Private frmEsp As Utilidades.frmEspera
    ''' <summary>
    ''' Receives the caller's connection. The constructor also stores the same object in con, which
    ''' the report buttons use, and in conexion, which the setup and the logo query use.
    ''' </summary>
    Dim BD As ConexionBD.ConexionBD
    Dim gl As GenerarListado
    Dim thrComprobarDatos As Threading.Thread

    ''' <summary>
    ''' Fixed type tags for invoices, delivery notes and quotes, kept as constants so every use
    ''' spells them exactly the same way.
    ''' </summary>
    Private Const mcTipoFactura As String = "FACTURA"
    Private Const mcTipoAlbaran As String = "ALBARAN"
    Private Const mcTipoPresupuesto As String = "PRESUPUESTO"


    ''' <summary>
    ''' Takes the shared database connection, the utilities object and the user's permissions from
    ''' the caller instead of creating its own.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empAcceso As PermisosEmpleado.PermisosEmpleado)
        ' These fields are assigned before InitializeComponent, so any handler raised while the
        ' controls are being built can already use them.
        Me.BD = _bd
        Me.ut = _ut
        Me.EmpAcceso = _empAcceso
        ' These assignments must come before InicializarFormulario, which reads conexion.conexion,
        ' utiles.disco_num and utiles.proc. The button handlers later use con and padre.
        con = _bd : padre = _ut
        conexion = _bd : utiles = _ut : permisos = _empAcceso
        ' Besides building the controls, this sets accesoTotal from the connection string and
        ' creates coloreador. ComprobarPermisos, Load and Redi all rely on those later.
        InicializarFormulario()
        ' Must follow InicializarFormulario, because coloreador is still Nothing until that call
        ' has run.
        Redi = coloreador
    End Sub

End Class
