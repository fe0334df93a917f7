Imports System.Data.OleDb

''' <summary>
''' What the listing class uses and no file holds: its constructor, the options the report menus
''' set before starting a listing, the connection under the names each piece reads it by, and the
''' small helpers the pieces call. The pieces came from several versions of the class, so one value
''' is often read under several names; each of those names reads the same field here.
''' </summary>
Partial Public Class GenerarListado

    Private _bd As ConexionBD.ConexionBD

    Public Sub New(ByVal bd_parametro As ConexionBD.ConexionBD)
        _bd = bd_parametro
        bd = bd_parametro
        ClsBD = bd_parametro
        cConexion = bd_parametro
        cdb = New CamposOcultosBD(bd_parametro)
        idCliente = bd_parametro.idCliente
        tienda = bd_parametro.tienda
        TituloListado = ""
        FormatoFecha = "yyyy-MM-dd"
        formatoFechaSQL = "yyyy-MM-dd"
        CadenaBDGeneral = bd_parametro.conexion.ConnectionString
    End Sub

#Region "Lo que los menús eligen antes de crear el listado"
    Public listaResultado As New List(Of DatosListados)
    Public tipoVenta As String = ""
    Public tipoMov As String = ""
    Public filtroempleados As String = ""
    Public FacturacionSuperior As Boolean
    Public codTarifa As Long = -1
    Public TipoItem As String = ""
    Public TipoGasto As String = ""
    Public Terminal As Integer = -1
    Public codFiltroProductos As Long = -1
    Public filtroProductos As String = ""
    Public ordenProductos As String = ""
    Public stockNegativo As Boolean
    Public stockMayorCero As Boolean
    Public prodBajoMinimo As Boolean
    Public codCliente As Long = -1
    Public codFiltroCliente As Long = -1
    Public codFiltroProveedor As Long = -1
    Public idFiltro As Long = -1
    Public modoTrabajo As String = ""
    Public reemplazarTablaFiltro As Boolean
    ''' <summary>Set by CrearListadoInformeXTipoImpuesto when some invoice carries equivalence surcharge.</summary>
    Public RecEquiv As Boolean
    Public textoCabecera31 As String = ""
    Public textoCabecera33 As String = ""
    Public textoCabecera34 As String = ""
    Public textoCabecera35 As String = ""

    ''' <summary>The product filter under the singular name one menu sets it by.</summary>
    Public Property codfiltroProducto As Long
        Get
            Return codFiltroProductos
        End Get
        Set(value As Long)
            codFiltroProductos = value
        End Set
    End Property
#End Region

#Region "La conexión con los nombres que leen las piezas"
    Private ReadOnly Property accesoBD As ConexionBD.ConexionBD
        Get
            Return _bd
        End Get
    End Property
    Private ReadOnly Property conBD As ConexionBD.ConexionBD
        Get
            Return _bd
        End Get
    End Property
    Private ReadOnly Property c_DB As ConexionBD.ConexionBD
        Get
            Return _bd
        End Get
    End Property
    Private ReadOnly Property _ConsultasBD As ConexionBD.ConexionBD
        Get
            Return _bd
        End Get
    End Property
    Private ReadOnly Property v_cliente As ConexionBD.ConexionBD
        Get
            Return _bd
        End Get
    End Property
    Private ReadOnly Property Cliente_activo As ConexionBD.ConexionBD
        Get
            Return _bd
        End Get
    End Property
    Private cdb As CamposOcultosBD

    Private Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        Return _bd.ConsultaBD_DataTableReader(consulta)
    End Function

    ''' <summary>A second connection to the program's database, open, for the report tables the pieces fill.</summary>
    Private Function AbrirConexion() As OleDbConnection
        Dim cn As New OleDbConnection(_bd.conexion.ConnectionString)
        cn.Open()
        Return cn
    End Function
    Private Sub AbrirConexion(ByVal cn As OleDbConnection)
        If cn.State <> ConnectionState.Open Then cn.Open()
    End Sub
    Private Sub CerrarConexion(ByVal cn As OleDbConnection)
        cn.Close()
    End Sub
    Private Function GetAccessConnection() As OleDbConnection
        Return New OleDbConnection(_bd.conexion.ConnectionString)
    End Function
    Private Function dameConexion() As OleDbConnection
        Return New OleDbConnection(_bd.conexion.ConnectionString)
    End Function
    Private Function ObtenerConexionTemporal() As OleDbConnection
        Return New OleDbConnection(_bd.conexion.ConnectionString)
    End Function
#End Region

End Class

''' <summary>
''' The connection as the first-version piece (CrearListadoModificaciones) reads it: its queries and
''' the names of the columns and texts it reads, which are hidden in this program (each is empty).
''' </summary>
Friend Class CamposOcultosBD
    Private ReadOnly _bd As ConexionBD.ConexionBD
    Public Sub New(ByVal bd As ConexionBD.ConexionBD)
        _bd = bd
    End Sub
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        Return _bd.ConsultaBD_DataTableReader(consulta)
    End Function
    Public ReadOnly Property CampoIdentificador As String = ""
    Public ReadOnly Property CampoDescripcionModif As String = ""
    Public ReadOnly Property CampoTipoIva As String = ""
    Public ReadOnly Property CampoFechaModif As String = ""
    Public ReadOnly Property CampoCodArticulo As String = ""
    Public ReadOnly Property CampoDescripcion As String = ""
    Public ReadOnly Property CampoCantidad As String = ""
    Public ReadOnly Property CampoEsDevolucion As String = ""
    Public ReadOnly Property CampoNumProveedor As String = ""
    Public ReadOnly Property CampoIvaImportePv As String = ""
    Public ReadOnly Property CampoEquivalencia As String = ""
    Public ReadOnly Property CampoCampoAux As String = ""
    Public ReadOnly Property CampoNumLote As String = ""
    Public ReadOnly Property CampoNumSerie As String = ""
    Public ReadOnly Property CampoModelo As String = ""
    Public ReadOnly Property CampoIvaImporte As String = ""
    Public ReadOnly Property CampoTipoModif As String = ""
    Public ReadOnly Property CampoAparcado As String = ""
    Public ReadOnly Property CampoAveria As String = ""
    Public ReadOnly Property CampoContador As String = ""
    Public ReadOnly Property TextoMercaderia2 As String = ""
    Public ReadOnly Property TextoServicio As String = ""
    Public ReadOnly Property TextoArticulos As String = ""
    Public ReadOnly Property TipoArticulo As String = ""
    Public ReadOnly Property TextoPunto As String = ""
    Public ReadOnly Property TextoBlanco As String = ""
    Public ReadOnly Property TextoParentesis As String = ""
    Public ReadOnly Property TextoSalida As String = ""
    Public ReadOnly Property TextoEntrada As String = ""
    Public ReadOnly Property TextoAveria As String = ""
    Public ReadOnly Property TextoAjusteInventario As String = ""
    Public ReadOnly Property TextoA As String = ""
    Public ReadOnly Property TextoC As String = ""
End Class
