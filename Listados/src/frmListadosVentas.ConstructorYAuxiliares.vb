''' <summary>
''' What the sales report menu uses and no file holds: its constructor and the helpers its report
''' buttons call. Its pieces name the connection, utilities and permissions differently; the
''' constructor hands the same objects to every name.
''' </summary>
Partial Public Class frmListadosVentas

    ''' <summary>The report names of the finished listings: neither they nor the report files are in the program, so they stay empty.</summary>
    Private ReadOnly MSGLitAbonos As String = ""
    Private ReadOnly MSGLitMvmtosDia As String = ""
    Private ReadOnly MSGLitCrDia As String = ""
    Private ReadOnly MSGLitFa As String = ""

    ''' <summary>The kinds of charge a listing can be limited to (tipoVenta).</summary>
    Private Class EnumTiposCobro
        Public Const Albaran As String = "ALBARAN"
    End Class

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        oConexionBD = _bd : oConexion = _bd : conexionBaseDatos = _bd
        oUtilidades = _ut : formUtilidades = _ut
        oPermisos = _empAcceso : permisoEmpleado = _empAcceso
        CadenaBD = _bd.conexion.ConnectionString
        InitializeComponent()
        Dim redimensionar As New Redimensionar.Redimensionar()
        redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        oRedimensionar = New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        colores = oRedimensionar
        oRedimensionar.ColorearFormulario(Me)
        vgRutaListados = Application.StartupPath
    End Sub

    ''' <summary>Allowed unless the employee's restrictions hold this button of this form (a notice is shown then).</summary>
    Private Function validarFechas(ByVal nombreBoton As String) As Boolean
        Return BotonPermitido(oPermisos, Me.Name, nombreBoton, esListados)
    End Function
    Private Function Accesible__Y__Panel_abierto(ByVal nombreBoton As String) As Boolean
        Return validarFechas(nombreBoton)
    End Function

    Private Sub ProcesoSeleccionado(ByVal mostrar As Boolean)
        Espera(oespera, mostrar)
    End Sub
    Private Sub fdesactivar(ByVal mostrar As Boolean)
        ProcesoSeleccionado(mostrar)
    End Sub

    ''' <summary>The report window with the listing's rows, or the no-data notice when it found nothing.</summary>
    Private Sub MostrarListado(ByVal lista As GenerarListado, ByVal nombreListado As String, ByVal impresora As String)
        If Not AbrirInforme(lista, nombreListado, impresora) Then
            frNoHayDatos.Visible = True
            tmrNoHayDatos.Enabled = True
        End If
    End Sub
    Private Sub Escribir(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(oListado, nombreListado, impresora)
    End Sub
    Private Sub seleccionado(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(GenerarListado, nombreListado, impresora)
    End Sub

End Class
