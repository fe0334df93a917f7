Imports Ventas

''' <summary>045: the sales history (frmHistorico) and its filters, as the shop's sales menu opens it.</summary>
Public Class HistoricoPruebas

    ''' <summary>
    ''' Joins the numVenta of every row, in display order, with commas, so one string comparison
    ''' checks both which documents are listed and their order.
    ''' </summary>
    Private Shared Function Numeros(grid As DataGridView) As String
        Return String.Join(",", grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("numVenta").Value)))
    End Function

    <Fact>
    Public Sub FiltrosPorNumeroClienteEstadoFechasYAbonos()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The seed holds a pending invoice of 100, a collected invoice of 50, and a pending
            ' credit note of −30 whose numOrigen names the collected invoice.
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado) VALUES (2024000001, 'FACTURA', '2024-01-10', 'Bar Central', 100, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado) VALUES (2024000002, 'FACTURA', '2024-02-10', 'Talleres Sur', 50, 'COBRADA')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado, numOrigen) VALUES (2024000003, 'ABONO', '2024-02-20', 'Talleres Sur', -30, 'PENDIENTE', 2024000002)")
            Dim f As frmHistorico = frmHistorico.Instance(New ConexionBD.ConexionBD(bd.Conexion), New Utilidades.Utilidades1(bd.Conexion, "", "", "", ""), "",
                                                          New PermisosEmpleado.PermisosEmpleado(1, "Ana"), False, False)
            f.Show()
            Try
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridVentas")
                ' The list comes newest first; here number and date order agree.
                Assert.Equal("2024000003,2024000002,2024000001", Numeros(grid))
                ' Collected and pending totals come from the invoices only: 50 and 100. The −30
                ' credit note, though PENDIENTE, does not lower the pending 100.
                Assert.Equal(50.0, CDbl(Ctl(Of TextBox)(f, "txtTotalPagado").Text), 2)
                Assert.Equal(100.0, CDbl(Ctl(Of TextBox)(f, "txtTotalPendiente").Text), 2)

                ' A number needs its ten digits: a shorter one is refused and the list stays.
                Ctl(Of TextBox)(f, "txtNumFactura").Text = "2"
                Ctl(Of Button)(f, "cmdBuscarFactura").PerformClick()
                ' The too-short number leaves all three rows in place.
                Assert.Equal(3, grid.Rows.Count)
                Ctl(Of TextBox)(f, "txtNumFactura").Text = "2024000002"
                Ctl(Of Button)(f, "cmdBuscarFactura").PerformClick()
                Assert.Equal("2024000002", Numeros(grid))

                ' cmdBuscarCliente switches to customer search, and the filter runs only when
                ' cmdAceptarFecha is clicked; the number filter from the step before no longer
                ' applies.
                Ctl(Of Button)(f, "cmdBuscarCliente").PerformClick()
                Ctl(Of TextBox)(f, "txtBuscaCliente").Text = "Bar"
                Ctl(Of Button)(f, "cmdAceptarFecha").PerformClick()
                Assert.Equal("2024000001", Numeros(grid))

                Dim estados As ComboBox = Ctl(Of ComboBox)(f, "cmdEstados")
                estados.SelectedItem = "COBRADA"
                CierreDialogos.Pulsar(estados)
                ' Invoice 2 belongs to another customer than "Bar", so the state filter replaces
                ' the customer filter instead of adding to it.
                Ctl(Of Button)(f, "cmdAceptarFecha").PerformClick()
                Assert.Equal("2024000002", Numeros(grid))

                Ctl(Of Button)(f, "cmdFechas").PerformClick()
                Ctl(Of DateTimePicker)(f, "dtpDesde").Value = #2/15/2024#
                Ctl(Of DateTimePicker)(f, "dtpHasta").Value = #2/29/2024#
                ' Only the credit note falls in the range. It is PENDIENTE, so the COBRADA filter
                ' is no longer in force either.
                Ctl(Of Button)(f, "cmdAceptarFecha").PerformClick()
                Assert.Equal("2024000003", Numeros(grid))

                Ctl(Of Button)(f, "cmdDevoluciones").PerformClick()
                ' cmdDevoluciones lists the credit notes, and txtTotalDevuelto sums their totals:
                ' −30.
                Assert.Equal("2024000003", Numeros(grid))
                Assert.Equal(-30.0, CDbl(Ctl(Of TextBox)(f, "txtTotalDevuelto").Text), 2)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BorrarUnDocumentoQuitaSusLineasYCobrosSoloSiSeAcepta()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado) VALUES (11, 'FACTURA', '2024-01-10', 'Bar Central', 100, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado) VALUES (12, 'FACTURA', '2024-01-11', 'Talleres Sur', 50, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO DetallesVentas (numVenta, codigo, descripcion, cantidad, precio) VALUES (11, '10', 'Filtro', 1, 100)")
            bd.Ejecutar("INSERT INTO MovimientosVentas (numVenta, tipo, fecha, formaPago, debe, haber) VALUES (11, 'FACTURA', '2024-01-12', 'EFECTIVO', 0, 20)")
            Dim f As frmHistorico = frmHistorico.Instance(Conexion(bd), Util(bd), "", New PermisosEmpleado.PermisosEmpleado(1, "Ana"), False, False)
            f.Show()
            Try
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridVentas")
                ' Row 1 holds document 11 because the list is in descending order, with 12 first.
                grid.CurrentCell = grid.Rows(1).Cells("numVenta")
                Assert.Equal(11L, CLng(grid.CurrentRow.Cells("numVenta").Value))
                ' Cancelling the question keeps the document.
                Ctl(Of Button)(f, "btBorrarFactura").PerformClick()
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM ventas")))
                ' With OK as the answer, the second click confirms the delete.
                dialogos.Respuesta = DialogResult.OK
                Ctl(Of Button)(f, "btBorrarFactura").PerformClick()
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM ventas WHERE numVenta = 11")))
                ' Document 11's detail line and its payment movement go with it; they were the
                ' only rows in those tables.
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM DetallesVentas")))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM MovimientosVentas")))
                ' The grid is reloaded after the delete and lists only document 12.
                Assert.Equal("12", Numeros(grid))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnClienteSinCodigoPostalNiDireccionEsIncompletoParaTicketBai()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Clientes (Codigo, NIF, Apellidos, DNI, cp, direccion) VALUES (5, 'Ana', 'Pérez', '12345678Z', '48001', 'Calle Mayor 1')")
            bd.Ejecutar("INSERT INTO Clientes (Codigo, NIF, Apellidos, DNI) VALUES (6, 'Luis', 'Gómez', '12345678Z')")
            ' The form is built with New and never shown; the check is called directly on it.
            Using f As New frmHistorico(Conexion(bd), Util(bd), "", New PermisosEmpleado.PermisosEmpleado(1, "Ana"), False, False)
                ' Customer 5 has both cp and direccion, so the answer is False and no window
                ' opens.
                Assert.False(f.ClienteIncompletoTicketbai(5))
                Assert.Empty(dialogos.Ventanas)
                ' The notice opens and is closed without completing the customer.
                Assert.True(f.ClienteIncompletoTicketbai(6))
                ' Customer 6 lacks both fields, so the answer is True and exactly one window was
                ' opened.
                Assert.Single(dialogos.Ventanas)
            End Using
        End Using
    End Sub

End Class
