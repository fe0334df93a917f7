''' <summary>
''' The work order's work that its save (frmOrdenTrabajo.5) calls for and no file held: the lists of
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
        Dim texto As String = UCase(txtBuscaProducto.Text)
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

End Class
