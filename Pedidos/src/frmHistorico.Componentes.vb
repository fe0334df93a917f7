Partial Class frmHistorico

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        tmrDetalles = New Timer(_components) With {.Interval = 20}
        Me.SuspendLayout()
        Me.Text = "Histórico de pedidos"
        Me.ClientSize = New Size(1024, 740)
        Me.StartPosition = FormStartPosition.CenterScreen

        fr_cabecera = Poner(Me, New Panel, "fr_cabecera", 0, 0, 1024, 60)
        lblTitulo = Poner(fr_cabecera, New Label, "lblTitulo", 10, 12, 500, 35, "Histórico de pedidos")
        lblTitulo.Font = New Font(Me.Font.FontFamily, 16)

        Panel1 = Poner(Me, New Panel, "Panel1", 0, 62, 1024, 600)
        frProveedores = Poner(Panel1, New Panel, "frProveedores", 5, 5, 200, 590)
        picNuevoProveedor = Poner(frProveedores, New PictureBox, "picNuevoProveedor", 5, 5, 25, 25)
        Label24 = Poner(frProveedores, New Label, "Label24", 35, 8, 125, 20, "Proveedor:")
        picBuscaProveedor = Poner(frProveedores, New PictureBox, "picBuscaProveedor", 165, 5, 25, 25)
        lblNomProveedor = Poner(frProveedores, New Label, "lblNomProveedor", 5, 33, 190, 20, "Todos")
        panelProveedor = Poner(frProveedores, New PanelTactil.PanelTactil, "panelProveedor", 5, 58, 190, 527)
        panelProveedor.NumColumnasPanelInterno = 1
        panelProveedor.NumFilasPanelInterno = 8

        Label1 = Poner(Panel1, New Label, "Label1", 215, 10, 50, 20, "Desde:")
        dtpDesde = Poner(Panel1, New DateTimePicker With {.Format = DateTimePickerFormat.Short}, "dtpDesde", 265, 7, 110, 22)
        Label2 = Poner(Panel1, New Label, "Label2", 385, 10, 50, 20, "Hasta:")
        dtpHasta = Poner(Panel1, New DateTimePicker With {.Format = DateTimePickerFormat.Short}, "dtpHasta", 435, 7, 110, 22)
        Button1 = Poner(Panel1, New Button, "Button1", 555, 4, 100, 28, "Buscar")
        Label12 = Poner(Panel1, New Label, "Label12", 215, 38, 400, 20, "Pedidos (pulse uno para ver sus acciones)")
        gridHistorico = Poner(Panel1, New DataGridView, "gridHistorico", 215, 60, 560, 535)
        Fecha = Columna(New DataGridViewTextBoxColumn, "Fecha", "fecha", "Fecha")
        Pedido = Columna(New DataGridViewTextBoxColumn, "Pedido", "cod_pedido", "Pedido")
        proveedor = Columna(New DataGridViewTextBoxColumn, "proveedor", "nombre", "Proveedor")
        codProveedor = Columna(New DataGridViewTextBoxColumn, "codProveedor", "cod_proveedor", "codProveedor", False)
        Importe = Columna(New DataGridViewTextBoxColumn, "Importe", "importe", "Importe")
        Estado = Columna(New DataGridViewTextBoxColumn, "Estado", "estado", "Estado")
        Entrega = Columna(New DataGridViewTextBoxColumn, "Entrega", "entrega", "Entrada")
        Ver = Columna(New DataGridViewImageColumn, "Ver", "", "Ver")
        enviar = Columna(New DataGridViewImageColumn, "enviar", "", "Enviar")
        Imprimir = Columna(New DataGridViewImageColumn, "Imprimir", "", "Imprimir")
        Entrada = Columna(New DataGridViewImageColumn, "Entrada", "", "Entrada")
        Modificar = Columna(New DataGridViewImageColumn, "Modificar", "", "Modificar")
        Borrar = Columna(New DataGridViewImageColumn, "Borrar", "", "Borrar")
        Rejilla(gridHistorico, Fecha, Pedido, proveedor, codProveedor, Importe, Estado, Entrega, Ver, enviar, Imprimir, Entrada, Modificar, Borrar)

        ' Pedido elegido y lo que se puede hacer con él.
        frDatos = Poner(Panel1, New Panel, "frDatos", 780, 60, 240, 535)
        frDatos.Visible = False
        lblSubTitulo = Poner(frDatos, New Label, "lblSubTitulo", 5, 5, 230, 20, "Pedido elegido")
        Label3 = Poner(frDatos, New Label, "Label3", 5, 32, 80, 20, "Número:")
        lblNumero = Poner(frDatos, New Label, "lblNumero", 85, 32, 150, 20, "")
        Label6 = Poner(frDatos, New Label, "Label6", 5, 56, 80, 20, "Fecha:")
        lblFecha = Poner(frDatos, New Label, "lblFecha", 85, 56, 150, 20, "")
        Label7 = Poner(frDatos, New Label, "Label7", 5, 80, 80, 20, "Proveedor:")
        lblProveedor = Poner(frDatos, New Label, "lblProveedor", 85, 80, 150, 20, "")
        Label8 = Poner(frDatos, New Label, "Label8", 5, 104, 80, 20, "Importe:")
        lblImporte = Poner(frDatos, New Label, "lblImporte", 85, 104, 150, 20, "")
        frAcciones = Poner(frDatos, New GroupBox, "frAcciones", 5, 135, 230, 320, "Acciones")
        cmdVer = Poner(frAcciones, New Button, "cmdVer", 10, 20, 210, 42, "Ver detalle")
        cmdModificar = Poner(frAcciones, New Button, "cmdModificar", 10, 68, 210, 42, "Modificar")
        cmdEntrada = Poner(frAcciones, New Button, "cmdEntrada", 10, 116, 210, 42, "Entrada de mercancía")
        cmdImprimirPedido = Poner(frAcciones, New Button, "cmdImprimirPedido", 10, 164, 210, 42, "Imprimir")
        cmdEnviar = Poner(frAcciones, New Button, "cmdEnviar", 10, 212, 210, 42, "Enviar por correo")
        cmdEliminar = Poner(frAcciones, New Button, "cmdEliminar", 10, 260, 210, 42, "Borrar")

        ' Detalle: lo pedido y lo recibido de cada producto.
        frEstadoPedido = Poner(Panel1, New Panel, "frEstadoPedido", 1024, 60, 805, 535)
        frEstadoPedido.Visible = False
        frEstadoPedido.BorderStyle = BorderStyle.FixedSingle
        Label4 = Poner(frEstadoPedido, New Label, "Label4", 5, 5, 90, 20, "Proveedor:")
        lblNomProvDetalles = Poner(frEstadoPedido, New Label, "lblNomProvDetalles", 95, 5, 500, 20, "")
        gridPedido = Poner(frEstadoPedido, New DataGridView, "gridPedido", 5, 30, 790, 400)
        PedidoDet = Columna(New DataGridViewTextBoxColumn, "PedidoDet", "Cod_Pedido", "Pedido", False)
        codigo_producto = Columna(New DataGridViewTextBoxColumn, "codigo_producto", "cod_producto", "Código")
        nomprod_pedido = Columna(New DataGridViewTextBoxColumn, "nomprod_pedido", "nomprod_pedido", "Producto")
        Cant = Columna(New DataGridViewTextBoxColumn, "Cant", "unidades", "Pedido")
        Precio = Columna(New DataGridViewTextBoxColumn, "Precio", "coste", "Coste")
        Cant_Entrega = Columna(New DataGridViewTextBoxColumn, "Cant_Entrega", "Cant_Entrega", "Recibido")
        PrecioEntrega = Columna(New DataGridViewTextBoxColumn, "PrecioEntrega", "PrecioEntrega", "Coste recibido")
        Num_Entrega = Columna(New DataGridViewTextBoxColumn, "Num_Entrega", "Num_Entrega", "Entrada")
        FechaEntrada = Columna(New DataGridViewTextBoxColumn, "FechaEntrada", "FechaEntrada", "Fecha entrada")
        Rejilla(gridPedido, PedidoDet, codigo_producto, nomprod_pedido, Cant, Precio, Cant_Entrega, PrecioEntrega, Num_Entrega, FechaEntrada)
        Label9 = Poner(frEstadoPedido, New Label, "Label9", 5, 443, 110, 20, "Total pedido:")
        txtTotalPedido = Poner(frEstadoPedido, New TextBox With {.ReadOnly = True}, "txtTotalPedido", 115, 440, 100, 22)
        Label5 = Poner(frEstadoPedido, New Label, "Label5", 230, 443, 110, 20, "Total recibido:")
        txtTotalEntrega = Poner(frEstadoPedido, New TextBox With {.ReadOnly = True}, "txtTotalEntrega", 340, 440, 100, 22)
        cmdImprimir = Poner(frEstadoPedido, New Button, "cmdImprimir", 470, 480, 150, 45, "Imprimir")
        cmdCerrarDetalles = Poner(frEstadoPedido, New Button, "cmdCerrarDetalles", 640, 480, 150, 45, "Cerrar")

        fr_botones = Poner(Me, New Panel, "fr_botones", 0, 665, 1024, 70)
        cmdAyuda = Poner(fr_botones, New Button, "cmdAyuda", 700, 10, 100, 50, "Ayuda")
        cmdYoutube = Poner(fr_botones, New Button, "cmdYoutube", 810, 10, 100, 50, "Video")
        cmd_Salir = Poner(fr_botones, New Button, "cmd_Salir", 914, 10, 100, 50, "Salir")

        Me.ResumeLayout(False)
    End Sub

End Class
