Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
''' <summary>
''' Los valores del arranque con los nombres que les da la edición TalmeLin del menú (copia de otra
''' versión): la base de datos, la conexión, el disco, el procesador y la clave del equipo, la empresa y
''' el ejercicio, el título y la fecha de la versión. Cada nombre se lee donde la edición estándar lee el
''' valor del arranque (los formularios a los que los pasa tienen esos parámetros).
''' </summary>
Friend Module NombresTalmeLin
    Friend ReadOnly Property miConexion As ConexionBD.ConexionBD
        Get
            Return StartupModule.Database
        End Get
    End Property
    Friend ReadOnly Property Conexion As ConexionBD.ConexionBD
        Get
            Return StartupModule.Database
        End Get
    End Property
    Friend ReadOnly Property BaseDatos As ConexionBD.ConexionBD
        Get
            Return StartupModule.Database
        End Get
    End Property
    Friend ReadOnly Property gclase_BD_Info_Cliente As ConexionBD.ConexionBD
        Get
            Return StartupModule.Database
        End Get
    End Property
    Friend ReadOnly Property dbSistema As ConexionBD.ConexionBD
        Get
            Return StartupModule.Database
        End Get
    End Property

    Friend ReadOnly Property ADMINISTRADOR As OleDbConnection
        Get
            Return StartupModule.Connection
        End Get
    End Property
    Friend ReadOnly Property usuSistema As OleDbConnection
        Get
            Return StartupModule.Connection
        End Get
    End Property
    Friend ReadOnly Property gstr_USUARIO_ONLINE As OleDbConnection
        Get
            Return StartupModule.Connection
        End Get
    End Property
    Friend ReadOnly Property conBUFE As OleDbConnection
        Get
            Return StartupModule.Connection
        End Get
    End Property

    ''' <summary>El disco del equipo (código de producto).</summary>
    Friend ReadOnly Property FECHASISTEMA As String
        Get
            Return StartupModule.ProductCode
        End Get
    End Property
    Friend ReadOnly Property IdCentral As String
        Get
            Return StartupModule.ProductCode
        End Get
    End Property
    Friend ReadOnly Property gstr_PASSWORD_ONLINE As String
        Get
            Return StartupModule.ProductCode
        End Get
    End Property
    Friend ReadOnly Property DireccionNegocio As String
        Get
            Return StartupModule.ProductCode
        End Get
    End Property
    Friend ReadOnly Property g_nombreEmpresaConta As String
        Get
            Return StartupModule.ProductCode
        End Get
    End Property

    ''' <summary>El procesador del equipo.</summary>
    Friend ReadOnly Property SISTEMA_OPERATIVO As String
        Get
            Return StartupModule.ProcessorId
        End Get
    End Property
    Friend ReadOnly Property iTpvModoRegistro As String
        Get
            Return StartupModule.ProcessorId
        End Get
    End Property
    Friend ReadOnly Property P_i_TIPO_CONEX_ONLINE As String
        Get
            Return StartupModule.ProcessorId
        End Get
    End Property
    Friend ReadOnly Property PuertoServer As String
        Get
            Return StartupModule.ProcessorId
        End Get
    End Property
    Friend ReadOnly Property ConexionWEB As String
        Get
            Return StartupModule.ProcessorId
        End Get
    End Property
    Friend ReadOnly Property g_CodEmpresa As String
        Get
            Return StartupModule.ProcessorId
        End Get
    End Property

    ''' <summary>La clave del procesador del equipo.</summary>
    Friend ReadOnly Property PROCESADOR_DE_AZURE As String
        Get
            Return StartupModule.ProcessorKey
        End Get
    End Property
    Friend ReadOnly Property IdUsuario As String
        Get
            Return StartupModule.ProcessorKey
        End Get
    End Property
    Friend ReadOnly Property P_VERSION_TALMELIN As String
        Get
            Return StartupModule.ProcessorKey
        End Get
    End Property
    Friend ReadOnly Property g_AnoConta As String
        Get
            Return StartupModule.ProcessorKey
        End Get
    End Property

    Friend ReadOnly Property ID_SERIE_TPV As Long
        Get
            Return StartupModule.CompanyId
        End Get
    End Property
    Friend ReadOnly Property ID_TRAMO As Integer
        Get
            Return StartupModule.YearId
        End Get
    End Property
    Friend ReadOnly Property DBT_TITLE As String
        Get
            Return AppInfo.SettingPrimary
        End Get
    End Property
    Friend ReadOnly Property Fecha_Alta_Versiones As Date
        Get
            Return StartupModule.ReferenceDate
        End Get
    End Property
    Friend ReadOnly Property AvisosSincronizar As Boolean
        Get
            Return StartupModule.ShowMainForm
        End Get
    End Property
    ''' <summary>La edición instalada y la de varios talleres, como las comparan las otras ediciones del menú.</summary>
    Friend ReadOnly Property VERSION_INSTALADA As String
        Get
            Return StringTable.ReadEncodedString(2683)
        End Get
    End Property
    Friend ReadOnly Property VERSION_MULTITALLER As String
        Get
            Return StringTable.ReadEncodedString(2767)
        End Get
    End Property
    Friend Const LICENCIA_CADUCADA As Integer = Utilidades.Utilidades1.Licencias.modoCaducado

    ''' <summary>La licencia de este equipo.</summary>
    Friend ReadOnly Property db As Utilidades.Utilidades1
        Get
            Return New Utilidades.Utilidades1(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, StringTable.ReadEncodedString(2683), AppInfo.StartupDirectory)
        End Get
    End Property

    Friend Function ObtenerIDAzure() As String
        Return StartupModule.ReadProcessorName()
    End Function
    Friend Function ObtenerNombreTipoLic(ByVal tipo As Integer) As String
        Return StartupModule.GetMessageForCode(tipo)
    End Function
    Friend Function DevuelveNombreTipoLic(ByVal tipo As Integer) As String
        Return StartupModule.GetMessageForCode(tipo)
    End Function
    Friend Sub rellenarPromoOferta(ByVal fechaInicio As Date, ByVal horas As Long, ByVal etiqueta As Label, ByVal panel As Panel, ByVal temporizador As Timer)
        StartupModule.UpdateRemainingTimeLabel(fechaInicio, horas, etiqueta, panel, temporizador)
    End Sub
    Friend Sub Mostrar_Tiempo_Restante_Promo(ByVal fechaInicio As Date, ByVal horas As Long, ByVal etiqueta As Label, ByVal panel As Panel, ByVal temporizador As Timer)
        StartupModule.UpdateRemainingTimeLabel(fechaInicio, horas, etiqueta, panel, temporizador)
    End Sub
    Friend Sub gc_VECES_COMPRADA(ByVal idPromocion As Long)
        StartupModule.SaveStatusMessage(idPromocion)
    End Sub
    Friend Sub ComprarNuevoProducto(ByVal idPromocion As Long)
        StartupModule.SaveErrorMessage(idPromocion)
    End Sub
End Module

''' <summary>Los datos globales de la edición TalmeLin: el equipo (disco y procesador), la conexión y la sesión.</summary>
Friend NotInheritable Class Globales
    Friend Shared ReadOnly Property NumeroEmpresa As String
        Get
            Return StartupModule.ProductCode
        End Get
    End Property
    Friend Shared ReadOnly Property NumeroIdioma As String
        Get
            Return StartupModule.ProcessorId
        End Get
    End Property
    Friend Shared ReadOnly Property Conexion As OleDbConnection
        Get
            Return StartupModule.Connection
        End Get
    End Property
    Friend Shared ReadOnly Property Sesion As ConexionBD.ConexionBD
        Get
            Return StartupModule.Database
        End Get
    End Property
End Class

''' <summary>
''' Stand-in for the hidden texts of the TalmeLin edition (its web addresses, the promotions' ids, the
''' licence codes that need no notice, the date formats, the message title): their definitions are not in
''' the tree, and like the program's encoded getters each gives the empty value.
''' </summary>
Friend Module TextosTalmeLin
    Friend Const PATH_WEB As String = ""
    Friend Const PATH_EMAIL As String = ""
    Friend Const PATH_FACEBOOK As String = ""
    Friend Const PATH_TELEFONO As String = ""
    Friend Const PATH_VIDEO_2 As String = ""
    Friend Const PATH_COMPRAR_LICENCIA As String = ""
    Friend Const PATH_WEB_DESCARGA_APPS As String = ""
    Friend Const ID_PROMO_OFERTA_DEREMATE As String = ""
    Friend Const ID_PROMO_GRATIS As String = ""
    Friend Const AZ_CODIGO_FIN_10 As String = ""
    Friend Const AZ_CODIGO_FIN_2 As String = ""
    Friend Const g_valorFmtFecha As String = ""
    Friend Const g_valorFmtFechaHora As String = ""
    Friend Const TITULO_MSG As String = ""
    Friend Function GoTo5() As String
        Return ""
    End Function
End Module

''' <summary>
''' Los permisos del módulo que el menú TalmeLin aplica al crearse (con el módulo vacío, los del propio
''' menú). Ningún archivo dice qué permisos son ni a qué controles: las restricciones de cada empleado
''' las aplica el menú al entrar el empleado (ComprobarPermisos), así que aquí no se aplica nada más.
''' </summary>
Friend Class ControlPermisos
    Public Sub New(ByVal modulo As String, ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String)
    End Sub

    Public Sub AplicarPermisos()
    End Sub
End Class

Partial Public Class frmPrincipalTalmeLin
    ''' <summary>El panel de la marquesina que se está moviendo (el que deja menuAyuda).</summary>
    Private Property objTmpBoton As Object
        Get
            Return boton_Ayuda
        End Get
        Set(value As Object)
            boton_Ayuda = value
        End Set
    End Property

    ''' <summary>El principio de la oferta y sus horas, que Mostrar_Promo_1 cuenta.</summary>
    Private Property frmPrincipal_promo_1_VentasFechaVentaMan As Date
        Get
            Return HoraFinEspera
        End Get
        Set(value As Date)
            HoraFinEspera = value
        End Set
    End Property
    Private Property cmd_ventas_promo_1_Horas As Long
        Get
            Return TotalComprado
        End Get
        Set(value As Long)
            TotalComprado = value
        End Set
    End Property

    ''' <summary>El código de la licencia de este equipo, el que lee el menú al cargar.</summary>
    Private ReadOnly Property VersionCodigo As String
        Get
            Return Tipo_Lic
        End Get
    End Property

    Private Sub Ejecuta_Promo_1(ByVal sender As Object, ByVal e As EventArgs)
        cmdComprar_Click(sender, e)
    End Sub

    Private Sub CalcularTemporizadorCaja()
        Mostrar_Promo_1()
    End Sub

    ''' <summary>Cierto (tras el aviso) si la licencia no deja abrir el módulo.</summary>
    Private Function ModuloCaducado() As Boolean
        Return ComprobarFechasCaducidadLicenciaYAvisos()
    End Function
    Private Function VarSistema() As Boolean
        Return ComprobarFechasCaducidadLicenciaYAvisos()
    End Function

    ''' <summary>Cierto si el empleado puede usar el botón (por su nombre, su etiqueta o el propio botón).</summary>
    Private Function SeleccionarFormularioPermisos(ByVal nombre As String) As Boolean
        Return ComprobarPermisos(nombre)
    End Function
    Private Function ComprobarPermisoUsuario(ByVal nombre As Object) As Boolean
        Return ComprobarPermisos(CStr(nombre))
    End Function
    Private Function ComprobarPermisosBoton(ByVal boton As Object) As Boolean
        Return ComprobarPermisos(CStr(boton.Name))
    End Function
    ''' <summary>Cierto (tras el aviso) si el empleado tiene restringido este menú entero: los módulos de talleres no se abren.</summary>
    Private Function seleccionarFormularioPermisosTalleres() As Boolean
        Return Not ComprobarPermisos(Me.Name)
    End Function

    ''' <summary>Cierto si la instalación ya tiene sitio de descarga de actualizaciones (TBl_CONFIG_GENERAL, SITIO_DESCARGA).</summary>
    Private Function Proceso_Descarga_Configurada() As Boolean
        Using cmd As New OleDbCommand("SELECT Valor_Config FROM TBl_CONFIG_GENERAL WHERE Opcion_Config = ?", StartupModule.Connection)
            cmd.Parameters.AddWithValue("@opcion", "SITIO_DESCARGA")
            Dim sitio As Object = cmd.ExecuteScalar()
            Return sitio IsNot Nothing AndAlso Not IsDBNull(sitio) AndAlso CStr(sitio).Trim().Length > 0
        End Using
    End Function

    ''' <summary>Al irse el panel de novedades: el botón de activar la licencia parpadea mientras el equipo no está registrado.</summary>
    Private Sub VerificarActivacion()
        Dim licencia As New LicenseManager(StringTable.ReadEncodedString(2683), StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
        tmrActiva180.Enabled = Not licencia.IsRegistered()
    End Sub
End Class
End Namespace
