Imports System.Windows.Forms.DataVisualization.Charting
Imports Estadisticas

''' <summary>Estadísticas: gráficas por mes y por día, ventas del día y ventas anuales, sobre la base de prueba.</summary>
Public Class EstadisticasPruebas

    ''' <summary>
    ''' Sales are dated in the current year, which is the year the charts show when they open.
    ''' </summary>
    Private Shared ReadOnly Anyo As Integer = Date.Today.Year

    ''' <summary>
    ''' The total is written with the invariant culture, so the SQL always gets a dot as its decimal
    ''' separator, whatever the machine's culture.
    ''' </summary>
    Private Shared Sub Venta(bd As BaseDatosPrueba, num As Integer, tipo As String, fecha As Date, total As Double, Optional cliente As Integer = 0)
        bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total) VALUES (" & num & ", '" & tipo & "', '" & fecha.ToString("yyyy-MM-dd") &
                    "', " & cliente & ", 'Cliente " & cliente & "', " & total.ToString(Globalization.CultureInfo.InvariantCulture) & ")")
    End Sub

    <Fact>
    Public Sub GraficasSumanPorMesYAlElegirMesPorDia()
        Using bd As New BaseDatosPrueba()
            ' March invoices add up to 100 + 20 = 120 and April's to 50. The albarán and last
            ' year's invoice, both 999, are left out.
            Venta(bd, 1, "FACTURA", New Date(Anyo, 3, 10), 100)
            Venta(bd, 2, "FACTURA", New Date(Anyo, 3, 20), 20)
            Venta(bd, 3, "FACTURA", New Date(Anyo, 4, 2), 50)
            Venta(bd, 4, "ALBARAN", New Date(Anyo, 3, 10), 999)
            Venta(bd, 5, "FACTURA", New Date(Anyo - 1, 3, 10), 999)
            bd.Ejecutar("INSERT INTO GastosCab (numGasto, fecha, importe) VALUES (1, '" & Anyo & "-03-05', 30)")
            Dim f As frmPrincipal = frmPrincipal.Instance(Conexion(bd), "D1", "P1")
            Try
                f.Show()
                Dim facturas As Chart = Ctl(Of Chart)(f, "chartFacturas")
                ' There is one point per month starting in January, so index 2 is March and index
                ' 3 is April.
                Assert.Equal(12, facturas.Series(0).Points.Count)
                Assert.Equal(120.0, facturas.Series(0).Points(2).YValues(0))
                Assert.Equal(50.0, facturas.Series(0).Points(3).YValues(0))
                ' The label's total starts with 170, which is 120 + 50.
                Assert.StartsWith("170", Ctl(Of Label)(f, "lblTotalFact").Text)
                Dim comparativa As Chart = Ctl(Of Chart)(f, "chartComparativa")
                ' In the comparison chart, series 0 holds the 30 of expenses and series 1 the 120
                ' of invoices, both in March.
                Assert.Equal(30.0, comparativa.Series(0).Points(2).YValues(0))
                Assert.Equal(120.0, comparativa.Series(1).Points(2).YValues(0))

                ' Index 2 selects March. The two buttons then switch the chart to one point per
                ' day: 31 points, with day 10 at index 9 and day 20 at index 19.
                Ctl(Of ComboBox)(f, "cbMesFactura").SelectedIndex = 2
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdCambiaFacturas"))
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdMensualFacturas"))
                Assert.Equal(31, facturas.Series(0).Points.Count)
                Assert.Equal(100.0, facturas.Series(0).Points(9).YValues(0))
                Assert.Equal(20.0, facturas.Series(0).Points(19).YValues(0))
                Assert.True(Ctl(Of Button)(f, "cmdCambiaFacturas").Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VentasDelDiaListanElTipoElegidoYTotalizanCadaTipo()
        Using bd As New BaseDatosPrueba()
            ' Today's invoice of 20 and albarán of 35 are in range, while yesterday's invoice of
            ' 500 is outside the starting range.
            Venta(bd, 1, "FACTURA", Date.Today, 20)
            Venta(bd, 2, "ALBARAN", Date.Today, 35)
            Venta(bd, 3, "FACTURA", Date.Today.AddDays(-1), 500)
            Dim f As New frmVentasDia(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridVentas")
                ' The grid opens on invoices, so it lists one row.
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal(20.0, CDbl(grid.Rows(0).Cells("total").Value))
                Assert.Equal(35.0, CDbl(Ctl(Of TextBox)(f, "txtAlbaranes").Text))
                ' The overall total is 20 + 35 = 55 and covers both types.
                Assert.Equal(55.0, CDbl(Ctl(Of TextBox)(f, "lblTotal").Text))

                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAlbaranes"))
                ' After switching to albaranes, the first row is sale 2.
                Assert.Equal(2L, CLng(grid.Rows(0).Cells("numVenta").Value))

                ' Moving the start date back to yesterday brings in the 500, so invoices show 2
                ' rows and 20 + 500 = 520.
                Ctl(Of DateTimePicker)(f, "dtpDesde").Value = Date.Today.AddDays(-1)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdFactura"))
                Assert.Equal(2, grid.Rows.Count)
                Assert.Equal(520.0, CDbl(Ctl(Of TextBox)(f, "txtFacturas").Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DesdeClientesLaVentaElegidaDevuelveSuCliente()
        Using bd As New BaseDatosPrueba()
            Venta(bd, 1, "FACTURA", Date.Today, 20, 42)
            ' The extra True opens the form for picking a sale. A double-click on a row returns
            ' that sale's customer code and closes with OK.
            Dim f As New frmVentasDia(Conexion(bd), Util(bd), Nothing, True)
            Try
                f.Show()
                ' The double-click is raised on column 1 of row 0, the only sale.
                Lanzar(Ctl(Of DataGridView)(f, "gridVentas"), "CellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                Assert.Equal(42L, f.codClienteSeleccionado)
                Assert.Equal(DialogResult.OK, f.DialogResult)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VentasAnualesPorMesYElMesEnLosUltimosAnyos()
        Using bd As New BaseDatosPrueba()
            Venta(bd, 1, "PRESUPUESTO", New Date(Anyo, 1, 15), 10)
            Venta(bd, 2, "PRESUPUESTO", New Date(Anyo, 12, 15), 5)
            Venta(bd, 3, "PRESUPUESTO", New Date(Anyo - 2, 12, 1), 7)
            Dim f As New fmVentasAnuales(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Dim anual As DataGridView = Ctl(Of DataGridView)(f, "gridPresupuestos")
                ' Row 0 is the current year, with columns 0 to 11 for the months and column 12 for
                ' the year total, 10 + 5 = 15.
                Assert.Equal(10.0, CDbl(anual.Rows(0).Cells(0).Value))
                Assert.Equal(5.0, CDbl(anual.Rows(0).Cells(11).Value))
                Assert.Equal(15.0, CDbl(anual.Rows(0).Cells(12).Value))

                ' Index 11 selects December for the monthly comparison across years.
                Ctl(Of ComboBox)(f, "cbMeses").SelectedIndex = 11
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdActualizarMensual"))
                Dim mensual As DataGridView = Ctl(Of DataGridView)(f, "gridPresupuestosMes")
                ' Column 9 is headed with the year two years back and holds its 7. Column 12 shows
                ' 12, which is that 7 plus this year's 5.
                Assert.Equal(CStr(Anyo - 2), mensual.Columns(9).HeaderText)
                Assert.Equal(7.0, CDbl(mensual.Rows(0).Cells(9).Value))
                Assert.Equal(12.0, CDbl(mensual.Rows(0).Cells(12).Value))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuDeEstadisticasAbreLasVentasDelDia()
        Using bd As New BaseDatosPrueba()
            Dim menu As frmMenu = frmMenu.Instance(Conexion(bd), Util(bd), Nothing)
            Try
                menu.Show()
                CierreDialogos.Pulsar(Ctl(Of Button)(menu, "cmdVentasDia"))
                ' Single fails unless the menu button opened exactly one daily-sales window.
                Dim v As frmVentasDia = Application.OpenForms.OfType(Of frmVentasDia)().Single()
                v.Close()
            Finally
                menu.Close()
            End Try
        End Using
    End Sub

End Class
