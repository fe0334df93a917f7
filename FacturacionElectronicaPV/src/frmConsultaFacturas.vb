' Sets up the shared state and start-up sequence of a Windows Forms window. The constructor stores
' the given connection in the shared Principal.con, builds the designer controls, and then colours
' the form and resizes it to the primary screen. Dispose releases the designer component container
' before the base form cleans up.
Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.Xml
Imports ComunicacionAlvatec.Modelos
Imports ComunicacionAlvatec.Modelos.ResponseModelos
Imports ComunicacionAlvatec.UtilidadAPI
Imports FirmaXadesNet
Imports Newtonsoft.Json
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Web
Imports System.ServiceModel
Imports System.Data.OleDb
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    Dim cg As ColorearNet

    Dim listaArchivosBorrar As List(Of String) = New List(Of String)

    Dim claveSeleccionada As String

    Dim numPosReenvio As String = "" '0 = todos, 1 = recibidos, 2 = rechazados

    Dim contImpuesto As Double
    Dim contTotal As Double
    ''' <summary>
    ''' Carga holds the text form of False, not a Boolean, so any comparison against it must use a
    ''' string.
    ''' </summary>
    Dim Carga As String = CStr(False)
    Dim mensajeEstado As String
    Dim dsFacturas As DataSet
    Private contMes As Integer = 0
    Dim rango As Integer = 15
    Dim qrEmpresa As String = Cadenas.Obtener(12366)

    Dim respuestaEnvio As EnviarFacturaPV_R
    Dim WithEvents mThreadCarga As Thread

    Dim verEnvio As Boolean = False

    Friend nombreHijo As String = Cadenas.Obtener(76991)

    Dim bindingSourceGrid As New BindingSource

    Friend conexionAccess As OleDbConnection

    Dim tieneConexion As Boolean = False


    Dim TipoFichero As String = ""
    Dim RutaYNombreFichero As String = ""
    Dim NumSerie As String = ""
    Dim NumSerieFactura As String = ""

    Dim rowHija As EmisorPV

    Dim envioCorrecto As Boolean
    Dim RutaFactura As String
    Dim UnidadNegocio As String

    Dim xmlFactura As XmlDocument = Nothing

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Mensaje As DataGridViewTextBoxColumn
    Friend WithEvents FechaVenta As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents NomCliente As DataGridViewTextBoxColumn
    Friend WithEvents Descuento As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents total As DataGridViewTextBoxColumn
    Friend WithEvents TipoEnvio As DataGridViewTextBoxColumn
    Friend WithEvents Reenviar As DataGridViewImageColumn

    Public Sub New(ByVal bd As ConexionNet)

        ' This must run before lanzarPrincipal, because the ColorearNet built there reads
        ' Principal.con.
        Principal.con = bd._conexion

        InitializeComponent()
        ' This is called after InitializeComponent so that the colouring and resizing reach
        ' controls that already exist.
        lanzarPrincipal()

    End Sub

    Public Sub lanzarPrincipal()

        'COLORES 
        bajarColores()

        'COLORES
        cg = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + Cadenas.Obtener(12366) + Me.GetType().ToString)
        ' The ColorearNet built just above gets the shared connection and a key made of the
        ' assembly name, a fixed text and this form's full type name, and is then applied to this
        ' form.
        cg.ColorearFormulario(Me)

        ' The form is scaled from its current size to the primary screen's working area, which
        ' leaves out the taskbar.
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)

    End Sub

    'Descripción: Limpiamos los recursos que esté usando el formulario
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, and only if it was ever
            ' created; the Finally block still runs the base Dispose if this throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
