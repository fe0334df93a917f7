''' <summary>Stock: la pantalla de entradas/inventario con sus proveedores y el comienzo de un inventario.</summary>
Public Class StockPruebas

    <Fact>
    Public Sub ComenzarInventarioSoloTrasConfirmarlo()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO PROVEEDOR (IDCOMPROBANTE, Nombre) VALUES (3, 'Papelería Sur')")
            Globals.AppState.Database = Conexion(bd)
            Globals.AppState.Utilities = Util(bd)
            Dim f As New Stock.frmStockBase(0, "Inventario")
            Try
                f.Show()
                Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Papelería Sur"))
                Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Todos"))

                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdComenzarInventario"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Inventarios")))
                dialogos.Respuesta = DialogResult.OK
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdComenzarInventario"))
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM Inventarios WHERE Fecha IS NOT NULL")))
            Finally
                f.Close()
                Globals.AppState.Database = Nothing
            End Try
        End Using
    End Sub

End Class
