Imports FacturacionElectronicaPV

''' <summary>The VERI*FACTU documents waiting to be sent, as 045 shows them after a sale.</summary>
Public Class EnviosPendientesPruebas

    <Fact>
    Public Sub CuentaLosPendientesYSinLicenciaNoOfreceEnviarlos()
        Using bd As New BaseDatosPrueba()
            ' The data mixes unsent and sent VERIFACTU rows, an unsent TICKETBAI row and a closing
            ' summary marked with a database error. The form counts 3 of them as pending.
            bd.Ejecutar("INSERT INTO fac_registro (numfactura, Fecha, enviado, respuesta, tipo, facturado) VALUES (1, '2025-03-01', 'NO', 'ERROR', 'VERIFACTU', 1)")
            bd.Ejecutar("INSERT INTO fac_registro (numfactura, Fecha, enviado, respuesta, tipo, facturado) VALUES (2, '2025-03-02', 'NO', '', 'VERIFACTU', 3)")
            bd.Ejecutar("INSERT INTO fac_registro (numfactura, Fecha, enviado, respuesta, tipo, facturado) VALUES (3, '2025-03-02', 'SI', 'OK', 'VERIFACTU', 1)")
            bd.Ejecutar("INSERT INTO fac_registro (numfactura, Fecha, enviado, respuesta, tipo, facturado) VALUES (4, '2025-03-02', 'NO', 'ERROR', 'TICKETBAI', 1)")
            bd.Ejecutar("INSERT INTO resumenes_cierres (fecha, futuro, TBai, ANULADA, errorBBDD, errorTbai, tipo_registro) VALUES ('2025-03-02', 'NO', 'NO', 'NO', 'ERROR', '', 'TB')")

            ' The terminal's VERI*FACTU licence dates (the newest one counts).
            bd.Ejecutar("CREATE TABLE VeriFactuD1P1 (Id_VeriFactu INTEGER, Alta TEXT)")
            ' Each licence value is the hex of a date's ticks followed by P1. The first row is 30
            ' days ahead and the second one day back.
            bd.Ejecutar("INSERT INTO VeriFactuD1P1 (Id_VeriFactu, Alta) VALUES (1, '" & Hex(Date.Now.AddDays(30).Ticks) & "P1')")
            bd.Ejecutar("INSERT INTO VeriFactuD1P1 (Id_VeriFactu, Alta) VALUES (2, '" & Hex(Date.Now.AddDays(-1).Ticks) & "P1')")
            ' D1 and P1 match the suffix of the table VeriFactuD1P1. The remaining arguments are
            ' the language, position and size.
            Dim pendientes As New FrmEnviosPendientesVF(bd.Conexion, "D1", "P1", "Español", New Point(0, 0), New Size(600, 300))
            ' The assertions run only after Show, once the form has loaded.
            pendientes.Show()
            Assert.Contains("Existen 3 Facturas pendientes", Ctl(Of Label)(pendientes, "Label1").Text)
            ' The terminal has no VERI*FACTU licence date ahead, so only leaving is offered.
            Assert.False(Ctl(Of Button)(pendientes, "cmdAceptar").Visible)
            pendientes.Close()
            ' Deleting the past-dated row leaves the one 30 days ahead as the newest licence date.
            bd.Ejecutar("DELETE FROM VeriFactuD1P1 WHERE Id_VeriFactu = 2")
            ' The first form was closed, so a new one is created and loads the table again.
            pendientes = New FrmEnviosPendientesVF(bd.Conexion, "D1", "P1", "Español", New Point(0, 0), New Size(600, 300))
            pendientes.Show()
            ' Now that a future licence date counts, the accept button is offered.
            Assert.True(Ctl(Of Button)(pendientes, "cmdAceptar").Visible)
            pendientes.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnEnvioQueNoPudoHacerseQuedaPendiente()
        Using bd As New BaseDatosPrueba()
            Dim con As New ConexionNet(bd.Conexion)
            bd.Ejecutar("INSERT INTO VERIFACFACTURAS (NumSerie) VALUES ('S-1')")
            ' A queued VERIFACFACTURAS row alone does not count as pending; the mark set by
            ' PonerEstadoPendienteVeriFactu is also needed.
            Assert.False(FuncionesComunes.EnviosPendientesVeriFactu(con))
            FuncionesComunes.PonerEstadoPendienteVeriFactu(con)
            Assert.True(FuncionesComunes.EnviosPendientesVeriFactu(con))
            ' Once nothing waits to be sent, the pending mark goes.
            bd.Ejecutar("DELETE FROM VERIFACFACTURAS")
            Assert.False(FuncionesComunes.EnviosPendientesVeriFactu(con))
            ' The count covers the whole SFACTELE_CONFIG table, so no row of any group remains.
            Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM SFACTELE_CONFIG")))
        End Using
    End Sub

    ''' <summary>The e-invoice number a sale gets before sending (045 registers it): consecutive, once per invoice.</summary>
    <Fact>
    Public Sub CadaFacturaRegistradaRecibeElSiguienteNumeroElectronico()
        Using bd As New BaseDatosPrueba()
            Dim con As New ConexionNet(bd.Conexion)
            ' Starting from an empty table, sales 7 and 8 should get electronic numbers 1 and 2
            ' (the sale minus 6). Each number is absent before saving and present after.
            For Each venta In {7L, 8L}
                Assert.False(FuncionesComunes.ExisteNumfacturaElectronica(con, CStr(venta - 6), False))
                ' The consecutive number is read again on each pass, so the second pass gets the
                ' number after the one just saved.
                FuncionesComunes.GuardarFacturaElectronica(con, False, FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(con), venta)
                Assert.True(FuncionesComunes.ExisteNumfacturaElectronica(con, CStr(venta - 6), False))
            Next
            ' Here & concatenates text in SQL. The query packs the lowest and highest num and
            ' numeroFactura of serie 1 into one string, 1:7|2:8.
            Assert.Equal("1:7|2:8", CStr(bd.Valor("SELECT MIN(num) & ':' & MIN(numeroFactura) & '|' & MAX(num) & ':' & MAX(numeroFactura) FROM FacturaElectronica WHERE serie = 1")))
        End Using
    End Sub

End Class
