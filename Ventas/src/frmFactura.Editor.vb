''' <summary>
''' The document editor's work that its pieces call for and no file held: loading the lists, the
''' customer, the lines and their amounts, the discount, the withholding (IRPF) and the equivalence
''' surcharge, saving the document with its number, turning a quote into an invoice and making the
''' credit note of an invoice.
''' </summary>
Partial Public Class frmFactura

    ' The kinds of a document line.
    Private Class TipoLinea
        Public Const Producto As String = "P"
        Public Const Servicio As String = "S"
        Public Const Libre As String = "L"
    End Class
    ' The sale mode of the point of sale, against which the customer's invoice notice is chosen.
    Private pv As Object

    ''' <summary>
    ''' What the line saver writes: the behaviours a save can have, the lines' table and fields (in
    ''' Insert_BD_Local's campo@valor; form) and the products' stock.
    ''' </summary>
    Friend Class AppConstants
        Friend Class Comportamientos
            Public Const FacturarPresupuesto As String = "FACTURAR"
            Public Const CrearAbono As String = "CREAR_ABONO"
            Public Const Abono As String = "ABONO"
            Public Const FacturaRectificativa As String = "RECTIFICATIVA"
        End Class
        Friend Class Sql
            Friend Class Tablas
                Public Const DetallesFacturasVentas As String = "DetallesVentas"
                Public Const DetallesFacturasRectificativas As String = "DetallesVentas"
                Public Const DetallesFacturasRelacionadas As String = "DetallesVentas"
                Public Const DetallesAbonos As String = "DetallesVentas"
                Public Const DetallesAbonosRectificativos As String = "DetallesVentas"
                Public Const DetallesPresupuestos As String = "DetallesVentas"
                Public Const Productos As String = "Producto"
                Public Const MovimientosStock As String = "Movimientos_Stock"
            End Class
            Friend Class MasCampos
                Public Const Coma As String = ";"
                Public Const CamposIdFactura As String = "numVenta@"
                Public Const Campos As String = "codigo@"
                Public Const CamposRef As String = "referencia@"
                Public Const CamposDesc As String = "descripcion@"
                Public Const CamposPrecio As String = "precio@"
                Public Const CamposCantidad As String = "cantidad@"
                Public Const CamposImporte As String = "importe@"
                Public Const CamposImpuesto As String = "impuesto@"
                Public Const CamposTotalImpuesto As String = "tipoIva@"
                Public Const CamposDto As String = "descuento@"
                Public Const CamposTipo As String = "tipo@"
                Public Const CamposEquipamento As String = "idEquipamiento@"
                Public Const CamposDescripcionSuplido As String = "descripcionSuplido@"
                Public Const CamposFechaServicio As String = "fechaServicio@"
                Public Const CamposFacturaOrigen As String = "facturaOrigen@"
            End Class
            Friend Class Stock
                Public Const CampoStock As String = "Stock@"
                Public Const CondicionCodigo As String = "Codigo="
                Public Const CamposCodigo As String = "codigo@"
                Public Const CamposDescripcion As String = "descripcion@"
                Public Const CamposCantidad As String = "cantidad@"
                Public Const CamposFecha As String = "fecha@"
                Public Const CamposIdFactura As String = "numVenta@"
                Public Const CamposEmpleado As String = "empleado@"
                Public Const CamposComportamiento As String = "origen@"
                Public Const TipoEntrada As String = "tipo@E;"
                Public Const TipoSalida As String = "tipo@S;"
            End Class
        End Class
        Friend Class TiposLinea
            Public Const Producto As String = TipoLinea.Producto
        End Class
    End Class

    ''' <summary>The columns of gridDetalles that the totals read.</summary>
    Friend Class gridDetallesCol
        Public Const Cantidad As String = "Cantidad"
        Public Const PVP_SIN_IVA As String = "precio"
        Public Const DTO_SIN_IVA_UNIDAD As String = "importeDescuento"
        Public Const PVP_c_IVA As String = "Importe"
        Public Const IVA As String = "tipoIva"
        Public Const IMPORTE As String = "importeImpuesto"
        Public Const IMPORTE_IVA As String = "totalLinea"
        Public Const Tipo As String = "tipo"
    End Class

    ''' <summary>The row and columns of gridTotales, and the columns of gridImpuesto, that the totals write.</summary>
    Friend Class gridTotalCols
        Public Const Documento As Integer = 0
        Public Const CABECERA_CUOTA As String = "CabeceraCuota"
        Public Const Base As String = "Base"
        Public Const CABECERA_BASE As String = "CabeceraBase"
        Public Const CuotaReq As String = "CuotaReq"
        Public Const DTO_PP_TEXT As String = "DtoPP"
        Public Const RE_VAL As String = "RE"
        Public Const Cuota As String = "Cuota"
        Public Const DESGLOSE As String = "Desglose"
        Public Const Porcentaje As String = "Porcentaje"
    End Class

    ' The customers the list shows, in its order.
    Private ReadOnly codigosClientes As New List(Of Long)

#Region "Carga"

    Private Sub frmFactura_Load(sender As Object, e As EventArgs) Handles Me.Load
        UnirDatos()
        If gridTotales.Rows.Count = 0 Then gridTotales.Rows.Add()
        If DataGridView1.Rows.Count = 0 Then DataGridView1.Rows.Add()
        dtpFecha.Value = Date.Today
        lblTitulo.Text = TipoVentaDocumento()
        CargarProductos()
        CargarServicios()
        CargarClientes("")
        If numeroVenta > 0 Then CargarDocumento(numeroVenta)
        CargarGridVenta()
    End Sub

    ''' <summary>
    ''' The editor's pieces keep the connection, the utilities, the kind of document, the customer
    ''' and the document's number under several names; the constructor used sets one of each.
    ''' </summary>
    Private Sub UnirDatos()
        If _bd Is Nothing Then _bd = bdConsulta Else bdConsulta = _bd
        If _ut Is Nothing Then _ut = clasesUt Else clasesUt = _ut
        conexion = _bd : conn = _bd : objConexion = _bd : ConexBD = _bd : BD_Local = _bd
        utilidades = _ut
        If String.IsNullOrEmpty(_tipo) Then _tipo = tipo Else tipo = _tipo
        If _codCliente = 0 Then _codCliente = codCliente Else codCliente = _codCliente
        codigoCliente = _codCliente
        If _numVenta = 0 Then _numVenta = codVenta Else codVenta = _numVenta
        numeroVenta = _numVenta
        PrecioImpuestoIncluido = ivaIncluido
    End Sub

    ''' <summary>The kind of the document edited, from the type the editor was opened with.</summary>
    Private Function TipoVentaDocumento() As String
        Dim t As String = UCase("" & _tipo)
        If t.Contains("PRESUP") Then Return Principal.TIPO_PRESUPUESTO
        If t.Contains("ALBAR") Then Return Principal.TIPO_ALBARAN
        If t.Contains("ABONO") Then Return Principal.TIPO_ABONO
        Return Principal.TIPO_FACTURA
    End Function

    Private Sub CargarProductos()
        gridProductos.Rows.Clear()
        For Each p As DataRow In Principal.ConsultaSQL(_bd, "SELECT Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Stock FROM Producto ORDER BY Nombre").Rows
            Dim i As Integer = gridProductos.Rows.Add()
            With gridProductos.Rows(i)
                .Cells("colIdProducto").Value = p("Codigo")
                .Cells("colCodBarras").Value = p("Codigo")
                .Cells("colProducto").Value = p("Nombre")
                .Cells("colUnitario").Value = If(IsDBNull(p("Precio_Venta")), 0, p("Precio_Venta"))
                .Cells("colImpuesto").Value = If(IsDBNull(p("Porcentaje_IVA")), 0, p("Porcentaje_IVA"))
                .Cells("colStock").Value = p("Stock")
                .Cells("colLote").Value = ""
            End With
        Next
    End Sub

    Private Sub CargarServicios()
        gridServicios.Rows.Clear()
        For Each s As DataRow In Principal.ConsultaSQL(_bd, "SELECT Codigo, Descripcion, Precio, Tipo_IVA FROM Tienda_serv ORDER BY Descripcion").Rows
            Dim i As Integer = gridServicios.Rows.Add()
            With gridServicios.Rows(i)
                .Cells("codigo").Value = s("Codigo")
                .Cells("codigoBarras").Value = s("Codigo")
                .Cells("descripcion").Value = s("Descripcion")
                .Cells("precio").Value = If(IsDBNull(s("Precio")), 0, s("Precio"))
                .Cells("impuesto").Value = If(IsDBNull(s("Tipo_IVA")), 0, s("Tipo_IVA"))
                .Cells("unidades").Value = ""
            End With
        Next
    End Sub

    Private Sub CargarClientes(ByVal texto As String)
        lbClientes.Items.Clear()
        codigosClientes.Clear()
        For Each c As DataRow In Principal.ConsultaSQL(_bd, "SELECT codigo_cli, nombre FROM Clientes WHERE nombre LIKE ? ORDER BY nombre", "%" & texto & "%").Rows
            codigosClientes.Add(CLng(c("codigo_cli")))
            lbClientes.Items.Add("" & c("nombre").ToString())
        Next
    End Sub

    ''' <summary>Shows the customer's billing data and makes it the document's customer.</summary>
    Private Sub SeleccionarCliente(ByVal codigo As Long)
        Dim datos As DataTable = Principal.ConsultaSQL(_bd, "SELECT Nombre, cif, direccion, poblacion, provincia, cp, pais, telefono, movil, Email FROM Clientes WHERE codigo_cli = ?", codigo)
        If datos.Rows.Count = 0 Then Return
        Dim c As DataRow = datos.Rows(0)
        _codCliente = codigo : codCliente = codigo : codigoCliente = codigo
        lblNomCliente.Text = "" & c("Nombre").ToString()
        lblCif.Text = "" & c("cif").ToString()
        lblDirFact.Text = "" & c("direccion").ToString()
        lblPobFact.Text = "" & c("poblacion").ToString()
        lblProvFact.Text = "" & c("provincia").ToString()
        lblCPFact.Text = "" & c("cp").ToString()
        lblPaisFact.Text = "" & c("pais").ToString()
        lblTelefono.Text = "" & c("telefono").ToString()
        lblMovil.Text = "" & c("movil").ToString()
        lblEmail.Text = "" & c("Email").ToString()
        cambiosPendientes = True
    End Sub

    ''' <summary>Puts the saved document (header and lines) on the screen.</summary>
    Private Sub CargarDocumento(ByVal numero As Long)
        Dim cabecera As DataTable = Principal.ConsultaSQL(_bd, "SELECT * FROM ventas WHERE numVenta = ?", numero)
        If cabecera.Rows.Count = 0 Then Return
        Dim c As DataRow = cabecera.Rows(0)
        If Not IsDBNull(c("codCliente")) Then SeleccionarCliente(CLng(c("codCliente")))
        If Not IsDBNull(c("fecha")) Then dtpFecha.Value = CDate(c("fecha"))
        txtObservaciones.Text = "" & c("Observacion").ToString()
        chkIRPF.Checked = Not IsDBNull(c("porcentajeIrpf")) AndAlso CDbl(c("porcentajeIrpf")) <> 0
        If chkIRPF.Checked Then txtIrpf.Text = CStr(c("porcentajeIrpf"))
        chkREquiv.Checked = Not IsDBNull(c("porcentajeRE")) AndAlso CDbl(c("porcentajeRE")) <> 0
        If chkREquiv.Checked Then txtREquiv.Text = CStr(c("porcentajeRE"))
        _tipo = "" & c("tipo").ToString() : tipo = _tipo
        lblTitulo.Text = _tipo
        lblNumPresupuesto.Text = CStr(numero)
        lblEstado.Text = "" & c("estado").ToString()
        gridDetalles.Rows.Clear()
        For Each l As DataRow In Principal.ConsultaSQL(_bd, "SELECT * FROM DetallesVentas WHERE numVenta = ? ORDER BY id", numero).Rows
            AnadirLinea(l("codigo"), l("referencia"), "" & l("descripcion").ToString(), CDbl(l("cantidad")), CDbl(l("precio")), CDbl(l("tipoIva")),
                        CDbl(If(IsDBNull(l("descuento")), 0, l("descuento"))), "" & l("tipo").ToString())
        Next
        cambiosPendientes = False
    End Sub

#End Region

#Region "Líneas e importes"

    ''' <summary>A product line from the products list (its price already holds any promotion).</summary>
    Private Sub cargarLineaVenta(ByVal id As Object, ByVal codBarras As Object, ByVal nombre As Object, ByVal cantidad As Double, ByVal precio As Double,
                                 ByVal iva As Object, ByVal precioOriginal As Double, ByVal descuento As Double, ByVal tipo As String,
                                 ByVal ParamArray resto() As Object)
        AnadirLinea(id, codBarras, "" & nombre, cantidad, precio, CDbl(If(IsDBNull(iva) OrElse iva Is Nothing, 0, iva)), 0,
                    If(tipo = "Producto", TipoLinea.Producto, TipoLinea.Servicio))
    End Sub

    ''' <summary>A service line from the services list.</summary>
    Private Sub CargarLineaServicio_O_Producto(ByVal codigo As Object, ByVal descripcion As Object, ByVal unidades As Object, ByVal cantidad As Double,
                                               ByVal precio As Double, ByVal iva As Object, ByVal precioOriginal As Double, ByVal descuento As Double,
                                               ByVal tipo As String, ByVal ParamArray resto() As Object)
        AnadirLinea(codigo, codigo, "" & descripcion, cantidad, precio, CDbl(If(IsDBNull(iva) OrElse iva Is Nothing, 0, iva)), 0,
                    If(tipo = "Servicios", TipoLinea.Servicio, TipoLinea.Producto))
    End Sub

    ''' <summary>A free line (Ctrl+E or the button): the text searched for, one unit, at no price yet.</summary>
    Private Sub GenerarLineaLibre(sender As Object, e As EventArgs)
        AnadirLinea(0, "", txtBuscaProducto.Text, 1, 0, 0, 0, TipoLinea.Libre)
        CargarGridVenta()
    End Sub

    Private Sub AnadirLinea(ByVal codigo As Object, ByVal referencia As Object, ByVal descripcion As String, ByVal cantidad As Double, ByVal precio As Double,
                            ByVal tipoIva As Double, ByVal dto As Double, ByVal tipoLinea As String)
        Dim i As Integer = gridDetalles.Rows.Add()
        With gridDetalles.Rows(i)
            .Cells("indice").Value = i + 1
            .Cells("codigo").Value = codigo
            .Cells("referencia").Value = "" & referencia
            .Cells("descripcion").Value = descripcion
            .Cells("Cantidad").Value = cantidad
            .Cells("precio").Value = precio
            .Cells("Dto").Value = dto
            .Cells("tipoIva").Value = tipoIva
            .Cells("tipo").Value = tipoLinea
            .Cells("PrecioCompra").Value = 0
            .Cells("EquipamentoID").Value = 0
        End With
        cambiosPendientes = True
    End Sub

    ''' <summary>
    ''' Works out each line's amounts (gross, discount, base, tax, total) and then the document's
    ''' totals and tax breakdown.
    ''' </summary>
    Private Sub CargarGridVenta()
        For Each fila As DataGridViewRow In gridDetalles.Rows
            Dim bruto As Double = ValorNumerico(fila.Cells("Cantidad").Value) * ValorNumerico(fila.Cells("precio").Value)
            Dim importeDescuento As Double = Math.Round(bruto * ValorNumerico(fila.Cells("Dto").Value) / 100, 2, MidpointRounding.AwayFromZero)
            Dim base As Double = Math.Round(bruto - importeDescuento, 2, MidpointRounding.AwayFromZero)
            Dim cuota As Double = Math.Round(Principal.ObtenerValorImpuesto(PrecioImpuestoIncluido, base, ValorNumerico(fila.Cells("tipoIva").Value)), 2, MidpointRounding.AwayFromZero)
            fila.Cells("bruto").Value = bruto
            fila.Cells("importeDescuento").Value = importeDescuento
            fila.Cells("Importe").Value = base
            fila.Cells("importeImpuesto").Value = cuota
            fila.Cells("totalLinea").Value = If(PrecioImpuestoIncluido, base, base + cuota)
        Next
        CalcularTotalesIMpuesto()
    End Sub

    ''' <summary>The withholding: the percentage in txtIrpf of the document's base, when IRPF is chosen.</summary>
    Private Function GeneraIRPF() As Double
        If Not chkIRPF.Checked Then Return 0
        Dim base As Double = 0
        For Each fila As DataGridViewRow In gridDetalles.Rows
            base += ValorNumerico(fila.Cells("Importe").Value) - If(PrecioImpuestoIncluido, ValorNumerico(fila.Cells("importeImpuesto").Value), 0)
        Next
        Return base * ValorNumerico(txtIrpf.Text) / 100
    End Function

    ''' <summary>The equivalence surcharge of a line: the percentage in txtREquiv of its base; a line without VAT carries none.</summary>
    Private Function CalculoRE(ByVal tipoIva As Object, ByVal importe As Double) As Double
        If ValorNumerico(tipoIva) = 0 Then Return 0
        Return importe * ValorNumerico(txtREquiv.Text) / 100
    End Function

    ''' <summary>A number typed or stored as text (either decimal separator), 0 when empty.</summary>
    Private Shared Function ValorNumerico(ByVal valor As Object) As Double
        If valor Is Nothing OrElse IsDBNull(valor) Then Return 0
        If TypeOf valor Is String Then Return Val(DirectCast(valor, String).Trim().Replace(",", "."))
        Return CDbl(valor)
    End Function

#End Region

#Region "Guardar"

    ''' <summary>Saves the document: its number (the next one when new), its header and its lines.</summary>
    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If gridDetalles.Rows.Count = 0 Then
            MsgBox("Debe introducir al menos una linea.", MsgBoxStyle.Exclamation, "Aviso")
            Return
        End If
        If ComprobarDescripcion() Then Return
        CargarGridVenta()
        Dim tipoVenta As String = TipoVentaDocumento()
        If numeroVenta > 0 Then
            Principal.EjecutarSQL(_bd, "DELETE FROM DetallesVentas WHERE numVenta = ?", numeroVenta)
            Principal.EjecutarSQL(_bd, "DELETE FROM ventas WHERE numVenta = ?", numeroVenta)
        Else
            numeroVenta = Principal.ObtenerNumVenta(_bd, tipoVenta)
        End If
        GuardarCabecera(numeroVenta, tipoVenta, 0)
        idFactura = numeroVenta
        ' A quote's lines are saved as a credit note's are, without touching stock; the other documents
        ' bill their lines (and their products' stock).
        tipoDocumento = If(tipoVenta = Principal.TIPO_PRESUPUESTO, AppConstants.Comportamientos.CrearAbono, AppConstants.Comportamientos.FacturarPresupuesto)
        InsertarDetallesFactura()
        _numVenta = numeroVenta : codVenta = numeroVenta
        lblNumPresupuesto.Text = CStr(numeroVenta)
        lblInfoCambiosGuardados.Text = tipoVenta & " " & numeroVenta & " guardado"
        cambiosPendientes = False
        _guardado = True
    End Sub

    ''' <summary>The document's header in ventas, with the totals worked out on screen.</summary>
    Private Sub GuardarCabecera(ByVal numero As Long, ByVal tipoVenta As String, ByVal numOrigen As Long)
        Dim totales As DataGridViewRow = gridTotales.Rows(gridTotalCols.Documento)
        Dim empleado As String = If(Principal.EmpleadoActual Is Nothing, "", Principal.EmpleadoActual.nombre)
        Principal.EjecutarSQL(_bd, "INSERT INTO ventas (numVenta, tipo, fecha, hora, codCliente, nomCliente, total, Observacion, estado, nomEmpleado, " &
                                   "baseImponible, cuotaIva, descuento, porcentajeIrpf, irpf, porcentajeRE, recargo, numOrigen) " &
                                   "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                              numero, tipoVenta, dtpFecha.Value.Date, Now.ToString("HH:mm"), _codCliente, lblNomCliente.Text,
                              ValorNumerico(totales.Cells(gridTotalCols.Cuota).Value), txtObservaciones.Text, Principal.ESTADO_PENDIENTE, empleado,
                              ValorNumerico(totales.Cells(gridTotalCols.CABECERA_BASE).Value), ValorNumerico(totales.Cells(gridTotalCols.CuotaReq).Value),
                              ValorNumerico(totales.Cells(gridTotalCols.Base).Value), If(chkIRPF.Checked, ValorNumerico(txtIrpf.Text), 0),
                              ValorNumerico(lblValIRPF.Text), If(chkREquiv.Checked, ValorNumerico(txtREquiv.Text), 0), ValorNumerico(lblValREquiv.Text), numOrigen)
    End Sub

    ''' <summary>Turns the quote on screen into an invoice on the date asked for.</summary>
    Private Sub cmdPasarAFactura_Click(sender As Object, e As EventArgs) Handles cmdPasarAFactura.Click
        If numeroVenta <= 0 OrElse TipoVentaDocumento() <> Principal.TIPO_PRESUPUESTO Then
            MsgBox("Guarde el presupuesto antes de pasarlo a factura.", MsgBoxStyle.Exclamation, "Aviso")
            Return
        End If
        Dim pasar As New frPasarAFactura(_bd, _ut, lblNomCliente.Text, numeroVenta, CStr(DataGridView1.Rows(0).Cells(0).Value), False)
        If pasar.ShowDialog() <> DialogResult.OK Then Return
        Dim numFactura As Long = Principal.ObtenerNumVenta(_bd, Principal.TIPO_FACTURA)
        If Principal.convertirPresupuesto_Factura(_bd, numeroVenta, numFactura, Principal.TIPO_FACTURA, Principal.EmpleadoActual, pasar.dtpFechaFactura.Value) Then
            numeroVenta = numFactura : _numVenta = numFactura : codVenta = numFactura
            CargarDocumento(numFactura)
        End If
    End Sub

    ''' <summary>
    ''' Makes the credit note of the invoice on screen: a new document of kind ABONO, with the same
    ''' lines in negative, that points at the invoice.
    ''' </summary>
    Private Sub cmdAbono_Click(sender As Object, e As EventArgs) Handles cmdAbono.Click
        If numeroVenta <= 0 OrElse TipoVentaDocumento() <> Principal.TIPO_FACTURA Then
            MsgBox("Solo se puede abonar una factura guardada.", MsgBoxStyle.Exclamation, "Aviso")
            Return
        End If
        Dim numFactura As Long = numeroVenta
        For Each fila As DataGridViewRow In gridDetalles.Rows
            fila.Cells("Cantidad").Value = -ValorNumerico(fila.Cells("Cantidad").Value)
        Next
        CargarGridVenta()
        Dim numAbono As Long = Principal.ObtenerNumVenta(_bd, Principal.TIPO_ABONO)
        GuardarCabecera(numAbono, Principal.TIPO_ABONO, numFactura)
        idFactura = numAbono
        tipoDocumento = AppConstants.Comportamientos.CrearAbono
        InsertarDetallesFactura()
        numeroVenta = numAbono : _numVenta = numAbono : codVenta = numAbono
        _tipo = Principal.TIPO_ABONO : tipo = _tipo
        lblTitulo.Text = _tipo
        lblNumPresupuesto.Text = CStr(numAbono)
    End Sub

#End Region

#Region "Controles"

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub

    ''' <summary>A closed editor is not handed out again: the next Instance makes a new one.</summary>
    Private Sub frmFactura_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If instanciaform Is Me Then instanciaform = Nothing
    End Sub

    Private Sub txtBuscaCliente_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaCliente.TextChanged
        CargarClientes(txtBuscaCliente.Text)
    End Sub

    Private Sub lbClientes_Click(sender As Object, e As EventArgs) Handles lbClientes.Click
        If lbClientes.SelectedIndex >= 0 Then SeleccionarCliente(codigosClientes(lbClientes.SelectedIndex))
    End Sub

    ''' <summary>Finds the customer through the customers' search (047).</summary>
    Private Sub cmdBuscaCliente_Click(sender As Object, e As EventArgs) Handles cmdBuscaCliente.Click
        Dim nuevo As Boolean = False
        Dim codigo As Long = New Ventas_Clientes.AbreClientes().BuscarCliente(_bd, _ut, nuevo)
        If codigo > 0 Then SeleccionarCliente(codigo)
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

    Private Sub cmdLibre_Click(sender As Object, e As EventArgs) Handles cmdLibre.Click
        GenerarLineaLibre(sender, e)
    End Sub

    ''' <summary>The products list shows only those whose name or code holds the text typed.</summary>
    Private Sub txtBuscaProducto_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaProducto.TextChanged
        Dim texto As String = UCase(txtBuscaProducto.Text)
        gridProductos.CurrentCell = Nothing
        For Each fila As DataGridViewRow In gridProductos.Rows
            fila.Visible = texto = "" OrElse UCase("" & fila.Cells("colProducto").Value).Contains(texto) OrElse UCase("" & fila.Cells("colCodBarras").Value).Contains(texto)
        Next
    End Sub

    ''' <summary>Enter adds the first product the search leaves.</summary>
    Private Sub txtBuscaProducto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBuscaProducto.KeyPress
        If e.KeyChar <> ChrW(Keys.Enter) Then Return
        For Each fila As DataGridViewRow In gridProductos.Rows
            If fila.Visible Then
                gridProductos.CurrentCell = fila.Cells("colProducto")
                gridProductos_CellClick(gridProductos, New DataGridViewCellEventArgs(0, fila.Index))
                e.Handled = True
                Return
            End If
        Next
    End Sub

    ''' <summary>The delete column takes the line off.</summary>
    Private Sub gridDetalles_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridDetalles.CellClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = gridDetalles.Columns("Eliminar").Index Then
            gridDetalles.Rows.RemoveAt(e.RowIndex)
            CargarGridVenta()
        End If
    End Sub

    ''' <summary>Only the units, price, discount and description of a line are typed; the rest is worked out.</summary>
    Private Sub gridDetalles_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles gridDetalles.CellBeginEdit
        Dim columna As String = gridDetalles.Columns(e.ColumnIndex).Name
        e.Cancel = Not (columna = "Cantidad" OrElse columna = "precio" OrElse columna = "Dto" OrElse columna = "descripcion")
    End Sub

    Private Sub gridDetalles_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles gridDetalles.CellEndEdit
        CargarGridVenta()
    End Sub

    ''' <summary>The discount percentage typed goes to every line.</summary>
    Private Sub cmdAplicarDescuento_Click(sender As Object, e As EventArgs) Handles cmdAplicarDescuento.Click
        Dim porcentaje As Double = ValorNumerico(txtDescuentoPorcentaje.Text)
        For Each fila As DataGridViewRow In gridDetalles.Rows
            fila.Cells("Dto").Value = porcentaje
        Next
        CargarGridVenta()
    End Sub

    Private Sub txtIrpf_TextChanged(sender As Object, e As EventArgs) Handles txtIrpf.TextChanged, txtREquiv.TextChanged
        CargarGridVenta()
    End Sub

    ''' <summary>Percentages take only digits, one decimal separator and editing keys.</summary>
    Private Sub txtIrpf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIrpf.KeyPress, txtREquiv.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c)
    End Sub

    Private Sub txtObservaciones_TextChanged(sender As Object, e As EventArgs) Handles txtObservaciones.TextChanged
        cambiosPendientes = True
    End Sub

    ''' <summary>The box being typed in shows in the focus colour.</summary>
    Private Sub CampoTexto_GotFocus(sender As Object, e As EventArgs) Handles txtBuscaCliente.GotFocus, txtBuscaProducto.GotFocus, txtIrpf.GotFocus,
                                                                         txtREquiv.GotFocus, txtObservaciones.GotFocus
        DirectCast(sender, Control).BackColor = _colorFondoFoco
    End Sub

    Private Sub CampoTexto_LostFocus(sender As Object, e As EventArgs) Handles txtBuscaCliente.LostFocus, txtBuscaProducto.LostFocus, txtIrpf.LostFocus,
                                                                          txtREquiv.LostFocus, txtObservaciones.LostFocus
        DirectCast(sender, Control).BackColor = Color.White
    End Sub

#End Region

    Private Sub frmFactura_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtBuscaCliente.Focus()
    End Sub

    ''' <summary>Enter takes the first customer the search leaves.</summary>
    Private Sub txtBuscaCliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBuscaCliente.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) AndAlso codigosClientes.Count > 0 Then
            lbClientes.SelectedIndex = 0
            SeleccionarCliente(codigosClientes(0))
            e.Handled = True
        End If
    End Sub

    ''' <summary>Starts a new quote on an empty editor.</summary>
    Private Sub cmdNuevoPresupuesto_Click(sender As Object, e As EventArgs) Handles cmdNuevoPresupuesto.Click
        gridDetalles.Rows.Clear()
        numeroVenta = 0 : _numVenta = 0 : codVenta = 0
        _tipo = Principal.TIPO_PRESUPUESTO : tipo = _tipo
        lblTitulo.Text = _tipo
        lblNumPresupuesto.Text = ""
        CargarGridVenta()
    End Sub

    ''' <summary>Opens the customer's card.</summary>
    Private Sub cmdIrAFichaCliente_Click(sender As Object, e As EventArgs) Handles cmdIrAFichaCliente.Click
        If _codCliente <= 0 Then Return
        Dim codigo As Long = New Ventas_Clientes.AbreClientes().MostrarCliente(_bd, _ut, Principal.EmpleadoActual, _codCliente, TipoVentaDocumento())
        SeleccionarCliente(_codCliente)
    End Sub

    Private Sub cmdDatosFact_Click(sender As Object, e As EventArgs) Handles cmdDatosFact.Click
        frDatosEntregaCliente.Visible = False
        frDatosFactCliente.Visible = True
    End Sub

    Private Sub cmdDatosEnvio_Click(sender As Object, e As EventArgs) Handles cmdDatosEnvio.Click
        frDatosFactCliente.Visible = False
        frDatosEntregaCliente.Visible = True
    End Sub

    ''' <summary>Opens the history of the documents of this kind.</summary>
    Private Sub cmdHistorico_Click(sender As Object, e As EventArgs) Handles cmdHistorico.Click
        frmHistorico.Instance(_bd, _ut, TipoVentaDocumento(), Principal.EmpleadoActual, False, False).Show()
    End Sub

    Private Sub cmdRegresar_Click(sender As Object, e As EventArgs) Handles cmdRegresar.Click
        frSelProducto.Visible = False
    End Sub

    Private Sub cmdMoverObs_Click(sender As Object, e As EventArgs) Handles cmdMoverObs.Click, Button2.Click
        frObservaciones.Visible = Not frObservaciones.Visible
    End Sub

    ''' <summary>Prints the saved document.</summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        If numeroVenta <= 0 Then Return
        Dim informe As New ImpresionVentas.MostrarReport(_bd, TipoVentaDocumento(), numeroVenta, "", False, False)
    End Sub

    ' The editor's connection under the name its invoice-modification pieces read (UnirDatos sets it).
    Private BD_Local As ConexionBD.ConexionBD
    ' Whether the stock changes of a sale are also written as stock movements, and whether the
    ' document is being modified with no change of its lines: nothing turns either on.
    Private RegistrarMovimientosStock As Boolean
    Private ModificandoSinCambios As Boolean

    ''' <summary>The units of a product (or service) already in the document's lines.</summary>
    Private Function cadaCantidad(ByVal idProducto As Object, ByVal grid As DataGridView, ByVal tipo As String) As Double
        Dim unidades As Double = 0
        For Each fila As DataGridViewRow In grid.Rows
            If "" & fila.Cells("colTipo").Value = tipo AndAlso "" & fila.Cells("colProd1").Value = "" & idProducto Then unidades += Val("" & fila.Cells("colCantidad").Value)
        Next
        Return unidades
    End Function

#Region "Eventos"

    ''' <summary>The editor's help, as the other screens open theirs.</summary>
    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        Principal.AbrirAyuda(lblTitulo.Text)
    End Sub

    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Principal.AbrirVideo()
    End Sub

    ''' <summary>Sends the saved document to the customer's mail (025's sender).</summary>
    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        If numeroVenta <= 0 OrElse lblEmail.Text = "" Then Return
        Dim documento As String = TipoVentaDocumento() & " " & numeroVenta
        Dim correo As New EnvioEmail.EnviarCorreo(_bd, _ut)
        correo.EnviarMensajeSimple(lblEmail.Text, documento, documento & " - " & lblNomCliente.Text, "")
    End Sub

    ''' <summary>A new product (044's products screen); the list shows it after.</summary>
    Private Sub cmdNuevoProd_Click(sender As Object, e As EventArgs) Handles cmdNuevoProd.Click
        Dim pantallaProductos As New Productos.frmPrincipal(_bd, _ut, Principal.EmpleadoActual, False)
        pantallaProductos.ShowDialog()
        CargarProductos()
    End Sub

    ''' <summary>A new service (048's services screen); the list shows it after.</summary>
    Private Sub cmdNuevoServ_Click(sender As Object, e As EventArgs) Handles cmdNuevoServ.Click
        Servicios.frmPrincipal.Instance(_bd, _ut, False).ShowDialog()
        CargarServicios()
    End Sub

    ''' <summary>A new insurer (007's insurers screen).</summary>
    Private Sub picNuevoSeguro_Click(sender As Object, e As EventArgs) Handles picNuevoSeguro.Click
        Aseguradoras.frmPrincipal.Instance(_bd, _ut, Principal.EmpleadoActual).ShowDialog()
    End Sub

    Private Sub frSelProducto_VisibleChanged(sender As Object, e As EventArgs) Handles frSelProducto.VisibleChanged
        If frSelProducto.Visible Then txtBuscaProducto.Focus()
    End Sub

    ''' <summary>The editor's start: the customer search takes the focus, once.</summary>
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

    ''' <summary>The observations panel comes up into view, 10 points a tick.</summary>
    Private Sub tmrMueveObs_Tick(sender As Object, e As EventArgs) Handles tmrMueveObs.Tick
        If frObservaciones.Parent IsNot Nothing AndAlso frObservaciones.Bottom > frObservaciones.Parent.ClientSize.Height Then
            frObservaciones.Top -= 10
        Else
            tmrMueveObs.Enabled = False
        End If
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
