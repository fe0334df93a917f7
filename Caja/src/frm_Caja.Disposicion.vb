''' <summary>
''' The till's layout: every control its code uses, created and placed in its frame (the form is
''' sized to the screen when it opens); texts are those the code shows or the controls' names say.
''' </summary>
Partial Public Class frm_Caja

    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ChildPanel = New Panel With {.Name = "ChildPanel", .Dock = DockStyle.Fill}
        Me.fr_cabecera = New Panel With {.Name = "fr_cabecera", .Location = New Point(0, 0), .Size = New Size(1280, 70)}
        Me.Label1 = New Label With {.Name = "Label1", .Location = New Point(10, 5), .Size = New Size(120, 30), .Text = "Caja"}
        Me.PictureBox1 = New PictureBox With {.Name = "PictureBox1", .Location = New Point(130, 5), .Size = New Size(60, 60)}
        Me.Bandera = New PictureBox With {.Name = "Bandera", .Location = New Point(195, 5), .Size = New Size(40, 30)}
        Me.lblUltimaFactura = New Label With {.Name = "lblUltimaFactura", .Location = New Point(240, 5), .Size = New Size(120, 30)}
        Me.dtpFechaVenta = New DateTimePicker With {.Name = "dtpFechaVenta", .Location = New Point(370, 5), .Size = New Size(140, 30)}
        Me.lblHora = New Label With {.Name = "lblHora", .Location = New Point(515, 5), .Size = New Size(80, 30)}
        Me.Label2 = New Label With {.Name = "Label2", .Location = New Point(600, 5), .Size = New Size(70, 30), .Text = "Cliente:"}
        Me.txtnomCliente = New TextBox With {.Name = "txtnomCliente", .Location = New Point(670, 5), .Size = New Size(250, 30)}
        Me.frCliente = New Panel With {.Name = "frCliente", .Location = New Point(925, 0), .Size = New Size(200, 70)}
        Me.cmdBuscar = New Button With {.Name = "cmdBuscar", .Location = New Point(0, 0), .Size = New Size(65, 70), .Text = "Buscar"}
        Me.cmdNuevoCliente = New Button With {.Name = "cmdNuevoCliente", .Location = New Point(66, 0), .Size = New Size(65, 70), .Text = "Nuevo cliente"}
        Me.cmdVerFichaCliente = New Button With {.Name = "cmdVerFichaCliente", .Location = New Point(132, 0), .Size = New Size(65, 70), .Text = "Ficha"}
        Me.fr_ImagenEmp = New Panel With {.Name = "fr_ImagenEmp", .Location = New Point(1130, 0), .Size = New Size(150, 70)}
        Me.imgEmp = New PictureBox With {.Name = "imgEmp", .Location = New Point(0, 0), .Size = New Size(40, 70)}
        Me.lbl_Empleado = New Label With {.Name = "lbl_Empleado", .Location = New Point(40, 0), .Size = New Size(110, 70)}
        Me.frTarifa = New Panel With {.Name = "frTarifa", .Location = New Point(240, 38), .Size = New Size(350, 30), .Visible = False}
        Me.lblTitTarifa = New Label With {.Name = "lblTitTarifa", .Location = New Point(0, 0), .Size = New Size(80, 30), .Text = "Tarifa:"}
        Me.lblNomTarifa = New Label With {.Name = "lblNomTarifa", .Location = New Point(85, 0), .Size = New Size(200, 30)}
        Me.PictureBox2 = New PictureBox With {.Name = "PictureBox2", .Location = New Point(290, 0), .Size = New Size(30, 30)}
        Me.fr_SeparacionH1 = New Panel With {.Name = "fr_SeparacionH1", .Location = New Point(0, 70), .Size = New Size(1280, 4)}
        Me.Panel7 = New Panel With {.Name = "Panel7", .Location = New Point(0, 74), .Size = New Size(180, 40)}
        Me.cmdCBarras = New Button With {.Name = "cmdCBarras", .Location = New Point(0, 0), .Size = New Size(60, 40), .Text = "Código"}
        Me.cmdLista = New Button With {.Name = "cmdLista", .Location = New Point(60, 0), .Size = New Size(60, 40), .Text = "Lista"}
        Me.cmdTactil = New Button With {.Name = "cmdTactil", .Location = New Point(120, 0), .Size = New Size(60, 40), .Text = "Táctil"}
        Me.Label11 = New Label With {.Name = "Label11", .Location = New Point(0, 114), .Size = New Size(180, 20), .Text = "Modo"}
        Me.Panel1 = New Panel With {.Name = "Panel1", .Location = New Point(0, 134), .Size = New Size(180, 300)}
        Me.cmdFiltroSecciones = New Button With {.Name = "cmdFiltroSecciones", .Location = New Point(0, 0), .Size = New Size(90, 30), .Text = "Secciones"}
        Me.cmdFiltroProveedor = New Button With {.Name = "cmdFiltroProveedor", .Location = New Point(90, 0), .Size = New Size(90, 30), .Text = "Proveedores"}
        Me.panelSecciones = New PanelTactil.PanelTactil With {.Name = "panelSecciones", .Location = New Point(0, 30), .Size = New Size(180, 270)}
        Me.panelProveedores = New PanelTactil.PanelTactil With {.Name = "panelProveedores", .Location = New Point(0, 30), .Size = New Size(180, 270), .Visible = False}
        Me.Label9 = New Label With {.Name = "Label9", .Location = New Point(0, 434), .Size = New Size(180, 20), .Text = "Secciones"}
        Me.Panel3 = New Panel With {.Name = "Panel3", .Location = New Point(0, 454), .Size = New Size(180, 30)}
        Me.lblInfoSeccion = New Label With {.Name = "lblInfoSeccion", .Location = New Point(0, 0), .Size = New Size(180, 30)}
        Me.fr_SeparacionV = New Panel With {.Name = "fr_SeparacionV", .Location = New Point(640, 74), .Size = New Size(4, 726)}
        Me.cmdServicios = New Button With {.Name = "cmdServicios", .Location = New Point(185, 77), .Size = New Size(100, 40), .Text = "Servicios"}
        Me.cmdProductos = New Button With {.Name = "cmdProductos", .Location = New Point(284, 77), .Size = New Size(100, 40), .Text = "Productos"}
        Me.cmdLibre = New Button With {.Name = "cmdLibre", .Location = New Point(383, 77), .Size = New Size(100, 40), .Text = "Libre"}
        Me.cmdCargarMas = New Button With {.Name = "cmdCargarMas", .Location = New Point(490, 77), .Size = New Size(140, 40), .Text = "Cargar más"}
        Me.fr_ItemsTactil = New Panel With {.Name = "fr_ItemsTactil", .Location = New Point(185, 120), .Size = New Size(450, 360)}
        Me.lblDescItem = New Label With {.Name = "lblDescItem", .Location = New Point(0, 0), .Size = New Size(300, 20)}
        Me.Label12 = New Label With {.Name = "Label12", .Location = New Point(300, 0), .Size = New Size(150, 20), .Text = "Servicios"}
        Me.PanelItems = New PanelTactil.PanelTactil With {.Name = "PanelItems", .Location = New Point(0, 20), .Size = New Size(450, 340)}
        Me.fr_ItemsClasica = New Panel With {.Name = "fr_ItemsClasica", .Location = New Point(185, 120), .Size = New Size(450, 360), .Visible = False}
        Me.gridItems = New DataGridView With {.Name = "gridItems", .Location = New Point(0, 0), .Size = New Size(450, 360), .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Me.gridInfoTactil = New DataGridView With {.Name = "gridInfoTactil", .Location = New Point(185, 120), .Size = New Size(450, 360), .Visible = False, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Me.frCodBarras = New Panel With {.Name = "frCodBarras", .Location = New Point(185, 120), .Size = New Size(450, 360), .Visible = False}
        Me.lblEscribaProd = New Label With {.Name = "lblEscribaProd", .Location = New Point(150, 5), .Size = New Size(200, 20), .Text = "Escriba el código del producto"}
        Me.cmdBuscarProducto = New PictureBox With {.Name = "cmdBuscarProducto", .Location = New Point(110, 5), .Size = New Size(30, 30)}
        Me.Label36 = New Label With {.Name = "Label36", .Location = New Point(10, 35), .Size = New Size(60, 30), .Text = "Código"}
        Me.txtCod = New TextBox With {.Name = "txtCod", .Location = New Point(70, 35), .Size = New Size(300, 30)}
        Me.Label25 = New Label With {.Name = "Label25", .Location = New Point(380, 35), .Size = New Size(60, 30)}
        Me.lblCant = New Label With {.Name = "lblCant", .Location = New Point(10, 70), .Size = New Size(60, 30), .Text = "Cantidad", .Visible = False}
        Me.txtCantidad = New TextBox With {.Name = "txtCantidad", .Location = New Point(70, 70), .Size = New Size(100, 30), .Visible = False}
        Me.Label37 = New Label With {.Name = "Label37", .Location = New Point(180, 70), .Size = New Size(200, 30), .Text = "Pulse Intro", .Visible = False}
        Me.lblCodNoExistente = New Label With {.Name = "lblCodNoExistente", .Location = New Point(70, 105), .Size = New Size(300, 30), .Text = "Código no existente", .Visible = False}
        Me.frVentaPeso = New Panel With {.Name = "frVentaPeso", .Location = New Point(70, 135), .Size = New Size(370, 150), .Visible = False}
        Me.Label38 = New Label With {.Name = "Label38", .Location = New Point(0, 0), .Size = New Size(370, 20), .Text = "Venta a peso"}
        Me.optPXKilo = New RadioButton With {.Name = "optPXKilo", .Location = New Point(0, 25), .Size = New Size(180, 25), .Text = "Precio por kilo"}
        Me.optPTotal = New RadioButton With {.Name = "optPTotal", .Location = New Point(185, 25), .Size = New Size(180, 25), .Text = "Precio total"}
        Me.Label39 = New Label With {.Name = "Label39", .Location = New Point(0, 60), .Size = New Size(80, 30), .Text = "Peso"}
        Me.txtPeso = New TextBox With {.Name = "txtPeso", .Location = New Point(80, 60), .Size = New Size(120, 30)}
        Me.Label41 = New Label With {.Name = "Label41", .Location = New Point(0, 100), .Size = New Size(80, 30), .Text = "Precio"}
        Me.txtPrecio = New TextBox With {.Name = "txtPrecio", .Location = New Point(80, 100), .Size = New Size(120, 30)}
        Me.lblNomProd = New Label With {.Name = "lblNomProd", .Location = New Point(10, 300), .Size = New Size(430, 40)}
        Me.frProductoLibre = New Panel With {.Name = "frProductoLibre", .Location = New Point(185, 120), .Size = New Size(450, 360), .Visible = False}
        Me.Label13 = New Label With {.Name = "Label13", .Location = New Point(0, 0), .Size = New Size(450, 25), .Text = "Producto libre"}
        Me.Label21 = New Label With {.Name = "Label21", .Location = New Point(10, 35), .Size = New Size(120, 30), .Text = "Descripción"}
        Me.txtDescripcionProdLibre = New TextBox With {.Name = "txtDescripcionProdLibre", .Location = New Point(130, 35), .Size = New Size(300, 30)}
        Me.Label22 = New Label With {.Name = "Label22", .Location = New Point(10, 75), .Size = New Size(120, 30), .Text = "Cantidad"}
        Me.txtCantidadProdLibre = New TextBox With {.Name = "txtCantidadProdLibre", .Location = New Point(130, 75), .Size = New Size(100, 30)}
        Me.Label29 = New Label With {.Name = "Label29", .Location = New Point(10, 115), .Size = New Size(120, 30), .Text = "Precio unidad"}
        Me.txtPrecioUnitarioProdLibre = New TextBox With {.Name = "txtPrecioUnitarioProdLibre", .Location = New Point(130, 115), .Size = New Size(100, 30)}
        Me.Label31 = New Label With {.Name = "Label31", .Location = New Point(10, 155), .Size = New Size(120, 30), .Text = "Impuesto"}
        Me.txtImpuestoProdLibre = New TextBox With {.Name = "txtImpuestoProdLibre", .Location = New Point(130, 155), .Size = New Size(100, 30)}
        Me.Label32 = New Label With {.Name = "Label32", .Location = New Point(235, 155), .Size = New Size(30, 30), .Text = "%"}
        Me.Panel6 = New Panel With {.Name = "Panel6", .Location = New Point(10, 195), .Size = New Size(430, 2)}
        Me.Label33 = New Label With {.Name = "Label33", .Location = New Point(10, 205), .Size = New Size(120, 30), .Text = "Total"}
        Me.txtTotalProdLibre = New TextBox With {.Name = "txtTotalProdLibre", .Location = New Point(130, 205), .Size = New Size(100, 30)}
        Me.cmdAceptarProductoLibre = New Button With {.Name = "cmdAceptarProductoLibre", .Location = New Point(300, 250), .Size = New Size(140, 50), .Text = "Aceptar"}
        Me.fr_SeparacionH2 = New Panel With {.Name = "fr_SeparacionH2", .Location = New Point(185, 482), .Size = New Size(450, 4)}
        Me.Panel8 = New Panel With {.Name = "Panel8", .Location = New Point(185, 490), .Size = New Size(260, 250)}
        Me.Button12 = New Button With {.Name = "Button12", .Location = New Point(0, 0), .Size = New Size(60, 50), .Text = "7"}
        Me.Button9 = New Button With {.Name = "Button9", .Location = New Point(60, 0), .Size = New Size(60, 50), .Text = "8"}
        Me.Button10 = New Button With {.Name = "Button10", .Location = New Point(120, 0), .Size = New Size(60, 50), .Text = "9"}
        Me.Button11 = New Button With {.Name = "Button11", .Location = New Point(0, 50), .Size = New Size(60, 50), .Text = "4"}
        Me.Button6 = New Button With {.Name = "Button6", .Location = New Point(60, 50), .Size = New Size(60, 50), .Text = "5"}
        Me.Button7 = New Button With {.Name = "Button7", .Location = New Point(120, 50), .Size = New Size(60, 50), .Text = "6"}
        Me.Button8 = New Button With {.Name = "Button8", .Location = New Point(0, 100), .Size = New Size(60, 50), .Text = "1"}
        Me.Button13 = New Button With {.Name = "Button13", .Location = New Point(60, 100), .Size = New Size(60, 50), .Text = "2"}
        Me.Button15 = New Button With {.Name = "Button15", .Location = New Point(120, 100), .Size = New Size(60, 50), .Text = "3"}
        Me.Button16 = New Button With {.Name = "Button16", .Location = New Point(0, 150), .Size = New Size(60, 50), .Text = "0"}
        Me.Button17 = New Button With {.Name = "Button17", .Location = New Point(60, 150), .Size = New Size(60, 50), .Text = ","}
        Me.Button18 = New Button With {.Name = "Button18", .Location = New Point(120, 150), .Size = New Size(60, 50), .Text = "C"}
        Me.cmdAceptarNum = New Button With {.Name = "cmdAceptarNum", .Location = New Point(180, 0), .Size = New Size(80, 200), .Text = "Intro"}
        Me.Label16 = New Label With {.Name = "Label16", .Location = New Point(0, 205), .Size = New Size(260, 40)}
        Me.Panel4 = New Panel With {.Name = "Panel4", .Location = New Point(450, 490), .Size = New Size(185, 250)}
        Me.lblPresupuesto = New Label With {.Name = "lblPresupuesto", .Location = New Point(0, 0), .Size = New Size(185, 25), .Text = "Presupuesto"}
        Me.lblAlbaran = New Label With {.Name = "lblAlbaran", .Location = New Point(0, 25), .Size = New Size(185, 25), .Text = "Albarán"}
        Me.lblBoleta = New Label With {.Name = "lblBoleta", .Location = New Point(0, 50), .Size = New Size(185, 25), .Text = "Boleta"}
        Me.lblFactura = New Label With {.Name = "lblFactura", .Location = New Point(0, 75), .Size = New Size(185, 25), .Text = "Factura"}
        Me.slTipoVenta = New TrackBar With {.Name = "slTipoVenta", .Location = New Point(0, 100), .Size = New Size(185, 45), .Minimum = 0, .Maximum = 3, .Value = 2}
        Me.cmdTarjetaRegalo = New Button With {.Name = "cmdTarjetaRegalo", .Location = New Point(0, 150), .Size = New Size(185, 45), .Text = "Tarjeta regalo", .Visible = False}
        Me.frGridTactil = New Panel With {.Name = "frGridTactil", .Location = New Point(648, 74), .Size = New Size(632, 330)}
        Me.grid_Detalles = New DataGridView With {.Name = "grid_Detalles", .Location = New Point(0, 0), .Size = New Size(632, 330), .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Me.gridConsumo = New DataGridView With {.Name = "gridConsumo", .Location = New Point(648, 74), .Size = New Size(632, 330), .Visible = False, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Me.frObservaciones = New Panel With {.Name = "frObservaciones", .Location = New Point(648, 74), .Size = New Size(632, 330), .Visible = False}
        Me.lb_Observaciones = New DataGridView With {.Name = "lb_Observaciones", .Location = New Point(0, 0), .Size = New Size(632, 260), .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Me.cmdNuevaObservacion = New Button With {.Name = "cmdNuevaObservacion", .Location = New Point(0, 265), .Size = New Size(200, 60), .Text = "Nueva observación"}
        Me.cmdModificarObservacion = New Button With {.Name = "cmdModificarObservacion", .Location = New Point(210, 265), .Size = New Size(200, 60), .Text = "Modificar observación"}
        Me.frModObsCaja = New Panel With {.Name = "frModObsCaja", .Location = New Point(420, 265), .Size = New Size(200, 60)}
        Me.frModObs = New Panel With {.Name = "frModObs", .Location = New Point(700, 120), .Size = New Size(520, 220), .Visible = False}
        Me.Label14 = New Label With {.Name = "Label14", .Location = New Point(10, 5), .Size = New Size(500, 25), .Text = "Observación"}
        Me.txtobs = New TextBox With {.Name = "txtobs", .Location = New Point(10, 35), .Size = New Size(500, 100)}
        Me.cmdAceptarMod = New Button With {.Name = "cmdAceptarMod", .Location = New Point(10, 145), .Size = New Size(150, 60), .Text = "Aceptar"}
        Me.cmdCancelarMod = New Button With {.Name = "cmdCancelarMod", .Location = New Point(360, 145), .Size = New Size(150, 60), .Text = "Cancelar"}
        Me.Panel2 = New Panel With {.Name = "Panel2", .Location = New Point(648, 408), .Size = New Size(632, 80)}
        Me.Label34 = New Label With {.Name = "Label34", .Location = New Point(0, 0), .Size = New Size(100, 40), .Text = "TOTAL"}
        Me.CajaText_Pago = New TextBox With {.Name = "CajaText_Pago", .Location = New Point(100, 0), .Size = New Size(220, 40)}
        Me.Label35 = New Label With {.Name = "Label35", .Location = New Point(330, 0), .Size = New Size(100, 40), .Text = "Impuestos"}
        Me.txtImpuesto = New Label With {.Name = "txtImpuesto", .Location = New Point(430, 0), .Size = New Size(190, 40)}
        Me.lblFormaPago = New Label With {.Name = "lblFormaPago", .Location = New Point(0, 45), .Size = New Size(300, 30)}
        Me.frDescuento = New Panel With {.Name = "frDescuento", .Location = New Point(648, 490), .Size = New Size(300, 40), .Visible = False}
        Me.Label30 = New Label With {.Name = "Label30", .Location = New Point(0, 0), .Size = New Size(120, 40), .Text = "Descuento"}
        Me.lblDescuento = New Label With {.Name = "lblDescuento", .Location = New Point(120, 0), .Size = New Size(120, 40)}
        Me.Label28 = New Label With {.Name = "Label28", .Location = New Point(240, 0), .Size = New Size(60, 40)}
        Me.frRecargo = New Panel With {.Name = "frRecargo", .Location = New Point(950, 490), .Size = New Size(330, 40), .Visible = False}
        Me.lblRecargo = New Label With {.Name = "lblRecargo", .Location = New Point(0, 0), .Size = New Size(80, 40), .Text = "Recargo"}
        Me.txtRecargo = New TextBox With {.Name = "txtRecargo", .Location = New Point(80, 0), .Size = New Size(80, 40)}
        Me.lblValRecargo = New Label With {.Name = "lblValRecargo", .Location = New Point(165, 0), .Size = New Size(80, 40)}
        Me.lblirpf = New Label With {.Name = "lblirpf", .Location = New Point(250, 0), .Size = New Size(80, 40)}
        Me.Label15 = New Label With {.Name = "Label15", .Location = New Point(648, 535), .Size = New Size(120, 30), .Text = "Observaciones"}
        Me.txtObservaciones = New TextBox With {.Name = "txtObservaciones", .Location = New Point(770, 535), .Size = New Size(510, 30)}
        Me.fr_UltimaVenta = New Panel With {.Name = "fr_UltimaVenta", .Location = New Point(648, 570), .Size = New Size(632, 60), .Visible = False}
        Me.Label27 = New Label With {.Name = "Label27", .Location = New Point(0, 0), .Size = New Size(120, 60), .Text = "Última venta"}
        Me.Label26 = New Label With {.Name = "Label26", .Location = New Point(120, 0), .Size = New Size(60, 30), .Text = "Total"}
        Me.txtTotal = New TextBox With {.Name = "txtTotal", .Location = New Point(180, 0), .Size = New Size(100, 30)}
        Me.Label24 = New Label With {.Name = "Label24", .Location = New Point(280, 0), .Size = New Size(70, 30), .Text = "Entrega"}
        Me.txtEntrega = New TextBox With {.Name = "txtEntrega", .Location = New Point(350, 0), .Size = New Size(100, 30)}
        Me.Label23 = New Label With {.Name = "Label23", .Location = New Point(450, 0), .Size = New Size(70, 30), .Text = "Cambio"}
        Me.txtCambio = New TextBox With {.Name = "txtCambio", .Location = New Point(520, 0), .Size = New Size(100, 30)}
        Me.Button3 = New Button With {.Name = "Button3", .Location = New Point(180, 32), .Size = New Size(200, 26), .Text = "Reimprimir"}
        Me.fr_SeparacionH5 = New Panel With {.Name = "fr_SeparacionH5", .Location = New Point(0, 58), .Size = New Size(632, 2)}
        Me.frDeuda = New Panel With {.Name = "frDeuda", .Location = New Point(700, 200), .Size = New Size(520, 120), .Visible = False}
        Me.Label17 = New Label With {.Name = "Label17", .Location = New Point(10, 10), .Size = New Size(200, 30), .Text = "Deuda del cliente"}
        Me.lblNomClienteDeuda = New Label With {.Name = "lblNomClienteDeuda", .Location = New Point(10, 45), .Size = New Size(300, 30)}
        Me.txtImporteDeuda = New TextBox With {.Name = "txtImporteDeuda", .Location = New Point(320, 45), .Size = New Size(180, 30)}
        Me.Button2 = New Button With {.Name = "Button2", .Location = New Point(320, 80), .Size = New Size(180, 30), .Text = "Cerrar"}
        Me.frModificandoCerrada = New Panel With {.Name = "frModificandoCerrada", .Location = New Point(648, 120), .Size = New Size(632, 120), .Visible = False}
        Me.Label18 = New Label With {.Name = "Label18", .Location = New Point(10, 5), .Size = New Size(600, 25), .Text = "Modificando una venta cerrada"}
        Me.Label19 = New Label With {.Name = "Label19", .Location = New Point(10, 40), .Size = New Size(80, 30), .Text = "Número"}
        Me.txtNumeroMod = New TextBox With {.Name = "txtNumeroMod", .Location = New Point(90, 40), .Size = New Size(100, 30)}
        Me.Label20 = New Label With {.Name = "Label20", .Location = New Point(200, 40), .Size = New Size(80, 30), .Text = "Fecha"}
        Me.txtFechaMod = New TextBox With {.Name = "txtFechaMod", .Location = New Point(280, 40), .Size = New Size(120, 30)}
        Me.Label10 = New Label With {.Name = "Label10", .Location = New Point(410, 40), .Size = New Size(80, 30), .Text = "Pago"}
        Me.txtFPagoMod = New TextBox With {.Name = "txtFPagoMod", .Location = New Point(490, 40), .Size = New Size(120, 30)}
        Me.frBusquedas = New Panel With {.Name = "frBusquedas", .Location = New Point(700, 120), .Size = New Size(520, 160), .Visible = False}
        Me.Label4 = New Label With {.Name = "Label4", .Location = New Point(10, 5), .Size = New Size(500, 25), .Text = "Búsqueda"}
        Me.Label5 = New Label With {.Name = "Label5", .Location = New Point(10, 40), .Size = New Size(80, 30), .Text = "Código"}
        Me.ct_buscar_c = New TextBox With {.Name = "ct_buscar_c", .Location = New Point(90, 40), .Size = New Size(150, 30)}
        Me.Label6 = New Label With {.Name = "Label6", .Location = New Point(250, 40), .Size = New Size(80, 30), .Text = "Nombre"}
        Me.ct_buscar_n = New TextBox With {.Name = "ct_buscar_n", .Location = New Point(330, 40), .Size = New Size(180, 30)}
        Me.Label7 = New Label With {.Name = "Label7", .Location = New Point(10, 80), .Size = New Size(500, 30)}
        Me.Label8 = New Label With {.Name = "Label8", .Location = New Point(10, 115), .Size = New Size(500, 30)}
        Me.frIrCobroFacturas = New Panel With {.Name = "frIrCobroFacturas", .Location = New Point(648, 635), .Size = New Size(300, 40)}
        Me.Label3 = New Label With {.Name = "Label3", .Location = New Point(0, 0), .Size = New Size(300, 40), .Text = "Cobro de facturas"}
        Me.cmdNuevaVenta = New Button With {.Name = "cmdNuevaVenta", .Location = New Point(648, 680), .Size = New Size(100, 55), .Text = "Nueva venta"}
        Me.cmdTerminarVenta = New Button With {.Name = "cmdTerminarVenta", .Location = New Point(750, 680), .Size = New Size(120, 55), .Text = "Terminar venta"}
        Me.cmdTerminarVentaCliente = New Button With {.Name = "cmdTerminarVentaCliente", .Location = New Point(872, 680), .Size = New Size(120, 55), .Text = "Terminar venta cliente"}
        Me.cmd_VentasActivas = New Button With {.Name = "cmd_VentasActivas", .Location = New Point(994, 680), .Size = New Size(100, 55), .Text = "Ventas activas"}
        Me.cmd_CambioEmpleado = New Button With {.Name = "cmd_CambioEmpleado", .Location = New Point(1096, 680), .Size = New Size(100, 55), .Text = "Cambio empleado"}
        Me.cmd_Salir = New Button With {.Name = "cmd_Salir", .Location = New Point(1198, 680), .Size = New Size(80, 55), .Text = "Salir"}
        Me.cmdGenPresupuesto = New Button With {.Name = "cmdGenPresupuesto", .Location = New Point(648, 740), .Size = New Size(70, 55), .Text = "Presupuesto"}
        Me.cmdDescuentoXImporte = New Button With {.Name = "cmdDescuentoXImporte", .Location = New Point(720, 740), .Size = New Size(70, 55), .Text = "Dto. importe"}
        Me.cmdDescuentoXPorcentaje = New Button With {.Name = "cmdDescuentoXPorcentaje", .Location = New Point(792, 740), .Size = New Size(70, 55), .Text = "Dto. %"}
        Me.cmd_Borrar = New Button With {.Name = "cmd_Borrar", .Location = New Point(864, 740), .Size = New Size(70, 55), .Text = "Borrar línea"}
        Me.cmd_Cajetin = New Button With {.Name = "cmd_Cajetin", .Location = New Point(936, 740), .Size = New Size(70, 55), .Text = "Cajón"}
        Me.cmd_Agenda = New Button With {.Name = "cmd_Agenda", .Location = New Point(1008, 740), .Size = New Size(70, 55), .Text = "Agenda"}
        Me.cmd_Consumo = New Button With {.Name = "cmd_Consumo", .Location = New Point(1080, 740), .Size = New Size(70, 55), .Text = "Consumo"}
        Me.cmd_Observaciones = New Button With {.Name = "cmd_Observaciones", .Location = New Point(1152, 740), .Size = New Size(60, 55), .Text = "Observaciones"}
        Me.cmdOpcionesCaja = New Button With {.Name = "cmdOpcionesCaja", .Location = New Point(1214, 740), .Size = New Size(64, 55), .Text = "Opciones"}
        Me.cmdHistXFechas = New Button With {.Name = "cmdHistXFechas", .Location = New Point(0, 490), .Size = New Size(90, 55), .Text = "Histórico por fechas"}
        Me.cmdClientesDeuda = New Button With {.Name = "cmdClientesDeuda", .Location = New Point(90, 490), .Size = New Size(90, 55), .Text = "Clientes con deuda"}
        Me.cmdImpTicketRegalo = New Button With {.Name = "cmdImpTicketRegalo", .Location = New Point(0, 550), .Size = New Size(90, 55), .Text = "Ticket regalo"}
        Me.cmdAyuda = New Button With {.Name = "cmdAyuda", .Location = New Point(90, 550), .Size = New Size(90, 55), .Text = "Ayuda"}
        Me.cmdYoutube = New Button With {.Name = "cmdYoutube", .Location = New Point(0, 610), .Size = New Size(90, 55), .Text = "Vídeos"}
        Me.Modificar = New DataGridViewImageColumn With {.Name = "Modificar", .HeaderText = "Modificar", .Visible = False}
        Me.codigo_item = New DataGridViewTextBoxColumn With {.Name = "codigo_item", .HeaderText = "codigo_item"}
        Me.codBarras = New DataGridViewTextBoxColumn With {.Name = "codBarras", .HeaderText = "codBarras", .Visible = False}
        Me.nombre_item = New DataGridViewTextBoxColumn With {.Name = "nombre_item", .HeaderText = "Artículo"}
        Me.precio_unit_item = New DataGridViewTextBoxColumn With {.Name = "precio_unit_item", .HeaderText = "Precio"}
        Me.nomempleado_item = New DataGridViewTextBoxColumn With {.Name = "nomempleado_item", .HeaderText = "Empleado", .Visible = False}
        Me.unidades_item = New DataGridViewTextBoxColumn With {.Name = "unidades_item", .HeaderText = "Unidades"}
        Me.descuento_item = New DataGridViewTextBoxColumn With {.Name = "descuento_item", .HeaderText = "Dto.", .Visible = False}
        Me.Precio = New DataGridViewTextBoxColumn With {.Name = "Precio", .HeaderText = "Importe"}
        Me.neto = New DataGridViewTextBoxColumn With {.Name = "neto", .HeaderText = "neto", .Visible = False}
        Me.Num_Factura = New DataGridViewTextBoxColumn With {.Name = "Num_Factura", .HeaderText = "Num_Factura", .Visible = False}
        Me.recargo_item = New DataGridViewTextBoxColumn With {.Name = "recargo_item", .HeaderText = "recargo_item", .Visible = False}
        Me.borrar_item = New DataGridViewCheckBoxColumn With {.Name = "borrar_item", .HeaderText = "borrar_item"}
        Me.ProductoDeMenu = New DataGridViewCheckBoxColumn With {.Name = "ProductoDeMenu", .HeaderText = "ProductoDeMenu", .Visible = False}
        Me.Menu_item = New DataGridViewCheckBoxColumn With {.Name = "Menu_item", .HeaderText = "Menu_item", .Visible = False}
        Me.CodMenu_item = New DataGridViewTextBoxColumn With {.Name = "CodMenu_item", .HeaderText = "CodMenu_item", .Visible = False}
        Me.impuesto_item = New DataGridViewTextBoxColumn With {.Name = "impuesto_item", .HeaderText = "Impuesto"}
        Me.servido = New DataGridViewCheckBoxColumn With {.Name = "servido", .HeaderText = "servido", .Visible = False}
        Me.tipoimpuesto_item = New DataGridViewTextBoxColumn With {.Name = "tipoimpuesto_item", .HeaderText = "tipoimpuesto_item", .Visible = False}
        Me.tipo_venta_item = New DataGridViewTextBoxColumn With {.Name = "tipo_venta_item", .HeaderText = "tipo_venta_item", .Visible = False}
        Me.codfamilia_item = New DataGridViewTextBoxColumn With {.Name = "codfamilia_item", .HeaderText = "codfamilia_item", .Visible = False}
        Me.tienda = New DataGridViewTextBoxColumn With {.Name = "tienda", .HeaderText = "tienda", .Visible = False}
        Me.impuesto_2_item = New DataGridViewTextBoxColumn With {.Name = "impuesto_2_item", .HeaderText = "impuesto_2_item", .Visible = False}
        Me.tipoimpuesto_2_item = New DataGridViewTextBoxColumn With {.Name = "tipoimpuesto_2_item", .HeaderText = "tipoimpuesto_2_item", .Visible = False}
        Me.presupuesto_item = New DataGridViewCheckBoxColumn With {.Name = "presupuesto_item", .HeaderText = "presupuesto_item", .Visible = False}
        Me.indice_item = New DataGridViewTextBoxColumn With {.Name = "indice_item", .HeaderText = "indice_item", .Visible = False}
        Me.NumFacturaPack_Consumo = New DataGridViewTextBoxColumn With {.Name = "NumFacturaPack_Consumo", .HeaderText = "NumFacturaPack_Consumo", .Visible = False}
        Me.grid_Detalles.Columns.AddRange(New DataGridViewColumn() {Me.Modificar, Me.codigo_item, Me.codBarras, Me.nombre_item, Me.precio_unit_item, Me.nomempleado_item, Me.unidades_item, Me.descuento_item, Me.Precio, Me.neto, Me.Num_Factura, Me.recargo_item, Me.borrar_item, Me.ProductoDeMenu, Me.Menu_item, Me.CodMenu_item, Me.impuesto_item, Me.servido, Me.tipoimpuesto_item, Me.tipo_venta_item, Me.codfamilia_item, Me.tienda, Me.impuesto_2_item, Me.tipoimpuesto_2_item, Me.presupuesto_item, Me.indice_item, Me.NumFacturaPack_Consumo})
        Me.numFac = New DataGridViewTextBoxColumn With {.Name = "numFac", .HeaderText = "Nº"}
        Me.fechaConsumo = New DataGridViewTextBoxColumn With {.Name = "fechaConsumo", .HeaderText = "Fecha"}
        Me.itemconsumo = New DataGridViewTextBoxColumn With {.Name = "itemconsumo", .HeaderText = "Artículo"}
        Me.empleadoconsumo = New DataGridViewTextBoxColumn With {.Name = "empleadoconsumo", .HeaderText = "Empleado"}
        Me.precioconsumo = New DataGridViewTextBoxColumn With {.Name = "precioconsumo", .HeaderText = "Importe"}
        Me.pago = New DataGridViewTextBoxColumn With {.Name = "pago", .HeaderText = "Pago"}
        Me.caracteristicaventa = New DataGridViewTextBoxColumn With {.Name = "caracteristicaventa", .HeaderText = "caracteristicaventa", .Visible = False}
        Me.tipo_venta = New DataGridViewTextBoxColumn With {.Name = "tipo_venta", .HeaderText = "Tipo"}
        Me.unidades = New DataGridViewTextBoxColumn With {.Name = "unidades", .HeaderText = "Unidades"}
        Me.gridConsumo.Columns.AddRange(New DataGridViewColumn() {Me.numFac, Me.fechaConsumo, Me.itemconsumo, Me.empleadoconsumo, Me.precioconsumo, Me.pago, Me.caracteristicaventa, Me.tipo_venta, Me.unidades})
        Me.CodigoInfo = New DataGridViewTextBoxColumn With {.Name = "CodigoInfo", .HeaderText = "Código"}
        Me.NombreInfo = New DataGridViewTextBoxColumn With {.Name = "NombreInfo", .HeaderText = "Nombre"}
        Me.StockInfo = New DataGridViewTextBoxColumn With {.Name = "StockInfo", .HeaderText = "Stock"}
        Me.PrecioInfo = New DataGridViewTextBoxColumn With {.Name = "PrecioInfo", .HeaderText = "Precio"}
        Me.ImpuestoInfo = New DataGridViewTextBoxColumn With {.Name = "ImpuestoInfo", .HeaderText = "Impuesto"}
        Me.gridInfoTactil.Columns.AddRange(New DataGridViewColumn() {Me.CodigoInfo, Me.NombreInfo, Me.StockInfo, Me.PrecioInfo, Me.ImpuestoInfo})
        Me.codigo = New DataGridViewTextBoxColumn With {.Name = "codigo", .HeaderText = "Código", .DataPropertyName = "codigo"}
        Me.nombreserv = New DataGridViewTextBoxColumn With {.Name = "nombreserv", .HeaderText = "Nombre", .DataPropertyName = "nombre"}
        Me.precioserv = New DataGridViewTextBoxColumn With {.Name = "precioserv", .HeaderText = "Precio", .DataPropertyName = "precio"}
        Me.codclienteItem = New DataGridViewTextBoxColumn With {.Name = "codclienteItem", .HeaderText = "codclienteItem", .Visible = False}
        Me.imagen = New DataGridViewTextBoxColumn With {.Name = "imagen", .HeaderText = "imagen", .DataPropertyName = "imagen", .Visible = False}
        Me.colorItem = New DataGridViewTextBoxColumn With {.Name = "colorItem", .HeaderText = "colorItem", .DataPropertyName = "color", .Visible = False}
        Me.iva = New DataGridViewTextBoxColumn With {.Name = "iva", .HeaderText = "Impuesto", .DataPropertyName = "impuesto"}
        Me.impuesto_2 = New DataGridViewTextBoxColumn With {.Name = "impuesto_2", .HeaderText = "impuesto_2", .Visible = False}
        Me.stock = New DataGridViewTextBoxColumn With {.Name = "stock", .HeaderText = "Stock", .DataPropertyName = "stock"}
        Me.StockMinimo = New DataGridViewTextBoxColumn With {.Name = "StockMinimo", .HeaderText = "StockMinimo", .DataPropertyName = "stockminimo", .Visible = False}
        Me.ModoVenta = New DataGridViewTextBoxColumn With {.Name = "ModoVenta", .HeaderText = "ModoVenta", .DataPropertyName = "modoVenta", .Visible = False}
        Me.gridItems.Columns.AddRange(New DataGridViewColumn() {Me.codigo, Me.nombreserv, Me.precioserv, Me.codclienteItem, Me.imagen, Me.colorItem, Me.iva, Me.impuesto_2, Me.stock, Me.StockMinimo, Me.ModoVenta})
        Me.gridItems.AutoGenerateColumns = False
        Me.tmrHora = New Timer(Me._components) With {.Interval = 1000}
        Me.tmrEmpleado = New Timer(Me._components) With {.Interval = 100}
        Me.tmrTop = New Timer(Me._components) With {.Interval = 100}
        Me.tmrTopBaja = New Timer(Me._components) With {.Interval = 100}
        Me.tmrfinDeuda = New Timer(Me._components) With {.Interval = 5000}
        Me.tmrModificarVenta = New Timer(Me._components) With {.Interval = 500}
        Me.tmrHistorialConsumo = New Timer(Me._components) With {.Interval = 15000}
        Me.tmrParpadeoInfoConsumos = New Timer(Me._components) With {.Interval = 500}
        Me.tmrParpadeoTerminarVenta = New Timer(Me._components) With {.Interval = 500}
        Me.tmrModoVenta = New Timer(Me._components) With {.Interval = 500}
        Me.Controls.Add(Me.ChildPanel)
        Me.ChildPanel.Controls.Add(Me.fr_cabecera)
        Me.fr_cabecera.Controls.Add(Me.Label1)
        Me.fr_cabecera.Controls.Add(Me.PictureBox1)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblUltimaFactura)
        Me.fr_cabecera.Controls.Add(Me.dtpFechaVenta)
        Me.fr_cabecera.Controls.Add(Me.lblHora)
        Me.fr_cabecera.Controls.Add(Me.Label2)
        Me.fr_cabecera.Controls.Add(Me.txtnomCliente)
        Me.fr_cabecera.Controls.Add(Me.frCliente)
        Me.frCliente.Controls.Add(Me.cmdBuscar)
        Me.frCliente.Controls.Add(Me.cmdNuevoCliente)
        Me.frCliente.Controls.Add(Me.cmdVerFichaCliente)
        Me.fr_cabecera.Controls.Add(Me.fr_ImagenEmp)
        Me.fr_ImagenEmp.Controls.Add(Me.imgEmp)
        Me.fr_ImagenEmp.Controls.Add(Me.lbl_Empleado)
        Me.fr_cabecera.Controls.Add(Me.frTarifa)
        Me.frTarifa.Controls.Add(Me.lblTitTarifa)
        Me.frTarifa.Controls.Add(Me.lblNomTarifa)
        Me.frTarifa.Controls.Add(Me.PictureBox2)
        Me.ChildPanel.Controls.Add(Me.fr_SeparacionH1)
        Me.ChildPanel.Controls.Add(Me.Panel7)
        Me.Panel7.Controls.Add(Me.cmdCBarras)
        Me.Panel7.Controls.Add(Me.cmdLista)
        Me.Panel7.Controls.Add(Me.cmdTactil)
        Me.ChildPanel.Controls.Add(Me.Label11)
        Me.ChildPanel.Controls.Add(Me.Panel1)
        Me.Panel1.Controls.Add(Me.cmdFiltroSecciones)
        Me.Panel1.Controls.Add(Me.cmdFiltroProveedor)
        Me.Panel1.Controls.Add(Me.panelSecciones)
        Me.Panel1.Controls.Add(Me.panelProveedores)
        Me.ChildPanel.Controls.Add(Me.Label9)
        Me.ChildPanel.Controls.Add(Me.Panel3)
        Me.Panel3.Controls.Add(Me.lblInfoSeccion)
        Me.ChildPanel.Controls.Add(Me.fr_SeparacionV)
        Me.ChildPanel.Controls.Add(Me.cmdServicios)
        Me.ChildPanel.Controls.Add(Me.cmdProductos)
        Me.ChildPanel.Controls.Add(Me.cmdLibre)
        Me.ChildPanel.Controls.Add(Me.cmdCargarMas)
        Me.ChildPanel.Controls.Add(Me.fr_ItemsTactil)
        Me.fr_ItemsTactil.Controls.Add(Me.lblDescItem)
        Me.fr_ItemsTactil.Controls.Add(Me.Label12)
        Me.fr_ItemsTactil.Controls.Add(Me.PanelItems)
        Me.ChildPanel.Controls.Add(Me.fr_ItemsClasica)
        Me.fr_ItemsClasica.Controls.Add(Me.gridItems)
        Me.ChildPanel.Controls.Add(Me.gridInfoTactil)
        Me.ChildPanel.Controls.Add(Me.frCodBarras)
        Me.frCodBarras.Controls.Add(Me.lblEscribaProd)
        Me.frCodBarras.Controls.Add(Me.cmdBuscarProducto)
        Me.frCodBarras.Controls.Add(Me.Label36)
        Me.frCodBarras.Controls.Add(Me.txtCod)
        Me.frCodBarras.Controls.Add(Me.Label25)
        Me.frCodBarras.Controls.Add(Me.lblCant)
        Me.frCodBarras.Controls.Add(Me.txtCantidad)
        Me.frCodBarras.Controls.Add(Me.Label37)
        Me.frCodBarras.Controls.Add(Me.lblCodNoExistente)
        Me.frCodBarras.Controls.Add(Me.frVentaPeso)
        Me.frVentaPeso.Controls.Add(Me.Label38)
        Me.frVentaPeso.Controls.Add(Me.optPXKilo)
        Me.frVentaPeso.Controls.Add(Me.optPTotal)
        Me.frVentaPeso.Controls.Add(Me.Label39)
        Me.frVentaPeso.Controls.Add(Me.txtPeso)
        Me.frVentaPeso.Controls.Add(Me.Label41)
        Me.frVentaPeso.Controls.Add(Me.txtPrecio)
        Me.frCodBarras.Controls.Add(Me.lblNomProd)
        Me.ChildPanel.Controls.Add(Me.frProductoLibre)
        Me.frProductoLibre.Controls.Add(Me.Label13)
        Me.frProductoLibre.Controls.Add(Me.Label21)
        Me.frProductoLibre.Controls.Add(Me.txtDescripcionProdLibre)
        Me.frProductoLibre.Controls.Add(Me.Label22)
        Me.frProductoLibre.Controls.Add(Me.txtCantidadProdLibre)
        Me.frProductoLibre.Controls.Add(Me.Label29)
        Me.frProductoLibre.Controls.Add(Me.txtPrecioUnitarioProdLibre)
        Me.frProductoLibre.Controls.Add(Me.Label31)
        Me.frProductoLibre.Controls.Add(Me.txtImpuestoProdLibre)
        Me.frProductoLibre.Controls.Add(Me.Label32)
        Me.frProductoLibre.Controls.Add(Me.Panel6)
        Me.frProductoLibre.Controls.Add(Me.Label33)
        Me.frProductoLibre.Controls.Add(Me.txtTotalProdLibre)
        Me.frProductoLibre.Controls.Add(Me.cmdAceptarProductoLibre)
        Me.ChildPanel.Controls.Add(Me.fr_SeparacionH2)
        Me.ChildPanel.Controls.Add(Me.Panel8)
        Me.Panel8.Controls.Add(Me.Button12)
        Me.Panel8.Controls.Add(Me.Button9)
        Me.Panel8.Controls.Add(Me.Button10)
        Me.Panel8.Controls.Add(Me.Button11)
        Me.Panel8.Controls.Add(Me.Button6)
        Me.Panel8.Controls.Add(Me.Button7)
        Me.Panel8.Controls.Add(Me.Button8)
        Me.Panel8.Controls.Add(Me.Button13)
        Me.Panel8.Controls.Add(Me.Button15)
        Me.Panel8.Controls.Add(Me.Button16)
        Me.Panel8.Controls.Add(Me.Button17)
        Me.Panel8.Controls.Add(Me.Button18)
        Me.Panel8.Controls.Add(Me.cmdAceptarNum)
        Me.Panel8.Controls.Add(Me.Label16)
        Me.ChildPanel.Controls.Add(Me.Panel4)
        Me.Panel4.Controls.Add(Me.lblPresupuesto)
        Me.Panel4.Controls.Add(Me.lblAlbaran)
        Me.Panel4.Controls.Add(Me.lblBoleta)
        Me.Panel4.Controls.Add(Me.lblFactura)
        Me.Panel4.Controls.Add(Me.slTipoVenta)
        Me.Panel4.Controls.Add(Me.cmdTarjetaRegalo)
        Me.ChildPanel.Controls.Add(Me.frGridTactil)
        Me.frGridTactil.Controls.Add(Me.grid_Detalles)
        Me.ChildPanel.Controls.Add(Me.gridConsumo)
        Me.ChildPanel.Controls.Add(Me.frObservaciones)
        Me.frObservaciones.Controls.Add(Me.lb_Observaciones)
        Me.frObservaciones.Controls.Add(Me.cmdNuevaObservacion)
        Me.frObservaciones.Controls.Add(Me.cmdModificarObservacion)
        Me.frObservaciones.Controls.Add(Me.frModObsCaja)
        Me.ChildPanel.Controls.Add(Me.frModObs)
        Me.frModObs.Controls.Add(Me.Label14)
        Me.frModObs.Controls.Add(Me.txtobs)
        Me.frModObs.Controls.Add(Me.cmdAceptarMod)
        Me.frModObs.Controls.Add(Me.cmdCancelarMod)
        Me.ChildPanel.Controls.Add(Me.Panel2)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.CajaText_Pago)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Controls.Add(Me.txtImpuesto)
        Me.Panel2.Controls.Add(Me.lblFormaPago)
        Me.ChildPanel.Controls.Add(Me.frDescuento)
        Me.frDescuento.Controls.Add(Me.Label30)
        Me.frDescuento.Controls.Add(Me.lblDescuento)
        Me.frDescuento.Controls.Add(Me.Label28)
        Me.ChildPanel.Controls.Add(Me.frRecargo)
        Me.frRecargo.Controls.Add(Me.lblRecargo)
        Me.frRecargo.Controls.Add(Me.txtRecargo)
        Me.frRecargo.Controls.Add(Me.lblValRecargo)
        Me.frRecargo.Controls.Add(Me.lblirpf)
        Me.ChildPanel.Controls.Add(Me.Label15)
        Me.ChildPanel.Controls.Add(Me.txtObservaciones)
        Me.ChildPanel.Controls.Add(Me.fr_UltimaVenta)
        Me.fr_UltimaVenta.Controls.Add(Me.Label27)
        Me.fr_UltimaVenta.Controls.Add(Me.Label26)
        Me.fr_UltimaVenta.Controls.Add(Me.txtTotal)
        Me.fr_UltimaVenta.Controls.Add(Me.Label24)
        Me.fr_UltimaVenta.Controls.Add(Me.txtEntrega)
        Me.fr_UltimaVenta.Controls.Add(Me.Label23)
        Me.fr_UltimaVenta.Controls.Add(Me.txtCambio)
        Me.fr_UltimaVenta.Controls.Add(Me.Button3)
        Me.fr_UltimaVenta.Controls.Add(Me.fr_SeparacionH5)
        Me.ChildPanel.Controls.Add(Me.frDeuda)
        Me.frDeuda.Controls.Add(Me.Label17)
        Me.frDeuda.Controls.Add(Me.lblNomClienteDeuda)
        Me.frDeuda.Controls.Add(Me.txtImporteDeuda)
        Me.frDeuda.Controls.Add(Me.Button2)
        Me.ChildPanel.Controls.Add(Me.frModificandoCerrada)
        Me.frModificandoCerrada.Controls.Add(Me.Label18)
        Me.frModificandoCerrada.Controls.Add(Me.Label19)
        Me.frModificandoCerrada.Controls.Add(Me.txtNumeroMod)
        Me.frModificandoCerrada.Controls.Add(Me.Label20)
        Me.frModificandoCerrada.Controls.Add(Me.txtFechaMod)
        Me.frModificandoCerrada.Controls.Add(Me.Label10)
        Me.frModificandoCerrada.Controls.Add(Me.txtFPagoMod)
        Me.ChildPanel.Controls.Add(Me.frBusquedas)
        Me.frBusquedas.Controls.Add(Me.Label4)
        Me.frBusquedas.Controls.Add(Me.Label5)
        Me.frBusquedas.Controls.Add(Me.ct_buscar_c)
        Me.frBusquedas.Controls.Add(Me.Label6)
        Me.frBusquedas.Controls.Add(Me.ct_buscar_n)
        Me.frBusquedas.Controls.Add(Me.Label7)
        Me.frBusquedas.Controls.Add(Me.Label8)
        Me.ChildPanel.Controls.Add(Me.frIrCobroFacturas)
        Me.frIrCobroFacturas.Controls.Add(Me.Label3)
        Me.ChildPanel.Controls.Add(Me.cmdNuevaVenta)
        Me.ChildPanel.Controls.Add(Me.cmdTerminarVenta)
        Me.ChildPanel.Controls.Add(Me.cmdTerminarVentaCliente)
        Me.ChildPanel.Controls.Add(Me.cmd_VentasActivas)
        Me.ChildPanel.Controls.Add(Me.cmd_CambioEmpleado)
        Me.ChildPanel.Controls.Add(Me.cmd_Salir)
        Me.ChildPanel.Controls.Add(Me.cmdGenPresupuesto)
        Me.ChildPanel.Controls.Add(Me.cmdDescuentoXImporte)
        Me.ChildPanel.Controls.Add(Me.cmdDescuentoXPorcentaje)
        Me.ChildPanel.Controls.Add(Me.cmd_Borrar)
        Me.ChildPanel.Controls.Add(Me.cmd_Cajetin)
        Me.ChildPanel.Controls.Add(Me.cmd_Agenda)
        Me.ChildPanel.Controls.Add(Me.cmd_Consumo)
        Me.ChildPanel.Controls.Add(Me.cmd_Observaciones)
        Me.ChildPanel.Controls.Add(Me.cmdOpcionesCaja)
        Me.ChildPanel.Controls.Add(Me.cmdHistXFechas)
        Me.ChildPanel.Controls.Add(Me.cmdClientesDeuda)
        Me.ChildPanel.Controls.Add(Me.cmdImpTicketRegalo)
        Me.ChildPanel.Controls.Add(Me.cmdAyuda)
        Me.ChildPanel.Controls.Add(Me.cmdYoutube)
        Me.ClientSize = New Size(1280, 800)
        Me.Name = "frm_Caja"
        Me.Text = "Caja"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(0, 0)
    End Sub

End Class
