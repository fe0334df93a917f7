''' <summary>
''' What the workshop report menu uses and no file holds: how the main menu opens it (Instance), its
''' constructor, and the helpers its pieces call. The pieces come from several versions of the form
''' and each names the connection, the utilities, the permissions, the wait window and the report
''' under its own words; the constructor hands the same objects to all of those names, and each
''' piece's helper does the same job as the others.
''' </summary>
Partial Public Class frmtalleres

    ''' <summary>The key of the finished-listing caption, a hidden text of the program.</summary>
    Private Const _Tfactura As Integer = 0
    ''' <summary>Where the e-invoicing (.fae) files of the demo installation are kept.</summary>
    Private ReadOnly _RutaFacturae As String = Application.StartupPath & "\"
    ''' <summary>The report the historic listings load (their name is not in the program).</summary>
    Private ReadOnly _NombreTemporales As String = ""
    Private ReadOnly Titulo_facturas_x_subsecciones As String = ""

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        cnn = _bd : _con = _bd : BaseDatos = _bd : conBD = _bd : Conexion_BD = _bd : _Conexion = _bd : conexion = _bd : sqlBD = _bd
        u = _ut : u1 = _ut : utiles = _ut : usuario = _ut : G_Utilidades = _ut : _Utilidades = _ut : disco = _ut : Utilidades = _ut
        PermisosEmpleado = _empAcceso : permisos = _empAcceso
        cadena_conexion = _bd.conexion.ConnectionString
        InitializeComponent()
        Dim redimensionar As New Redimensionar.Redimensionar()
        redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        coloreador = New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        colores = coloreador : _Colorear = coloreador
        coloreador.ColorearFormulario(Me)
        Inicializado = True
    End Sub

    ''' <summary>One menu at a time: a second call brings the open one to the front.</summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmtalleres
        Get
            If _instance Is Nothing Then
                _instance = New frmtalleres(_bd, _ut, _empAcceso)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Private Sub frmtalleres_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

#Region "Permiso del botón (pComprobarPermisos) con los nombres de cada pieza"
    Private Function ComprobarUsuarioAdministrador(ByVal nombreBoton As String) As Boolean
        Return pComprobarPermisos(nombreBoton)
    End Function
    Private Function HacerControles(ByVal nombreBoton As String) As Boolean
        Return pComprobarPermisos(nombreBoton)
    End Function
    Private Function Control_Sesion_Activa(ByVal nombreBoton As String) As Boolean
        Return pComprobarPermisos(nombreBoton)
    End Function
    Private Function MostrarMensajePregunta(ByVal nombreBoton As String) As Boolean
        Return pComprobarPermisos(nombreBoton)
    End Function
    Private Function PasarFecha(ByVal nombreBoton As String) As Boolean
        Return pComprobarPermisos(nombreBoton)
    End Function
    Private Function ValidarCampos(ByVal nombreBoton As String) As Boolean
        Return pComprobarPermisos(nombreBoton)
    End Function
#End Region

#Region "Ventana de espera mientras se crea el listado"
    Private Sub MostrarCajaEspera(ByVal mostrar As Boolean)
        Espera(_frmEspera, mostrar)
    End Sub
    Private Sub FormEsperar(ByVal mostrar As Boolean)
        MostrarCajaEspera(mostrar)
    End Sub
    Private Sub ProgresoTrabajo(ByVal mostrar As Boolean)
        MostrarCajaEspera(mostrar)
    End Sub
    Private Sub ActivarPanelEspera(ByVal mostrar As Boolean)
        MostrarCajaEspera(mostrar)
    End Sub
    Private Sub CrearBarraCarga(ByVal mostrar As Boolean)
        MostrarCajaEspera(mostrar)
    End Sub
    Private Sub MostrarPanelGenerandoListado(ByVal mostrar As Boolean)
        MostrarCajaEspera(mostrar)
    End Sub
    Private Sub LockControls(ByVal mostrar As Boolean)
        MostrarCajaEspera(mostrar)
    End Sub
#End Region

#Region "El informe del listado terminado, con los nombres de cada pieza"
    ''' <summary>
    ''' Opens the report window with the listing's rows, or shows the no-data notice when the
    ''' listing found nothing. The printer is used only when one is named.
    ''' </summary>
    Private Sub MostrarListado(ByVal lista As GenerarListado, ByVal nombreListado As String, ByVal impresora As String)
        If Not AbrirInforme(lista, nombreListado, impresora) Then
            frNoHayDatos.Visible = True
            tmrNoHayDatos.Enabled = True
        End If
    End Sub
    Private Sub AbrirVentaPDF(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(listado, nombreListado, impresora)
    End Sub
    Private Sub impresion(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(listado, nombreListado, impresora)
    End Sub
    Private Sub LlamarAFuncionExterna(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(gListados, nombreListado, impresora)
    End Sub
    Private Sub CargarFicheroTemporal(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(listado, nombreListado, impresora)
    End Sub
    Private Sub MostrarInforme(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(_Listado, nombreListado, impresora)
    End Sub
    Private Sub MostrarMensaje(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(listado, nombreListado, impresora)
    End Sub
    Private Sub DesbloquearControles(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(listado, nombreListado, impresora)
    End Sub
#End Region

End Class
