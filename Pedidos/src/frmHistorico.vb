Imports ConexionBD.ConexionBD
Imports PanelTactil
Imports Redimensionar
Imports Utilidades.Utilidades1
Imports System.Net.Mail
Imports ServicioCorreos
Imports EnvioEmail
Imports Microsoft.Reporting.WinForms


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

#Region "Variables"
    'Variables para el manejo del Historico
    Private _displayText As String = OrderDispatch.TextResourceReader.ReadString(16455)
    Private _database As ConexionBD.ConexionBD
    Private _utilities As Utilidades.Utilidades1
    ''' <summary>
    ''' Shared across the whole process, so every call to Instance sees the same screen.
    ''' </summary>
    Private Shared _instance As frmHistorico

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Imprimir As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Entrada As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Modificar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Borrar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents PedidoDet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaEntrada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_producto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomprod_pedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cant As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cant_Entrega As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioEntrega As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Num_Entrega As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
#End Region

#Region "Propiedades"
    Private _totalAmount As Double
    Private _totalEntregado As Double
    ''' <summary>
    ''' The starting value is read from OrderDispatch.BinaryDataReader when the field is
    ''' initialised, not written as a literal.
    ''' </summary>
    Private _scaleFactor As Single = OrderDispatch.BinaryDataReader.ReadSingle(11100)
    Private _selectedSupplier As Proveedor
    ''' <summary>
    ''' Like _scaleFactor, this starts from a stored value, and the Int32 read is widened to Long.
    ''' </summary>
    Friend _referenceNumber As Long = OrderDispatch.BinaryDataReader.ReadInt32(11104)
    Friend _initialSupplier As Proveedor = Nothing
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                                            ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal _provSeleccionado As Proveedor = Nothing) As frmHistorico
        Get
            ' Only one screen exists per process. The first caller's connection, utilities,
            ' permissions and supplier are the only ones ever passed to a constructor.
            If _instance Is Nothing Then
                _instance = New frmHistorico(_bd, _ut, _empAcceso, _provSeleccionado)
            Else
                ' An existing screen is brought to the front with this caller's permissions; the
                ' other arguments of this call are not applied to it.
                OrderDispatch.OrderDispatchModule.EmployeePermissions = _empAcceso
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property


    'Constructor al que es llamado desde el formulario de proveedores
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
            ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal _provSeleccionado As Proveedor = Nothing)

        MyBase.New()

        ' The connection and utilities are stored before InitializeComponent, so anything that
        ' runs while the controls are being built can already use them.
        _database = _bd
        _utilities = _ut
        _initialSupplier = _provSeleccionado
        ' This is module-wide state, so whichever screen was constructed or asked for last sets the
        ' permissions seen by all OrderDispatch code.
        OrderDispatch.OrderDispatchModule.EmployeePermissions = _empAcceso

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Constructor al que es llamado desde el formulario inicio, sin proveedor
    Sub New()
        MyBase.New()

        ' This path opens its own connection and leaves _utilities as Nothing, so code here must
        ' not rely on _utilities being set when the screen comes from the start form.
        _database = AbrirConexion()
        ' Permissions here come from a value read out of OrderDispatch.BinaryDataReader rather
        ' than from a caller, with "Historico" passed as the second argument.
        OrderDispatch.OrderDispatchModule.EmployeePermissions = New PermisosEmpleado.PermisosEmpleado(CStr(OrderDispatch.BinaryDataReader.ReadInt32(11116)), "Historico")

        InitializeComponent()

    End Sub

#End Region

#Region "Métodos"

#End Region
End Class
