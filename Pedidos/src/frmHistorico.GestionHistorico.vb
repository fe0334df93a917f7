Imports OrderDispatch

' Histórico de pedidos: por fechas y proveedor; el pedido elegido se ve en detalle (pedido y recibido), se modifica,
' se recibe, se imprime, se envía o se borra.
Partial Public Class frmHistorico

    ''' <summary>
    ''' On load the range is preset to the last month up to today, the supplier panel is filled with
    ''' ElegirProveedor as its tap callback, and the supplier given to the constructor becomes the
    ''' filter. If that supplier is Nothing, orders from all suppliers are listed and the label
    ''' keeps its initial text.
    ''' </summary>
    Private Sub Cargar(sender As Object, e As EventArgs) Handles Me.Load
        dtpDesde.Value = Date.Today.AddMonths(-1)
        dtpHasta.Value = Date.Today
        LlenarProveedores(_database, panelProveedor, "", AddressOf ElegirProveedor)
        _selectedSupplier = _initialSupplier
        If _selectedSupplier IsNot Nothing Then lblNomProveedor.Text = _selectedSupplier.nombre
        CargarHistorico()
    End Sub

    Private Sub Cerrar(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared instance makes the next call to Instance build a new screen instead
        ' of returning this closed one.
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' Callback for taps in the supplier panel. It keeps the tapped object and reads its Valor as a
    ''' Proveedor.
    ''' </summary>
    Private Sub ElegirProveedor(ByVal sender As Object, ByVal contenedor As PanelTactil.ObjetoPanel)
        objpanel_Prov = contenedor
        Elegir(CType(contenedor.Valor, Proveedor))
    End Sub

    ''' <summary>
    ''' Both the panel and the search dialog pick a supplier through here, so any choice reloads the
    ''' grid and hides the order panels.
    ''' </summary>
    Private Sub Elegir(ByVal proveedor As Proveedor)
        _selectedSupplier = proveedor
        lblNomProveedor.Text = _selectedSupplier.nombre
        CargarHistorico()
    End Sub

    Private Sub BuscarProveedor(sender As Object, e As EventArgs) Handles picBuscaProveedor.Click
        ' If the search returns Nothing, the current filter is left unchanged.
        Dim proveedor As Proveedor = Comunes.BuscarProveedor(_database, _utilities)
        If proveedor IsNot Nothing Then Elegir(proveedor)
    End Sub

    Private Sub AltaProveedor(sender As Object, e As EventArgs) Handles picNuevoProveedor.Click
        NuevoProveedor(_database, _utilities, panelProveedor, AddressOf ElegirProveedor)
    End Sub

    Private Sub Buscar(sender As Object, e As EventArgs) Handles Button1.Click
        CargarHistorico()
    End Sub

    'pedidos entre las fechas (del proveedor elegido), con la última entrada que recibió cada uno
    Private Sub CargarHistorico()
        ' The subquery takes the highest ENTRADA code whose pedido_origen is this order, so an
        ' order with no entries shows an empty entrega. The LEFT JOIN keeps orders whose supplier
        ' has no row in proveedores, with a null nombre.
        Dim sql As String = "SELECT p.fecha, p.cod_pedido, pr.nombre, p.cod_proveedor, p.importe, p.estado, " &
                            "(SELECT MAX(e.cod_pedido) FROM Pedidos e WHERE e.tipo = 'ENTRADA' AND e.pedido_origen = p.cod_pedido) AS entrega " &
                            "FROM Pedidos p LEFT JOIN proveedores pr ON p.cod_proveedor = pr.codigo_prov " &
                            "WHERE p.tipo = 'PEDIDO' AND p.fecha >= ? AND p.fecha < ?"
        ' The upper bound is the day after Hasta, used as exclusive, so orders at any hour of
        ' Hasta are listed. For example, Hasta 31 March gives fecha < 1 April. The parameters are
        ' positional and must follow the order of the ? marks.
        Dim valores As New List(Of Object) From {dtpDesde.Value.Date, dtpHasta.Value.Date.AddDays(1)}
        If _selectedSupplier IsNot Nothing Then
            sql &= " AND p.cod_proveedor = ?"
            ' The supplier code is held as text and converted to Long. It is added last to match
            ' the last ? mark.
            valores.Add(CLng(_selectedSupplier.codigo))
        End If
        gridHistorico.DataSource = Tabla(_database, sql & " ORDER BY p.fecha DESC, p.cod_pedido DESC", valores.ToArray())
        ' Both panels are hidden because the order chosen before may no longer be in the grid.
        frDatos.Visible = False
        frEstadoPedido.Visible = False
    End Sub

    'el pedido pulsado pasa a sus datos; las columnas de acción hacen lo de su botón
    Private Sub ElegirPedido(sender As Object, e As DataGridViewCellEventArgs) Handles gridHistorico.CellClick
        ' Clicks on the header arrive with RowIndex -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim fila As DataRowView = CType(gridHistorico.Rows(e.RowIndex).DataBoundItem, DataRowView)
        ' These fields are what the action buttons read later. _initialSupplier is overwritten
        ' with the clicked order's supplier, a null nombre becomes "" and a null importe becomes
        ' 0.
        _referenceNumber = CLng(fila("cod_pedido"))
        _initialSupplier = New Proveedor With {.codigo = CStr(fila("cod_proveedor")), .nombre = If(IsDBNull(fila("nombre")), "", CStr(fila("nombre")))}
        _totalAmount = CDbl(If(IsDBNull(fila("importe")), 0, fila("importe")))
        lblNumero.Text = CStr(_referenceNumber)
        lblFecha.Text = CDate(fila("fecha")).ToShortDateString
        lblProveedor.Text = _initialSupplier.nombre
        lblImporte.Text = FormatNumber(_totalAmount, 2)
        frDatos.Visible = True
        ' Maps each image column to its button. A click in an action column first fills the
        ' fields, then runs that button's handler. A click in any other column only shows the
        ' order data.
        Dim acciones As New Dictionary(Of Integer, Button) From {{Ver.Index, cmdVer}, {enviar.Index, cmdEnviar}, {Imprimir.Index, cmdImprimirPedido},
                                                                 {Entrada.Index, cmdEntrada}, {Modificar.Index, cmdModificar}, {Borrar.Index, cmdEliminar}}
        If acciones.ContainsKey(e.ColumnIndex) Then acciones(e.ColumnIndex).PerformClick()
    End Sub

    'lo pedido de cada producto junto a lo recibido en las entradas del pedido
    Private Sub VerDetalle(sender As Object, e As EventArgs) Handles cmdVer.Click
        ' lineas holds the order's own lines in Cod_Detalle order. recibido holds every line of
        ' every ENTRADA whose origin is this order.
        Dim lineas As DataTable = Tabla(_database, "SELECT Cod_Pedido, cod_producto, nomprod_pedido, unidades, coste, importe FROM LineasPedido WHERE Cod_Pedido = ? ORDER BY Cod_Detalle", _referenceNumber)
        Dim recibido As DataTable = Tabla(_database, "SELECT e.cod_producto, e.unidades, e.coste, e.importe, p.cod_pedido, p.fecha FROM LineasPedido e INNER JOIN Pedidos p ON e.Cod_Pedido = p.cod_pedido " &
                                          "WHERE p.tipo = 'ENTRADA' AND p.pedido_origen = ?", _referenceNumber)
        ' These columns are added so the detail grid columns bound to them find data.
        lineas.Columns.Add("Cant_Entrega", GetType(Double))
        lineas.Columns.Add("PrecioEntrega", GetType(Double))
        lineas.Columns.Add("Num_Entrega", GetType(String))
        lineas.Columns.Add("FechaEntrada", GetType(String))
        _totalEntregado = 0
        For Each fila As DataRow In lineas.Rows
            Dim llegadas() As DataRow = recibido.Select("cod_producto = " & CLng(fila("cod_producto")))
            ' Received units are summed over all matching entry lines, for example 3 and 2 give 5.
            ' With no matches the sum is 0.
            fila("Cant_Entrega") = llegadas.Sum(Function(r) CDbl(r("unidades")))
            If llegadas.Length > 0 Then
                ' Received cost and date are taken from the last matching row of recibido.
                fila("PrecioEntrega") = llegadas.Last()("coste")
                ' Entry numbers are listed without repeats, so two lines from entry 105 and one
                ' from 108 give "105, 108".
                fila("Num_Entrega") = String.Join(", ", llegadas.Select(Function(r) CStr(r("cod_pedido"))).Distinct())
                fila("FechaEntrada") = CDate(llegadas.Last()("fecha")).ToShortDateString
            End If
            ' Only products that appear in the order's lines add to the received total, and a null
            ' importe counts as 0.
            _totalEntregado += llegadas.Sum(Function(r) CDbl(If(IsDBNull(r("importe")), 0, r("importe"))))
        Next
        gridPedido.DataSource = lineas
        lblNomProvDetalles.Text = _initialSupplier.nombre
        txtTotalPedido.Text = FormatNumber(_totalAmount, 2)
        txtTotalEntrega.Text = FormatNumber(_totalEntregado, 2)
        ' The panel starts at the right edge of Panel1, out of view, and the timer slides it left.
        frEstadoPedido.Left = Panel1.Width
        frEstadoPedido.Visible = True
        frEstadoPedido.BringToFront()
        tmrDetalles.Enabled = True
    End Sub

    Private Sub DeslizarDetalle(sender As Object, e As EventArgs) Handles tmrDetalles.Tick
        ' Each 20 ms tick moves the panel 50 px until the next step would pass gridHistorico.Left,
        ' then it snaps to that edge. From 1024 to 215 this takes 17 ticks.
        If frEstadoPedido.Left - 50 > gridHistorico.Left Then
            frEstadoPedido.Left -= 50
        Else
            frEstadoPedido.Left = gridHistorico.Left
            tmrDetalles.Enabled = False
        End If
    End Sub

    Private Sub CerrarDetalle(sender As Object, e As EventArgs) Handles cmdCerrarDetalles.Click
        ' Stopping the timer keeps a slide that is still running from moving the hidden panel.
        tmrDetalles.Enabled = False
        frEstadoPedido.Visible = False
    End Sub

    Private Sub ImprimirPedido(sender As Object, e As EventArgs) Handles cmdImprimirPedido.Click, cmdImprimir.Click
        ' The report is placed over the button panel in screen coordinates. The date is parsed
        ' back from lblFecha, which ElegirPedido filled.
        Dim informe As New MostrarReport(PointToScreen(fr_botones.Location), fr_botones.Size)
        informe.ImprimirPedido(_database, _referenceNumber, lblTitulo.Text, _initialSupplier.nombre, CDate(lblFecha.Text))
    End Sub

    Private Sub EnviarPedido(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        Dim contacto As String = ""
        Dim correo As String = CorreoProveedor(_database, _initialSupplier.codigo, contacto)
        ' After dispatch the grid is reloaded and the order panels are hidden.
        OrderDispatchModule.PrintAndSendOrder(_database, _utilities, _referenceNumber, _initialSupplier, correo, contacto, PointToScreen(fr_botones.Location), fr_botones.Size)
        CargarHistorico()
    End Sub

    Private Sub RecibirPedido(sender As Object, e As EventArgs) Handles cmdEntrada.Click
        ' The entry screen opens non-modally with the module-wide permissions, and this grid is
        ' not reloaded afterwards.
        frmEntradaPedido.Instance(_database, _utilities, OrderDispatchModule.EmployeePermissions, _referenceNumber).Show()
    End Sub

    Private Sub ModificarPedido(sender As Object, e As EventArgs) Handles cmdModificar.Click
        frmPedidos.Instance(_database, _utilities, OrderDispatchModule.EmployeePermissions, _referenceNumber, _initialSupplier).Show()
    End Sub

    Private Sub EliminarPedido(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' The order is deleted only if the dialog returns OK. The dialog is disposed before the
        ' delete runs.
        Using confirmar As New frmConfirmacion(_database, _utilities, _referenceNumber, _initialSupplier.nombre, CorreoProveedor(_database, _initialSupplier.codigo, Nothing))
            If confirmar.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        BorrarPedido(_database, _referenceNumber)
        CargarHistorico()
    End Sub

    Private Sub Salir(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub Ayuda(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' The help topic is chosen by the title text.
        AbrirAyuda(lblTitulo.Text)
    End Sub

End Class
