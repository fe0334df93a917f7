''' <summary>Stock: la pantalla de entradas/inventario con sus proveedores y el comienzo de un inventario.</summary>
Public Class StockPruebas

    <Fact>
    Public Sub ComenzarInventarioSoloTrasConfirmarlo()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO PROVEEDOR (IDCOMPROBANTE, Nombre) VALUES (3, 'Papelería Sur')")
            ' The stock screen gets no connection in its constructor, so the shared application
            ' state is set first. It is reset to Nothing in Finally so that the next test starts
            ' without it.
            Globals.AppState.Database = Conexion(bd)
            Globals.AppState.Utilities = Util(bd)
            Dim f As New Stock.frmStockBase(0, "Inventario")
            Try
                f.Show()
                Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Papelería Sur"))
                Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Todos"))

                ' This first press is answered with the default reply of CierreDialogos, which is
                ' not OK, so no inventory row may appear.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdComenzarInventario"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Inventarios")))
                ' From here on CierreDialogos answers each dialog with OK, which confirms the
                ' start of the inventory.
                dialogos.Respuesta = DialogResult.OK
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdComenzarInventario"))
                ' The Fecha IS NOT NULL filter also checks that the new inventory row was stamped
                ' with a date.
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM Inventarios WHERE Fecha IS NOT NULL")))
            Finally
                f.Close()
                Globals.AppState.Database = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Inserts a product with a fixed cost price of 1 and sale price of 2. The values are spliced
    ''' into the SQL text, so codes and names must not contain a single quote.
    ''' </summary>
    Private Shared Sub Producto(bd As BaseDatosPrueba, id As Integer, codigo As String, nombre As String, stock As Double, proveedor As Integer)
        bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre, Stock, Precio_Coste, Precio_Venta, Id_Proveedor) VALUES (" &
                    id & ", '" & codigo & "', '" & nombre & "', " & stock & ", 1, 2, " & proveedor & ")")
    End Sub

    ''' <summary>
    ''' Reads the Nombre cell of each grid_Stock row in display order, so the assertions also check
    ''' how the search results are sorted.
    ''' </summary>
    Private Shared Function Nombres(f As Form) As String()
        Return Ctl(Of DataGridView)(f, "grid_Stock").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Nombre").Value)).ToArray()
    End Function

    ''' <summary>
    ''' In entry mode (3), a name search for "aceite" finds both oil products, and a code search for
    ''' "B2" finds only B20. Choosing the found row fills in the product name, its supplier's name
    ''' from the proveedores table and its current stock.
    ''' </summary>
    <Fact>
    Public Sub EntradaBuscaLosProductosPorNombreYPorCodigoYTomaElElegido()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The supplier goes into proveedores, which is not the PROVEEDOR table used by the
            ' inventory test above.
            bd.Ejecutar("INSERT INTO proveedores (idproveedor, nombre) VALUES (4, 'Aceites Sur')")
            Producto(bd, 1, "A10", "Aceite de oliva", 7, 4)
            Producto(bd, 2, "B20", "Bujía", 3, 4)
            ' Supplier 0 has no row, yet this product must still be found by the name search.
            Producto(bd, 3, "A11", "Aceite de motor", 5, 0)
            Globals.AppState.Database = Conexion(bd)
            Globals.AppState.Utilities = Util(bd)
            Dim f As New Stock.frmStockBase(3, "Entradas")
            Try
                f.Show()
                Escribir(f, "txtnombre", "aceite")
                Pulsar(f, "cmdBuscarNombre")
                ' The lowercase "aceite" matches the capitalised names, and "Aceite de motor"
                ' sorts before "Aceite de oliva".
                Assert.Equal({"Aceite de motor", "Aceite de oliva"}, Nombres(f))
                Escribir(f, "txtCodigo", "B2")
                Pulsar(f, "cmdBuscarCodigo")
                Assert.Equal({"Bujía"}, Nombres(f))

                ' Row 0 is the only row after the code search, namely Bujía with supplier 4 and
                ' stock 3.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "grid_Stock"), 0)
                Assert.Equal({"Bujía", "Aceites Sur", "3"}, {Ctl(Of TextBox)(f, "txtNomProd").Text, Ctl(Of TextBox)(f, "txtProveedor").Text, Ctl(Of TextBox)(f, "txtStocActual").Text})
            Finally
                f.Close()
                Globals.AppState.Database = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The same request of 5 units against 3 in stock is made in regularisation mode (1) and in
    ''' entry mode (3). Only mode 1 must refuse with the "No hay suficiente stock" message, and only
    ''' mode 3 must go on to open frmAviso.
    ''' </summary>
    <Fact>
    Public Sub SoloLaRegularizacionSeNiegaAQuitarMasDelStock()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Producto(bd, 2, "B20", "Bujía", 3, 0)
            Globals.AppState.Database = Conexion(bd)
            Globals.AppState.Utilities = Util(bd)
            ' 1 regularización (salida), 3 entrada: 5 unidades con 3 en stock.
            For Each modo As Integer In {1, 3}
                Dim f As New Stock.frmStockBase(modo, "Stock")
                Try
                    f.Show()
                    Escribir(f, "txtCodigo", "B20")
                    Pulsar(f, "cmdBuscarCodigo")
                    CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "grid_Stock"), 0)
                    Escribir(f, "text_Unidades", "5")
                    ' Dialogs seen while searching and picking are dropped, so that the asserts
                    ' see only what cmdAceptar opened.
                    dialogos.Vistos.Clear()
                    Pulsar(f, "cmdAceptar")
                    ' Assert.Equal on two Booleans: when modo is 1 the message must have been
                    ' seen, and when modo is 3 it must not.
                    Assert.Equal(modo = 1, dialogos.Vistos.Any(Function(v) v.EndsWith("No hay suficiente stock")))
                    Assert.Equal(modo = 3, dialogos.Vistos.Any(Function(v) v.StartsWith("frmAviso")))
                Finally
                    f.Close()
                End Try
            Next
            ' The shared connection is cleared once, after both modes have run on the same
            ' database.
            Globals.AppState.Database = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' With NumDecimales set to '1', the stock listing shows one row per product and a total of 7 +
    ''' 3.5 = 10.5, formatted with one decimal the way FormatNumber(10.5, 1) formats it.
    ''' </summary>
    <Fact>
    Public Sub MovimientosAbreYListaElStockDeCadaProducto()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("UPDATE configuracion SET NumDecimales = '1', Articulo = 'Artículo'")
            Producto(bd, 1, "A10", "Aceite de oliva", 7, 0)
            Producto(bd, 2, "B20", "Bujía", 3.5, 0)
            Globals.AppState.Database = Conexion(bd)
            Globals.AppState.Utilities = Util(bd)
            Dim f As Stock.frmMovimientos = Stock.frmMovimientos.Instance()
            Try
                f.Show()
                ' Pending window messages are processed before visibility is checked, so that the
                ' form has finished showing.
                Application.DoEvents()
                Assert.True(f.Visible)
                Pulsar(f, "cmdStock")
                Assert.Equal(2, Ctl(Of DataGridView)(f, "gridStockActual").Rows.Count)
                Assert.Equal(FormatNumber(10.5, 1), Ctl(Of Control)(f, "txtTotal").Text)
            Finally
                f.Close()
                Globals.AppState.Database = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The movements grid is filled by hand with the types Entrada, Consumo and Entrada. Clicking
    ''' the Tipo cell of row 0 must filter on that value, leaving the two Entrada rows visible and
    ''' hiding Consumo, which shows that the first row counts as a click too.
    ''' </summary>
    <Fact>
    Public Sub MovimientosFiltraPorLaCeldaPulsadaTambienEnLaPrimeraFila()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Globals.AppState.Database = Conexion(bd)
            Globals.AppState.Utilities = Util(bd)
            Dim f As Stock.frmMovimientos = Stock.frmMovimientos.Instance()
            Try
                f.Show()
                Dim grid = Ctl(Of DataGridView)(f, "gridStock")
                ' Rows the form loaded itself are removed, so that only the three rows added here
                ' decide the filter.
                grid.Rows.Clear()
                For Each tipo In {"Entrada", "Consumo", "Entrada"}
                    grid.Rows(grid.Rows.Add()).Cells("Tipo").Value = tipo
                Next
                CierreDialogos.PulsarCelda(grid, 0, grid.Columns("Tipo").Index)
                Assert.Equal({True, False, True}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Visible).ToArray())
            Finally
                f.Close()
                Globals.AppState.Database = Nothing
            End Try
        End Using
    End Sub

End Class
