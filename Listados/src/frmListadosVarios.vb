' Builds a form that offers a range of listing buttons and adapts its layout to the database it is
' connected to. A constructor receives or opens the connection, the utilities object and the
' employee permissions, and then calls com. com resizes the form to the screen, colours it, and
' hides or moves certain panels depending on the connection string. The shared Instance property
' keeps a single form alive and brings it to the front on later requests. obtenerNombreBD derives
' an upper-case database name from the connection, and com stores it in nombreBD.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading.Thread
Imports ConexionBD.ConexionBD
Imports PermisosEmpleado
Imports Utilidades
Imports Redimensionar
Imports Utilidades.Utilidades1

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmListadosVarios
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    Private _empAcceso As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Set to True by com in both branches that hide the extra panels, so it records that the
    ''' reduced layout is in use.
    ''' </summary>
    Private esSTOKCenter As Boolean = False
    Private _ut As Utilidades.Utilidades1
    Dim coloreador As Colorear
    ''' <summary>
    ''' Filled by com from obtenerNombreBD, so it is always upper case.
    ''' </summary>
    Private nombreBD As String
    Private idAlmacen As String = ""
    ''' <summary>
    ''' Holds the single form returned by Instance; while it is set, Instance creates no new form.
    ''' </summary>
    Private Shared myFormListadosVarios As frmListadosVarios
    Private components As System.ComponentModel.IContainer
    Dim _frEspera As frmEspera
    Private c_conexion As ConexionBD.ConexionBD
    Private _oGenerarListado As GenerarListado
    Private th As Threading.Thread
    ''' <summary>
    ''' Fixed document-type texts kept as constants so every comparison uses the same spelling.
    ''' </summary>
    Const cFactura As String = "FACTURA"
    Const cAlbaran As String = "ALBARAN"
    Const cPresupuesto As String = "PRESUPUESTO"
#End Region
#Region "Controles"
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents cmdUnServicio As System.Windows.Forms.Button
    Friend WithEvents cmdUnProducto As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXZonas As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXSecciones As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents cmdProductosNoVendidos As System.Windows.Forms.Button
    Friend WithEvents cmdClientesXImporte As System.Windows.Forms.Button
    Friend WithEvents cmdValesDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdHistVentasXCliente As System.Windows.Forms.Button
    Friend WithEvents cmdTarjetasRegalo As System.Windows.Forms.Button
    Friend WithEvents cmdHistCliente_Productos As System.Windows.Forms.Button
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents frNoHayDatos As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tmrNoHayDatos As System.Windows.Forms.Timer
    Friend WithEvents bt_sto As System.Windows.Forms.Button
    Friend WithEvents PanelGrati As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frGarravio As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cmdEtiquetas As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents cmdProveedoresXImporte As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents cmdProductosCreacion As Button
#End Region
#Region "Constructores"
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD,
                   ByVal _ut As Utilidades.Utilidades1,
                   ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)

        c_conexion = _bd
        Me._ut = _ut
        Me._empAcceso = _empAcceso
        ' Copies the connection and utilities into the further names cbd, conex, conect,
        ' Utilidades and objUtilidades, so code that reads those names sees these same objects.
        cbd = _bd : conex = _bd : conect = _bd
        Utilidades = _ut : objUtilidades = _ut
        InitializeComponent()

        ' com must run after InitializeComponent, because it resizes, colours, moves and hides
        ' controls that must already exist.
        com()
        ' coloreador is only assigned inside com, so this line has to follow the call.
        ObjColores = coloreador
    End Sub

    Public Sub New()

        ' A failure to open the connection is swallowed here, and the check below then skips the
        ' rest of the setup.
        Try
            c_conexion = ConexionBD.ConexionBD.AbrirConexion()
        Catch ex As Exception
        End Try

        ' The utilities, permissions and com are set up only when a connection exists and is open;
        ' otherwise the form keeps none of them.
        If c_conexion IsNot Nothing AndAlso c_conexion.conexion.State = ConnectionState.Open Then
            _ut = New Utilidades.Utilidades1(c_conexion.conexion,
                                            "TALLJOYAS.FDB",
                                            "SYSDBA",
                                            "masterkey",
                                            System.Windows.Forms.Application.StartupPath)
            _empAcceso = New PermisosEmpleado.PermisosEmpleado(CStr(2), "FRMENTRADAS")

            com()
        End If

    End Sub

    Shared Shadows ReadOnly Property Instance(
    ByVal _bd As ConexionBD.ConexionBD,
    ByVal _ut As Utilidades.Utilidades1,
    ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmListadosVarios
        Get
            ' The arguments are used only on the first call; later calls return the existing form
            ' unchanged and just activate it.
            If myFormListadosVarios Is Nothing Then
                myFormListadosVarios = New frmListadosVarios(_bd, _ut, _empAcceso)
            Else
                myFormListadosVarios.Activate()
            End If
            Return myFormListadosVarios
        End Get
    End Property
#End Region
#Region "Métodos"
    Private Sub com()
        'miraremos cómo está la configuración
        setConfiguracionBotonesGuardar()
        ' Reads the name after setConfiguracionBotonesGuardar and before resizing, so the value is
        ' ready before any later step.
        nombreBD = obtenerNombreBD()

        Dim redimensionador As Redimensionar.Redimensionar = New Redimensionar.Redimensionar

        ' Scales every control from the form's design size to the working area of the primary
        ' screen, for example from 800x600 to 1920x1040.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, (Screen.PrimaryScreen.WorkingArea.Width), (Screen.PrimaryScreen.WorkingArea.Height))

        'hay que colorear los distintos botones
        Me.coloreador = New Colorear(c_conexion.conexion, _ut.disco_num, _ut.proc)
        Me.coloreador.ColorearFormulario(Me)

        ' Lower-casing the connection string makes this check case-insensitive; every connection
        ' that lacks this file name takes the reduced layout.
        If Not (LCase(c_conexion.conexion.ConnectionString).Contains("garravio.fdb")) Then
            esSTOKCenter = True

            '------cambio de posición del botón--------
            frGarravio.Location = Panel5.Location
            ' Places the frGarravio panel where bt_sto sits, and only then hides it; setting
            ' Location first is overwritten by these two lines.
            frGarravio.Left = bt_sto.Left
            frGarravio.Top = bt_sto.Top
            '----------------------------------------------------------
            frGarravio.Visible = False
            Panel5.Visible = False
            ' This branch also hides PanelGrati, which the ElseIf branch leaves as it is.
            PanelGrati.Visible = False


        ElseIf LCase(c_conexion.conexion.ConnectionString).Contains("torbenor") _
            Or LCase(c_conexion.conexion.ConnectionString).Contains("lantario") _
            Or LCase(c_conexion.conexion.ConnectionString).Contains("rentelio") Then
            ' Reached only when the connection string does contain the file name tested above and
            ' also one of these three words; it hides the same two panels but keeps PanelGrati.
            esSTOKCenter = True
            '------cambio de posición del botón--------
            frGarravio.Location = Panel5.Location
            frGarravio.Left = bt_sto.Left
            frGarravio.Top = bt_sto.Top
            '----------------------------------------------------------

            frGarravio.Visible = False
            Panel5.Visible = False

        End If

        If c_conexion.conexion.ConnectionString().Contains("GARNELIA") Then
        End If

        ' The calendar image list is loaded last, after the layout and colours are final.
        Me.cargarImageListCalendario()

    End Sub

    Public Function obtenerNombreBD() As String
        Dim _nombre As String = ""
        ' Takes the file part of DataSource and cuts it at ".FDB"; for "C:\Datos\TIENDA.FDB" this
        ' gives "TIENDA". Split is case-sensitive here, so "tienda.fdb" is not cut and becomes
        ' "TIENDA.FDB" after UCase.
        _nombre = Split(Path.GetFileName(c_conexion.conexion.DataSource), ".FDB")(0)
        If LCase(c_conexion.conexion.ConnectionString).Contains("torbenor") _
            Or LCase(c_conexion.conexion.ConnectionString).Contains("dalmevo") Then

            ' For connection strings containing either of these words, the Database property
            ' replaces the name taken from the file.
            _nombre = c_conexion.conexion.Database
        End If


        ' Upper-casing makes the returned name consistent whichever source it came from.
        Return UCase(_nombre)
    End Function


#End Region
End Class
