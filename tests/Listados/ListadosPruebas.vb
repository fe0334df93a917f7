Imports Listados
Imports DatosListados = FacturacionElectronicaPV.DatosListados
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Listados: each report menu builds its listing for the range or filter chosen in its dialogs and
''' hands the report window the report's name and the rows; then the rules of the listings.
''' The date dialog keeps its default range (today) when the test closes it with OK.
''' </summary>
Public Class ListadosPruebas

    ''' <summary>
    ''' Read once for the whole class, so every test compares against the same day; the date dialogs
    ''' default to today, so rows dated Hoy fall inside the range they return when closed with OK.
    ''' </summary>
    Private Shared ReadOnly Hoy As Date = Date.Today

    ''' <summary>
    ''' Builds the INSERT by concatenation: extra appends column names after nomEmpleado and valores
    ''' their values in the same order, each starting with ", "; the total uses the invariant
    ''' culture so 4.5 is written as 4.5, never 4,5, and client 2 is stored as "Cliente 2".
    ''' </summary>
    Private Shared Sub Venta(bd As BaseDatosPrueba, num As Integer, tipo As String, fecha As Date, total As Double, Optional cliente As Integer = 1, Optional extra As String = "", Optional valores As String = "")
        bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, hora, codCliente, nomCliente, total, nomEmpleado" & extra & ") VALUES (" & num & ", '" & tipo & "', '" &
                    fecha.ToString("yyyy-MM-dd HH:mm:ss") & "', '" & fecha.ToString("HH:mm") & "', " & cliente & ", 'Cliente " & cliente & "', " &
                    total.ToString(Globalization.CultureInfo.InvariantCulture) & ", 'Ana'" & valores & ")")
    End Sub

    ''' <summary>The report window the menu opened last, with the rows it handed the report.</summary>
    Private Shared Function Informe() As frmGrafico_Nube
        ' LastOrDefault gives Nothing when the click opened no report window, which the tests for
        ' blocked or empty listings assert.
        Return Application.OpenForms.OfType(Of frmGrafico_Nube)().LastOrDefault()
    End Function

    Private Shared Function Visor(f As frmGrafico_Nube) As ReportViewer
        ' Finds the viewer by its control name, so renaming ReportViewer1 on the form breaks every
        ' test that reads the report.
        Return Ctl(Of ReportViewer)(f, "ReportViewer1")
    End Function

    Private Shared Function Filas(f As frmGrafico_Nube) As List(Of DatosListados)
        ' The first data source must carry this exact name before its Value is read; the
        ' DirectCast below throws if the window handed the report anything but a list of
        ' DatosListados.
        Assert.Equal("FondoDataSet", Visor(f).LocalReport.DataSources(0).Name)
        Return DirectCast(Visor(f).LocalReport.DataSources(0).Value, List(Of DatosListados))
    End Function

    ''' <summary>Clicks the menu's button with every dialog it opens accepted (or cancelled).</summary>
    Private Shared Function Pulsar(f As Form, boton As String, Optional respuesta As DialogResult = DialogResult.OK) As List(Of String)
        ' Every dialog opened during the click is closed with respuesta while the Using is active;
        ' Vistos is read before disposal and holds entries that begin with each dialog's type
        ' name.
        Using dialogos As New CierreDialogos With {.Respuesta = respuesta}
            CierreDialogos.Pulsar(Ctl(Of Control)(f, boton))
            Return dialogos.Vistos
        End Using
    End Function

#Region "Un trabajo por menú"
    <Fact>
    Public Sub MenuGeneralListaLosPreciosDeLaTarifaElegida()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Precio_Venta, Porcentaje_IVA) VALUES (1, 'A1', 'Aceite', 4.5, 21)")
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Precio_Venta, Porcentaje_IVA) VALUES (2, 'B2', 'Bujía', 9, 21)")
            ' The third argument takes the employee whose restrictions are checked, as
            ' BotonRestringidoAvisaYNoAbreInforme shows; Nothing passes none here.
            Dim f = Listados.frmPrincipal.Instance(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                ' The tariff dialog is accepted with OK, and both products come back, ordered by
                ' name, with their sale price in Numerico4.
                Pulsar(f, "cmdTarifas")
                Dim r = Informe()
                Assert.Equal("Listados.ReporteTarifa.rdlc", Visor(r).LocalReport.ReportEmbeddedResource)
                Dim lista = Filas(r)
                Assert.Equal({"Aceite", "Bujía"}, lista.Select(Function(x) x.Texto3))
                Assert.Equal({4.5, 9.0}, lista.Select(Function(x) x.Numerico4))
            Finally
                ' In Finally so a failed assertion still closes the forms; otherwise Informe() in
                ' a later test could return this window.
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuTalleresResumeLasFacturasContablesDelRango()
        Using bd As New BaseDatosPrueba()
            ' Invoice 1 is dated today and invoice 2 yesterday, so the default range of today
            ' keeps only invoice 1.
            bd.Ejecutar("INSERT INTO CabeceraFacturas (Numero, Fecha, CIF, Nombre, TipoIVA, Contabilizado) VALUES (1, '" & Hoy.ToString("yyyy-MM-dd") & "', 'B1', 'Talleres Uno', 'General', False)")
            bd.Ejecutar("INSERT INTO LineasFacturas (NumeroFactura, BaseImponible, ImporteIVA, Importe, CuotaIVA, Aux7) VALUES (1, 100, 21, 100, 21, 21)")
            bd.Ejecutar("INSERT INTO CabeceraFacturas (Numero, Fecha, CIF, Nombre, TipoIVA, Contabilizado) VALUES (2, '" & Hoy.AddDays(-1).ToString("yyyy-MM-dd") & "', 'B2', 'Ayer', 'General', False)")
            bd.Ejecutar("INSERT INTO LineasFacturas (NumeroFactura, BaseImponible, ImporteIVA, Importe, CuotaIVA, Aux7) VALUES (2, 50, 10.5, 50, 10.5, 21)")
            Dim f = frmtalleres.Instance(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmdResumenFacturasResumido")
                Dim r = Informe()
                Assert.Equal("Listados.ListadoContableFacturasResumido.rdlc", Visor(r).LocalReport.ReportEmbeddedResource)
                Dim fila = Assert.Single(Filas(r))
                Assert.Equal("1", fila.Texto11)
                Assert.Equal("Talleres Uno", fila.Texto5)
                ' Numerico4 is 121, base 100 plus IVA 21, even though the line's Importe is 100,
                ' so the total is taken from base and tax rather than from Importe.
                Assert.Equal({100.0, 21.0, 121.0}, {fila.Numerico2, fila.Numerico3, fila.Numerico4})
                ' Texto30 carries the caption of the pressed button, so changing that caption
                ' changes what the row holds.
                Assert.Equal(Ctl(Of Button)(f, "cmdResumenFacturasResumido").Text, fila.Texto30)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuVentasOrdenaLosClientesPorNumeroDeVentas()
        Using bd As New BaseDatosPrueba()
            Venta(bd, 1, "FACTURA", Hoy, 10, 1)
            Venta(bd, 2, "FACTURA", Hoy, 500, 2)
            Venta(bd, 3, "FACTURA", Hoy, 20, 1)
            ' Sale 4 is two days old and falls outside today's range, so client 3 never appears.
            Venta(bd, 4, "FACTURA", Hoy.AddDays(-2), 90, 3)
            Dim f As New frmListadosVentas(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmdRankingVisitas")
                Dim r = Informe()
                Assert.Equal("cmdRankingClientePorFacturacion", Visor(r).LocalReport.ReportEmbeddedResource)
                Dim lista = Filas(r)
                ' Client 1 has two sales (10 + 20 = 30) and client 2 one sale of 500; client 1
                ' comes first because the order is by number of sales, not by amount, and
                ' Numerico4 holds its 30.
                Assert.Equal({"Cliente 1", "Cliente 2"}, lista.Select(Function(x) x.Texto2))
                Assert.Equal({2.0, 1.0}, lista.Select(Function(x) x.Numerico3))
                Assert.Equal(30.0, lista(0).Numerico4)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuContableListaLosAlbaranesPasadosAFactura()
        Using bd As New BaseDatosPrueba()
            ' Only sale 1 is both an ALBARAN and has a numFacturaDestino; sale 2 lacks the
            ' destination and sale 3 is a FACTURA, so both are left out.
            Venta(bd, 1, "ALBARAN", Hoy, 40, 1, ", numFacturaDestino", ", 7")
            Venta(bd, 2, "ALBARAN", Hoy, 60, 2)
            Venta(bd, 3, "FACTURA", Hoy, 80, 3, ", numFacturaDestino", ", 9")
            Dim f = frmListadosContables.Instance(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmdAlbaranesConvertidos")
                Dim r = Informe()
                Assert.Equal("Imp. Albaranes Convertidos a Factura ", Visor(r).LocalReport.ReportEmbeddedResource)
                Dim fila = Assert.Single(Filas(r))
                ' Numerico1 holds the sale number, Numerico5 the destination invoice 7 and
                ' Numerico4 the total 40.
                Assert.Equal({1.0, 7.0, 40.0}, {fila.Numerico1, fila.Numerico5, fila.Numerico4})
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuGeneralesListaLasVentasEliminadasEnElRango()
        Using bd As New BaseDatosPrueba()
            ' The range applies to fechaEliminacion, not to the sale date: sale 1 was sold five
            ' days ago but deleted today at 10:00 and is listed, sale 2 was sold today but deleted
            ' yesterday and is not, and sale 3 was never deleted.
            Venta(bd, 1, "FACTURA", Hoy.AddDays(-5), 40, 1, ", eliminada, fechaEliminacion", ", True, '" & Hoy.ToString("yyyy-MM-dd") & " 10:00:00'")
            Venta(bd, 2, "FACTURA", Hoy, 60, 2, ", eliminada, fechaEliminacion", ", True, '" & Hoy.AddDays(-1).ToString("yyyy-MM-dd") & "'")
            Venta(bd, 3, "FACTURA", Hoy, 70, 3)
            Dim f As New frmListadosGenerales(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmdventaseliminadas")
                Dim r = Informe()
                Assert.Equal("Listados.RptVentasEliminadas.rdlc", Visor(r).LocalReport.ReportEmbeddedResource)
                Dim fila = Assert.Single(Filas(r))
                Assert.Equal(1.0, fila.Numerico1)
                Assert.Equal("FACTURA", fila.Texto24)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuVariosListaLasTarjetasRegaloEmitidas()
        Using bd As New BaseDatosPrueba()
            ' Card 11 was issued today and card 12 tomorrow, so only card 11 falls in today's
            ' range.
            bd.Ejecutar("INSERT INTO TarjetaRegalo (numtarjeta, importe, ImporteConsumo, fechaEmision) VALUES (11, 50, 20, '" & Hoy.ToString("yyyy-MM-dd") & "')")
            bd.Ejecutar("INSERT INTO TarjetaRegalo (numtarjeta, importe, ImporteConsumo, fechaEmision) VALUES (12, 30, 0, '" & Hoy.AddDays(1).ToString("yyyy-MM-dd") & "')")
            Dim f As frmListadosVarios = Nothing
            Try
                ' Creating and showing this form is wrapped so that any dialog it opens while
                ' loading is accepted with OK before the menu button is pressed.
                Using New CierreDialogos With {.Respuesta = DialogResult.OK}
                    f = frmListadosVarios.Instance(Conexion(bd), Util(bd), Nothing)
                    f.Show()
                End Using
                Pulsar(f, "cmdTarjetasRegalo")
                Dim fila = Assert.Single(Filas(Informe()))
                ' Numerico4 is 30, the amount 50 minus the 20 already spent.
                Assert.Equal({11.0, 50.0, 20.0, 30.0}, {fila.Numerico1, fila.Numerico2, fila.Numerico3, fila.Numerico4})
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    ''' <summary>The listings that fill a report table: each empties it (or adds to it) and leaves its rows for the period.</summary>
    <Fact>
    Public Sub MenuVentasPreparaElInformeDeAbonosDelPeriodo()
        Using bd As New BaseDatosPrueba()
            ' This row belongs to another listing; after the click the count is 0, so the table is
            ' emptied first, and with no credit notes in the data nothing is added.
            bd.Ejecutar("INSERT INTO TTrabajos (N_Trabajo, Concepto) VALUES (9, 'de otro listado')")
            Dim f As New frmListadosVentas(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmdAbonos")
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM TTrabajos")))
                ' RPTTrab keeps the period start as a short date string in the current culture,
                ' not as a date value.
                Assert.Equal(Hoy.ToShortDateString(), CStr(bd.Valor("SELECT Desde FROM RPTTrab")))
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuTalleresTotalizaLasFormasDePagoDelTerminal()
        Using bd As New BaseDatosPrueba()
            ' After the click there is still one row, but it has Total 0, so the old row with
            ' total 5 is removed and one row with a zero total, since no invoices exist, records
            ' the period end.
            bd.Ejecutar("INSERT INTO totalesxterminalporempresa (FormaPago, Total) VALUES ('de otro cuadre', 5)")
            Dim f = frmtalleres.Instance(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmdFacturasXFormasPago")
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM totalesxterminalporempresa")))
                Assert.Equal(Hoy.ToShortDateString(), CStr(bd.Valor("SELECT FechaHasta FROM totalesxterminalporempresa WHERE Total = 0")))
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuTalleresPasaLasComprasPorSeccionConSuPeriodo()
        Using bd As New BaseDatosPrueba()
            ' The section read from productosTemp passes into controlMeldetec together with the
            ' period start taken from the date dialog.
            bd.Ejecutar("INSERT INTO productosTemp (tipo, seccion, codigos, coste, pvp) VALUES ('Pr', 'Recambios Sur', '3-1', 10, 12.1)")
            Dim f = frmtalleres.Instance(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmdFacturasXSecciones")
                Assert.Equal({"Recambios Sur", Hoy.ToShortDateString()}, {CStr(bd.Valor("SELECT seccion FROM controlMeldetec")), CStr(bd.Valor("SELECT desde FROM controlMeldetec"))})
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OrdenDelListadoDeClientesEsLaOpcionElegida()
        Using bd As New BaseDatosPrueba()
            Dim f As New frmOrdenListados(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                ' Choosing the surnames option and accepting must set orden to "Apellidos" and
                ' close the form with OK.
                Ctl(Of RadioButton)(f, "optApellidos").Checked = True
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal("Apellidos", f.orden)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StockImprimeElListadoDeProductosConSuExistencia()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Stock, Stock_Minimo, Precio_Coste, Precio_Venta) VALUES (1, 'F1', 'Filtro', 3, 5, 2, 6)")
            Try
                Dim listado As New CrearListadoExternos
                ' Called directly, without a menu, and it still opens the report window that
                ' Informe() finds.
                listado.CrearListadoProductos(Conexion(bd), Util(bd))
                Dim r = Informe()
                Assert.Equal("Listados.ListadoProductos.rdlc", Visor(r).LocalReport.ReportEmbeddedResource)
                Dim fila = Assert.Single(Filas(r))
                Assert.Equal({"F1", "Filtro"}, {fila.Texto2, fila.Texto3})
                ' The order mirrors the columns: stock 3 into Numerico2, minimum 5 into Numerico3,
                ' cost 2 into Numerico5 and sale price 6 into Numerico4.
                Assert.Equal({3.0, 5.0, 2.0, 6.0}, {fila.Numerico2, fila.Numerico3, fila.Numerico5, fila.Numerico4})
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlHorarioTotalizaLasHorasDelEmpleadoElegidoEnSuSelector()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, ACTIVO) VALUES (1, 'Ana', 'Ruiz', TRUE)")
            bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, ACTIVO) VALUES (2, 'Luis', 'Gil', TRUE)")
            Dim d = Hoy.ToString("yyyy-MM-dd ")
            bd.Ejecutar("INSERT INTO MOVIMIENTO (CODIGOEMPLEADO, FECHAINICIO, FECHASALIDA) VALUES (1, '" & d & "08:00:00', '" & d & "12:00:00')")
            bd.Ejecutar("INSERT INTO MOVIMIENTO (CODIGOEMPLEADO, FECHAINICIO, FECHASALIDA) VALUES (2, '" & d & "09:00:00', '" & d & "10:30:00')")
            Dim f = frmListadosControlHorario.Instance(Conexion(bd), Util(bd))
            Try
                f.Show()
                Using dialogos As New CierreDialogos With {.Respuesta = DialogResult.OK}
                    ' Runs when the employee selector appears: it searches every nested control
                    ' named cmdBoton and clicks the one whose parent panel object's Valor.nombre
                    ' matches the second employee.
                    dialogos.Al(Of Control_Horario.frmEmpleados)(
                        Sub(e) CierreDialogos.Pulsar(e.Controls.Find("cmdBoton", True).First(Function(b) CType(b.Parent, PanelTactil.ObjetoPanel).Valor.nombre = "Luis")))
                    CierreDialogos.Pulsar(Ctl(Of Control)(f, "btnListadoFichar"))
                End Using
                Dim fila = Assert.Single(Filas(Informe()))
                ' Only the chosen employee is listed, with 09:00 to 10:30 giving 1.5 hours.
                Assert.Equal({"Luis", 1.5}, {fila.Texto2, fila.Numerico4})
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub
#End Region

#Region "Reglas"
    <Fact>
    Public Sub ElRangoTomaDiasEnterosDesdeElPrimeroHastaElFinDelUltimo()
        Using bd As New BaseDatosPrueba()
            Dim d As New Date(2024, 3, 10)
            Venta(bd, 1, "FACTURA", d, 1)
            ' The range d to d+2 covers whole days: the sale at d 00:00 (1) and the one at d+2
            ' 23:00 (2) are inside, while d minus one minute (4) and d+3 00:00 (8) are outside.
            Venta(bd, 2, "FACTURA", d.AddDays(2).AddHours(23), 2)
            Venta(bd, 3, "FACTURA", d.AddMinutes(-1), 4)
            Venta(bd, 4, "FACTURA", d.AddDays(3), 8)
            Dim l As New Listados.GenerarListado(Conexion(bd)) With {.desde = d, .hasta = d.AddDays(2), .TituloListado = "Caja"}
            l.CrearListadoMovimientosDia()
            ' The sum is 3 only when both bounds hold; wrongly including either outside sale would
            ' add 4 or 8.
            Assert.Equal(3.0, l.listaResultado.Sum(Function(x) x.Numerico4))
            ' Every row carries the title in Texto31 and both range ends as short dates in Texto36
            ' and Texto37.
            Assert.All(l.listaResultado, Sub(x) Assert.Equal({"Caja", d.ToShortDateString, d.AddDays(2).ToShortDateString}, {x.Texto31, x.Texto36, x.Texto37}))
        End Using
    End Sub

    <Fact>
    Public Sub VentasPendientesSonLasNoPagadasDelClienteOTodas()
        Using bd As New BaseDatosPrueba()
            Venta(bd, 1, "FACTURA", Hoy, 10, 5)
            Venta(bd, 2, "ALBARAN", Hoy, 20, 6)
            Venta(bd, 3, "FACTURA", Hoy, 40, 5, ", pagada", ", True")
            Venta(bd, 4, "PRESUPUESTO", Hoy, 80, 5)
            Dim l As New Listados.GenerarListado(Conexion(bd)) With {.desde = Hoy, .hasta = Hoy}
            l.CrearListadoVentasPendientes()
            ' Before codCliente is set, the unpaid FACTURA 1 and ALBARAN 2 are listed from any
            ' client, while the paid sale 3 and the PRESUPUESTO 4 are left out.
            Assert.Equal({1.0, 2.0}, l.listaResultado.Select(Function(x) x.Numerico1))
            l.codCliente = 5
            l.CrearListadoVentasPendientes()
            ' With codCliente 5 only sale 1 remains, since client 5's other sales are paid or a
            ' quote.
            Assert.Equal(1.0, Assert.Single(l.listaResultado).Numerico1)
        End Using
    End Sub

    <Fact>
    Public Sub HorasTotalizadasSumanLosFichajesCerradosDelEmpleadoElegido()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Empleados (Codigo, nombre) VALUES (1, 'Ana')")
            bd.Ejecutar("INSERT INTO Empleados (Codigo, nombre) VALUES (2, 'Luis')")
            Dim d = Hoy.ToString("yyyy-MM-dd ")
            bd.Ejecutar("INSERT INTO MOVIMIENTO (CODIGOEMPLEADO, FECHAINICIO, FECHASALIDA) VALUES (1, '" & d & "08:00:00', '" & d & "12:00:00')")
            bd.Ejecutar("INSERT INTO MOVIMIENTO (CODIGOEMPLEADO, FECHAINICIO, FECHASALIDA) VALUES (1, '" & d & "13:00:00', '" & d & "16:30:00')")
            ' An entry with no FECHASALIDA is an open clock-in and adds no hours.
            bd.Ejecutar("INSERT INTO MOVIMIENTO (CODIGOEMPLEADO, FECHAINICIO) VALUES (1, '" & d & "18:00:00')")
            bd.Ejecutar("INSERT INTO MOVIMIENTO (CODIGOEMPLEADO, FECHAINICIO, FECHASALIDA) VALUES (2, '" & d & "09:00:00', '" & d & "10:00:00')")
            Dim l As New Listados.GenerarListado(Conexion(bd)) With {.desde = Hoy, .hasta = Hoy, .codfiltroempleados = -1}
            l.CrearListadoControlHorarioTotalizado()
            Assert.Equal({"Ana", "Luis"}, l.listaResultado.Select(Function(x) x.Texto2))
            ' The first employee totals 4 + 3.5 = 7.5 hours; the open 18:00 entry does not count.
            Assert.Equal({7.5, 1.0}, l.listaResultado.Select(Function(x) x.Numerico4))
            ' 3 matches the three movements recorded for the first employee, the open one
            ' included.
            Assert.Equal(3.0, l.listaResultado(0).Numerico3)
            ' A value of -1 lists every employee, while a code keeps only that employee.
            l.codfiltroempleados = 2
            l.CrearListadoControlHorarioTotalizado()
            Assert.Equal("Luis", Assert.Single(l.listaResultado).Texto2)
        End Using
    End Sub

    <Fact>
    Public Sub ResumenContableSeparaContabilizadasYAnteponeElRecargo()
        Using bd As New BaseDatosPrueba()
            Dim d = Hoy.ToString("yyyy-MM-dd")
            bd.Ejecutar("INSERT INTO CabeceraFacturas (Numero, Fecha, CIF, Nombre, TipoIVA, Contabilizado, Niva) VALUES (1, '" & d & "', 'B1', 'Uno', 'General', True, 1)")
            bd.Ejecutar("INSERT INTO LineasFacturas (NumeroFactura, BaseImponible, ImporteIVA, Importe, CuotaIVA, Aux7) VALUES (1, 100, 21, 121, 21, 5.2)")
            ' An all-zero line produces no row, which is why only two rows come out.
            bd.Ejecutar("INSERT INTO LineasFacturas (NumeroFactura, BaseImponible, ImporteIVA, Importe, CuotaIVA, Aux7) VALUES (1, 0, 0, 0, 0, 0)")
            Dim l As New Listados.GenerarListado(Conexion(bd)) With {.desde = Hoy, .hasta = Hoy, .tipoVenta = "C"}
            l.CrearListadoContableFacturasResumido()
            Assert.Equal(2, l.listaResultado.Count)
            Dim recargo = l.listaResultado(0)
            ' The surcharge row comes first and is tagged "IVA" and "Niva".
            Assert.Equal({"IVA", "Niva"}, {recargo.Texto20, recargo.Texto21})
            ' The expected value is (100 - 21) * 5.2 / 100 = 4.108; rounding both sides to four
            ' decimals absorbs floating-point error.
            Assert.Equal(Math.Round((100 - 21) * 5.2 / 100, 4), Math.Round(recargo.Numerico4, 4))
            Dim linea = l.listaResultado(1)
            Assert.Equal({100.0, 21.0, 121.0}, {linea.Numerico2, linea.Numerico3, linea.Numerico4})
        End Using
    End Sub

    <Fact>
    Public Sub ResumenContableListaFacturasYServiciosConRecargoSinCIF()
        Using bd As New BaseDatosPrueba()
            Dim d = Hoy.ToString("yyyy-MM-dd")
            For Each t In {"Facturas", "Servicios"}
                bd.Ejecutar("INSERT INTO Cabecera" & t & " (Numero, Fecha, CIF, Nombre, TipoIVA, Contabilizado, Niva) VALUES (1, '" & d & "', NULL, 'Uno', 'General', False, 1)")
                bd.Ejecutar("INSERT INTO Lineas" & t & " (NumeroFactura, BaseImponible, ImporteIVA, Importe, CuotaIVA, Aux7) VALUES (1, 100, 21, 100, 21, 5.2)")
            Next
            Dim l As New Listados.GenerarListado(Conexion(bd)) With {.desde = Hoy, .hasta = Hoy, .tipoVenta = "C"}
            l.CrearListadoContableFacturasResumido()
            ' Invoices and services each give a surcharge row and a line row, four in all, and a
            ' NULL CIF becomes an empty Texto2.
            Assert.Equal({"", "", "", ""}, l.listaResultado.Select(Function(x) x.Texto2))
        End Using
    End Sub

    <Fact>
    Public Sub MenuVentasAbreElHistoricoDePresupuestosConSuInforme()
        Using bd As New BaseDatosPrueba()
            Venta(bd, 1, "PRESUPUESTO", Hoy, 10)
            Dim f As New frmListadosVentas(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                Pulsar(f, "cmd_historicopresupuestos")
                ' Here ReportEmbeddedResource holds the button's name rather than a report file.
                Assert.Equal("cmd_historicopresupuestos", Visor(Informe()).LocalReport.ReportEmbeddedResource)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ProductosDadosDeAltaSeFiltranPorStockYSeOrdenan()
        Using bd As New BaseDatosPrueba()
            Dim d = Hoy.ToString("yyyy-MM-dd")
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Stock, Stock_Minimo, Fecha_Alta) VALUES (1, 'Z', 'Arandela', -2, 0, '" & d & "')")
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Stock, Stock_Minimo, Fecha_Alta) VALUES (2, 'A', 'Tornillo', 1, 5, '" & d & "')")
            ' Only products created today count, so M, created in 2000, never appears; the rest
            ' are ordered by Codigo, giving A before Z.
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Stock, Stock_Minimo, Fecha_Alta) VALUES (3, 'M', 'Tuerca', 9, 5, '2000-01-01')")
            Dim l As New Listados.GenerarListado(Conexion(bd)) With {.desde = Hoy, .hasta = Hoy, .ordenProductos = "Codigo"}
            l.CrearListadoProductosCreacion()
            Assert.Equal({"A", "Z"}, l.listaResultado.Select(Function(x) x.Texto2))
            l.prodBajoMinimo = True
            l.stockMayorCero = True
            l.CrearListadoProductosCreacion()
            ' With both filters on, Z drops out because its stock of -2 is not above zero, and A
            ' stays because its stock of 1 is above zero and below its minimum of 5.
            Assert.Equal("Tornillo", Assert.Single(l.listaResultado).Texto3)
        End Using
    End Sub

    <Fact>
    Public Sub ElArchivoDeInformeCreadoQuedaLibre()
        Using bd As New BaseDatosPrueba()
            ' A new GUID in the name keeps parallel or repeated runs from sharing the file.
            Dim ruta = IO.Path.Combine(IO.Path.GetTempPath(), "informe_" & Guid.NewGuid().ToString("N") & ".rdlc")
            Dim f As New frmListadosGenerales(Conexion(bd), Util(bd), Nothing)
            Try
                Assert.True(f.crearArchivo(ruta))
                ' Opening with FileShare.None throws IOException if crearArchivo left any handle
                ' open, so getting through this line proves the file is free.
                Using IO.File.Open(ruta, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                End Using
            Finally
                f.Dispose()
                IO.File.Delete(ruta)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BotonRestringidoAvisaYNoAbreInforme()
        Using bd As New BaseDatosPrueba()
            Venta(bd, 1, "FACTURA", Hoy, 10)
            Dim empleado As New PermisosEmpleado.PermisosEmpleado(3, "Eva")
            ' The restriction names this form and button, so the click must stop before anything
            ' else happens.
            empleado.ListaRestricciones.Add(New PermisosEmpleado.Permisos("715", "frmListadosVentas", "cmdRankingVisitas"))
            Dim f As New frmListadosVentas(Conexion(bd), Util(bd), empleado)
            Try
                f.Show()
                Dim vistos = Pulsar(f, "cmdRankingVisitas")
                Assert.Contains(vistos, Function(v) v.StartsWith("frmPermisoDenegado"))
                ' No date dialog appears, so the permission is checked before the dates are asked
                ' for.
                Assert.DoesNotContain(vistos, Function(v) v.StartsWith("frmFechas"))
                Assert.Null(Informe())
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinDatosMuestraElAvisoYCanceladoNoListaNada()
        Using bd As New BaseDatosPrueba()
            Dim f = frmListadosContables.Instance(Conexion(bd), Util(bd), Nothing)
            Try
                f.Show()
                ' Cancelling the date dialog ends the listing before any query runs, so the
                ' no-data panel stays hidden.
                Pulsar(f, "cmdAlbaranesConvertidos", DialogResult.Cancel)
                Assert.False(Ctl(Of Panel)(f, "frNoHayDatos").Visible)
                Pulsar(f, "cmdAlbaranesConvertidos")
                Assert.Null(Informe())
                ' With an empty database and the dates accepted, no report opens and the
                ' frNoHayDatos panel is shown instead.
                Assert.True(Ctl(Of Panel)(f, "frNoHayDatos").Visible)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub
#End Region

End Class
