''' <summary>How the credit note of a sale is opened (sales menus, 052's stock screens).</summary>
Partial Public Class frmAbono

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal numVenta As Long, ByVal codCliente As Long,
                   ByVal tipo As String, ByVal empleadoAcceso As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        conexion = bd : cnComun = bd
        utilidad = ut
        permisos = empleadoAcceso : empleado = empleadoAcceso
        idVenta = numVenta
        tipoVenta = tipo
    End Sub

End Class
