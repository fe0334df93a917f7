''' <summary>
''' The products screen on the schema's database. Its load stops where it lists the sections, whose
''' query is hidden text (My.Resources.Productos.An51, empty), so these tests build the screen without
''' showing it, load the suppliers as its load does, put the sections where the hidden query would,
''' and then drive its buttons, fields and grids as the user does.
''' </summary>
Public Class ProductosPruebas

    ''' <summary>
    ''' Builds the products screen ready for a test. It stores two suppliers, Norte with code 1 and
    ''' Sur with code 2, and runs LoadSuppliers by name as the screen's own load would. It then
    ''' binds cbSeccion to a one-row table holding section 7, Bebidas. The form is never shown, so
    ''' nothing but these steps fills its lists.
    ''' </summary>
    Private Shared Function Preparar(bd As BaseDatosPrueba) As Productos.frmPrincipal
        bd.Ejecutar("INSERT INTO proveedores (codigo_prov, idproveedor, nombre) VALUES (1, 1, 'Norte'), (2, 2, 'Sur')")
        Dim f As New Productos.frmPrincipal(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado("1", ""), False)
        Invocar(f, "LoadSuppliers")
        ' The column names must match the ValueMember and DisplayMember set below. With a single
        ' row, SelectedValue = 7 is the only section that can be picked, and SelectedIndex = -1 is
        ' the only way to leave it blank.
        Dim secciones As New DataTable
        secciones.Columns.Add("codigoSeccion", GetType(Integer))
        secciones.Columns.Add("nombre", GetType(String))
        secciones.Rows.Add(7, "Bebidas")
        Dim cb = Ctl(Of ComboBox)(f, "cbSeccion")
        cb.DataSource = secciones
        cb.ValueMember = "codigoSeccion"
        cb.DisplayMember = "nombre"
        Return f
    End Function

    ''' <summary>
    ''' Fills every field a save reads except stock. Supplier 2, section 7, price 2.5, cost 1.25 and
    ''' tax 21 are the same on every call, so only the code and name vary. An empty name gives the
    ''' invalid product used when checking refused saves.
    ''' </summary>
    Private Shared Sub Rellenar(f As Form, codigo As String, nombre As String)
        Ctl(Of TextBox)(f, "txtCodigo").Text = codigo
        Ctl(Of TextBox)(f, "txtDescripcion").Text = nombre
        Ctl(Of ComboBox)(f, "cbProveedor").SelectedValue = 2
        Ctl(Of ComboBox)(f, "cbSeccion").SelectedValue = 7
        Ctl(Of TextBox)(f, "txtPrecio").Text = "2.5"
        Ctl(Of TextBox)(f, "txtCoste").Text = "1.25"
        Ctl(Of TextBox)(f, "txtImpuesto").Text = "21"
    End Sub

    <Fact>
    Public Sub ProductoNuevoSeGuardaConSuStockYSeBusca()
        ' dialogos.Vistos collects the text of each message shown while it lives, so the
        ' Assert.Empty after the first save means that save passed its checks without a word.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Using f = Preparar(bd)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdNuevo"))
                Rellenar(f, "P1", "Agua mineral")
                Ctl(Of TextBox)(f, "txtStock").Text = "12"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                Assert.Empty(dialogos.Vistos)
                ' On an empty table the first product gets Codigo_Cliente 1. The filter also ties
                ' the row back to supplier 2 and section 7, the values Rellenar chose.
                Assert.Equal("Agua mineral", bd.Valor("SELECT Nombre FROM Producto WHERE Codigo_Cliente = 1 AND Codigo = 'P1' AND Id_Proveedor = 2 AND Id_Seccion = 7"))
                Assert.Equal(2.5, CDbl(bd.Valor("SELECT Precio_Venta FROM Producto")))
                Assert.Equal(12.0, CDbl(bd.Valor("SELECT Stock FROM Producto")))
                ' The opening stock is recorded as an entry movement.
                Assert.Equal(12.0, CDbl(bd.Valor("SELECT Cantidad FROM Movimientos_Stock WHERE Cod_Producto = 1 AND Tipo = 1")))

                ' The second product gets Codigo_Cliente 2. txtStock is not typed this time, and
                ' the count below shows that no entry movement is written for it.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdNuevo"))
                Rellenar(f, "P2", "Zumo")
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                Assert.Equal("Zumo", bd.Valor("SELECT Nombre FROM Producto WHERE Codigo_Cliente = 2"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Movimientos_Stock WHERE Cod_Producto = 2")))

                ' The grid follows txtBuscaNombre as its text changes, with no button pressed.
                ' "zum" keeps only Zumo, so the match ignores case. Clearing the text brings both
                ' rows back before row 0 is clicked.
                Dim grid = Ctl(Of DataGridView)(f, "gridProductos")
                Assert.Equal(2, grid.Rows.Count)
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = "zum"
                Assert.Equal(1, grid.Rows.Count)
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = ""

                ' Clicking a product shows it; an edit saves over it.
                CierreDialogos.PulsarCelda(grid, 0)
                ' Row 0 is Agua mineral, product 1. After the edit the price is 3 and there are
                ' still two rows, so saving a clicked product updates it rather than adding
                ' another.
                Assert.Equal("Agua mineral", Ctl(Of TextBox)(f, "txtDescripcion").Text)
                Ctl(Of TextBox)(f, "txtPrecio").Text = "3"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                Assert.Equal(3.0, CDbl(bd.Valor("SELECT Precio_Venta FROM Producto WHERE Codigo_Cliente = 1 AND Codigo = 'P1'")))
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM Producto")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CodigoRepetidoYDatosQueFaltanNoSeGuardan()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The stored P1 has Codigo_Cliente 1, which is the number the duplicate message names.
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre) VALUES (1, 'P1', 'Agua')")
            Using f = Preparar(bd)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdNuevo"))
                Rellenar(f, "P1", "Otra agua")
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                Assert.Contains("Ya existe el código de producto 1", dialogos.Vistos.Last())

                ' No cmdNuevo comes between these saves, so the screen stays on the new product.
                ' One save fails on the empty name and one on the cleared section. Together with
                ' the duplicate, that makes the three messages counted, and only the seeded row is
                ' stored.
                Rellenar(f, "P2", "")
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                Rellenar(f, "P2", "Otra agua")
                Ctl(Of ComboBox)(f, "cbSeccion").SelectedIndex = -1
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                Assert.Equal(3, dialogos.Vistos.Count)
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM Producto")))

                ' Past the licence's limit of products no new one is started.
                bd.Ejecutar("INSERT INTO LIMITE_ELEMENTOS (TABLA, MAXIMO) VALUES ('" & Utilidades.Utilidades1.LIMITE_PRODUCTOS & "', 1)")
                ' The seeded product already reaches the limit of 1, so cmdNuevo shows
                ' frmAvisoLimite, whose recorded text starts with the form's name. The draft text
                ' left in txtDescripcion shows that the screen was not cleared.
                Ctl(Of TextBox)(f, "txtDescripcion").Text = "borrador"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdNuevo"))
                Assert.StartsWith("frmAvisoLimite", dialogos.Vistos.Last())
                Assert.Equal("borrador", Ctl(Of TextBox)(f, "txtDescripcion").Text)

                ' Only the VeriFactu tax rates pass.
                Assert.True(f.ComprobarImpuestoVF(21))
                Assert.True(f.ComprobarImpuestoVF(0))
                Assert.False(f.ComprobarImpuestoVF(7))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EliminarProductoYDejarConstancia()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre) VALUES (1, 'P1', 'Agua'), (2, 'P2', 'Zumo')")
            Using f = Preparar(bd)
                ' Setting codigo to 2 makes Zumo the current product without a click on the grid.
                ' txtDescripcion supplies the name that cmdEliminar shows in lblDescripcion and
                ' that the deletion writes into INCIDENCIAS.
                f.codigo = 2
                Ctl(Of TextBox)(f, "txtDescripcion").Text = "Zumo"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdEliminar"))
                Assert.Equal("Zumo", Ctl(Of Label)(f, "lblDescripcion").Text)
                ' cmdEliminarProducto confirms the deletion. Agua, product 1, is left, and no
                ' message is shown along the way.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdEliminarProducto"))
                Assert.Equal("Agua", bd.Valor("SELECT Nombre FROM Producto"))
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM INCIDENCIAS WHERE textolibre = 'borrado el producto: Zumo'")))
                Assert.Empty(dialogos.Vistos)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CodigosDeBarrasYCostesDeOtrosProveedores()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre) VALUES (1, 'P1', 'Agua')")
            Using f = Preparar(bd)
                ' codigo 1 and txtCodigo P1 make Agua current, so the barcodes and costs below are
                ' stored under Codigo = 1.
                f.codigo = 1
                Ctl(Of TextBox)(f, "txtCodigo").Text = "P1"
                Dim codigos = Ctl(Of DataGridView)(f, "grid_Codigos")
                Dim nuevo = Ctl(Of TextBox)(f, "txtNuevoCodigo")
                nuevo.Text = "8410000000001"
                ' Character 13 (Enter) in txtNuevoCodigo adds the typed barcode to
                ' TCodigosProducto and grid_Codigos. EliminarCodigoBarras, called directly with
                ' the barcode, the product code and the grid, removes it again.
                Lanzar(nuevo, "KeyPress", New KeyPressEventArgs(ChrW(13)))
                Assert.Equal(1, codigos.Rows.Count)
                Assert.Equal("8410000000001", bd.Valor("SELECT CodigoBarras FROM TCodigosProducto WHERE Codigo = 1"))
                f.EliminarCodigoBarras("8410000000001", 1, codigos)
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM TCodigosProducto")))
                ' A barcode may not be another product's code.
                bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre) VALUES (3, 'Z3', 'Zumo')")
                ' Z3 is the Codigo of product 3, so it is refused with a message naming product 3,
                ' and nothing reaches TCodigosProducto.
                nuevo.Text = "Z3"
                Lanzar(nuevo, "KeyPress", New KeyPressEventArgs(ChrW(13)))
                Assert.Contains("Ya existe el código de producto 3", dialogos.Vistos.Last())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM TCodigosProducto")))

                ' Another supplier's cost; the main supplier's is not repeated there.
                Ctl(Of ComboBox)(f, "cbProveedor").SelectedValue = 2
                ' With Sur as the main supplier, adding Sur again as an extra supplier is refused.
                ' Norte with cost 1.1 is then stored, and the costs grid shows its name for
                ' supplier code 1.
                Dim aux = Ctl(Of ComboBox)(f, "cbProveedorAux")
                aux.SelectedValue = 2
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAddProveedor"))
                Assert.Contains("proveedor principal", dialogos.Vistos.Last())
                aux.SelectedValue = 1
                Ctl(Of TextBox)(f, "txtCosteAux").Text = "1.1"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAddProveedor"))
                Assert.Equal(1.1, CDbl(bd.Valor("SELECT Coste FROM TCostesProveedor WHERE Codigo = 1 AND IdProveedor = 1")))
                Dim costes = Ctl(Of DataGridView)(f, "gridProveedores")
                Assert.Equal("Norte", costes.Rows(0).Cells("Proveedor").Value)

                ' A copy takes the first free code after the product's.
                bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre) VALUES (2, 'P1-1', 'Agua copia')")
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdCopiarProducto"))
                Assert.Equal("P1-2", Ctl(Of TextBox)(f, "txtCodigo").Text)
                Assert.Equal(-1L, f.codigo)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ComponentesDeUnProductoElaborado()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Producto (Codigo_Cliente, Codigo, Nombre) VALUES (1, 'P1', 'Pan'), (2, 'H1', 'Harina'), (3, 'S1', 'Sal')")
            ' The screen opens for product 1, Pan. cbComponente lists exactly two of the three
            ' products, and values 2 and 3 can be selected, so Pan itself is left out.
            Using f As New Productos.frmComponentes(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado("1", ""), 1, "Pan")
                f.Show()
                Dim componente = Ctl(Of ComboBox)(f, "cbComponente")
                Assert.Equal(2, componente.Items.Count)
                componente.SelectedValue = 2
                Ctl(Of TextBox)(f, "txtCantidad").Text = "0.5"
                ' Each cmdAñadir stores the selected component with the typed quantity under
                ' Codigo_Cliente 1. The 0.5 of Harina is read back below.
                Ctl(Of Button)(f, "cmdAñadir").PerformClick()
                componente.SelectedValue = 3
                Ctl(Of TextBox)(f, "txtCantidad").Text = "0.01"
                Ctl(Of Button)(f, "cmdAñadir").PerformClick()
                Dim grid = Ctl(Of DataGridView)(f, "gridComponentes")
                Assert.Equal(2, grid.Rows.Count)
                Assert.Equal(0.5, CDbl(bd.Valor("SELECT Cantidad FROM ProductosComponentes WHERE Codigo_Cliente = 1 AND Codigo_Componente = 2")))
                ' CurrentCell picks which row cmdQuitar removes, so one of the two components is
                ' left.
                grid.CurrentCell = grid.Rows(0).Cells(0)
                Ctl(Of Button)(f, "cmdQuitar").PerformClick()
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM ProductosComponentes")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SoloSeListanLosProveedoresDeLaTienda()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO proveedores (idproveedor, nombre, tienda) VALUES (1, 'Norte', 1), (2, 'Sur', 2)")
            ' Here the connection gets 2 as its third argument instead of coming from
            ' Conexion(bd). Only Sur, the supplier whose tienda is 2, reaches cbProveedor.
            Using f As New Productos.frmPrincipal(New ConexionBD.ConexionBD(bd.Conexion, 0, 2), Util(bd), New PermisosEmpleado.PermisosEmpleado("1", ""), False)
                Invocar(f, "LoadSuppliers")
                Dim proveedores = CType(Ctl(Of ComboBox)(f, "cbProveedor").DataSource, DataTable)
                Assert.Equal({"Sur"}, proveedores.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("nombre"))).ToArray())
            End Using
        End Using
    End Sub
End Class
