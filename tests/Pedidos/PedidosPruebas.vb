Imports Pedidos

''' <summary>Pedidos a proveedor, entradas de mercancía, histórico y pagos pendientes, por sus pantallas, sobre la base de prueba.</summary>
Public Class PedidosPruebas

    ''' <summary>
    ''' Seeds suppliers 7 and 8 and two products of supplier 7: Folios, client code 101, Codigo
    ''' '8401', cost 2.5, stock 10, and Sobres, 102, '8402', cost 1, stock 0; returns the connection
    ''' the forms take.
    ''' </summary>
    Private Shared Function Datos(bd As BaseDatosPrueba) As ConexionBD.ConexionBD
        bd.Ejecutar("INSERT INTO proveedores (codigo_prov, nombre, emailcontacto) VALUES (7, 'Papelería Sur', '')")
        bd.Ejecutar("INSERT INTO proveedores (codigo_prov, nombre) VALUES (8, 'Imprenta Norte')")
        bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Id_Proveedor, Precio_Coste, Precio_Venta, Porcentaje_IVA, Stock) VALUES (101, '8401', 'Folios', 7, 2.5, 4, 21, 10)")
        bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Id_Proveedor, Precio_Coste, Precio_Venta, Porcentaje_IVA, Stock) VALUES (102, '8402', 'Sobres', 7, 1, 2, 21, 0)")
        Return Conexion(bd)
    End Function

    ''' <summary>Un pedido grabado de 5 Folios a 2,5.</summary>
    Private Shared Sub PedidoGrabado(bd As BaseDatosPrueba, num As Integer, proveedor As Integer, fecha As Date)
        ' The header importe 12.5 equals the line's 5 × 2.5; the caller picks code, supplier and
        ' date, and the date, written as yyyy-MM-dd text, is what the history period filter reads.
        bd.Ejecutar("INSERT INTO Pedidos (cod_pedido, cod_proveedor, fecha, total, importe, estado, tipo, pedido_origen) VALUES (" & num & ", " & proveedor & ", '" &
                    fecha.ToString("yyyy-MM-dd") & "', 5, 12.5, 'PENDIENTE', 'PEDIDO', 0)")
        bd.Ejecutar("INSERT INTO LineasPedido (Cod_Pedido, Cod_Detalle, cod_producto, nomprod_pedido, unidades, coste, importe, impuesto) VALUES (" & num & ", 1, 101, 'Folios', 5, 2.5, 12.5, 21)")
    End Sub

    Private Shared Function Fila(grid As DataGridView, columna As String, valor As Object) As Integer
        ' Returns the grid index of the first row whose bound column, compared as text, equals the
        ' value; it throws when none matches, and the index follows the current row order.
        Return grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)(columna)) = CStr(valor)).Index
    End Function

    ''' <summary>
    ''' The product row is found by its bound "name" column, so the order of gridProductos does not
    ''' matter.
    ''' </summary>
    Private Shared Sub PedirProducto(f As frmPedidos, nombre As String, unidades As String)
        Dim productos As DataGridView = Ctl(Of DataGridView)(f, "gridProductos")
        CierreDialogos.PulsarCelda(productos, Fila(productos, "name", nombre))
        Ctl(Of TextBox)(f, "txtUnidades").Text = unidades
        CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdPedir"))
    End Sub

    <Fact>
    Public Sub PedidoNuevoJuntaLineasYSeGrabaConElContador()
        Using bd As New BaseDatosPrueba()
            ' Nothing goes in the permissions argument here; the permissions test passes
            ' PermisosEmpleado objects in that slot.
            Dim f As frmPedidos = frmPedidos.Instance(Datos(bd), Util(bd), Nothing)
            Try
                f.Show()
                ' Picking the supplier by its button label loads its products, 2 for supplier 7.
                Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Papelería Sur"))
                Assert.Equal(2, Ctl(Of DataGridView)(f, "gridProductos").Rows.Count)
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridProductos"), 0)
                ' Row 0 is Folios, whose stock 10 shows in lblStockActual.
                Assert.Equal("10", Ctl(Of Label)(f, "lblStockActual").Text)
                ' Folios ordered twice, 4 then 1, merge into one line of 5, so three requests give
                ' 2 lines; the net is 5 × 2.5 + 3 × 1 = 15.5 at cost price.
                PedirProducto(f, "Folios", "4")
                PedirProducto(f, "Folios", "1")
                PedirProducto(f, "Sobres", "3")
                Dim pedido As DataGridView = Ctl(Of DataGridView)(f, "gridPedido")
                Assert.Equal(2, pedido.Rows.Count)
                Assert.Equal(5.0, CDbl(pedido.Rows(0).Cells("Cant").Value))
                Assert.Equal(15.5, CDbl(Ctl(Of TextBox)(f, "txtNeto").Text))

                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGrabarPedido"))
                Assert.Equal(1L, CLng(bd.Valor("SELECT cod_pedido FROM Pedidos WHERE tipo = 'PEDIDO' AND estado = 'PENDIENTE' AND cod_proveedor = 7")))
                Assert.Equal(15.5, CDbl(bd.Valor("SELECT importe FROM Pedidos")))
                Assert.Equal(8.0, CDbl(bd.Valor("SELECT SUM(unidades) FROM LineasPedido WHERE Cod_Pedido = 1")))
                Assert.Equal(2L, CLng(bd.Valor("SELECT cod_pedido FROM configuracion")))
                ' The print button is visible once the order is saved.
                Assert.True(Ctl(Of Button)(f, "cmdImprimir").Visible)

                ' Imprimir lleva las líneas del pedido al informe.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdImprimir"))
                ' Single demands exactly one open frGrafico; its tabla holds one entry per order
                ' line, with the supplier name in Texto3.
                Dim informe As frmGrafico = Application.OpenForms.OfType(Of frmGrafico)().Single()
                Assert.Equal(2, informe.tabla.Count)
                Assert.Equal("Papelería Sur", informe.tabla(0).Texto3)
                informe.Close()
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub HistoricoFiltraMuestraLoRecibidoYModifica()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Datos(bd)
            PedidoGrabado(bd, 1, 7, Date.Today)
            PedidoGrabado(bd, 2, 8, Date.Today.AddMonths(-2))
            ' Order 3 is an ENTRADA in state CERRADA whose pedido_origen 1 ties it to order 1; its
            ' line received 3 units at 2.4, importe 7.2.
            bd.Ejecutar("INSERT INTO Pedidos (cod_pedido, cod_proveedor, fecha, estado, tipo, pedido_origen) VALUES (3, 7, '" & Date.Today.ToString("yyyy-MM-dd") & "', 'CERRADA', 'ENTRADA', 1)")
            bd.Ejecutar("INSERT INTO LineasPedido (Cod_Pedido, Cod_Detalle, cod_producto, unidades, coste, importe) VALUES (3, 1, 101, 3, 2.4, 7.2)")
            Dim f As frmHistorico = frmHistorico.Instance(con, Util(bd), Nothing)
            Try
                f.Show()
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridHistorico")
                ' The default period lists only today's order 1, leaving out the ENTRADA of the
                ' same day; order 2, two months old, appears once dtpDesde goes back three months
                ' and Button1 reapplies the filter.
                Assert.Equal(1, grid.Rows.Count)
                Ctl(Of DateTimePicker)(f, "dtpDesde").Value = Date.Today.AddMonths(-3)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "Button1"))
                Assert.Equal(2, grid.Rows.Count)

                ' Ver: lo pedido junto a lo recibido en su entrada.
                CierreDialogos.PulsarCelda(grid, Fila(grid, "cod_pedido", 1), grid.Columns("Ver").Index)
                Assert.True(Ctl(Of Panel)(f, "frEstadoPedido").Visible)
                Dim detalle As DataGridView = Ctl(Of DataGridView)(f, "gridPedido")
                Assert.Equal(3.0, CDbl(detalle.Rows(0).Cells("Cant_Entrega").Value))
                Assert.Equal("3", CStr(detalle.Rows(0).Cells("Num_Entrega").Value))
                Assert.Equal(7.2, CDbl(Ctl(Of TextBox)(f, "txtTotalEntrega").Text))

                ' Modificar abre el pedido con sus líneas.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdModificar"))
                Dim p As frmPedidos = Application.OpenForms.OfType(Of frmPedidos)().Single()
                Assert.Equal(1, Ctl(Of DataGridView)(p, "gridPedido").Rows.Count)
                Assert.Equal("1", Ctl(Of Label)(p, "lblNumPedido").Text)
                p.Close()

                ' Por proveedor.
                Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Imprenta Norte"))
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal(2L, CLng(CType(grid.Rows(0).DataBoundItem, DataRowView)("cod_pedido")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>Una pantalla ya abierta que vuelve a pedir otro empleado pasa a sus permisos, los que los pedidos llevan a las otras pantallas.</summary>
    <Fact>
    Public Sub PantallaYaAbiertaPedidaPorOtroEmpleadoTomaSusPermisos()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Datos(bd)
            ' EmployeePermissions is a shared field of OrderDispatch.OrderDispatchModule in the
            ' forms' assembly, so GetValue(Nothing) reads it without an instance.
            Dim permisos As Reflection.FieldInfo = GetType(frmHistorico).Assembly.GetType("OrderDispatch.OrderDispatchModule").GetField("EmployeePermissions")
            Dim ana As New PermisosEmpleado.PermisosEmpleado(1, "Ana"), luis As New PermisosEmpleado.PermisosEmpleado(2, "Luis")
            ' All three forms are first created for Ana.
            Dim abiertas As Form() = {frmHistorico.Instance(con, Util(bd), ana), frmPedidos.Instance(con, Util(bd), ana), frmEntradaPedido.Instance(con, Util(bd), ana)}
            Try
                For Each f As Form In abiertas
                    f.Show()
                Next
                ' Instance hands back the form already open, and every call stores its permissions
                ' in the shared field: Luis, then Ana, then Luis, so the last caller's permissions
                ' hold whichever form was asked for.
                Assert.Same(abiertas(0), frmHistorico.Instance(con, Util(bd), luis))
                Assert.Same(luis, permisos.GetValue(Nothing))
                Assert.Same(abiertas(1), frmPedidos.Instance(con, Util(bd), ana))
                Assert.Same(ana, permisos.GetValue(Nothing))
                Assert.Same(abiertas(2), frmEntradaPedido.Instance(con, Util(bd), luis))
                Assert.Same(luis, permisos.GetValue(Nothing))
            Finally
                ' Closing in Finally means no form stays open when an assertion fails.
                For Each f As Form In abiertas
                    f.Close()
                Next
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EntradaContraPedidoSumaStockYQuitarLineaLoDevuelve()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim con As ConexionBD.ConexionBD = Datos(bd)
            PedidoGrabado(bd, 1, 7, Date.Today)
            ' The counter is set to 2 so the entry created from order 1 takes code 2.
            bd.Ejecutar("UPDATE configuracion SET cod_pedido = 2")
            Dim f As frmEntradaPedido = frmEntradaPedido.Instance(con, Util(bd), Nothing)
            Try
                f.Show()
                ' Clicking order 1 creates entry 2 with pedido_origen 1 and lists the 5 units
                ' still pending in gridDetallesPedido.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridPedidos"), 0, 1)
                Assert.Equal(1L, CLng(bd.Valor("SELECT pedido_origen FROM Pedidos WHERE cod_pedido = 2 AND tipo = 'ENTRADA'")))
                Assert.Equal("2", Ctl(Of TextBox)(f, "txtPedido").Text)
                Dim detalle As DataGridView = Ctl(Of DataGridView)(f, "gridDetallesPedido")
                Assert.Equal(5.0, CDbl(detalle.Rows(0).Cells("Cant").Value))

                ' Choosing the pending line proposes its 5 units; receiving 3 instead raises
                ' Folios stock from 10 to 13, sets the entry importe to 3 × 2.5 = 7.5 and leaves 2
                ' pending.
                CierreDialogos.PulsarCelda(detalle, 0, 1)
                Assert.Equal("Folios", Ctl(Of Label)(f, "lblNomProducto").Text)
                Assert.Equal("5", Ctl(Of TextBox)(f, "txtUnidades").Text)
                Ctl(Of TextBox)(f, "txtUnidades").Text = "3"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                Assert.Equal(13.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo_Cliente = 101")))
                Assert.Equal(7.5, CDbl(bd.Valor("SELECT importe FROM Pedidos WHERE cod_pedido = 2")))
                Assert.Equal(2.0, CDbl(detalle.Rows(0).Cells("Cant").Value))

                ' Quitar la línea recibida devuelve el stock.
                dialogos.Respuesta = DialogResult.Yes
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridEntrada"), 0, 1)
                Assert.Equal(10.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo_Cliente = 101")))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM LineasPedido WHERE Cod_Pedido = 2")))
                Assert.Equal(0, Ctl(Of DataGridView)(f, "gridEntrada").Rows.Count)

                ' With the removal, 5 units are pending again; typing code 101 and receiving 5
                ' lifts stock from 10 to 15 and brings the pending quantity to 0.
                Ctl(Of TextBox)(f, "txtCodProducto").Text = "101"
                Ctl(Of TextBox)(f, "txtUnidades").Text = "5"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                Assert.Equal(15.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo_Cliente = 101")))
                Assert.Equal(0.0, CDbl(detalle.Rows(0).Cells("Cant").Value))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EntradaSinPedidoPideProveedorYProductoExistente()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f As frmEntradaPedido = frmEntradaPedido.Instance(Datos(bd), Util(bd), Nothing)
            Try
                f.Show()
                ' With no supplier chosen, cmdSinPedido shows one message and writes no order.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdSinPedido"))
                Assert.Single(dialogos.Vistos)
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Pedidos")))

                Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Papelería Sur"))
                ' With supplier 7 chosen, the entry is created with pedido_origen 0, tied to no
                ' order.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdSinPedido"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT pedido_origen FROM Pedidos WHERE tipo = 'ENTRADA' AND cod_proveedor = 7")))
                ' txtCodProducto takes Codigo_Cliente 101 in the previous test and Codigo '8402'
                ' here; the unknown 999 is refused with a second message, and receiving 2 Sobres
                ' raises their stock from 0 to 2.
                Ctl(Of TextBox)(f, "txtCodProducto").Text = "999"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                Assert.Equal(2, dialogos.Vistos.Count)
                Ctl(Of TextBox)(f, "txtCodProducto").Text = "8402"
                Assert.Equal("Sobres", Ctl(Of Label)(f, "lblNomProducto").Text)
                Ctl(Of TextBox)(f, "txtUnidades").Text = "2"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                Assert.Equal(2.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo_Cliente = 102")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PagosPendientesListaElPeriodoPagaYNumeraRemesas()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim con As ConexionBD.ConexionBD = Conexion(bd)
            bd.Ejecutar("INSERT INTO tarifa (IdTarifa, Tarifa) VALUES (1, 'Contado')")
            bd.Ejecutar("INSERT INTO cuentasbancarias (IdCuentaBanco, Nombre) VALUES (4, 'Banco Uno')")
            ' Payment 1 is five days old, 100 due with 40 paid, leaving 60; payment 2 is two
            ' months old, outside the default period. FechaPago is stored as a yyyyMMdd number.
            bd.Ejecutar("INSERT INTO tes_CobrosCab (IdCobro, FechaPago, remesado, visaEntrega, Pan_Con_idPREPEDIDO, Pan_Con_Fecha, Pan_Con_CantidadAPagar, Pan_Con_CantidadPagada) VALUES (1, " &
                        Date.Today.AddDays(-5).ToString("yyyyMMdd") & ", 0, 1, 10, '2024-01-01', 100, 40)")
            bd.Ejecutar("INSERT INTO tes_CobrosCab (IdCobro, FechaPago, remesado, visaEntrega, Pan_Con_idPREPEDIDO) VALUES (2, " & Date.Today.AddMonths(-2).ToString("yyyyMMdd") & ", 0, 1, 11)")
            Dim f As frmPagosPendientes = frmPagosPendientes.Instance(con, Util(bd))
            Try
                f.Show()
                Assert.Empty(dialogos.Vistos)
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridHistorico")
                ' Only payment 1 is listed, and the shown remittance number starts at 1.
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal("1", Ctl(Of Label)(f, "lblNumRemesa").Text)

                ' The Remesa cell opens frPago with the 60 still pending.
                CierreDialogos.PulsarCelda(grid, 0, grid.Columns("Remesa").Index)
                Assert.True(Ctl(Of Panel)(f, "frPago").Visible)
                Assert.Equal(60.0, CDbl(Ctl(Of Label)(f, "lblPendientePago").Text))
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdNuevoPago"))
                ' Index 0 picks the only tariff and the only bank seeded, so the payment row
                ' stores FPago 1 and Banco 4 for prepedido 10, and the panel closes.
                Ctl(Of TextBox)(f, "txtImporte").Text = "60"
                Ctl(Of ComboBox)(f, "cbFPago").SelectedIndex = 0
                Ctl(Of ComboBox)(f, "cbBancos").SelectedIndex = 0
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                Assert.Equal(60.0, CDbl(bd.Valor("SELECT Cantidad FROM Pan_PAGOS WHERE idPREPEDIDO = 10 AND Banco = 4 AND FPago = 1")))
                Assert.False(Ctl(Of Panel)(f, "frPago").Visible)

                ' A new remittance moves both the label and the NumeroRemesa row from 1 to 2.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdNuevaRemesa"))
                Assert.Equal("2", Ctl(Of Label)(f, "lblNumRemesa").Text)
                Assert.Equal(2L, CLng(bd.Valor("SELECT IdNumeroRemesa FROM NumeroRemesa")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub HistoricoDeRemesasListaElPeriodoEImprimeLaElegida()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Conexion(bd)
            ' Order 5 of till 1, terminal 1, type 'P', total 80, is tied to remittance 9 through
            ' the remesa table; Remesas gives remittance 9 its importe 80 and date.
            bd.Ejecutar("INSERT INTO cabeceraPedido (totalPedido, pedidoAlbaran, cajaAlbaran, terminalAlbaran, TipoAlbaran, estado) VALUES (80, 5, 1, 1, 'P', 4)")
            bd.Ejecutar("INSERT INTO remesa (num_remesa, fecha, Num_Pedido, Num_Caja, Num_Terminal, Tipo_Pedido) VALUES (9, '" & Date.Today.AddDays(-3).ToString("yyyy-MM-dd") & "', 5, 1, 1, 'P')")
            bd.Ejecutar("INSERT INTO Remesas (IdRemesa, FechaRemesa, Importe) VALUES (9, '" & Date.Today.ToString("yyyy-MM-dd") & "', 80)")
            bd.Ejecutar("INSERT INTO RelPedidosRemesa (IdRemesa, IdProveedor, idTipoPago) VALUES (9, 7, 1)")
            Dim f As frmHistoricoRemesas = frmHistoricoRemesas.Instance(con)
            Try
                f.Show()
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridHistorico")
                Assert.Equal(1, grid.Rows.Count)
                ' The one remittance in the period shows 80, and clicking its row opens the report
                ' with a single entry whose Numerico4 is 80.
                Assert.Equal(80.0, CDbl(grid.Rows(0).Cells("ImporteRemesa").Value))
                CierreDialogos.PulsarCelda(grid, 0)
                Dim informe As frmGrafico = Application.OpenForms.OfType(Of frmGrafico)().Single()
                Assert.Equal(80.0, informe.tabla.Single().Numerico4)
                informe.Close()
            Finally
                f.Close()
            End Try
        End Using
    End Sub

End Class
