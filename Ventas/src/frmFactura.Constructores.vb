' Holds the state and constructors of a sales form that works as an invoice or a quote, chosen by
' the type string. Each constructor stores the database connection, the utilities object and the
' type, puts the employee permissions into the shared Principal._empAcceso, then builds the
' controls with InitializeComponent. Which fields a constructor fills selects the mode: an
' existing sale by its number, a new document for a customer from a delivery note, or a new
' document for a customer and vehicle. Fields a constructor skips keep their language defaults for
' the rest of the class to read.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports System.Drawing.Printing

Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

#Region "Variables"
    Private _codCliente As Long
    Private _bd As ConexionBD.ConexionBD
    Private _ut As Utilidades.Utilidades1
    Private _tipo As String         'Tipo de formulario: "FACTURA" "PRESUPUESTO" . Si es TICKET no se abre 
    Private _numVenta As Long
    Private _numAlbaranOrigen As Long
    Private _fechaAlbaranOrigen As Date
    Private _sinDatosCliente As Boolean 'Se utiliza para clientes de contado, que no desea que salgan sus datos.
    Private _observaciones As String
    Private _lineasDetalle As Boolean
    Friend _codUsuario As Long
    Private _tipoCliente As Long
    Private _DtoTipoCliente As Double
    Private _codTFactura As String
    Private _bindingSource As BindingSource = New BindingSource()
    Private _bindingSourceAlbaranes As BindingSource = New BindingSource()
    Private _num_factura As String
    Private _codEmpleado As Long
    Private _strImporteRestante As String = ""
    Private _colorFondoEdicion As Color = Color.Khaki
    Private _colorFondoFoco As Color = Color.Yellow
    Private _strImporteRestanteActualizable As String
    Private _filaSeleccionada As Integer
    Private _cargando As Boolean
    Private _modificado As Boolean
    Private _guardado As Boolean
    Private _cerrando As Boolean
    Private _codVehiculo As Long
    Private _textoAviso As String
    Private _imprimir As Boolean
    Private _totalFactura As Double
    Private _codFormaPago As Long
    Private _importePagado As Double
    Private _panelActivo As Panel = Nothing
    Private _colorLineaSeleccionada As Color
    Private _pagoPendiente As Boolean
    Private _importePendiente As Double
    Private _bindingSourcePagos As BindingSource = New BindingSource()
    Private _ventaCerrada As Boolean
    Private _cambiosPendientes As Boolean
#End Region
#Region "Constructores"
    ''' <summary>
    ''' Es un formulario nuevo, a partir del ALBARAN
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD,
                   _ut As Utilidades1,
                   _empAcceso As PermisosEmpleado.PermisosEmpleado,
                   _tipo As String,
                   _codCliente As Long,
                   Optional _numAlbaranOrigen As Long = -1,
                   Optional _fechaAlbaranOrigen As Date = #1/1/1900#)

        Me._bd = _bd
        Me._ut = _ut
        Me._tipo = _tipo
        ' The value is assigned through the type name, so every new form replaces the permissions
        ' seen by all code that reads Principal._empAcceso.
        Principal._empAcceso = _empAcceso
        Me._codCliente = _codCliente

        ' Without a delivery note these become -1 and 1/1/1900, unlike the other constructors,
        ' which leave 0 and Date.MinValue.
        Me._numAlbaranOrigen = _numAlbaranOrigen
        Me._fechaAlbaranOrigen = _fechaAlbaranOrigen

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Es un formulario de una Facturación existente
    ''' </summary>
    Public Sub New(_numVenta As Long,
                   _bd As ConexionBD.ConexionBD,
                   _ut As Utilidades1,
                   _empAcceso As PermisosEmpleado.PermisosEmpleado,
                   _tipo As String)

        ' Matches the base call that the other two constructors make implicitly.
        MyBase.New()
        ' Only this constructor sets the sale number; the other two leave it at 0, and here the
        ' customer code stays at 0.
        Me._numVenta = _numVenta
        Me._bd = _bd
        Me._ut = _ut
        Me._tipo = _tipo
        Principal._empAcceso = _empAcceso

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Es un formulario nuevo para un cliente y un vehículo
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD,
                   _ut As Utilidades1,
                   _empAcceso As PermisosEmpleado.PermisosEmpleado,
                   _tipo As String,
                   _codCliente As Long,
                   _codVehiculo As Long)

        Me._bd = _bd
        Me._ut = _ut
        Me._tipo = _tipo
        Principal._empAcceso = _empAcceso
        Me._codCliente = _codCliente

        ' Only this constructor sets the vehicle; the other two leave it at 0.
        Me._codVehiculo = _codVehiculo

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

#End Region

End Class
