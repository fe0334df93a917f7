Imports Ventas

''' <summary>045: a new remittance (frmNuevaRemesa) collecting the pending invoices as receipts.</summary>
Public Class RemesaPruebas

    <Fact>
    Public Sub ReciboDeUnaFacturaPendienteEntraEnLaRemesa()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, estado) VALUES (42, 'FACTURA', '2024-03-01', 12345678, 'Talleres Sur', 121, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, estado) VALUES (43, 'FACTURA', '2024-03-02', 12345678, 'Talleres Sur', 50, 'COBRADA')")
            bd.Ejecutar("INSERT INTO MovimientosVentas (numVenta, tipo, fecha, formaPago, debe, haber) VALUES (42, 'FACTURA', '2024-03-05', 'EFECTIVO', 0, 21)")
            Dim f As frmNuevaRemesa = frmNuevaRemesa.Instance(New ConexionBD.ConexionBD(bd.Conexion), New Utilidades.Utilidades1(bd.Conexion, "", "", "", ""),
                                                              New PermisosEmpleado.PermisosEmpleado(1, "Ana"), "ventas")
            f.Show()
            Try
                Dim ventas As DataGridView = Ctl(Of DataGridView)(f, "gridVentas")
                ' Only the pending invoice is listed, with what is left to pay of it.
                Assert.Equal(1, ventas.Rows.Count)
                ' The earlier payment is taken off: 121 − 21 = 100. The COBRADA invoice 43 is not
                ' listed.
                Assert.Equal(100.0, CDbl(ventas.Rows(0).Cells("PendienteFactura").Value), 2)
                CierreDialogos.PulsarCelda(ventas, 0)
                ' Clicking the row copies the pending amount into txtImporteCobrar as "100", with
                ' no decimals.
                Assert.Equal("100", Ctl(Of TextBox)(f, "txtImporteCobrar").Text)
                Ctl(Of Button)(f, "btnAceptarRecibo").PerformClick()

                Dim recibos As DataGridView = Ctl(Of DataGridView)(f, "gridRecibos")
                Assert.Equal(1, recibos.Rows.Count)
                ' The receipt number carries the invoice number, 42, twice.
                Assert.Equal("VEN/42-42", recibos.Rows(0).Cells("NumeroRecibo").Value)
                Assert.Equal(100.0, CDbl(recibos.Rows(0).Cells("Importe").Value), 2)
                ' txtTotal sums the receipt amounts; here there is a single receipt of 100.
                Assert.Equal(100.0, CDbl(Ctl(Of TextBox)(f, "txtTotal").Text), 2)
                ' The invoice already in the remittance is not offered again.
                Assert.False(ventas.Rows(0).Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ' An amount that is not a number is refused with a notice; a valid one then makes the receipt, with the
    ' invoice's customer.
    <Fact>
    Public Sub ImporteNoNumericoSeRechazaYElReciboLlevaElCliente()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, estado) VALUES (42, 'FACTURA', '2024-03-01', 12345678, 'Talleres Sur', 121, 'PENDIENTE')")
            Dim f As frmNuevaRemesa = frmNuevaRemesa.Instance(New ConexionBD.ConexionBD(bd.Conexion), New Utilidades.Utilidades1(bd.Conexion, "", "", "", ""),
                                                              New PermisosEmpleado.PermisosEmpleado(1, "Ana"), "ventas")
            f.Show()
            Try
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridVentas"), 0)
                Ctl(Of TextBox)(f, "txtImporteCobrar").Text = "abc"
                Ctl(Of Button)(f, "btnAceptarRecibo").PerformClick()
                Dim recibos As DataGridView = Ctl(Of DataGridView)(f, "gridRecibos")
                ' "abc" adds no receipt; the form stays open for another try.
                Assert.Equal(0, recibos.Rows.Count)
                Ctl(Of TextBox)(f, "txtImporteCobrar").Text = "50"
                Ctl(Of Button)(f, "btnAceptarRecibo").PerformClick()
                ' An amount of 50, below the 100 pending, is accepted as a receipt.
                Assert.Equal(1, recibos.Rows.Count)
                ' The receipt's customer is taken from the invoice's nomCliente.
                Assert.Equal("Talleres Sur", recibos.Rows(0).Cells("Cliente").Value)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

End Class
