Imports System.Runtime.CompilerServices

' What the sales menus open of the customers' parts and those parts do not hold.

''' <summary>
''' The distribution customer card, which the sales menus ask of 047's bridge: the customer card is
''' the one there is (021's distribution card is not built).
''' </summary>
Friend Module AbreClientesDistribucion
    <Extension()>
    Friend Function MostrarClienteDistribucion(ByVal abre As Ventas_Clientes.AbreClientes, ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1,
                                               ByVal empleado As PermisosEmpleado.PermisosEmpleado, ByVal codCliente As Long, ByVal tipoVenta As String) As Long
        Return abre.MostrarCliente(bd, ut, empleado, codCliente, tipoVenta)
    End Function
End Module

Namespace Global.Clientes
    ''' <summary>The workshop's notices to customers: the vehicles listed with their customer.</summary>
    Friend Class frmAvisosTalleres
        Inherits Form
        Private Shared _instancia As frmAvisosTalleres
        Private ReadOnly gridAvisos As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Private Sub New(ByVal bd As ConexionBD.ConexionBD)
            Text = "Avisos de taller"
            ClientSize = New Size(700, 400)
            Controls.Add(gridAvisos)
            gridAvisos.DataSource = bd.ConsultaBD_DataTable("SELECT * FROM vehiculos")
        End Sub

        Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As Object) As frmAvisosTalleres
            Get
                If _instancia Is Nothing OrElse _instancia.IsDisposed Then _instancia = New frmAvisosTalleres(bd)
                Return _instancia
            End Get
        End Property
    End Class
End Namespace

Namespace Global.Bancos
    ''' <summary>The banks a remittance can go to, listed from the Bancos table.</summary>
    Friend Class frmPrincipal
        Inherits Form
        Private ReadOnly gridBancos As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
            Text = "Bancos"
            ClientSize = New Size(600, 360)
            Controls.Add(gridBancos)
            gridBancos.DataSource = bd.ConsultaBD_DataTable("SELECT * FROM Bancos")
        End Sub
    End Class
End Namespace
