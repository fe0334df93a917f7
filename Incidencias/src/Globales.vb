''' <summary>
''' What the incident screens share. Their code names the globals of the program it was written for
''' (cfg, cBD, conexionBDLocal, VG, DatosUsuario ...); here each is joined to the one connection,
''' helper set and employee that frmPrincipal is given, so all the screens work on the same data.
''' </summary>
Friend Module Globales

    Friend gb As ConexionBD.ConexionBD
    Friend ut As Utilidades.Utilidades1
    Friend empleadoAcceso As PermisosEmpleado.PermisosEmpleado
    Friend sugerencia As Boolean

    ' The same connection under the names the screens read it by.
    Friend ReadOnly Property cfg As ConexionBD.ConexionBD
        Get
            Return gb
        End Get
    End Property
    Friend ReadOnly Property cBD As ConexionBD.ConexionBD
        Get
            Return gb
        End Get
    End Property
    Friend ReadOnly Property conexionBDLocal As ConexionBD.ConexionBD
        Get
            Return gb
        End Get
    End Property

    ''' <summary>This machine's disk and processor, as the helper set holds them.</summary>
    Friend ReadOnly Property equipo As Utilidades.Utilidades1
        Get
            Return ut
        End Get
    End Property

    ''' <summary>The employee at the program, who creates and changes the incidents.</summary>
    Friend ReadOnly Property usuario_logeado As PermisosEmpleado.PermisosEmpleado
        Get
            Return empleadoAcceso
        End Get
    End Property

    ''' <summary>True while the database connection is open.</summary>
    Friend ReadOnly Property conectado As Boolean
        Get
            Return gb IsNot Nothing AndAlso gb.conexion IsNot Nothing AndAlso gb.conexion.State = ConnectionState.Open
        End Get
    End Property

    Friend procesoActivo As Boolean
    Friend inglés As Boolean = False
    Friend TareasEmpresariales As Boolean = False
    Friend permisosUsuario As New DerechosUsuario

    Friend Const formatoFecha As String = "dd/MM/yyyy"
    Friend Const FORMATO_MY_SQL As String = "yyyy-MM-dd"
    Friend Const TituloMensaje As String = "Incidencias"

    Friend Const ESTADO_INCIDENCIA_ABIERTA As Integer = 1
    Friend Const ESTADO_INCIDENCIA_DELEGADA As Integer = 2
    Friend Const ESTADO_INCIDENCIA_CERRADA As Integer = 3
    Friend Const TIPO_INCIDENCIA_INTERNA As Integer = 1
    Friend Const TIPO_INCIDENCIA_EXTERNA As Integer = 2
    Friend Const TIPO_INCIDENCIA_REA As Integer = 3

    ''' <summary>Rights of the user on the incident detail: none unless set.</summary>
    Friend Class DerechosUsuario
        Public view As Boolean = False
        Public clienteSC As Boolean = False
    End Class

    Friend Class traduce_mensajes
        Public Const cambioSatisfactorio As String = "Cambio realizado correctamente"
    End Class

    Friend Class Textos
        Public Const CreadoEl As String = "Creado el "
        Public Const A As String = " a las "
        Public Const ConfirmaEstablecer As String = "¿Confirma que desea establecer la incidencia como "
        Public Const En_proceso As String = "En proceso"
        Public Const Cerrada As String = "Cerrada"
        Public Const VentanaConfirmar As String = "Confirmar"
        Public Const AsuntoCambioEstadoIncidencia As String = "Cambio de estado de su incidencia - "
    End Class

    Friend Enum EstadoIncidencia
        Abierto = 1
        EnProceso = 2
        Cerrado = 3
    End Enum

    ''' <summary>The query of one incident of t_Incidencia and the filters added to it.</summary>
    Friend Class Consultas_SQL
        Public Const t_Incidencia As String = "SELECT * FROM t_Incidencia WHERE ID="
        Public Const t_Incidencia_and_idCliente As String = " AND idCliente="
        Public Const t_Incidencia_and_tienda As String = " AND tienda="
    End Class

End Module

''' <summary>The incident being looked at: its notes go with the state-change e-mails.</summary>
Friend Class Incidencia
    Public observaciones As String = ""
End Class

''' <summary>The current user, connection and settings as the state-change screen reads them.</summary>
Friend NotInheritable Class DatosUsuario
    Friend Shared ReadOnly Property usuarioActual As ConexionBD.ConexionBD
        Get
            Return gb
        End Get
    End Property
    Friend Shared ReadOnly Property empleadoActual As PermisosEmpleado.PermisosEmpleado
        Get
            Return empleadoAcceso
        End Get
    End Property
    Friend Shared ReadOnly Property configuracion As ConfiguracionIncidencias
        Get
            Return New ConfiguracionIncidencias(gb, ut)
        End Get
    End Property
    Friend Shared Incidencia As New Incidencia
    Friend Const FormatoFecha As String = Globales.formatoFecha
End Class

''' <summary>
''' The helper set as the mailer takes it, with the name of the company that signs the e-mails
''' (NombreBD of the settings row that 039 keeps).
''' </summary>
Friend Class ConfiguracionIncidencias
    Inherits Utilidades.Utilidades1

    Public ReadOnly NOMBRE_EMPRESA As String = ""

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal utilidades As Utilidades.Utilidades1)
        MyBase.New(bd.conexion, utilidades.disco_num, utilidades.proc, utilidades.terminal, Application.StartupPath)
        Dim dt As DataTable = bd.ConsultaBD_DataTable("SELECT NombreBD FROM configuracion")
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("NombreBD")) Then
            NOMBRE_EMPRESA = dt.Rows(0)("NombreBD")
        End If
    End Sub
End Class

''' <summary>
''' What the notify screen shares with the incident screen: the connection, the employees that can
''' be notified (as touch-panel tiles) and those picked, and the customer of the incident.
''' </summary>
Friend NotInheritable Class VG
    Friend Shared ReadOnly Property conexion As ConexionBD.ConexionBD
        Get
            Return gb
        End Get
    End Property
    ''' <summary>The mailer's helper set.</summary>
    Friend Shared ReadOnly Property emailCuentaEnvio As Utilidades.Utilidades1
        Get
            Return ut
        End Get
    End Property
    Friend Shared ReadOnly Property esSugerencia As Boolean
        Get
            Return sugerencia
        End Get
    End Property
    Friend Shared listaFormulSelecciEmple As New List(Of empleados)
    Friend Shared listaPanelEmpleado As New List(Of Object)
    Friend Shared mostrarImagenEmpl As Boolean = True
    Friend Shared empresaNombre As String = ""
    Friend Shared empresaEmail As String = ""
    Friend Shared empresaEmailCuenta As String = ""
    Friend Shared empresaProveedor As String = ""

    Friend Class empleados
        Public codigo As String
        Public nombre As String
        Public apellidos As String
        Public email As String
    End Class
End Class

Namespace Global.PermisosEmpleado
    ''' <summary>
    ''' The incident rights of the employee at the program: 1 when it may change an incident's state.
    ''' </summary>
    Public NotInheritable Class PermisoEmpleado
        Public Shared ModificarEstado As Integer = 1
    End Class
End Namespace
