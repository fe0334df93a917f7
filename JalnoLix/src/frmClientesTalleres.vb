Namespace Global.Clientes
''' <summary>
''' The workshop's customer card: the customer card, with the customer's vehicles a button away
''' (Vehiculos). Opened by the workshop maintenance menu and by the workshop sales.
''' </summary>
Public Class frmClientesTalleres
    Inherits frmClientes

    Private Shared _instanciaTalleres As frmClientesTalleres
    Private ReadOnly bdTaller As ConexionBD.ConexionBD
    Private ReadOnly utTaller As Utilidades.Utilidades1
    Friend WithEvents cmdVehiculos As Button

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _vieneCaja As Boolean, Optional ByVal _codCliente As Long = -1, Optional _tipo_Venta As String = "")
        MyBase.New(_bd, _ut, _empleadoAcceso, _vieneCaja, _codCliente, _tipo_Venta)
        bdTaller = _bd
        utTaller = _ut
        cmdVehiculos = New Button With {.Name = "cmdVehiculos", .Text = "Vehículos", .Size = cmdBuscar.Size, .Location = New Point(cmdBuscar.Right + 6, cmdBuscar.Top)}
        Controls.Add(cmdVehiculos)
    End Sub

    ''' <summary>Only one card at a time; asking again brings it to the front and the arguments are ignored.</summary>
    Public Shared Shadows ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _vieneCaja As Boolean, Optional ByVal _codCliente As Long = -1, Optional _tipo_Venta As String = "") As frmClientesTalleres
        Get
            If _instanciaTalleres Is Nothing Then
                _instanciaTalleres = New frmClientesTalleres(_bd, _ut, _empleadoAcceso, _vieneCaja, _codCliente, _tipo_Venta)
            Else
                _instanciaTalleres.Activate()
            End If
            Return _instanciaTalleres
        End Get
    End Property

    Private Sub frmClientesTalleres_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instanciaTalleres = Nothing
    End Sub

    ''' <summary>The vehicles of the customer on the card; a customer not yet saved has none.</summary>
    Private Sub cmdVehiculos_Click(sender As Object, e As EventArgs) Handles cmdVehiculos.Click
        If codigo <= 0 Then
            MsgBox("Guarde primero el cliente", MsgBoxStyle.Information, "Vehículos")
            Exit Sub
        End If
        Dim f As Vehiculos.frmPrincipal = Vehiculos.frmPrincipal.Instance(bdTaller, utTaller, CInt(codigo), False)
        f.ShowDialog()
    End Sub
End Class
End Namespace
