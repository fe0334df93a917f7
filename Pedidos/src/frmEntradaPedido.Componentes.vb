Partial Class frmEntradaPedido

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        tmrPanelPedidos = New Timer(_components) With {.Interval = 20}
        tmrBajaDatosProd = New Timer(_components) With {.Interval = 20}
        tmrSubeDetallesPedido = New Timer(_components) With {.Interval = 20}
        tmrResaltoProveedor = New Timer(_components) With {.Interval = 300}
        Me.SuspendLayout()
        Me.Text = "Entrada de pedidos"
        Me.ClientSize = New Size(1024, 740)
        Me.StartPosition = FormStartPosition.CenterScreen

        fr_cabecera = Poner(Me, New Panel, "fr_cabecera", 0, 0, 1024, 70)
        lblTitulo = Poner(fr_cabecera, New Label, "lblTitulo", 10, 15, 290, 35, "Entrada de pedidos")
        lblTitulo.Font = New Font(Me.Font.FontFamily, 16)
        frInfoSeleccion = Poner(fr_cabecera, New Panel, "frInfoSeleccion", 310, 5, 300, 60)
        PictureBox2 = Poner(frInfoSeleccion, New PictureBox, "PictureBox2", 5, 5, 40, 40)
        Label20 = Poner(frInfoSeleccion, New Label, "Label20", 50, 5, 240, 20, "Proveedor:")
        lblNomProveedor = Poner(frInfoSeleccion, New Label, "lblNomProveedor", 50, 28, 240, 20, "")
        frInfoPedido = Poner(fr_cabecera, New Panel, "frInfoPedido", 620, 5, 395, 60)
        frInfoPedido.Visible = False
        Label22 = Poner(frInfoPedido, New Label, "Label22", 5, 5, 70, 20, "Pedido:")
        lblNumPedido = Poner(frInfoPedido, New Label, "lblNumPedido", 75, 5, 60, 20, "")
        Label25 = Poner(frInfoPedido, New Label, "Label25", 140, 5, 60, 20, "Fecha:")
        lblFecha = Poner(frInfoPedido, New Label, "lblFecha", 200, 5, 190, 20, "")
        Label23 = Poner(frInfoPedido, New Label, "Label23", 5, 30, 70, 20, "Importe:")
        lblImporte = Poner(frInfoPedido, New Label, "lblImporte", 75, 30, 120, 20, "")

        Panel1 = Poner(Me, New Panel, "Panel1", 0, 72, 1024, 590)
        frProveedores = Poner(Panel1, New Panel, "frProveedores", 5, 5, 200, 580)
        picNuevoProveedor = Poner(frProveedores, New PictureBox, "picNuevoProveedor", 5, 5, 25, 25)
        Label3 = Poner(frProveedores, New Label, "Label3", 35, 8, 120, 20, "Proveedores")
        picBuscaProveedor = Poner(frProveedores, New PictureBox, "picBuscaProveedor", 165, 5, 25, 25)
        panelProveedor = Poner(frProveedores, New PanelTactil.PanelTactil, "panelProveedor", 5, 35, 190, 540)
        panelProveedor.NumColumnasPanelInterno = 1
        panelProveedor.NumFilasPanelInterno = 8

        ' Pedidos pendientes de entrada; el detalle del elegido sube a su derecha y la entrada se desliza debajo.
        frPedidos = Poner(Panel1, New Panel, "frPedidos", 210, 5, 400, 280)
        Label24 = Poner(frPedidos, New Label, "Label24", 5, 3, 390, 20, "Pedidos pendientes")
        gridPedidos = Poner(frPedidos, New DataGridView, "gridPedidos", 5, 25, 390, 250)
        ver = Columna(New DataGridViewImageColumn, "ver", "", "Ver")
        Pedido = Columna(New DataGridViewTextBoxColumn, "Pedido", "cod_pedido", "Pedido")
        Fecha = Columna(New DataGridViewTextBoxColumn, "Fecha", "fecha", "Fecha")
        Proveedor = Columna(New DataGridViewTextBoxColumn, "Proveedor", "nombre", "Proveedor")
        Importe = Columna(New DataGridViewTextBoxColumn, "Importe", "importe", "Importe")
        codProveedor = Columna(New DataGridViewTextBoxColumn, "codProveedor", "cod_proveedor", "codProveedor", False)
        numEntradaPedido = Columna(New DataGridViewTextBoxColumn, "numEntradaPedido", "num_entrada", "numEntradaPedido", False)
        numGastoEntrada = Columna(New DataGridViewTextBoxColumn, "numGastoEntrada", "", "numGastoEntrada", False)
        Rejilla(gridPedidos, ver, Pedido, Fecha, Proveedor, Importe, codProveedor, numEntradaPedido, numGastoEntrada)
        cmdSinPedido = Poner(frPedidos, New Button, "cmdSinPedido", 245, 0, 150, 24, "Entrada sin pedido")

        frDetallesPedido = Poner(Panel1, New Panel, "frDetallesPedido", 615, 300, 405, 280)
        frDetallesPedido.Visible = False
        Label2 = Poner(frDetallesPedido, New Label, "Label2", 5, 3, 250, 20, "Detalle del pedido")
        Label6 = Poner(frDetallesPedido, New Label, "Label6", 260, 3, 140, 20, "Pulse una línea")
        gridDetallesPedido = Poner(frDetallesPedido, New DataGridView, "gridDetallesPedido", 5, 25, 395, 250)
        codigo_producto = Columna(New DataGridViewTextBoxColumn, "codigo_producto", "cod_producto", "Código", False)
        codProducto = Columna(New DataGridViewTextBoxColumn, "codProducto", "cod_producto", "Código")
        nomprod_pedido = Columna(New DataGridViewTextBoxColumn, "nomprod_pedido", "nomprod_pedido", "Producto")
        Cant = Columna(New DataGridViewTextBoxColumn, "Cant", "pendientes", "Pendiente")
        Stock = Columna(New DataGridViewTextBoxColumn, "Stock", "Stock", "Stock")
        costeUnitario = Columna(New DataGridViewTextBoxColumn, "costeUnitario", "coste", "Coste")
        costeTotal = Columna(New DataGridViewTextBoxColumn, "costeTotal", "importe", "Total", False)
        Precio = Columna(New DataGridViewTextBoxColumn, "Precio", "precio", "Precio", False)
        Impuesto = Columna(New DataGridViewTextBoxColumn, "Impuesto", "importe_impuesto", "Impuesto", False)
        tipoImpuesto = Columna(New DataGridViewTextBoxColumn, "tipoImpuesto", "impuesto", "% Imp.", False)
        Rejilla(gridDetallesPedido, codigo_producto, codProducto, nomprod_pedido, Cant, Stock, costeUnitario, costeTotal, Precio, Impuesto, tipoImpuesto)

        ' Líneas de la entrada.
        frEntrada = Poner(Panel1, New Panel, "frEntrada", 615, 290, 400, 295)
        frEntrada.Visible = False
        Label4 = Poner(frEntrada, New Label, "Label4", 5, 5, 70, 20, "Entrada:")
        txtPedido = Poner(frEntrada, New TextBox With {.ReadOnly = True}, "txtPedido", 75, 3, 70, 22)
        Label1 = Poner(frEntrada, New Label, "Label1", 155, 5, 70, 20, "Albarán:")
        txtEntrega = Poner(frEntrada, New TextBox, "txtEntrega", 225, 3, 170, 22)
        Label5 = Poner(frEntrada, New Label, "Label5", 5, 32, 100, 20, "Observaciones:")
        txtObservaciones = Poner(frEntrada, New TextBox, "txtObservaciones", 105, 30, 290, 22)
        Label9 = Poner(frEntrada, New Label, "Label9", 5, 57, 300, 20, "Productos recibidos (pulse uno para quitarlo)")
        gridEntrada = Poner(frEntrada, New DataGridView, "gridEntrada", 5, 78, 390, 212)
        codBarrasEntrada = Columna(New DataGridViewTextBoxColumn, "codBarrasEntrada", "", "Cód. barras", False)
        codProductoEntrada = Columna(New DataGridViewTextBoxColumn, "codProductoEntrada", "", "Código")
        nombreEntrada = Columna(New DataGridViewTextBoxColumn, "nombreEntrada", "", "Producto")
        cantEntrada = Columna(New DataGridViewTextBoxColumn, "cantEntrada", "", "Unidades")
        costeUnitarioEntrada = Columna(New DataGridViewTextBoxColumn, "costeUnitarioEntrada", "", "Coste")
        precioEntrada = Columna(New DataGridViewTextBoxColumn, "precioEntrada", "", "Precio")
        observacionEntrada = Columna(New DataGridViewTextBoxColumn, "observacionEntrada", "", "Ubicación", False)
        Rejilla(gridEntrada, codBarrasEntrada, codProductoEntrada, nombreEntrada, cantEntrada, costeUnitarioEntrada, precioEntrada, observacionEntrada)

        ' Producto que se recibe.
        frDatosProducto = Poner(Panel1, New Panel, "frDatosProducto", 615, 290, 400, 295)
        Label10 = Poner(frDatosProducto, New Label, "Label10", 5, 8, 100, 20, "Código:")
        txtCodProducto = Poner(frDatosProducto, New TextBox, "txtCodProducto", 105, 5, 120, 22)
        PictureBox1 = Poner(frDatosProducto, New PictureBox, "PictureBox1", 230, 5, 22, 22)
        Label11 = Poner(frDatosProducto, New Label, "Label11", 5, 35, 100, 20, "Producto:")
        lblNomProducto = Poner(frDatosProducto, New Label, "lblNomProducto", 105, 35, 290, 20, "")
        Label18 = Poner(frDatosProducto, New Label, "Label18", 5, 60, 100, 20, "Cód. barras:")
        lblCodBarras = Poner(frDatosProducto, New Label, "lblCodBarras", 105, 60, 290, 20, "")
        Label13 = Poner(frDatosProducto, New Label, "Label13", 5, 88, 100, 20, "Unidades:")
        txtUnidades = Poner(frDatosProducto, New TextBox, "txtUnidades", 105, 85, 100, 22)
        Label8 = Poner(frDatosProducto, New Label, "Label8", 5, 116, 100, 20, "Coste:")
        txtCoste = Poner(frDatosProducto, New TextBox, "txtCoste", 105, 113, 100, 22)
        txtCoste.Tag = 0
        Label26 = Poner(frDatosProducto, New Label, "Label26", 5, 144, 100, 20, "Precio venta:")
        txtPrecio = Poner(frDatosProducto, New TextBox, "txtPrecio", 105, 141, 100, 22)
        Label27 = Poner(frDatosProducto, New Label, "Label27", 210, 144, 185, 20, "(se actualiza en el producto)")
        Panel6 = Poner(frDatosProducto, New Panel, "Panel6", 5, 175, 390, 30)
        Label16 = Poner(Panel6, New Label, "Label16", 0, 5, 100, 20, "Total coste:")
        lblTotal = Poner(Panel6, New Label, "lblTotal", 100, 5, 120, 20, "0")
        lblTotal.Tag = 0
        Label17 = Poner(Panel6, New Label, "Label17", 225, 5, 160, 20, "sin impuestos")
        cmdAceptar = Poner(frDatosProducto, New Button, "cmdAceptar", 105, 215, 150, 35, "Aceptar")
        Label7 = Poner(frDatosProducto, New Label, "Label7", 5, 260, 390, 30, "Escriba el código del producto o pulse una línea del pedido")

        ' Aviso de entrada terminada.
        frEntradaOK = Poner(Panel1, New Panel, "frEntradaOK", 300, 150, 420, 200)
        frEntradaOK.Visible = False
        frEntradaOK.BorderStyle = BorderStyle.FixedSingle
        Label21 = Poner(frEntradaOK, New Label, "Label21", 10, 10, 400, 30, "Entrada terminada")
        Label19 = Poner(frEntradaOK, New Label, "Label19", 10, 45, 400, 60, "La mercancía recibida ya está en el stock.")
        Button1 = Poner(frEntradaOK, New Button, "Button1", 10, 140, 190, 45, "Nueva entrada")
        Button2 = Poner(frEntradaOK, New Button, "Button2", 215, 140, 190, 45, "Salir")
        Label12 = Poner(frEntradaOK, New Label, "Label12", 10, 110, 190, 20, "")
        Label14 = Poner(frEntradaOK, New Label, "Label14", 215, 110, 190, 20, "")
        Label15 = Poner(frEntradaOK, New Label, "Label15", 10, 125, 400, 12, "")

        fr_botones = Poner(Me, New Panel, "fr_botones", 0, 665, 1024, 70)
        cmdImprimir = Poner(fr_botones, New Button, "cmdImprimir", 10, 10, 150, 50, "Imprimir")
        cmdImprimir.Visible = False
        cmdCerrarPedido = Poner(fr_botones, New Button, "cmdCerrarPedido", 170, 10, 150, 50, "Terminar entrada")
        cmdCerrarPedido.Visible = False
        cmdAyuda = Poner(fr_botones, New Button, "cmdAyuda", 700, 10, 100, 50, "Ayuda")
        cmdYoutube = Poner(fr_botones, New Button, "cmdYoutube", 810, 10, 100, 50, "Video")
        cmd_Salir = Poner(fr_botones, New Button, "cmd_Salir", 914, 10, 100, 50, "Salir")

        Me.ResumeLayout(False)
    End Sub

End Class
