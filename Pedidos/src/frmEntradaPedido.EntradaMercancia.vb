Imports OrderDispatch

' Entrada de mercancía: contra un pedido pendiente (sus líneas muestran lo que falta por recibir) o sin pedido.
' La entrada es un documento más de Pedidos (tipo ENTRADA) con sus líneas en LineasPedido; cada línea suma al stock.
Partial Public Class frmEntradaPedido

    ''' <summary>
    ''' Keeps one form open at a time: it builds a new form only when none exists or the last one
    ''' was disposed. When it reuses an open form, it only refreshes the shared employee permissions
    ''' and activates the form, so the connection, utilities and order number passed in are not
    ''' applied to it.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                                            ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal numPedido As Long = 0) As frmEntradaPedido
        Get
            If _defaultInstance Is Nothing OrElse _defaultInstance.IsDisposed Then
                _defaultInstance = New frmEntradaPedido(_bd, _ut, _empAcceso, numPedido)
            Else
                ' Permissions live in a shared module field, so each call sets them again and the
                ' employee who is asking now is the one whose permissions apply.
                OrderDispatchModule.EmployeePermissions = _empAcceso
                _defaultInstance.Activate()
            End If
            Return _defaultInstance
        End Get
    End Property

    ''' <summary>
    ''' Stores the connection, utilities and starting order number before InitializeComponent, so
    ''' they are already set when the designer code and the handlers wired below run.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                   ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal numPedido As Long = 0)
        _connection = _bd
        _utilities = _ut
        _orderId = numPedido
        OrderDispatchModule.EmployeePermissions = _empAcceso

        InitializeComponent()
        AddHandler Me.Load, AddressOf HandleFormLoad
        AddHandler Me.FormClosing, AddressOf HandleFormClosing
        ' Each of the six entry boxes calls Resaltar when it gets focus and QuitarResalte when it
        ' loses it.
        For Each caja As TextBox In {txtCodProducto, txtUnidades, txtCoste, txtEntrega, txtObservaciones, txtPrecio}
            AddHandler caja.GotFocus, AddressOf Resaltar
            AddHandler caja.LostFocus, AddressOf QuitarResalte
        Next

        Dim Re As New Redimensionar.Redimensionar
        ' Scales the form from its designed size to the working area of the primary screen.
        Re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' The colorizer goes into a shared module field built from this connection and these
        ' utilities, then paints this form.
        ColorearModule.Colorizer = New Redimensionar.Colorear(_connection.conexion, _utilities.disco_num, _utilities.proc)
        ColorearModule.Colorizer.ColorearFormulario(Me)

        ' Fills the touch panel with suppliers; picking one calls ElegirProveedor.
        LlenarProveedores(_connection, panelProveedor, "", AddressOf ElegirProveedor)
    End Sub

    ''' <summary>
    ''' Remembers the chosen panel object, and casts its Valor to Proveedor, which throws if it
    ''' holds any other type.
    ''' </summary>
    Private Sub ElegirProveedor(ByVal sender As Object, ByVal contenedor As PanelTactil.ObjetoPanel)
        objpanel_Prov = contenedor
        Elegir(CType(contenedor.Valor, Proveedor))
    End Sub

    ''' <summary>
    ''' Both the panel pick and the search come through here. CargarNumPedidos counts the rows of
    ''' the grid, so it must run after CargarPedidos has refilled it.
    ''' </summary>
    Private Sub Elegir(ByVal proveedor As Proveedor)
        _selectedSupplier = proveedor
        lblNomProveedor.Text = _selectedSupplier.nombre
        CargarPedidos()
        CargarNumPedidos()
    End Sub

    Private Sub BuscarProveedor(sender As Object, e As EventArgs) Handles picBuscaProveedor.Click
        Dim proveedor As Proveedor = Comunes.BuscarProveedor(_connection, _utilities)
        ' The search returns Nothing when nothing is chosen, and the current supplier is then
        ' kept.
        If proveedor IsNot Nothing Then Elegir(proveedor)
    End Sub

    Private Sub AltaProveedor(sender As Object, e As EventArgs) Handles picNuevoProveedor.Click
        ' A newly created supplier is handed back through the same callback as a panel pick.
        NuevoProveedor(_connection, _utilities, panelProveedor, AddressOf ElegirProveedor)
    End Sub

    'pedidos sin cerrar (del proveedor elegido, si lo hay), con la entrada que ya tengan abierta
    Private Sub CargarPedidos()
        ' The subquery gives each order the highest open ENTRADA document linked to it through
        ' pedido_origen, or null when it has none. The cell click uses that null to choose between
        ' reusing an entry and creating one.
        Dim sql As String = "SELECT p.cod_pedido, p.fecha, pr.nombre, p.importe, p.cod_proveedor, " &
                            "(SELECT MAX(e.cod_pedido) FROM Pedidos e WHERE e.tipo = 'ENTRADA' AND e.estado = 'ABIERTA' AND e.pedido_origen = p.cod_pedido) AS num_entrada " &
                            "FROM Pedidos p LEFT JOIN proveedores pr ON p.cod_proveedor = pr.codigo_prov WHERE p.tipo = 'PEDIDO' AND p.estado <> 'CERRADO'"
        If _selectedSupplier Is Nothing Then
            gridPedidos.DataSource = Tabla(_connection, sql & " ORDER BY p.cod_pedido")
        Else
            ' The supplier code is held as text and converted with CLng, so a code that is not
            ' numeric throws here.
            gridPedidos.DataSource = Tabla(_connection, sql & " AND p.cod_proveedor = ? ORDER BY p.cod_pedido", CLng(_selectedSupplier.codigo))
        End If
    End Sub

    Private Sub MostrarFecha()
        lblFecha.Text = Date.Today.ToShortDateString
    End Sub

    Private Sub MostrarHora()
        ' Appends to whatever the label already shows, so it belongs after MostrarFecha.
        lblFecha.Text &= " " & Date.Now.ToShortTimeString
    End Sub

    Private Sub CargarNumPedidos()
        Label24.Text = "Pedidos pendientes: " & gridPedidos.Rows.Count
    End Sub

    Private Function ObtenerProveedorPedido(ByVal numPedido As Long) As Proveedor
        Dim dt As DataTable = Tabla(_connection, "SELECT p.cod_proveedor, pr.nombre FROM Pedidos p LEFT JOIN proveedores pr ON p.cod_proveedor = pr.codigo_prov WHERE p.cod_pedido = ?", numPedido)
        ' An order that is not found falls back to the shared ProveedorSlot supplier; a null
        ' supplier name becomes an empty string.
        If dt.Rows.Count = 0 Then Return ProveedorSlot.Proveedor
        Return New Proveedor With {.codigo = CStr(dt.Rows(0)("cod_proveedor")), .nombre = If(IsDBNull(dt.Rows(0)("nombre")), "", CStr(dt.Rows(0)("nombre")))}
    End Function

    'los pedidos quedan junto al panel de proveedores
    Private Sub CentrarPanelPedidos()
        ' For example, a supplier panel whose Right is 300 puts the orders panel at Left 305, on
        ' the same top.
        frPedidos.Location = New Point(frProveedores.Right + 5, frProveedores.Top)
    End Sub

    'elegir un pedido: sus datos, lo que falta por recibir y la entrada (la que tenga abierta o una nueva)
    Private Sub gridPedidos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPedidos.CellClick
        ' Header clicks give RowIndex -1 and are ignored.
        If e.RowIndex < 0 OrElse e.RowIndex >= gridPedidos.Rows.Count Then Exit Sub
        Dim fila As DataRowView = CType(gridPedidos.Rows(e.RowIndex).DataBoundItem, DataRowView)
        _orderId = CLng(fila("cod_pedido"))
        _selectedSupplier = New Proveedor With {.codigo = CStr(fila("cod_proveedor")), .nombre = If(IsDBNull(fila("nombre")), "", CStr(fila("nombre")))}
        lblNomProveedor.Text = _selectedSupplier.nombre
        lblNumPedido.Text = CStr(_orderId)
        lblFecha.Text = CDate(fila("fecha")).ToShortDateString
        lblImporte.Text = FormatNumber(If(IsDBNull(fila("importe")), 0, fila("importe")), 2)
        frInfoPedido.Visible = True
        ' False marks the entry as linked to this order, so prepara_pedido stores _orderId as
        ' pedido_origen and CargarDetallesPedido loads this order's lines.
        _detailsHidden = False

        ' Setting txtPedido, here or in prepara_pedido, fires CargarEntrada, which reloads the
        ' entry's lines into gridEntrada. That only happens when the text actually changes.
        If IsDBNull(fila("num_entrada")) Then
            prepara_pedido()
        Else
            _entryId = CLng(fila("num_entrada"))
            _documentId = _entryId
            txtPedido.Text = CStr(_entryId)
        End If
        CargarDetallesPedido()

        frDetallesPedido.Visible = True
        frEntrada.Visible = True
        ' Starts the slide in which OnDetailsSlideTick moves the panels 4 pixels per tick until
        ' they reach frPedidos.
        tmrSubeDetallesPedido.Enabled = True
        cmdImprimir.Visible = True
        cmdCerrarPedido.Visible = True
    End Sub

    'líneas del pedido con lo que aún falta por recibir en sus entradas
    Private Sub CargarDetallesPedido()
        Dim dt As DataTable = Tabla(_connection, "SELECT l.cod_producto, l.nomprod_pedido, l.unidades, l.coste, l.precio, l.importe, l.impuesto, pr.Stock " &
                                    "FROM LineasPedido l LEFT JOIN Producto pr ON pr.Codigo_Cliente = l.cod_producto WHERE l.Cod_Pedido = ? ORDER BY l.Cod_Detalle",
                                    If(_detailsHidden, -1, _orderId))
        ' Adds up the units received for each product across every entry of this order, whether
        ' open or closed.
        Dim recibido As DataTable = Tabla(_connection, "SELECT e.cod_producto, SUM(e.unidades) AS recibidas FROM LineasPedido e INNER JOIN Pedidos p ON e.Cod_Pedido = p.cod_pedido " &
                                          "WHERE p.tipo = 'ENTRADA' AND p.pedido_origen = ? GROUP BY e.cod_producto", If(_detailsHidden, -1, _orderId))
        dt.Columns.Add("pendientes", GetType(Double))
        dt.Columns.Add("importe_impuesto", GetType(Double))
        For Each fila As DataRow In dt.Rows
            ' Pending units are ordered minus received; for example, 10 ordered with entries of 4
            ' and 3 leaves 3. Receiving more than was ordered gives a negative number.
            Dim llegadas() As DataRow = recibido.Select("cod_producto = " & CLng(fila("cod_producto")))
            fila("pendientes") = CDbl(fila("unidades")) - If(llegadas.Length = 0, 0, CDbl(llegadas(0)("recibidas")))
            ' Tax amount is the line amount times the percentage over 100; for example, 50 at 21
            ' gives 10.5. Null values count as 0.
            fila("importe_impuesto") = CDbl(If(IsDBNull(fila("importe")), 0, fila("importe"))) * CDbl(If(IsDBNull(fila("impuesto")), 0, fila("impuesto"))) / 100
        Next
        gridDetallesPedido.DataSource = dt
    End Sub

    'abre un documento de entrada nuevo del proveedor elegido (unido al pedido elegido, si lo hay)
    Private Sub prepara_pedido()
        ' Takes the next number from the shared counter in Configuracion, so entries and orders
        ' draw on one numbering.
        _entryId = NextOrderNumber()
        _documentId = _entryId
        ' _selectedSupplier must already be set. The entry starts open with zero totals, and with
        ' pedido_origen 0 when it is not tied to an order.
        Comando(_connection, "INSERT INTO Pedidos (cod_pedido, cod_proveedor, fecha, total, importe, estado, tipo, pedido_origen, idcliente, tienda) " &
                             "VALUES (?, ?, ?, 0, 0, 'ABIERTA', 'ENTRADA', ?, ?, ?)",
                _entryId, CLng(_selectedSupplier.codigo), Date.Today, If(_detailsHidden, 0, _orderId), _connection.idCliente, _connection.tienda).ExecuteNonQuery()
        ' An entry without an order has no order data to show, so the info panel is hidden and the
        ' details grid is cleared.
        If _detailsHidden Then
            frInfoPedido.Visible = False
            gridDetallesPedido.DataSource = Nothing
        End If
        txtPedido.Text = CStr(_entryId)
        frEntrada.Visible = True
    End Sub

    Private Sub CargarEntrada(sender As Object, e As EventArgs) Handles txtPedido.TextChanged
        LoadEntryGrid()
    End Sub

    'busca el producto por su código o su código de barras y lo deja listo para recibirlo
    Private Sub compruebaProducto(ByVal codigo As String)
        ' Cleared first so that an empty code or a failed lookup leaves _codigoProducto as
        ' Nothing, which RecibirProducto rejects.
        _codigoProducto = Nothing
        lblNomProducto.Text = ""
        lblCodBarras.Text = ""
        If codigo.Trim.Length = 0 Then Exit Sub
        ' Val turns a code that is not numeric into 0, so a barcode is matched through Codigo
        ' instead. When several rows match, the first one is used.
        Dim dt As DataTable = Tabla(_connection, "SELECT Codigo_Cliente, Codigo, Nombre, Precio_Coste, Precio_Venta, Porcentaje_IVA FROM Producto WHERE Codigo_Cliente = ? OR Codigo = ?",
                                    CLng(Val(codigo)), codigo.Trim)
        If dt.Rows.Count = 0 Then Exit Sub
        With dt.Rows(0)
            _codigoProducto = CStr(.Item("Codigo_Cliente"))
            lblNomProducto.Text = If(IsDBNull(.Item("Nombre")), "", CStr(.Item("Nombre")))
            lblCodBarras.Text = If(IsDBNull(.Item("Codigo")), "", CStr(.Item("Codigo")))
            ' The VAT percentage goes into the Tag before the cost text is set, so the TextChanged
            ' handler that recalculates the total reads the new percentage.
            txtCoste.Tag = If(IsDBNull(.Item("Porcentaje_IVA")), 0, .Item("Porcentaje_IVA"))
            txtCoste.Text = CStr(If(IsDBNull(.Item("Precio_Coste")), 0, .Item("Precio_Coste")))
            txtPrecio.Text = CStr(If(IsDBNull(.Item("Precio_Venta")), 0, .Item("Precio_Venta")))
        End With
        ' Defaults to 1 unit only when the box is empty.
        If txtUnidades.Text.Length = 0 Then txtUnidades.Text = "1"
        tmrBajaDatosProd.Enabled = True
    End Sub

    Private Sub insertaLineaPedido(ByVal cod_detalle As Object, ByVal descripcion As Object, ByVal ubicacion As Object, ByVal coste As Object,
                                   ByVal porIVA As Object, ByVal unidades As Object, ByVal cod_producto As Object)
        ' The columns are filled in grid order, and the detail code is kept in the row's Tag, from
        ' which QuitarLineaEntrada later reads it.
        Dim i As Integer = gridEntrada.Rows.Add("", cod_producto, descripcion, unidades, coste, porIVA, ubicacion)
        gridEntrada.Rows(i).Tag = cod_detalle
    End Sub

    'la línea del pedido pulsada pasa a los datos del producto con lo que falta por recibir
    Private Sub ElegirLineaPedido(sender As Object, e As DataGridViewCellEventArgs) Handles gridDetallesPedido.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim fila As DataRowView = CType(gridDetallesPedido.Rows(e.RowIndex).DataBoundItem, DataRowView)
        ' Setting the code runs compruebaProducto, which overwrites the units and cost. The
        ' pending units and the ordered cost are written after it so that they win.
        txtCodProducto.Text = CStr(fila("cod_producto"))
        ' Negative pending units become 0, which RecibirProducto then refuses as no units.
        txtUnidades.Text = CStr(Math.Max(0, CDbl(fila("pendientes"))))
        If Not IsDBNull(fila("coste")) Then txtCoste.Text = CStr(fila("coste"))
    End Sub

    'recibe el producto: línea de la entrada, stock y coste/precio del producto, total de la entrada
    Private Sub RecibirProducto(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If _entryId <= 0 Then
            MsgBox("Elija primero un pedido o pulse 'Entrada sin pedido'", MsgBoxStyle.Exclamation, "Entrada")
            Exit Sub
        End If
        If _codigoProducto Is Nothing Then
            MsgBox("No existe ningún producto con ese código", MsgBoxStyle.Exclamation, "Entrada")
            txtCodProducto.Focus()
            Exit Sub
        End If
        ' Val only reads a dot as the decimal point: "2,5" becomes 2.5 here, while without the
        ' replace it would give 2.
        Dim unidades As Double = Val(txtUnidades.Text.Replace(",", "."))
        If unidades <= 0 Then
            MsgBox("Indique las unidades recibidas", MsgBoxStyle.Exclamation, "Entrada")
            txtUnidades.Focus()
            Exit Sub
        End If
        Dim coste As Double = Val(txtCoste.Text.Replace(",", "."))
        Dim precio As Double = Val(txtPrecio.Text.Replace(",", "."))
        Dim detalle As Object = Comando(_connection, "SELECT MAX(Cod_Detalle) FROM LineasPedido WHERE Cod_Pedido = ?", _entryId).ExecuteScalar()
        ' Line numbers are counted per entry, so the first line gets 1 and each later one the
        ' maximum plus 1.
        Dim cod_detalle As Long = If(IsDBNull(detalle) OrElse detalle Is Nothing, 0, CLng(detalle)) + 1

        ' The amount is units times cost rounded to 2 decimals, for example 4 × 2.5 = 10. The tax
        ' percentage comes from txtCoste.Tag.
        Comando(_connection, "INSERT INTO LineasPedido (Cod_Pedido, Cod_Detalle, cod_producto, nomprod_pedido, descripcion, ubicación, unidades, coste, precio, importe, impuesto) " &
                             "VALUES (?, ?, ?, ?, ?, '', ?, ?, ?, ?, ?)",
                _entryId, cod_detalle, CLng(_codigoProducto), lblNomProducto.Text, lblNomProducto.Text, unidades, coste, precio, Math.Round(unidades * coste, 2), CDbl(txtCoste.Tag)).ExecuteNonQuery()
        ' Receiving adds to stock and replaces the product's cost and sale price with the values
        ' typed in.
        Comando(_connection, "UPDATE Producto SET Stock = Stock + ?, Precio_Coste = ?, Precio_Venta = ? WHERE Codigo_Cliente = ?",
                unidades, coste, precio, CLng(_codigoProducto)).ExecuteNonQuery()

        insertaLineaPedido(cod_detalle, lblNomProducto.Text, "", coste, precio, unidades, _codigoProducto)
        ' Recomputes the entry amount from all of its stored lines.
        SyncOrderTotal()
        frEntrada.Visible = True
        txtCodProducto.Text = ""
        txtUnidades.Text = ""
        ' Pending units are only refreshed when the entry is linked to an order.
        If Not _detailsHidden Then CargarDetallesPedido()
        txtCodProducto.Focus()
    End Sub

    'pulsar una línea recibida la quita de la entrada, tras confirmarlo
    Private Sub QuitarLineaEntrada(sender As Object, e As DataGridViewCellEventArgs) Handles gridEntrada.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim fila As DataGridViewRow = gridEntrada.Rows(e.RowIndex)
        Dim lugar As Point = PointToScreen(frEntrada.Location)
        Using confirmar As New frmEliminarEntrada(CStr(fila.Cells(nombreEntrada.Index).Value), frEntrada.Size, lugar)
            If confirmar.ShowDialog() <> DialogResult.Yes Then Exit Sub
        End Using
        ' The stored line is deleted, and its units are taken back off stock, before the grid row
        ' is removed, because the row's Tag and cells supply the keys.
        DeleteEntryLine(CLng(fila.Tag), CDbl(fila.Cells(codProductoEntrada.Index).Value))
        RemoveEntryRow(e.RowIndex)
        If Not _detailsHidden Then CargarDetallesPedido()
    End Sub

    'termina la entrada: guarda albarán y observaciones y cierra el pedido
    Private Sub TerminarEntrada(sender As Object, e As EventArgs) Handles cmdCerrarPedido.Click
        ' Nothing to close until an entry exists.
        If _entryId <= 0 Then Exit Sub
        ' The confirmation shows the entry number for an entry without an order, and otherwise the
        ' order number.
        Using confirmar As New frmConfirmacion(_connection, _utilities, True, CStr(If(_detailsHidden, _entryId, _orderId)), lblNomProveedor.Text)
            If confirmar.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        Comando(_connection, "UPDATE Pedidos SET num_entrega = ?, observaciones = ?, estado = 'CERRADA' WHERE cod_pedido = ?",
                txtEntrega.Text, txtObservaciones.Text, _entryId).ExecuteNonQuery()
        ' The order is marked CERRADO even if units are still pending, and CargarPedidos no longer
        ' lists it.
        If Not _detailsHidden Then Comando(_connection, "UPDATE Pedidos SET estado = 'CERRADO' WHERE cod_pedido = ?", _orderId).ExecuteNonQuery()
        frEntradaOK.Visible = True
        frEntradaOK.BringToFront()
    End Sub

    Private Sub NuevaEntrada(sender As Object, e As EventArgs) Handles Button1.Click
        ' Zero ids make receiving and closing refuse until a new order or entry is chosen. The
        ' supplier is kept, so the reloaded list stays filtered by it.
        _orderId = 0
        _entryId = 0
        _documentId = 0
        _detailsHidden = False
        txtPedido.Text = ""
        txtEntrega.Text = ""
        txtObservaciones.Text = ""
        gridEntrada.Rows.Clear()
        gridDetallesPedido.DataSource = Nothing
        For Each panel As Control In {frEntradaOK, frEntrada, frDetallesPedido, frInfoPedido, cmdImprimir, cmdCerrarPedido}
            panel.Visible = False
        Next
        CargarPedidos()
        CargarNumPedidos()
    End Sub

    Private Sub Salir(sender As Object, e As EventArgs) Handles cmd_Salir.Click, Button2.Click
        Me.Close()
    End Sub

    Private Sub Ayuda(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        AbrirAyuda(lblTitulo.Text)
    End Sub

    Private Sub OnProductPanelTick(sender As Object, e As EventArgs) Handles tmrBajaDatosProd.Tick
        ' Slides the product panel down 10 pixels per tick to 5 pixels above the bottom of Panel1.
        ' For example, a height of 600 with a 200-high panel stops it at Top 395.
        Dim destino As Integer = Panel1.Height - frDatosProducto.Height - 5
        If frDatosProducto.Top + 10 < destino Then
            frDatosProducto.Top += 10
        Else
            frDatosProducto.Top = destino
            tmrBajaDatosProd.Enabled = False
        End If
    End Sub

    'Intro pasa a la caja siguiente; las cantidades solo admiten números
    Private Sub TeclaCampo(sender As Object, e As KeyPressEventArgs) Handles txtCodProducto.KeyPress, txtUnidades.KeyPress, txtCoste.KeyPress, txtPrecio.KeyPress, txtEntrega.KeyPress
        ' Enter moves from code to units to cost to price, and on price it receives the product;
        ' in txtEntrega it moves on to observations.
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            e.Handled = True
            If sender Is txtCodProducto Then
                txtUnidades.Focus()
            ElseIf sender Is txtUnidades Then
                txtCoste.Focus()
            ElseIf sender Is txtCoste Then
                txtPrecio.Focus()
            ElseIf sender Is txtPrecio Then
                RecibirProducto(cmdAceptar, EventArgs.Empty)
            Else
                txtObservaciones.Focus()
            End If
        ElseIf sender IsNot txtCodProducto AndAlso sender IsNot txtEntrega Then
            ' Units, cost and price keys go through textoNumerico, and the character it returns
            ' replaces the one typed.
            e.KeyChar = New Comprobaciones.Comprobaciones().textoNumerico(e.KeyChar, sender, 2)
        End If
    End Sub

End Class
