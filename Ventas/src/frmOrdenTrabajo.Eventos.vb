''' <summary>
''' The work order's work that its save (frmOrdenTrabajo.GuardarDetalles) calls for and no file held: the lists of
''' products and services, the order's customer and lines, its total, and its header, which the save
''' writes before the lines.
''' </summary>
Partial Public Class frmOrdenTrabajo

    ''' <summary>The columns of the products' list that the line loader reads.</summary>
    Friend Class ModProductos
        Public Const grIdProductosIDProducto As String = "codigo"
        Public Const grIdProductosCodigo As String = "codigoBarrasProd"
        Public Const grIdProductosDesProducto As String = "DescripcionProd"
        Public Const grIdProductosPrecioVenta As String = "PrecioProd"
        Public Const grIdProductosDescuento As String = "descuentoProd"
    End Class

    ''' <summary>The columns of the services' list that the line loader reads.</summary>
    Friend Class ModServicios
        Public Const grIdServiciosIDServicio As String = "codigoServ"
        Public Const grIdServiciosCodigo As String = "codigobarrasServ"
        Public Const grIdServiciosDesServicio As String = "DescripcionServ"
        Public Const grIdServiciosPrecioVenta As String = "PrecioServ"
        Public Const grIdServiciosDescuento As String = "descuentoServ"
    End Class

    ''' <summary>The kinds of an order's line: a part fitted to the vehicle or a service done on it.</summary>
    Friend Class Tablas
        Public Const VEHICULO As String = Constantes.TIPO_LINEA_PRODUCTO
        Public Const SERVICIO As String = "S"
    End Class

    Private Sub frmOrdenTrabajo_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The order's pieces keep the connection and the utilities under these names.
        conBD = bd : _ConexionBD = bd : MiConexion = bd
        utl = ut : _Utilidades = ut : Mid = ut
        idCliente = codCliente
        ' An order is delivered as a delivery note unless it was opened as another kind of document.
        _tipo_documento = If(tipo = Constantes.STR_FACTURAS OrElse tipo = Constantes.STR_DEVOLUCIONES OrElse tipo = Constantes.STR_TICKETS, tipo, Constantes.STR_ALBARANES)
        If DataGridView1.Columns.Count = 0 Then DataGridView1.Columns.Add("Total", "Total")
        If DataGridView1.Rows.Count = 0 Then DataGridView1.Rows.Add()
        For Each p As DataRow In Principal.ConsultaSQL(bd, "SELECT Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Stock FROM Producto ORDER BY Nombre").Rows
            gridProductos.Rows.Add()
            With gridProductos.Rows(gridProductos.Rows.Count - 1)
                .Cells("codigo").Value = p("Codigo") : .Cells("codigoBarrasProd").Value = p("Codigo") : .Cells("DescripcionProd").Value = p("Nombre")
                .Cells("PrecioProd").Value = p("Precio_Venta") : .Cells("impuestoprod").Value = p("Porcentaje_IVA") : .Cells("Stock").Value = p("Stock")
                .Cells("descuentoProd").Value = 0
            End With
        Next
        For Each s As DataRow In Principal.ConsultaSQL(bd, "SELECT Codigo, Descripcion, Precio, Tipo_IVA FROM Tienda_serv ORDER BY Descripcion").Rows
            gridServicios.Rows.Add()
            With gridServicios.Rows(gridServicios.Rows.Count - 1)
                .Cells("codigoServ").Value = s("Codigo") : .Cells("codigobarrasServ").Value = s("Codigo") : .Cells("DescripcionServ").Value = s("Descripcion")
                .Cells("PrecioServ").Value = s("Precio") : .Cells("impuestoServ").Value = s("Tipo_IVA") : .Cells("descuentoServ").Value = 0
            End With
        Next
        If codCliente > 0 Then MostrarCliente(codCliente)
    End Sub

    Private Sub MostrarCliente(ByVal codigo As Long)
        Dim datos As DataTable = Principal.ConsultaSQL(bd, "SELECT nombre, cif, direccion, poblacion, provincia, telefono, Email FROM Clientes WHERE codigo_cli = ?", codigo)
        If datos.Rows.Count = 0 Then Return
        Dim c As DataRow = datos.Rows(0)
        codCliente = codigo : idCliente = codigo
        lblNomCliente.Text = "" & c("nombre").ToString()
        lblCif.Text = "" & c("cif").ToString()
        lblDirFact.Text = "" & c("direccion").ToString()
        lblPobFact.Text = "" & c("poblacion").ToString()
        lblProvFact.Text = "" & c("provincia").ToString()
        lblTelefono.Text = "" & c("telefono").ToString()
        lblEmail.Text = "" & c("Email").ToString()
    End Sub

    ''' <summary>Finds the order's customer through the customers' search (047).</summary>
    Private Sub cmdBuscaCliente_Click(sender As Object, e As EventArgs) Handles cmdBuscaCliente.Click
        Dim nuevo As Boolean = False
        Dim codigo As Long = New Ventas_Clientes.AbreClientes().BuscarCliente(bd, ut, nuevo)
        If codigo > 0 Then MostrarCliente(codigo)
    End Sub

    Private Sub gridProductos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridProductos.CellClick
        If e.RowIndex < 0 Then Return
        Dim fila As DataGridViewRow = gridProductos.Rows(e.RowIndex)
        InsertaProducto(fila.Cells(ModProductos.grIdProductosIDProducto).Value, fila.Cells(ModProductos.grIdProductosCodigo).Value,
                        fila.Cells(ModProductos.grIdProductosDesProducto).Value, 0, fila.Cells(ModProductos.grIdProductosDescuento).Value,
                        fila.Cells(ModProductos.grIdProductosPrecioVenta).Value, fila.Cells(ModProductos.grIdProductosDescuento).Value, -1, Tablas.VEHICULO)
    End Sub

    Private Sub gridServicios_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridServicios.CellClick
        If e.RowIndex < 0 Then Return
        Dim fila As DataGridViewRow = gridServicios.Rows(e.RowIndex)
        InsertaProducto(fila.Cells(ModServicios.grIdServiciosIDServicio).Value, fila.Cells(ModServicios.grIdServiciosCodigo).Value,
                        fila.Cells(ModServicios.grIdServiciosDesServicio).Value, 0, fila.Cells(ModServicios.grIdServiciosDescuento).Value,
                        fila.Cells(ModServicios.grIdServiciosPrecioVenta).Value, fila.Cells(ModServicios.grIdServiciosDescuento).Value, -1, Tablas.SERVICIO)
    End Sub

    ''' <summary>A free line: the text searched for, one unit, at no price yet.</summary>
    Private Sub cmdLibre_Click(sender As Object, e As EventArgs) Handles cmdLibre.Click
        InsertaProducto(0, "", txtBuscaProducto.Text, 0, 0, 0, 0, -1, "L")
    End Sub

    ''' <summary>
    ''' Adds one unit of a product or service as a line of the order (with the tax rate of its
    ''' list) and works out the order's total.
    ''' </summary>
    Private Sub InsertaProducto(ByVal id As Object, ByVal codigo As Object, ByVal descripcion As Object, ByVal linea As Object, ByVal descuento As Object,
                                ByVal precio As Object, ByVal descuentoLinea As Object, ByVal lineaServicio As Object, ByVal tipoLinea As String)
        Dim iva As Object = 0
        Dim lista As DataGridView = If(tipoLinea = Tablas.SERVICIO, gridServicios, gridProductos)
        Dim columnaId As String = If(tipoLinea = Tablas.SERVICIO, ModServicios.grIdServiciosIDServicio, ModProductos.grIdProductosIDProducto)
        For Each fila As DataGridViewRow In lista.Rows
            If CStr(fila.Cells(columnaId).Value) = CStr(id) Then iva = fila.Cells(If(tipoLinea = Tablas.SERVICIO, "impuestoServ", "impuestoprod")).Value
        Next
        Dim dto As Double = If(IsDBNull(descuento) OrElse descuento Is Nothing, 0, CDbl(descuento))
        Dim pvp As Double = If(IsDBNull(precio) OrElse precio Is Nothing, 0, CDbl(precio))
        _num_lineas = gridDetalles.Rows.Count + 1
        gridDetalles.Rows.Add()
        With gridDetalles.Rows(gridDetalles.Rows.Count - 1)
            .Cells(Constantes.colNumLinea).Value = _num_lineas
            .Cells(Constantes.colCodigo).Value = id
            .Cells(Constantes.colRef).Value = "" & codigo
            .Cells(Constantes.colDescripcion).Value = "" & descripcion
            .Cells(Constantes.colCantidades).Value = 1
            .Cells(Constantes.colPrecio).Value = pvp
            .Cells(Constantes.colDescuento).Value = dto
            .Cells(Constantes.colDesc).Value = ""
            .Cells(Constantes.colImporte).Value = Math.Round(pvp * (1 - dto / 100), 2, MidpointRounding.AwayFromZero)
            .Cells(Constantes.colIVA).Value = If(IsDBNull(iva) OrElse iva Is Nothing, 0, iva)
            .Cells(Constantes.colTipo).Value = tipoLinea
            .Cells(Constantes.colServicio).Value = If(tipoLinea = Tablas.SERVICIO, id, 0)
        End With
        CalcularTotalOrden()
    End Sub

    ''' <summary>The order's total with its tax, as the save hands it on.</summary>
    Private Sub CalcularTotalOrden()
        Dim total As Double = 0
        For Each fila As DataGridViewRow In gridDetalles.Rows
            Dim importe As Double = CDbl(fila.Cells(Constantes.colImporte).Value)
            total += importe + If(_Impuesto_Incluido, 0, Principal.ObtenerValorImpuesto(False, importe, CDbl(fila.Cells(Constantes.colIVA).Value)))
        Next
        DataGridView1.Rows(0).Cells(0).Value = Math.Round(total, 2, MidpointRounding.AwayFromZero)
    End Sub

    ''' <summary>An order needs a customer and a description on each line.</summary>
    Private Function ValidarDatos() As Boolean
        If codCliente <= 0 Then
            MsgBox("Seleccione el cliente de la orden.", MsgBoxStyle.Exclamation, "Aviso")
            Return False
        End If
        For Each fila As DataGridViewRow In gridDetalles.Rows
            If "" & fila.Cells(Constantes.colDescripcion).Value = "" Then
                MsgBox("Todas las líneas necesitan una descripción.", MsgBoxStyle.Exclamation, "Aviso")
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>The order's header in the table of its kind of document, under the next number of that table.</summary>
    Private Function GuardarCabecera() As Boolean
        _num_factura_serie = CLng(bd.ConsultaBD_Rapida("SELECT MAX(nv_id) FROM " & _tipo_documento, 0)) + 1
        _id_documento = _num_factura_serie
        Return Principal.EjecutarSQL(bd, "INSERT INTO " & _tipo_documento & " (nv_id, nv_fecha, nv_cliente, nv_nombre, nv_total, nv_tipo, nv_observaciones, nv_estado) " &
                                         "VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                                     _num_factura_serie, dtpFecha.Value.Date, codCliente, lblNomCliente.Text, CDbl(DataGridView1.Rows(0).Cells(0).Value),
                                     tipo, txtObservaciones.Text, Principal.ESTADO_PENDIENTE) = 1
    End Function

    ''' <summary>Shows the number the order was saved under.</summary>
    Private Sub FinalizarGuardado()
        lblTitulo.Text = _tipo_documento & " " & _num_factura_serie
        cambiosPendientes = False
    End Sub

    ''' <summary>Leaves the order empty for the next one.</summary>
    Private Sub LimpiarFormulario(ByVal cerrando As Boolean)
        gridDetalles.Rows.Clear()
        _num_lineas = 0
        txtObservaciones.Text = ""
        CalcularTotalOrden()
    End Sub

    ''' <summary>A closed order is not handed out again: the next Instance makes a new one.</summary>
    Private Sub frmOrdenTrabajo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If _instancia Is Me Then _instancia = Nothing
    End Sub

    Private Sub cmdProductos_Click(sender As Object, e As EventArgs) Handles cmdProductos.Click
        gridServicios.Visible = False
        gridProductos.Visible = True
        frSelProducto.Visible = True
    End Sub

    Private Sub cmdServicios_Click(sender As Object, e As EventArgs) Handles cmdServicios.Click
        gridProductos.Visible = False
        gridServicios.Visible = True
        frSelProducto.Visible = True
    End Sub

    Private Sub cmdRegresar_Click(sender As Object, e As EventArgs) Handles cmdRegresar.Click
        frSelProducto.Visible = False
    End Sub

    ''' <summary>The lists show only the products and services whose name holds the text typed.</summary>
    Private Sub txtBuscaProducto_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaProducto.TextChanged
        BuscarProductos(txtBuscaProducto.Text)
    End Sub

    Private Sub BuscarProductos(ByVal busqueda As String)
        Dim texto As String = UCase(busqueda)
        gridProductos.CurrentCell = Nothing
        gridServicios.CurrentCell = Nothing
        For Each fila As DataGridViewRow In gridProductos.Rows
            fila.Visible = UCase("" & fila.Cells(ModProductos.grIdProductosDesProducto).Value).Contains(texto)
        Next
        For Each fila As DataGridViewRow In gridServicios.Rows
            fila.Visible = UCase("" & fila.Cells(ModServicios.grIdServiciosDesServicio).Value).Contains(texto)
        Next
    End Sub

    ''' <summary>Opens the customer's card.</summary>
    Private Sub cmdIrAFichaCliente_Click(sender As Object, e As EventArgs) Handles cmdIrAFichaCliente.Click
        If codCliente <= 0 Then Return
        Dim codigo As Long = New Ventas_Clientes.AbreClientes().MostrarClienteTalleres(bd, ut, Principal.EmpleadoActual, codCliente, tipo)
        MostrarCliente(codCliente)
    End Sub

    ''' <summary>Percentages take only digits, one decimal separator and editing keys.</summary>
    Private Sub txtIrpf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIrpf.KeyPress, txtREquiv.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c)
    End Sub

    ''' <summary>The box being typed in shows in the selection colour.</summary>
    Private Sub CampoTexto_GotFocus(sender As Object, e As EventArgs) Handles txtBuscaCliente.GotFocus, txtBuscaProducto.GotFocus, txtIrpf.GotFocus, txtREquiv.GotFocus
        DirectCast(sender, Control).BackColor = colorSeleccion
    End Sub

    Private Sub CampoTexto_LostFocus(sender As Object, e As EventArgs) Handles txtBuscaCliente.LostFocus, txtBuscaProducto.LostFocus, txtIrpf.LostFocus, txtREquiv.LostFocus
        DirectCast(sender, Control).BackColor = Color.White
    End Sub

    ''' <summary>Prints the saved order as the workshop's delivery note.</summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        If _num_factura_serie <= 0 Then Return
        Dim informe As New ImpresionVentas.MostrarReportTalleres(bd, _tipo_documento, _num_factura_serie)
    End Sub

    ' The order loaded in the screen, released when it closes (FormClosing); nothing else reads it.
    Private servicioCargado As Object

    ''' <summary>Observations typed on a saved order are a change still to save (the close asks about it).</summary>
    Private Sub ActivaGrabacionObservaciones(ByVal activa As Boolean)
        cambiosPendientes = activa
    End Sub

    ''' <summary>The withholding: the percentage in txtIrpf of the order's base, when IRPF is chosen.</summary>
    Private Function calculaIRPF() As Double
        If Not chkIRPF.Checked Then Return 0
        Dim base As Double = 0
        For Each fila As DataGridViewRow In gridDetalles.Rows
            base += Val("" & fila.Cells(Constantes.colImporte).Value)
        Next
        Return base * Val(txtIrpf.Text.Replace(",", ".")) / 100
    End Function

    ''' <summary>The equivalence surcharge: the percentage in txtREquiv of the base of the lines with VAT, when it is chosen.</summary>
    Private Function calculaRE() As Double
        If Not chkREquiv.Checked Then Return 0
        Dim base As Double = 0
        For Each fila As DataGridViewRow In gridDetalles.Rows
            If Val("" & fila.Cells(Constantes.colIVA).Value) <> 0 Then base += Val("" & fila.Cells(Constantes.colImporte).Value)
        Next
        Return base * Val(txtREquiv.Text.Replace(",", ".")) / 100
    End Function

#Region "Eventos"

    ''' <summary>The work order's help, as the other screens open theirs.</summary>
    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        Principal.AbrirAyuda(lblTitulo.Text)
    End Sub

    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Principal.AbrirVideo()
    End Sub

    ''' <summary>A new product (044's products screen).</summary>
    Private Sub cmdNuevoProd_Click(sender As Object, e As EventArgs) Handles cmdNuevoProd.Click
        Dim pantallaProductos As New Productos.frmPrincipal(bd, ut, Principal.empAcceso, False)
        pantallaProductos.ShowDialog()
    End Sub

    ''' <summary>A new service (048's services screen).</summary>
    Private Sub cmdNuevoServ_Click(sender As Object, e As EventArgs) Handles cmdNuevoServ.Click
        Servicios.frmPrincipal.Instance(bd, ut, False).ShowDialog()
    End Sub

    ''' <summary>A new insurer (007's insurers screen).</summary>
    Private Sub picNuevoSeguro_Click(sender As Object, e As EventArgs) Handles picNuevoSeguro.Click
        Aseguradoras.frmPrincipal.Instance(bd, ut, Principal.empAcceso).ShowDialog()
    End Sub

    ''' <summary>A new vehicle of the order's customer (031's vehicles screen).</summary>
    Private Sub btnNuevoVehiculo_Click(sender As Object, e As EventArgs) Handles btnNuevoVehiculo.Click
        Vehiculos.frmPrincipal.Instance(bd, ut, CInt(codCliente), True).ShowDialog()
    End Sub

    ''' <summary>The vehicle clicked is the order's.</summary>
    Private Sub gridVehiculos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridVehiculos.CellClick
        If e.RowIndex < 0 Then Return
        filaVehiculo = e.RowIndex
        codVehiculo = CLng(Val("" & gridVehiculos.Rows(e.RowIndex).Cells("codigovehiculo").Value))
    End Sub

    ''' <summary>The credit note of the saved order (frmAbono, as the menus open it).</summary>
    Private Sub cmdAbono_Click(sender As Object, e As EventArgs) Handles cmdAbono.Click
        If _num_factura_serie <= 0 Then Return
        Dim abono As New frmAbono(bd, ut, _num_factura_serie, codCliente, _tipo_documento, Principal.empAcceso)
        abono.ShowDialog()
    End Sub

    ''' <summary>The history of the documents of this kind.</summary>
    Private Sub cmdHistorico_Click(sender As Object, e As EventArgs) Handles cmdHistorico.Click
        frmHistorico.Instance(bd, ut, tipo, Principal.empAcceso, False, False).Show()
    End Sub

    ''' <summary>Starts a new quote on an empty order.</summary>
    Private Sub cmdNuevoPresupuesto_Click(sender As Object, e As EventArgs) Handles cmdNuevoPresupuesto.Click
        LimpiarFormulario(False)
        _num_factura_serie = 0 : _id_documento = 0
        esPresupuesto = True
        lblTitulo.Text = Principal.TIPO_PRESUPUESTO
    End Sub

    ''' <summary>Turns the saved order into an invoice on the date asked for, as the history does.</summary>
    Private Sub cmdPasarAFactura_Click(sender As Object, e As EventArgs) Handles cmdPasarAFactura.Click
        If _num_factura_serie <= 0 Then Return
        Dim pasar As New frPasarAFactura(bd, ut, lblNomCliente.Text, _num_factura_serie, CStr(DataGridView1.Rows(0).Cells(0).Value), False)
        If pasar.ShowDialog() <> DialogResult.OK Then Return
        Dim numFactura As Long = Principal.ObtenerNumVenta(bd, Principal.TIPO_FACTURA)
        If Not Principal.convertirOrdenTrabajo_Factura(bd, _num_factura_serie, numFactura, Principal.TIPO_FACTURA, Principal.empAcceso, pasar.dtpFechaFactura.Value) Then
            MsgBox("La orden no se ha podido pasar a factura.", MsgBoxStyle.Exclamation, "Aviso")
        End If
    End Sub

    ' The customers the list shows, in its order.
    Private ReadOnly codigosClientes As New List(Of Long)

    ''' <summary>The customers whose name holds the text typed.</summary>
    Private Sub txtBuscaCliente_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaCliente.TextChanged
        lbClientes.Items.Clear()
        codigosClientes.Clear()
        If txtBuscaCliente.Text = "" Then
            lbClientes.Visible = False
            Return
        End If
        For Each c As DataRow In Principal.ConsultaSQL(bd, "SELECT codigo_cli, nombre FROM Clientes WHERE nombre LIKE ? ORDER BY nombre", "%" & txtBuscaCliente.Text & "%").Rows
            codigosClientes.Add(CLng(c("codigo_cli")))
            lbClientes.Items.Add("" & c("nombre").ToString())
        Next
        lbClientes.Visible = lbClientes.Items.Count > 0
    End Sub

    Private Sub lbClientes_Click(sender As Object, e As EventArgs) Handles lbClientes.Click
        If lbClientes.SelectedIndex < 0 Then Return
        MostrarCliente(codigosClientes(lbClientes.SelectedIndex))
        lbClientes.Visible = False
    End Sub

    ''' <summary>Enter takes the first customer the search leaves.</summary>
    Private Sub txtBuscaCliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBuscaCliente.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) AndAlso codigosClientes.Count > 0 Then
            lbClientes.SelectedIndex = 0
            lbClientes_Click(lbClientes, EventArgs.Empty)
            e.Handled = True
        End If
    End Sub

    ''' <summary>The withholding and the surcharge follow the percentages typed.</summary>
    Private Sub txtIrpf_TextChanged(sender As Object, e As EventArgs) Handles txtIrpf.TextChanged, txtREquiv.TextChanged
        lblValIRPF.Text = FormatNumber(calculaIRPF(), Principal.numDecimales)
        lblValREquiv.Text = FormatNumber(calculaRE(), Principal.numDecimales)
    End Sub

    ''' <summary>The order's start: the customer search takes the focus, once.</summary>
    Private Sub tmrInicio_Tick(sender As Object, e As EventArgs) Handles tmrInicio.Tick
        tmrInicio.Enabled = False
        txtBuscaCliente.Focus()
    End Sub

    ''' <summary>The product search takes the focus once the picker shows.</summary>
    Private Sub tmrSelProducto_Tick(sender As Object, e As EventArgs) Handles tmrSelProducto.Tick
        tmrSelProducto.Enabled = False
        If frSelProducto.Visible Then txtBuscaProducto.Focus()
    End Sub

    ''' <summary>The lines scroll to the last one added.</summary>
    Private Sub tmrMueveGridVentas_Tick(sender As Object, e As EventArgs) Handles tmrMueveGridVentas.Tick
        tmrMueveGridVentas.Enabled = False
        If gridDetalles.Rows.Count > 0 Then gridDetalles.FirstDisplayedScrollingRowIndex = gridDetalles.Rows.Count - 1
    End Sub

    ''' <summary>The sale's data blink in the highlight colour three times, when a customer is chosen.</summary>
    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        contadorResalto += 1
        frInfoVenta.BackColor = If(contadorResalto Mod 2 = 1, colorResalto, colorNormal)
        If contadorResalto >= 6 Then
            tmrResalto.Enabled = False
            contadorResalto = 0
        End If
    End Sub

    ''' <summary>The customer's notice blinks while the timer runs.</summary>
    Private Sub tmrMensajeCliente_Tick(sender As Object, e As EventArgs) Handles tmrMensajeCliente.Tick
        lblInfoDescuento.Visible = Not lblInfoDescuento.Visible
    End Sub

    ''' <summary>The save button shows with the payment notice, as the pick-up's load has it follow the notice.</summary>
    Private Sub lblInfoPago_VisibleChanged(sender As Object, e As EventArgs) Handles lblInfoPago.VisibleChanged
        If lblInfoPago.Visible Then cmdGuardar.Visible = True
    End Sub

#End Region

End Class
