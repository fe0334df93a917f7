' Sets up the order-entry form: on load it fills the order grid, shows the date, time and order
' count, and may select one order's row. Selection happens only when _orderId is above a threshold
' read from OrderDispatch. Closing resets the shared _defaultInstance.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports Redimensionar
Imports Microsoft.Reporting.WinForms
Imports ServicioCorreos
Imports Comprobaciones
Imports EnvioEmail
Imports System.Media
Imports Proveedores
Partial Public Class frmEntradaPedido
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        _defaultInstance = OrderDispatch.EntradaPedidoSlot.EntradaPedido

    End Sub

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs)

        CargarPedidos()
        MostrarFecha()
        MostrarHora()
        CargarNumPedidos()

        ' When _orderId is not above the threshold, the form opens with no row selected.
        If _orderId > OrderDispatch.BinaryDataReader.ReadInt32(6432) Then
            _selectedSupplier = ObtenerProveedorPedido(_orderId)
            CentrarPanelPedidos()
            'seleccionamos proveedor
            For Each row As DataGridViewRow In gridPedidos.Rows
                If row.Cells(OrderDispatch.TextResourceReader.ReadString(6682)).Value = _orderId Then
                    ' Reuses the grid's own cell-click handler with a built event for the matching
                    ' row. Exit For stops after the first match.
                    gridPedidos_CellClick(gridPedidos, New DataGridViewCellEventArgs(OrderDispatch.BinaryDataReader.ReadInt32(6440), row.Index))
                    Exit For
                End If
            Next
        End If

    End Sub
End Class
