Imports OrderDispatch

' Pedidos a proveedor: se elige el proveedor, se pasan sus productos al pedido con unidades y coste, y se graba,
' imprime, envía o borra. Abierto con un número de pedido, lo carga para modificarlo.
Partial Public Class frmPedidos

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado,
                                            Optional ByVal numPedido As Long = 0, Optional ByVal proveedor As Proveedor = Nothing) As frmPedidos
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmPedidos(_bd, _ut, _empAcceso, numPedido, proveedor)
            Else
                OrderDispatchModule.EmployeePermissions = _empAcceso
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado,
                   Optional ByVal numPedido As Long = 0, Optional ByVal proveedor As Proveedor = Nothing)
        _databaseConnection = _bd
        _utilities = _ut
        _orderNumber = numPedido
        _selectedSupplier = proveedor
        OrderDispatchModule.EmployeePermissions = _empAcceso

        InitializeComponent()
        gridProductos.AutoGenerateColumns = False
        _gridBindingSource = New BindingSource
        AddHandler txtUnidades.GotFocus, AddressOf Resaltar
        AddHandler txtUnidades.LostFocus, AddressOf QuitarResalte
        AddHandler txtCoste.TextChanged, AddressOf CalcularLinea

        Dim Re As New Redimensionar.Redimensionar
        Re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ColorearModule.Colorizer = New Redimensionar.Colorear(_databaseConnection.conexion, _utilities.disco_num, _utilities.proc)
        ColorearModule.Colorizer.ColorearFormulario(Me)
    End Sub

    Private Sub Cargar(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarProveedores(_databaseConnection, panelProveedor, "", AddressOf ElegirProveedor)
        If _orderNumber > 0 Then
            CargarPedido(_orderNumber)
        ElseIf _selectedSupplier IsNot Nothing Then
            MostrarProveedor()
        End If
    End Sub

    Private Sub Cerrar(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

    Private Sub ElegirProveedor(ByVal sender As Object, ByVal contenedor As PanelTactil.ObjetoPanel)
        objpanel_Prov = contenedor
        Elegir(CType(contenedor.Valor, Proveedor))
    End Sub

    Private Sub Elegir(ByVal proveedor As Proveedor)
        ' El pedido es de un solo proveedor: cambiarlo empieza un pedido nuevo.
        If _selectedSupplier IsNot Nothing AndAlso _selectedSupplier.codigo <> proveedor.codigo Then LimpiarPedido()
        _selectedSupplier = proveedor
        MostrarProveedor()
    End Sub

    Private Sub BuscarProveedor(sender As Object, e As EventArgs) Handles picBuscaProveedor.Click
        Dim proveedor As Proveedor = Comunes.BuscarProveedor(_databaseConnection, _utilities)
        If proveedor IsNot Nothing Then Elegir(proveedor)
    End Sub

    Private Sub AltaProveedor(sender As Object, e As EventArgs) Handles picNuevoProveedor.Click
        NuevoProveedor(_databaseConnection, _utilities, panelProveedor, AddressOf ElegirProveedor)
    End Sub

    'productos del proveedor y el pedido en curso
    Private Sub MostrarProveedor()
        lblNomProveedor.Text = _selectedSupplier.nombre
        _gridBindingSource.DataSource = Tabla(_databaseConnection, "SELECT p.Nombre AS name, p.Precio_Coste AS coste, p.Stock AS Stock, p.Codigo_Cliente AS codigo_Cliente, " &
                                              "p.Codigo_Cliente AS codprod, p.Id_Proveedor AS codprov, pr.nombre AS nomprov, p.Codigo AS codigoExtra, p.Codigo AS codHijo, " &
                                              "p.Porcentaje_IVA AS Impuesto FROM Producto p LEFT JOIN proveedores pr ON pr.codigo_prov = p.Id_Proveedor " &
                                              "WHERE p.Id_Proveedor = ? ORDER BY p.Nombre", CLng(_selectedSupplier.codigo))
        gridProductos.DataSource = _gridBindingSource
        frDetallesPedido.Visible = True
        lblNumPedido.Text = CStr(_orderNumber)
        For Each boton As Button In {cmdNuevoPedido, cmdGrabarPedido, cmdCancelarPedido}
            boton.Visible = True
        Next
        For Each boton As Button In {cmdImprimir, cmdEnviar, cmdEliminarPedido}
            boton.Visible = _orderNumber > 0
        Next
    End Sub

    Private Sub FiltrarProductos(sender As Object, e As EventArgs) Handles txtBuscaNombre.TextChanged, txtBuscaCodigo.TextChanged
        If _gridBindingSource.DataSource Is Nothing Then Exit Sub
        Dim texto As String = CType(sender, TextBox).Text.Replace("'", "''")
        If texto.Length = 0 Then
            _gridBindingSource.Filter = ""
        ElseIf sender Is txtBuscaNombre Then
            _gridBindingSource.Filter = "name LIKE '*" & texto & "*'"
        Else
            _gridBindingSource.Filter = "codigoExtra LIKE '*" & texto & "*' OR Convert(codprod, 'System.String') = '" & texto & "'"
        End If
    End Sub

    'el producto pulsado: su stock, su último pedido y su coste, listo para pasarlo al pedido
    Private Sub ElegirProducto(sender As Object, e As DataGridViewCellEventArgs) Handles gridProductos.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim fila As DataRowView = CType(gridProductos.Rows(e.RowIndex).DataBoundItem, DataRowView)
        _selectedProductId = CLng(fila("codprod"))
        lblNomProducto.Text = CStr(fila("name"))
        lblStockActual.Text = CStr(If(IsDBNull(fila("Stock")), 0, fila("Stock")))
        lblUltCoste.Text = CStr(If(IsDBNull(fila("coste")), 0, fila("coste")))
        txtImpuesto.Text = CStr(If(IsDBNull(fila("Impuesto")), 0, fila("Impuesto")))
        Dim ultimo As DataTable = Tabla(_databaseConnection, "SELECT l.unidades, p.fecha FROM LineasPedido l INNER JOIN Pedidos p ON l.Cod_Pedido = p.cod_pedido " &
                                        "WHERE p.tipo = 'PEDIDO' AND l.cod_producto = ? ORDER BY p.fecha DESC, p.cod_pedido DESC", _selectedProductId)
        lblUltPedido.Text = If(ultimo.Rows.Count = 0, "...", CStr(ultimo.Rows(0)("unidades")))
        lblFechaUltPedido.Text = If(ultimo.Rows.Count = 0, "...", CDate(ultimo.Rows(0)("fecha")).ToShortDateString)
        txtCoste.Text = lblUltCoste.Text
        txtUnidades.Text = "1"
        frDatosProducto.Visible = True
        cmdPedir.Visible = True
        txtUnidades.Focus()
    End Sub

    Private Sub CalcularLinea(sender As Object, e As EventArgs) Handles txtUnidades.TextChanged
        lblTotal.Text = FormatNumber(Val(txtUnidades.Text.Replace(",", ".")) * Val(txtCoste.Text.Replace(",", ".")), 2)
    End Sub

    'pasa el producto al pedido (si ya está, suma las unidades)
    Private Sub Pedir(sender As Object, e As EventArgs) Handles cmdPedir.Click
        Dim unidades As Double = Val(txtUnidades.Text.Replace(",", "."))
        If _selectedProductId <= 0 OrElse unidades <= 0 Then Exit Sub
        Dim coste As Double = Val(txtCoste.Text.Replace(",", "."))
        Dim fila As DataGridViewRow = gridPedido.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CLng(r.Cells(codigo_producto.Index).Value) = _selectedProductId)
        If fila Is Nothing Then
            fila = gridPedido.Rows(gridPedido.Rows.Add(_selectedProductId, lblNomProducto.Text, 0, 0, CDbl(Val(txtImpuesto.Text))))
        End If
        fila.Cells(Cant.Index).Value = CDbl(fila.Cells(Cant.Index).Value) + unidades
        fila.Tag = coste
        fila.Cells(Importe.Index).Value = Math.Round(CDbl(fila.Cells(Cant.Index).Value) * coste, 2)
        frDatosProducto.Visible = False
        Totales()
    End Sub

    'neto, impuestos y total del pedido
    Private Sub Totales()
        Dim neto As Double = 0
        Dim impuestos As Double = 0
        For Each fila As DataGridViewRow In gridPedido.Rows
            neto += CDbl(fila.Cells(Importe.Index).Value)
            impuestos += CDbl(fila.Cells(Importe.Index).Value) * CDbl(fila.Cells(Impuesto.Index).Value) / 100
        Next
        txtNeto.Text = FormatNumber(neto, 2)
        txtTotal.Text = FormatNumber(neto + impuestos, 2)
        txtTotal.Visible = gridPedido.Rows.Count > 0
        Label2.Visible = txtTotal.Visible
    End Sub

    'pulsar una línea del pedido la quita, tras confirmarlo
    Private Sub QuitarLinea(sender As Object, e As DataGridViewCellEventArgs) Handles gridPedido.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Using confirmar As New frmEliminarEntrada(CStr(gridPedido.Rows(e.RowIndex).Cells(nomprod_pedido.Index).Value), frDetallesPedido.Size, PointToScreen(frDetallesPedido.Location))
            If confirmar.ShowDialog() <> DialogResult.Yes Then Exit Sub
        End Using
        gridPedido.Rows.RemoveAt(e.RowIndex)
        Totales()
    End Sub

    Private Sub LimpiarPedido()
        _orderNumber = 0
        gridPedido.Rows.Clear()
        lblNumPedido.Text = "0"
        frDatosProducto.Visible = False
        Totales()
        For Each boton As Button In {cmdImprimir, cmdEnviar, cmdEliminarPedido}
            boton.Visible = False
        Next
    End Sub

    Private Sub NuevoPedido(sender As Object, e As EventArgs) Handles cmdNuevoPedido.Click
        LimpiarPedido()
    End Sub

    'deshace lo no grabado: vuelve al pedido grabado o a uno vacío
    Private Sub CancelarPedido(sender As Object, e As EventArgs) Handles cmdCancelarPedido.Click
        If _orderNumber > 0 Then CargarPedido(_orderNumber) Else LimpiarPedido()
    End Sub

    Private Sub CargarPedido(ByVal numero As Long)
        Dim cabecera As DataTable = Tabla(_databaseConnection, "SELECT p.cod_proveedor, pr.nombre FROM Pedidos p LEFT JOIN proveedores pr ON p.cod_proveedor = pr.codigo_prov WHERE p.cod_pedido = ?", numero)
        If cabecera.Rows.Count = 0 Then Exit Sub
        _selectedSupplier = New Proveedor With {.codigo = CStr(cabecera.Rows(0)("cod_proveedor")), .nombre = If(IsDBNull(cabecera.Rows(0)("nombre")), "", CStr(cabecera.Rows(0)("nombre")))}
        gridPedido.Rows.Clear()
        For Each linea As DataRow In Tabla(_databaseConnection, "SELECT cod_producto, nomprod_pedido, unidades, coste, importe, impuesto FROM LineasPedido WHERE Cod_Pedido = ? ORDER BY Cod_Detalle", numero).Rows
            Dim i As Integer = gridPedido.Rows.Add(linea("cod_producto"), linea("nomprod_pedido"), linea("unidades"), linea("importe"), If(IsDBNull(linea("impuesto")), 0, linea("impuesto")))
            gridPedido.Rows(i).Tag = linea("coste")
        Next
        _orderNumber = numero
        MostrarProveedor()
        Totales()
    End Sub

    'graba el pedido (nuevo o modificado) con sus líneas
    Private Sub GrabarPedido(sender As Object, e As EventArgs) Handles cmdGrabarPedido.Click
        If _selectedSupplier Is Nothing OrElse gridPedido.Rows.Count = 0 Then
            MsgBox("El pedido no tiene productos", MsgBoxStyle.Exclamation, "Pedidos")
            Exit Sub
        End If
        Dim unidades As Double = gridPedido.Rows.Cast(Of DataGridViewRow)().Sum(Function(r) CDbl(r.Cells(Cant.Index).Value))
        If _orderNumber <= 0 Then
            _orderNumber = SiguientePedido(_databaseConnection)
            Comando(_databaseConnection, "INSERT INTO Pedidos (cod_pedido, cod_proveedor, fecha, total, importe, estado, tipo, pedido_origen, idcliente, tienda) " &
                                         "VALUES (?, ?, ?, ?, ?, 'PENDIENTE', 'PEDIDO', 0, ?, ?)",
                    _orderNumber, CLng(_selectedSupplier.codigo), Date.Today, unidades, CDbl(txtNeto.Text), _databaseConnection.idCliente, _databaseConnection.tienda).ExecuteNonQuery()
        Else
            Comando(_databaseConnection, "UPDATE Pedidos SET total = ?, importe = ? WHERE cod_pedido = ?", unidades, CDbl(txtNeto.Text), _orderNumber).ExecuteNonQuery()
            Comando(_databaseConnection, "DELETE FROM LineasPedido WHERE Cod_Pedido = ?", _orderNumber).ExecuteNonQuery()
        End If
        For Each fila As DataGridViewRow In gridPedido.Rows
            Comando(_databaseConnection, "INSERT INTO LineasPedido (Cod_Pedido, Cod_Detalle, cod_producto, nomprod_pedido, descripcion, unidades, coste, precio, importe, impuesto) " &
                                         "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                    _orderNumber, fila.Index + 1, fila.Cells(codigo_producto.Index).Value, fila.Cells(nomprod_pedido.Index).Value, fila.Cells(nomprod_pedido.Index).Value,
                    fila.Cells(Cant.Index).Value, fila.Tag, fila.Tag, fila.Cells(Importe.Index).Value, fila.Cells(Impuesto.Index).Value).ExecuteNonQuery()
        Next
        MostrarProveedor()
    End Sub

    Private Sub EliminarPedido(sender As Object, e As EventArgs) Handles cmdEliminarPedido.Click
        If _orderNumber <= 0 Then Exit Sub
        Using confirmar As New frmConfirmacion(_databaseConnection, _utilities, _orderNumber, _selectedSupplier.nombre, CorreoProveedor(_databaseConnection, _selectedSupplier.codigo, Nothing))
            If confirmar.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        BorrarPedido(_databaseConnection, _orderNumber)
        LimpiarPedido()
    End Sub

    Private Sub Imprimir(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        If _orderNumber <= 0 Then Exit Sub
        Dim informe As New MostrarReport(PointToScreen(fr_botones.Location), fr_botones.Size)
        informe.ImprimirPedido(_databaseConnection, _orderNumber, lblTitulo.Text, _selectedSupplier.nombre, Date.Now)
    End Sub

    Private Sub Enviar(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        If _orderNumber <= 0 Then Exit Sub
        Dim contacto As String = ""
        Dim correo As String = CorreoProveedor(_databaseConnection, _selectedSupplier.codigo, contacto)
        OrderDispatchModule.PrintAndSendOrder(_databaseConnection, _utilities, _orderNumber, _selectedSupplier, correo, contacto, PointToScreen(fr_botones.Location), fr_botones.Size)
    End Sub

    Private Sub TeclaUnidades(sender As Object, e As KeyPressEventArgs) Handles txtUnidades.KeyPress, txtCoste.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            e.Handled = True
            Pedir(cmdPedir, EventArgs.Empty)
        Else
            e.KeyChar = New Comprobaciones.Comprobaciones().textoNumerico(e.KeyChar, sender, 2)
        End If
    End Sub

    Private Sub Salir(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub Ayuda(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        AbrirAyuda(lblTitulo.Text)
    End Sub

End Class
