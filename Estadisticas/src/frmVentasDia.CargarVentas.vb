Partial Public Class frmVentasDia

    Dim tipoActual As String = tipo_Factura

    Private Sub frmVentasDia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dtpDesde.Value = Date.Today
        dtpHasta.Value = Date.Today
        Pasar_Factura.Visible = False
        CargarVentas()
    End Sub

    'ventas del tipo elegido entre las dos fechas, con los totales de cada tipo y la grafica por dia
    Friend Sub CargarVentas()
        Dim desde As Date = dtpDesde.Value.Date, hasta As Date = dtpHasta.Value.Date.AddDays(1)
        Dim sql As String = "SELECT numVenta, fecha, hora AS HoraVenta, nomCliente AS datoscliente, codCliente AS cliente, total, Observacion, estado, nomEmpleado AS Empleado " &
                            "FROM ventas WHERE tipo = ? AND fecha >= ? AND fecha < ?"
        Dim valores As New List(Of Object) From {tipoActual, desde, hasta}
        If _comesFromClients AndAlso codClienteSeleccionado > 0 Then
            sql &= " AND codCliente = ?"
            valores.Add(codClienteSeleccionado)
        End If
        Dim dt As DataTable = Tabla(_database, sql & " ORDER BY fecha, numVenta", valores.ToArray)
        gridVentas.DataSource = dt
        For Each fila As DataGridViewRow In gridVentas.Rows
            fila.Cells(numero.Index).Value = fila.Index + 1
        Next
        lblTitulo.Text = tipoActual
        Dim totales As New Dictionary(Of String, Double)
        For Each tipo As String In {tipo_Factura, tipo_Albaran, tipo_Presupuesto, tipo_Ticket}
            totales(tipo) = SumaPorDia(Importes(_database, tipo, desde, hasta), desde, hasta).Sum()
        Next
        txtFacturas.Text = Format(totales(tipo_Factura), "0.00")
        txtAlbaranes.Text = Format(totales(tipo_Albaran), "0.00")
        txtPresupuestos.Text = Format(totales(tipo_Presupuesto), "0.00")
        txtTickets.Text = Format(totales(tipo_Ticket), "0.00")
        lblTotal.Text = Format(totales.Values.Sum, "0.00")
        Dim serie = chartEstadisticas.Series(0)
        serie.Points.Clear()
        Dim sumas() As Double = SumaPorDia(dt, desde, hasta)
        For i As Integer = 0 To sumas.Length - 1
            serie.Points.AddXY(desde.AddDays(i).ToString("dd/MM"), sumas(i))
        Next
    End Sub

    'total de cada dia entre desde (incluido) y hasta (excluido)
    Private Function SumaPorDia(ByVal dt As DataTable, ByVal desde As Date, ByVal hasta As Date) As Double()
        Dim sumas(CInt((hasta - desde).TotalDays) - 1) As Double
        For Each r As DataRow In dt.Rows
            If Not IsDBNull(r("total")) Then sumas(CInt((CDate(r("fecha")).Date - desde).TotalDays)) += CDbl(r("total"))
        Next
        Return sumas
    End Function

    Private Sub cmdAceptarFecha_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAceptarFecha.Click
        CargarVentas()
    End Sub

    Private Sub cmdTipo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFactura.Click, cmdAlbaranes.Click, cmdPresupuesto.Click, cmdTickets.Click
        tipoActual = If(sender Is cmdFactura, tipo_Factura, If(sender Is cmdAlbaranes, tipo_Albaran, If(sender Is cmdPresupuesto, tipo_Presupuesto, tipo_Ticket)))
        CargarVentas()
    End Sub

    'desde la ficha de clientes, la venta elegida devuelve su cliente
    Private Sub gridVentas_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridVentas.CellDoubleClick
        If e.RowIndex < 0 OrElse Not _comesFromClients Then Exit Sub
        Dim cod As Object = gridVentas.Rows(e.RowIndex).Cells(cliente.Index).Value
        If cod Is Nothing OrElse IsDBNull(cod) Then Exit Sub
        codClienteSeleccionado = CLng(cod)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmVentasDia_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If _cachedInstance Is Me Then _cachedInstance = Nothing
    End Sub

End Class
