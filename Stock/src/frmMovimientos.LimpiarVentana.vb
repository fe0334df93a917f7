Partial Public Class frmMovimientos

    'deja la ventana sin movimientos listados, antes de listar otro tipo o al limpiar los filtros
    Private Sub LimpiarVentana()
        gridStock.Rows.Clear()
    End Sub

End Class
