
Partial Public Class frmJuntarAlbaranes

    ''' <summary>The delivery notes still to invoice, oldest first: the ones the screen merges.</summary>
    Private Sub frmJuntarAlbaranes_Load(sender As Object, e As EventArgs) Handles Me.Load
        gridVentas.DataSource = Principal.ConsultaSQL(bd, "SELECT numVenta, fecha, codCliente, nomCliente, total FROM ventas WHERE tipo = ? AND estado = ? ORDER BY fecha, numVenta",
                                                      Principal.TIPO_ALBARAN, Principal.ESTADO_PENDIENTE)
    End Sub

End Class
