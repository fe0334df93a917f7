' Sets up the expense entry form. Both constructors store a database connection and a utilities
' object, then run the shared initialization. That initialization builds the controls, scales them
' to the screen and colours them, then picks a default image path and database name from the
' connection string. A shared property hands out one form instance, and Dispose releases the
' designer components before the base form.
Imports ConexionBD
Imports Avisos.Avisar
Imports Redimensionar
Imports PanelTactil.PanelTactil
Imports Utilidades
Imports Proveedores
Imports FormasPago
Imports PermisosEmpleado

Partial Public Class frmAltaGastos
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Stays empty unless the connection string matches one of the markers checked in
    ''' InicializaVariables.
    ''' </summary>
    Dim ruta_imagen_pordefecto As String = ""

    Dim ruta_imagenes As String = ""
    Dim _conexion As ConexionBD.ConexionBD
    Dim ut As Utilidades.Utilidades1
    Dim cColores As Redimensionar.Colorear

    Private Shared miInstancia As frmAltaGastos

    ''' <summary>
    ''' Keeps this value unless InicializaVariables finds one of the third branch's markers in the
    ''' connection string.
    ''' </summary>
    Dim _bdatos As String = "Academia"



    Dim sinDatosIniciales As Boolean = False

    Dim mColores() As Color = {Color.Honeydew, Color.LightGreen, Color.MediumSpringGreen, Color.DarkSeaGreen}

    Dim gl_CodDireccion As Long = -1
    Dim gl_CodProveedor As Long = -1

    Dim telefonoPrincipalInicialCodPaisANT As String = ""
    Dim telefonoPrincipal1InicialCodPaisANT As String = ""
    Dim telefonoPrincipal2InicialCodPaisANT As String = ""

    Dim primeraVez As Boolean = False


    '#########################################################################################################################################################
    '#########################################################################################################################################################


    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1)
        ' Uses the caller's connection and utilities, which InicializaVariables reads, so both
        ' must be set.
        MyBase.New()
        _conexion = _bd
        ut = _ut
        InicializaVariables()
    End Sub
    Public Sub New()
        MyBase.New()
        ' Opens its own connection and builds the utilities on it, passing a fixed permissions
        ' argument.
        _conexion = ConexionBD.ConexionBD.AbrirConexion
        ut = New Utilidades.Utilidades1(_conexion.conexion, "CGARMELIO-PC\MSSQLSERVER2", My.Application.Info.ProductName, "SINPERMISOS", Application.StartupPath)

        InicializaVariables()

    End Sub
#End Region


    '#########################################################################################################################################################
    '#########################################################################################################################################################

#Region "Inicio"
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1) As frmAltaGastos
        Get
            ' Only the first call builds the form with the given arguments; later calls ignore
            ' them and bring the existing form to the front.
            If miInstancia Is Nothing Then
                miInstancia = New frmAltaGastos(_bd, _ut)
            Else
                miInstancia.Activate()
            End If
            Return miInstancia
        End Get
    End Property

    ''' <summary>
    ''' Order matters: InitializeComponent must run first, because the resize and colour steps act
    ''' on the controls it creates. Both constructors set _conexion and ut before calling this,
    ''' since the colouring reads them.
    ''' </summary>
    Private Sub InicializaVariables()
        'iniciar el componente
        Me.InitializeComponent()

        'llama al metodo de redimensionar el formulario
        Dim r As New Redimensionar.Redimensionar
        ' Scales the form from its designed size to the primary screen's working area.
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'cambia los colores
        cColores = New Colorear(_conexion.conexion, ut.disco_num, ut.proc)
        cColores.ColorearFormulario(Me)
        ' Comparisons ignore case by converting the string first, and the first matching branch
        ' wins. A string with both this marker and "ocean" takes this branch, so the database name
        ' stays "Academia".
        If UCase(_conexion.conexion.ConnectionString).Contains("ZALNEVEX31") Then
            ruta_imagen_pordefecto = "C:\ZALNEVEX31\Imagenes\CRM\ImagenesContactos\Zalnevex31_logo.jpg"
        ElseIf UCase(_conexion.conexion.ConnectionString).Contains("BDCLINIC") Then
            ruta_imagen_pordefecto = ""
        ElseIf (LCase(_conexion.conexion.ConnectionString).Contains("osk")) Or (LCase(_conexion.conexion.ConnectionString).Contains("ocean")) Or (LCase(_conexion.conexion.ConnectionString).Contains("balboa")) Then
            ' Only this branch changes the database name.
            _bdatos = "BD_OCEAN_SK"
            ruta_imagen_pordefecto = "C:\ZALNEVEX31\Imagenes\CRM\ImagenesContactos\Zalnevex31_logo.jpg"
        End If
    End Sub


#End Region
    <DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal; Finally makes sure the base form
            ' is disposed even if that step throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
