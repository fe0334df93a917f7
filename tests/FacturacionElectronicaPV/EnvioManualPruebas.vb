Imports FacturacionElectronicaPV

''' <summary>Manual sending (frmEnvioFactura, from the TicketBAI menu): the invoices it lists to be sent.</summary>
Public Class EnvioManualPruebas

    ''' <summary>
    ''' Of three invoices, only the one that is both dated this month and not ANULADA should be
    ''' listed and marked.
    ''' </summary>
    <Fact>
    Public Sub ListaLasFacturasDelMesSinLasAnuladasYLasMarcaParaEnviar()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' Dates go into the SQL as yyyy-MM-dd text. The two invoices dated today fall in the
            ' current month; the third, three months back, falls outside it.
            Dim hoy As String = Date.Today.ToString("yyyy-MM-dd")
            bd.Ejecutar("INSERT INTO Facturas_F (ID, Num_Factura, Tipo_Factura, FechaFactura, ESTADO) VALUES (1, 'F-1', 'F1', '" & hoy & "', 'EMITIDA')")
            bd.Ejecutar("INSERT INTO Facturas_F (ID, Num_Factura, Tipo_Factura, FechaFactura, ESTADO) VALUES (2, 'F-2', 'F1', '" & hoy & "', 'ANULADA')")
            bd.Ejecutar("INSERT INTO Facturas_F (ID, Num_Factura, Tipo_Factura, FechaFactura, ESTADO) VALUES (3, 'F-3', 'F1', '" & Date.Today.AddMonths(-3).ToString("yyyy-MM-dd") & "', 'EMITIDA')")
            Dim listadas As String() = Nothing, marcadas As String = Nothing
            ' The handler runs when frmEnvioFactura appears. It captures the grid and the
            ' selection box before closing the form, so the values can be checked after the menu
            ' click returns.
            dialogos.Al(Of frmEnvioFactura)(
                Sub(envio)
                    Dim grid = Ctl(Of DataGridView)(envio, "grid_Facturas")
                    ' The grid's new-row placeholder is skipped, so only real invoice numbers are
                    ' compared.
                    listadas = grid.Rows.Cast(Of DataGridViewRow).Where(Function(f) Not f.IsNewRow).Select(Function(f) CStr(f.Cells("Num_Factura").Value)).ToArray()
                    marcadas = Ctl(Of TextBox)(envio, "txtEmailsSeleccionados").Text
                    envio.Close()
                End Sub)
            Dim menu As New frmOpciones(bd.Conexion, "", "", New RedimensionarNet(bd.Conexion, "", ""), "Español (España)")
            menu.Show()
            Ctl(Of Button)(menu, "btnEnvioFacturas").PerformClick()
            menu.Close()
            Assert.Equal({"F-1"}, listadas)
            ' F-2 is dropped as ANULADA and F-3 as outside the month, which leaves F-1. Its ID, 1,
            ' is what the selection box holds.
            Assert.Equal("1", marcadas)
        End Using
    End Sub

End Class
