Imports System.Xml
Imports FirmaXadesNet
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.OleDb
Imports FacturacionElectronicaPV.Modulo_Varios
Imports FacturacionElectronicaPV.frmConsultasFactura


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    Dim cColorear As ColorearNet
    Dim x As Double
    Dim y As Double
    Dim Pais_OLD As List(Of String) = New List(Of String)
    Private msPaisActual As String
    Private Pais_NEW As String = ""
    Private cadenaPaises As String = False
    Private msCadenaFiltro As String
    Private mdsExportar As DataSet
    Private thisMes As Integer = 0


#End Region

#Region "Thread Carga"
    'Variable Thread para Carga
    Dim nNumFilasPorRegCarga As Integer = 15
    Dim sCondWhere As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12366)

    ''' <summary>
    ''' Declared WithEvents so the form can handle the loading thread's events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents mThreadCarga As System.Threading.Thread

    ''' <summary>
    ''' Loading flag that starts out False.
    ''' </summary>
    Private bCargando As Boolean = False

    'Variable para controlar cuando se introduce un criterio de busqueda
    Friend sTabla As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(76991)


#End Region

#Region "RegistroventaAP"
    Dim mBindingSource As New BindingSource
    Friend con As OleDbConnection 'Declaramos la conexión a la DB

    Private mbAnexo As Boolean = False
    Private msFiltroFacturarA As String = ""
    Private msSqlAnexos As String = ""
    Dim msExportarGrid As String = ""
    Private msTipoPais As String = ""
#End Region

    Private mEmisorPV As EmisorPV
    Private mFirmarXades As Boolean

    Private msPathCertificado As String
    Private msKeyCertificado As String

    Private xmlFac As XmlDocument = Nothing
    Private mCrearCCE As Boolean = True

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Principal.con must be set before lanzarPrincipal runs, because ColorearNet reads it while
    ''' the form is being built.
    ''' </summary>
    Public Sub New(ByVal bd As ConexionNet)

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Principal.con = bd._conexion
        lanzarPrincipal()
    End Sub

    Sub lanzarPrincipal()
        ' Controls must exist before they are colored or resized, so InitializeComponent comes
        ' first.
        Me.InitializeComponent()

        'Colorear formularios
        cColorear = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, Reflection.Assembly.GetExecutingAssembly().GetName().Name + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12366) + Me.GetType().ToString)
        cColorear.ColorearFormulario(Me)

        'cambiar el tamaño del formulario
        Principal.tam.CambiarTamaño(Me, Width, Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub


    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' The Finally block makes sure the base form's Dispose still runs if components.Dispose
        ' throws.
        Try
            ' Components are released only when Dispose is called explicitly and the container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    ''' <summary>
    ''' Grid columns are declared WithEvents so their events can be bound through Handles.
    ''' </summary>
    Friend WithEvents Mensaje As DataGridViewTextBoxColumn
    Friend WithEvents Modo As DataGridViewTextBoxColumn
    Friend WithEvents FechaVenta As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents NomCliente As DataGridViewTextBoxColumn
    Friend WithEvents Descuento As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents total As DataGridViewTextBoxColumn
    Friend WithEvents TipoEnvio As DataGridViewTextBoxColumn
    Friend WithEvents Reenviar As DataGridViewImageColumn
End Class
