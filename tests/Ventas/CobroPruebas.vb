Imports Ventas

''' <summary>045: collecting an invoice (frmCobroFactura).</summary>
Public Class CobroPruebas

    <Fact>
    Public Sub CobroPideLoQueQuedaPorPagarDeLaFactura()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Clientes (codigo_cli, nombre) VALUES (7, 'Talleres Sur')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, estado) VALUES (42, 'FACTURA', '2024-03-01', 7, 'Talleres Sur', 121, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO MovimientosVentas (numVenta, tipo, fecha, formaPago, debe, haber) VALUES (42, 'FACTURA', '2024-03-05', 'EFECTIVO', 0, 21)")
            Dim f As New frmCobroFactura(Conexion(bd), Util(bd), "FACTURA", 42, "", 7, 121, New PermisosEmpleado.PermisosEmpleado(1, "Ana"), False)
            f.Show()
            Try
                ' What was paid before is taken off what is asked for; the customer is the invoice's.
                Assert.Equal(100.0, CDbl(Ctl(Of TextBox)(f, "txtImporte").Text), 2)
                Assert.Equal("Talleres Sur", Ctl(Of Label)(f, "lblNomCliente").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ' frmCobroFactura.AceptarPago: the payment of the invoice is recorded, then the collection row is brought up to
    ' date with Update_BD_Local and a plain SET list; its set clause is hidden text, so the engine refuses
    ' that statement (an error box), and the screen still closes with the payment taken.
    <Fact>
    Public Sub CobrarLaFacturaGuardaElPagoYCierraLaPantalla()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Clientes (codigo_cli, nombre) VALUES (7, 'Talleres Sur')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, estado) VALUES (42, 'FACTURA', '2024-03-01', 7, 'Talleres Sur', 121, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO CobrosFacturas (NumFactura) VALUES (42)")
            Dim f As New frmCobroFactura(Conexion(bd), Util(bd), "FACTURA", 42, "", 7, 121, New PermisosEmpleado.PermisosEmpleado(1, "Ana"), False)
            f.Show()
            Try
                Ctl(Of CheckBox)(f, "chkEnviar").Checked = False
                Ctl(Of CheckBox)(f, "chkImprimir").Checked = False
                Ctl(Of CheckBox)(f, "chkRecibo").Checked = False
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptarPago2"))
                Assert.Equal(121.0, CDbl(bd.Valor("SELECT SUM(haber) FROM MovimientosVentas WHERE numVenta = 42")), 2)
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.False(f.Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

End Class
