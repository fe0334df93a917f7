Imports System.Data.OleDb

''' <summary>
''' The till: how it is opened from the menus, its start, the open sale (a VentasCabecera row and its
''' lines in FacturasTemp_Det) and the handlers of its buttons.
''' </summary>
Partial Public Class frm_Caja

#Region "Apertura"
    ''' <summary>The till open, or Nothing.</summary>
    Friend Shared ReadOnly Property InstanciaAbierta As frm_Caja
        Get
            If _defaultInstance IsNot Nothing AndAlso _defaultInstance.IsDisposed Then _defaultInstance = Nothing
            Return _defaultInstance
        End Get
    End Property

    ''' <summary>
    ''' The till for the menus: the one already open, or a new one for this database, machine and
    ''' employee. The integer picks the document the till starts on (0 quote … 3 invoice, -1 as
    ''' kept), the caption titles it and the flag shows the sections and items (False leaves only
    ''' the cash movements).
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal permisos As PermisosEmpleado.PermisosEmpleado,
                                             ByVal tipoDocumento As Integer, ByVal titulo As String, ByVal conArticulos As Boolean) As frm_Caja
        Get
            If InstanciaAbierta Is Nothing Then
                _defaultInstance = New frm_Caja(bd, ut, permisos, tipoDocumento, titulo, conArticulos)
            Else
                _defaultInstance.Activate()
            End If
            Return _defaultInstance
        End Get
    End Property

    Private _tipoDocumentoInicial As Integer

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal permisos As PermisosEmpleado.PermisosEmpleado,
                   ByVal tipoDocumento As Integer, ByVal titulo As String, ByVal conArticulos As Boolean)
        InitializeComponent()
        AppState.Database = bd
        AppState.GestorLic = ut
        AppState.EmpleadoSesion = permisos
        AppState.VisibilidadSeccionesYProductos = conArticulos
        AppState.ColorSettings = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        AppState.ColorSettings.ColorearFormulario(Me)
        AppState.redimensionarFormulario.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        If titulo <> "" Then Text = titulo
        _tipoDocumentoInicial = tipoDocumento
        _gridBindingSource = New BindingSource
        _clienteVenta = New AppState.CustomerRecord
        _defaultInstance = Me
    End Sub

    Private Sub frm_Caja_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AppState.CargarOpcionesCaja(AppState.Database, AppState.IdCaja)
        If AppState.EmpleadoSesion IsNot Nothing Then
            Dim empleado As New AppState.CajaInfo With {.codigo = AppState.EmpleadoSesion.Id, .nombre = AppState.EmpleadoSesion.nombre}
            MostrarEmpleado(empleado)
        End If
        CargarEmpleados()
        ArrangeButtonsLayout()
        ApplyColorTheme()
        _inputBox = txtCod
        _activeTypeLabel = lblBoleta
        dtpFechaVenta.Value = Date.Today
        lblHora.Text = Date.Now.ToShortTimeString
        tmrHora.Enabled = True
        If _tipoDocumentoInicial >= slTipoVenta.Minimum And _tipoDocumentoInicial <= slTipoVenta.Maximum Then slTipoVenta.Value = _tipoDocumentoInicial
        OnSaleTypeChanged(slTipoVenta, EventArgs.Empty)
        RefreshVisibility(cmdProductos, EventArgs.Empty)
        ' The saved screen mode: touch panel, code box or list.
        fr_ItemsTactil.Visible = AppState.CurrentMode = cla_Tactil
        gridInfoTactil.Visible = AppState.CurrentMode = cla_Tactil
        frCodBarras.Visible = AppState.CurrentMode = cla_CodBarras
        fr_ItemsClasica.Visible = AppState.CurrentMode = cla_Clasica
        AppState.CargarItemsTactil(AppState.CurrentMode)
        NuevaVenta()
        _isLoaded = True
    End Sub

    ''' <summary>An open sale with no lines is dropped when the till closes; one with lines stays among the active sales.</summary>
    Private Sub frm_Caja_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If AppState.NumVentaActual > 0 Then
            If LineasVenta() = 0 Then
                AppState.ItemLookup.BorrarVentaTemporal(AppState.Database, AppState.NumVentaActual, AppState.codTienda, False, AppState.CurrentEmployeeId)
            Else
                AparcarVenta()
            End If
        End If
        AppState.NumVentaActual = 0
        _defaultInstance = Nothing
    End Sub

    ''' <summary>The employees of the till's employee panels (frmPedirClave).</summary>
    Private Sub CargarEmpleados()
        AppState.listEmpleados.Clear()
        Dim dr As OleDbDataReader = AppState.Database.ConsultaBD("SELECT idEmpleado, Nombre, Apellido1, Contraseña FROM Empleado ORDER BY Nombre")
        If dr Is Nothing Then Return
        Dim c As Integer = 0
        While dr.Read
            Dim empleado As New AppState.CajaInfo With {.codigo = CLng(dr("idEmpleado")), .nombre = dr("Nombre").ToString,
                                                        .apellidos = dr("Apellido1").ToString, .Clave = dr("Contraseña").ToString}
            AppState.listEmpleados.Add(New PanelTactil.ObjetoPanel(empleado, empleado.nombre, "", Nothing, Nothing, AppState.BuscarColor(c), Nothing, "", False))
            c += 1
        End While
        dr.Close()
    End Sub

    Private Sub MostrarEmpleado(ByVal empleado As AppState.CajaInfo)
        lbl_Empleado.Text = Trim(empleado.nombre & " " & empleado.apellidos)
        lbl_Empleado.Tag = empleado
        AppState.CurrentEmployeeId = empleado.codigo
    End Sub
#End Region

#Region "Venta abierta"
    ''' <summary>Starts a new sale: a clean screen and a new VentasCabecera row.</summary>
    Private Sub NuevaVenta()
        LimpiarPantalla()
        AppState.NumVentaActual = AppState.ItemLookup.NuevaVentaTemporal(AppState.Database, AppState.CurrentEmployeeId)
        _isSaleOpen = True
    End Sub

    Private Function LineasVenta() As Integer
        Using cmd As New OleDbCommand("SELECT COUNT(*) FROM FacturasTemp_Det WHERE NumFactura = ?", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", AppState.NumVentaActual)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>Keeps the open sale among the active sales (ventas), with its customer and the observation typed.</summary>
    Private Sub AparcarVenta()
        Ejecutar("DELETE FROM ventas WHERE codVenta = ?", AppState.NumVentaActual)
        Ejecutar("INSERT INTO ventas (codVenta, codCliente, comentarios, codTienda, cerrada, fecha, total) VALUES (?, ?, ?, ?, ?, ?, ?)",
                 AppState.NumVentaActual, _clienteVenta.Codigo, txtObservaciones.Text, CLng(Val(AppState.codTienda)), False, Date.Now, TotalVenta())
    End Sub

    Private Sub Ejecutar(ByVal sql As String, ByVal ParamArray valores As Object())
        Using cmd As New OleDbCommand(sql, AppState.Database.conexion)
            For Each v As Object In valores
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function TotalVenta() As Double
        Using cmd As New OleDbCommand("SELECT SUM(Importe) FROM FacturasTemp_Det WHERE NumFactura = ?", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", AppState.NumVentaActual)
            Dim total As Object = cmd.ExecuteScalar()
            Return If(IsDBNull(total), 0, CDbl(total))
        End Using
    End Function

    ''' <summary>Clears the sale on screen: lines, totals, customer, discount, code box and notes.</summary>
    Private Sub LimpiarPantalla()
        grid_Detalles.Rows.Clear()
        CajaText_Pago.Text = FormatNumber(0, AppState.NumberFormat)
        txtImpuesto.Text = FormatNumber(0, AppState.NumberFormat)
        txtnomCliente.Text = ""
        txtnomCliente.Tag = Nothing
        _clienteVenta = New AppState.CustomerRecord
        frTarifa.Visible = False
        frDescuento.Visible = False
        _isDiscountApplied = False
        frDeuda.Visible = False
        frModificandoCerrada.Visible = False
        txtObservaciones.Text = ""
        txtCod.Text = ""
        lblNomProd.Text = ""
        txtCantidad.Tag = Nothing
        frVentaPeso.Visible = False
    End Sub

    ''' <summary>Shows an open sale: its customer and its lines, and makes it the till's sale.</summary>
    Private Sub MostrarVenta(ByVal numVenta As Long)
        AppState.NumVentaActual = numVenta
        _isSaleOpen = True
        Dim cliente As Object = Nothing
        Using cmd As New OleDbCommand("SELECT clientes FROM VentasCabecera WHERE NumPedido = ?", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", numVenta)
            cliente = cmd.ExecuteScalar()
        End Using
        If cliente IsNot Nothing AndAlso Not IsDBNull(cliente) AndAlso Val(cliente) > 0 Then cambiarCliente(CLng(Val(cliente)))
        CargarLineas()
    End Sub

    ''' <summary>Refills the lines grid and the totals from the open sale's lines.</summary>
    Private Sub CargarLineas()
        grid_Detalles.Rows.Clear()
        Dim impuestos As Double = 0
        Using cmd As New OleDbCommand("SELECT Linea, Codigo, Denominaacion, Cantidad, Precio, Impuesto, Importe FROM FacturasTemp_Det WHERE NumFactura = ? ORDER BY Linea", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", AppState.NumVentaActual)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                While dr.Read
                    Dim fila As Integer = grid_Detalles.Rows.Add()
                    With grid_Detalles.Rows(fila)
                        .Cells(indice_item.Index).Value = dr("Linea")
                        .Cells(codigo_item.Index).Value = dr("Codigo")
                        .Cells(nombre_item.Index).Value = dr("Denominaacion")
                        .Cells(unidades_item.Index).Value = dr("Cantidad")
                        .Cells(precio_unit_item.Index).Value = dr("Precio")
                        .Cells(impuesto_item.Index).Value = dr("Impuesto")
                        .Cells(Precio.Index).Value = dr("Importe")
                        .Cells(borrar_item.Index).Value = False
                    End With
                    impuestos += If(IsDBNull(dr("Impuesto")), 0, CDbl(dr("Impuesto")))
                End While
            End Using
        End Using
        CajaText_Pago.Text = FormatNumber(TotalVenta(), AppState.NumberFormat)
        txtImpuesto.Text = FormatNumber(impuestos, AppState.NumberFormat)
    End Sub

    ''' <summary>Makes the customer the sale's: its name on screen and in the sale's header.</summary>
    Private Sub cambiarCliente(ByVal codCliente As Long)
        Using cmd As New OleDbCommand("SELECT Codigo, Nombre FROM Clientes WHERE Codigo = ?", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", codCliente)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                If Not dr.Read Then Return
                _clienteVenta = New AppState.CustomerRecord With {.Codigo = codCliente, .Nombre = dr("Nombre").ToString}
            End Using
        End Using
        txtnomCliente.Text = _clienteVenta.Nombre
        txtnomCliente.Tag = codCliente
        Ejecutar("UPDATE VentasCabecera SET clientes = ? WHERE NumPedido = ?", CStr(codCliente), AppState.NumVentaActual)
    End Sub

    ''' <summary>
    ''' Adds an item to the open sale with Venta.VentaItem, which prices it, writes its line on the grid
    ''' and stores it.
    ''' </summary>
    Private Sub Venta(ByVal producto As AppState.SaleLine, ByVal filaNueva As Boolean, ByVal unidades As Double)
        Dim importeNeto As Double = 0
        AppState.ItemLookup.VentaItem(AppState.Database, producto, BuildEmployeeList(producto), unidades, grid_Detalles, CajaText_Pago, txtImpuesto,
                                      AppState.PriceMode, importeNeto, filaNueva, _clienteVenta.tarifa)
    End Sub

    ''' <summary>The employee who makes the line: picked on the employee panel, or the one at the till when none is picked.</summary>
    Private Function ObtenerEmpleadoVenta(ByVal cia As Boolean) As List(Of Object)
        Dim lista As New List(Of Object)
        Dim dlg As New frmPedirClave(Location, Size, False)
        If dlg.ShowDialog() = DialogResult.Yes Then lista.Add(dlg.Valor) Else lista.Add(lbl_Empleado.Tag)
        Return lista
    End Function
#End Region

#Region "Artículos"
    ''' <summary>
    ''' Loads the items of the price mode (products or services of Producto), of the section or
    ''' supplier chosen, into the list grid and the touch panel; "Cargar más" widens the list.
    ''' </summary>
    Friend Sub CargarItems()
        Dim sql As String = "SELECT Codigo AS codigo, Nombre AS nombre, Nombre AS descripcion, Precio_Venta AS precio, Precio_Venta AS precio_tactil, " &
                            "Porcentaje_IVA AS impuesto, Stock AS stock, Stock_Minimo AS stockminimo, Por_Unidades AS modoVenta, Color AS color, Imagen_TPV AS imagen " &
                            "FROM Producto WHERE Bien_Servicio = ?"
        Dim seleccion As AppState.SaleLine = If(AppState.ModoProveedores, _proveedorElegido, _seccionElegida)
        If seleccion IsNot Nothing Then sql &= If(AppState.ModoProveedores, " AND Id_Proveedor = ?", " AND Id_Seccion = ?")
        MostrarItems(sql & " ORDER BY Nombre", seleccion)
    End Sub

    ''' <summary>The section or supplier buttons, as the filter chosen, and their items.</summary>
    Friend Sub FiltroCambiado()
        If AppState.ModoProveedores Then LoadSuppliers() Else LoadSections()
        CargarItems()
    End Sub

    Private Sub CargarPanelTactilXSubSeccion(ByVal idSubSeccion As Integer)
        Dim sql As String = "SELECT Codigo AS codigo, Nombre AS nombre, Nombre AS descripcion, Precio_Venta AS precio, Precio_Venta AS precio_tactil, " &
                            "Porcentaje_IVA AS impuesto, Stock AS stock, Stock_Minimo AS stockminimo, Por_Unidades AS modoVenta, Color AS color, Imagen_TPV AS imagen " &
                            "FROM Producto WHERE Bien_Servicio = ? AND Id_SubSeccion = ? ORDER BY Nombre"
        MostrarItems(sql, New AppState.SaleLine(CStr(idSubSeccion), "", "", "", "", 0, 0, 0, 0, 0, 0))
    End Sub

    Private Sub MostrarItems(ByVal sql As String, ByVal seleccion As AppState.SaleLine)
        Dim tabla As New DataTable
        Using cmd As New OleDbCommand(sql, AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", AppState.PriceMode = "SERVICIOS")
            If seleccion IsNot Nothing Then cmd.Parameters.AddWithValue("?", seleccion.Id)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                tabla.Load(dr)
            End Using
        End Using
        Dim limite As Integer = 50 * (_pageIndex + 1)
        While tabla.Rows.Count > limite
            tabla.Rows.RemoveAt(tabla.Rows.Count - 1)
        End While
        _gridBindingSource.DataSource = tabla
        gridItems.DataSource = _gridBindingSource
        Dim botones As New List(Of Object)
        Dim c As Integer = 0
        For Each fila As DataRow In tabla.Rows
            Dim item As AppState.SaleLine = LineaDeFila(fila)
            objpanel_Item = New PanelTactil.ObjetoPanel(item, item.nombre, FormatNumber(item.precioa, AppState.NumberFormat), Nothing, Nothing, AppState.BuscarColor(c), Nothing, "", True)
            AddHandler objpanel_Item.ClickBoton, AddressOf OnItemPanelClick
            botones.Add(objpanel_Item)
            c += 1
        Next
        PanelItems.MostrarLista(botones)
    End Sub

    ''' <summary>An item of the lists: weighed ones (sold by weight) carry the type -5.</summary>
    Private Function LineaDeFila(ByVal fila As DataRow) As AppState.SaleLine
        Dim porPeso As Boolean = Not IsDBNull(fila("modoVenta")) AndAlso CInt(fila("modoVenta")) = 0
        Return New AppState.SaleLine(fila("codigo").ToString, "", fila("nombre").ToString, fila("color").ToString, AppState.PriceMode,
                                     If(IsDBNull(fila("precio")), 0, CDbl(fila("precio"))), 0,
                                     If(IsDBNull(fila("impuesto")), 0, CDbl(fila("impuesto"))), 0, If(porPeso, -5, 0), -1)
    End Function

    ''' <summary>Filters the list grid on a column by the text typed; returns the rows that stay.</summary>
    Private Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal grid As DataGridView) As Integer
        If texto = "" Then
            _gridBindingSource.RemoveFilter()
        Else
            _gridBindingSource.Filter = campo & " LIKE '%" & texto.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]") & "%'"
        End If
        Return _gridBindingSource.Count
    End Function

    ''' <summary>A click on a row of the list grid sells that item as if its code had been read.</summary>
    Private Sub AbrirGridConPortapapeles(ByVal fila As Integer)
        If fila < 0 OrElse fila >= gridItems.Rows.Count Then Return
        Dim vista As DataRowView = TryCast(gridItems.Rows(fila).DataBoundItem, DataRowView)
        If vista Is Nothing Then Return
        HandleProductSelection(LineaDeFila(vista.Row))
        fr_ItemsClasica.Visible = AppState.CurrentMode = cla_Clasica
    End Sub

    ''' <summary>Colours the info grid with the chosen section's colour and loads that section's items.</summary>
    Private Sub cambiarColorFocusGridAInfoGridTactil(ByVal color As Color)
        gridInfoTactil.DefaultCellStyle.SelectionBackColor = color
        gridInfoTactil.BackgroundColor = color
        _pageIndex = 0
        CargarItems()
    End Sub

    Private Sub FormatearVentanaVentaPeso(ByVal color As Color)
        frVentaPeso.BackColor = color
        lblNomProd.BackColor = color
    End Sub

    ''' <summary>An unknown code can be sold as a free product under that description.</summary>
    Private Sub MostrarCrearArticulo(ByVal filas As Integer)
        If MsgBox("No existe ningún artículo con ese código." & vbCrLf & "¿Venderlo como producto libre?", MsgBoxStyle.YesNo, "Artículo") = MsgBoxResult.Yes Then
            Dim descripcion As String = txtCod.Text
            OpenFreeProductPanel(cmdLibre, EventArgs.Empty)
            txtDescripcionProdLibre.Text = descripcion
        End If
    End Sub

    ''' <summary>The on-screen keys write into the box that has the focus ("C" empties it).</summary>
    Private Sub EscribirTeclado(ByVal boton As Object)
        Dim caja As TextBox = If(_activeTextBox, txtCod)
        If boton.Text = "C" Then
            caja.Text = ""
        Else
            caja.Text &= boton.Text
        End If
        caja.Focus()
        caja.SelectionStart = caja.Text.Length
    End Sub

    ''' <summary>Enter in the weight or price box sells the weighed item (price per kilo, or the total typed); other keys must be figures.</summary>
    Private Sub txtPrecio_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPrecio.KeyPress, txtPeso.KeyPress
        If e.KeyChar <> ControlChars.Cr Then
            e.KeyChar = New Comprobaciones.Comprobaciones().textoNumerico(e.KeyChar, sender, AppState.NumberFormat)
            Return
        End If
        Dim producto As AppState.SaleLine = TryCast(txtPeso.Tag, AppState.SaleLine)
        If producto Is Nothing OrElse Not IsNumeric(txtPeso.Text) OrElse Not IsNumeric(txtPrecio.Text) OrElse CDbl(txtPeso.Text) <= 0 Then Return
        Dim peso As Double = CDbl(txtPeso.Text)
        Dim precio As Double = CDbl(txtPrecio.Text)
        If AppState.AskTotalPrice Then precio = Math.Round(precio / peso, 4)
        Dim pesado As New AppState.SaleLine(producto.codigo, producto.descripcion, producto.nombre, producto.ColorFondo, producto.tabla,
                                            precio, producto.preciob, producto.impuestoa, producto.impuestob, producto.tipo, producto.IdGrupo)
        Venta(pesado, False, peso)
        frVentaPeso.Visible = False
        txtPeso.Tag = Nothing
        txtCod.Text = ""
        lblNomProd.Text = ""
    End Sub

    ''' <summary>In the code mode, the till brought back to the front gives the focus to the code box.</summary>
    Private Sub FocoCodigo(sender As Object, e As EventArgs) Handles MyBase.Activated
        FocusCodeIfSelected(sender, e)
    End Sub
#End Region

#Region "Botones de la venta"
    Private Sub cmdNuevaVenta_Click(sender As Object, e As EventArgs) Handles cmdNuevaVenta.Click
        If LineasVenta() > 0 Then AparcarVenta() Else AppState.ItemLookup.BorrarVentaTemporal(AppState.Database, AppState.NumVentaActual, AppState.codTienda, False, AppState.CurrentEmployeeId)
        NuevaVenta()
    End Sub

    ''' <summary>Deletes the lines ticked (or the one selected) from the sale.</summary>
    Private Sub cmd_Borrar_Click(sender As Object, e As EventArgs) Handles cmd_Borrar.Click
        Dim filas As New List(Of DataGridViewRow)
        For Each fila As DataGridViewRow In grid_Detalles.Rows
            If CBool(If(fila.Cells(borrar_item.Index).Value, False)) Then filas.Add(fila)
        Next
        If filas.Count = 0 AndAlso grid_Detalles.CurrentRow IsNot Nothing Then filas.Add(grid_Detalles.CurrentRow)
        For Each fila As DataGridViewRow In filas
            AppState.ItemLookup.BorrarDetalle_Factura_Temp(AppState.Database, AppState.NumVentaActual, CLng(Val(fila.Cells(codigo_item.Index).Value)), fila.Cells(indice_item.Index).Value)
        Next
        CargarLineas()
    End Sub

    Private Sub OnFinishSaleClick(sender As Object, e As EventArgs) Handles cmdTerminarVenta.Click
        If LineasVenta() = 0 Then
            MsgBox("La venta no tiene ningún artículo.", MsgBoxStyle.Information, "Terminar venta")
            Return
        End If
        Dim total As Double = TotalVenta()
        Dim cobro As New frmCobrar(Location, Size, AppState.NumVentaActual, total, _clienteVenta, lbl_Empleado.Tag, dtpFechaVenta.Value)
        If cobro.ShowDialog() = DialogResult.OK Then
            _lastInvoiceNumber = cobro.NumFacturaCobrada
            lblUltimaFactura.Text = CStr(_lastInvoiceNumber)
            txtTotal.Text = FormatNumber(cobro.Total, AppState.NumberFormat)
            txtEntrega.Text = FormatNumber(cobro.Entrega, AppState.NumberFormat)
            txtCambio.Text = FormatNumber(cobro.Devolucion, AppState.NumberFormat)
            lblFormaPago.Text = cobro.FormaPago
            fr_UltimaVenta.Visible = True
            NuevaVenta()
        End If
    End Sub

    ''' <summary>The sale for a customer: the customer is asked for first when the sale has none.</summary>
    Private Sub cmdTerminarVentaCliente_Click(sender As Object, e As EventArgs) Handles cmdTerminarVentaCliente.Click
        If _clienteVenta.Codigo = 0 AndAlso SelectClient() Then Return
        OnFinishSaleClick(cmdTerminarVenta, e)
    End Sub

    Private Sub ParpadeoTerminarVisible(sender As Object, e As EventArgs) Handles cmdTerminarVenta.VisibleChanged, cmdTerminarVentaCliente.VisibleChanged
        tmrParpadeoTerminarVenta.Enabled = cmdTerminarVenta.Visible Or cmdTerminarVentaCliente.Visible
    End Sub

    Private Sub tmrParpadeoTerminarVenta_Tick(sender As Object, e As EventArgs) Handles tmrParpadeoTerminarVenta.Tick
        _blinkCounter += 1
        cmdTerminarVenta.BackColor = If(_blinkCounter Mod 2 = 0, cmd_Salir.BackColor, AppState.VerdeOscuro2)
    End Sub

    ''' <summary>A discount on the whole sale, kept as a line of negative amount: an amount, or a percentage of the total.</summary>
    Private Sub cmdDescuento_Click(sender As Object, e As EventArgs) Handles cmdDescuentoXImporte.Click, cmdDescuentoXPorcentaje.Click
        Dim total As Double = TotalVenta()
        If total <= 0 Then Return
        Dim porcentaje As Boolean = sender Is cmdDescuentoXPorcentaje
        Dim dlg As New frmImporteDinDep(AppState.ColorSettings, Location, Size, False)
        dlg.Text = If(porcentaje, "Descuento (%)", "Descuento (importe)")
        If dlg.ShowDialog() <> DialogResult.OK Then Return
        Dim descuento As Double = If(porcentaje, Math.Round(total * dlg.Valor / 100, AppState.NumberFormat, MidpointRounding.AwayFromZero), dlg.Valor)
        If descuento > total Then descuento = total
        Dim linea As Object = Nothing
        Using cmd As New OleDbCommand("SELECT MAX(Linea) FROM FacturasTemp_Det WHERE NumFactura = ?", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", AppState.NumVentaActual)
            linea = cmd.ExecuteScalar()
        End Using
        Ejecutar("INSERT INTO FacturasTemp_Det (NumFactura, Linea, Codigo, Denominaacion, Cantidad, Precio, Impuesto, Importe) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                 AppState.NumVentaActual, If(IsDBNull(linea), 1, CInt(linea) + 1), "0", If(porcentaje, "Descuento " & dlg.Valor & "%", "Descuento"), 1.0, -descuento, 0.0, -descuento)
        _isDiscountApplied = True
        lblDescuento.Text = FormatNumber(descuento, AppState.NumberFormat)
        frDescuento.Visible = True
        CargarLineas()
    End Sub

    ''' <summary>The sale as a quote: the document slider goes to the quote.</summary>
    Private Sub cmdGenPresupuesto_Click(sender As Object, e As EventArgs) Handles cmdGenPresupuesto.Click
        slTipoVenta.Value = 0
        OnSaleTypeChanged(slTipoVenta, e)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub
#End Region

#Region "Cliente"
    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        SelectClient()
    End Sub

    ''' <summary>A new customer's file (021's customers screen); the customer made becomes the sale's.</summary>
    Private Sub cmdNuevoCliente_Click(sender As Object, e As EventArgs) Handles cmdNuevoCliente.Click
        Dim ficha As Clientes.frmClientes = Clientes.frmClientes.Instance(AppState.Database, AppState.GestorLic, AppState.EmpleadoSesion, True)
        ficha.ShowDialog()
        Dim ultimo As Object = AppState.Database.ConsultaBD_Rapida("SELECT MAX(Codigo) FROM Clientes", 0)
        If ultimo IsNot Nothing AndAlso Val(ultimo) > 0 Then cambiarCliente(CLng(Val(ultimo)))
    End Sub

    Private Sub cmdVerFichaCliente_Click(sender As Object, e As EventArgs) Handles cmdVerFichaCliente.Click
        If _clienteVenta.Codigo = 0 Then Return
        Dim ficha As Clientes.frmClientes = Clientes.frmClientes.Instance(AppState.Database, AppState.GestorLic, AppState.EmpleadoSesion, True, _clienteVenta.Codigo)
        ficha.ShowDialog()
    End Sub

    ''' <summary>The agenda (Agenda.frm_General, as the menus open it); the sale's customer, if any, is the new appointments'.</summary>
    Private Sub cmd_Agenda_Click(sender As Object, e As EventArgs) Handles cmd_Agenda.Click
        Dim generalAgenda As Agenda.frm_General = Agenda.frm_General.Instance(AppState.Database, AppState.GestorLic, If(_clienteVenta.Codigo = 0, "", _clienteVenta.Nombre))
        generalAgenda.Show()
    End Sub

    ''' <summary>What the sale's customer still owes (invoices not fully paid), shown for a while.</summary>
    Private Sub cmdClientesDeuda_Click(sender As Object, e As EventArgs) Handles cmdClientesDeuda.Click
        If _clienteVenta.Codigo = 0 AndAlso SelectClient() Then Return
        Dim deuda As Object
        Using cmd As New OleDbCommand("SELECT SUM(Total - ImportePagado) FROM hco_operaciones_facturas WHERE Cliente = ? AND Cobrada = 0", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", CStr(_clienteVenta.Codigo))
            deuda = cmd.ExecuteScalar()
        End Using
        lblNomClienteDeuda.Text = _clienteVenta.Nombre
        txtImporteDeuda.Text = FormatNumber(If(IsDBNull(deuda), 0, CDbl(deuda)), AppState.NumberFormat)
        frDeuda.Visible = True
        tmrfinDeuda.Enabled = True
    End Sub

    Private Sub tmrfinDeuda_Tick(sender As Object, e As EventArgs) Handles tmrfinDeuda.Tick
        tmrfinDeuda.Enabled = False
        frDeuda.Visible = False
    End Sub

    ''' <summary>The customer's past purchases (lines of their invoices), shown for a while.</summary>
    Private Sub cmd_Consumo_Click(sender As Object, e As EventArgs) Handles cmd_Consumo.Click
        gridConsumo.Rows.Clear()
        Using cmd As New OleDbCommand("SELECT f.IdFactura, f.FechaFactura, d.Denominacion, f.Trabajador, d.Importe, f.FormaPago, f.TipoIdentificador, d.Cantidad " &
                                      "FROM FacturasABono f INNER JOIN FacturasABono_Det d ON d.IdFactura = f.IdFactura WHERE f.Cliente = ? ORDER BY f.FechaFactura DESC", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", CStr(_clienteVenta.Codigo))
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                While dr.Read
                    gridConsumo.Rows.Add(dr(0), dr(1), dr(2), dr(3), dr(4), dr(5), "", dr(6), dr(7))
                End While
            End Using
        End Using
        gridConsumo.Visible = True
        tmrHistorialConsumo.Enabled = True
    End Sub

    Private Sub tmrHistorialConsumo_Tick(sender As Object, e As EventArgs) Handles tmrHistorialConsumo.Tick
        tmrHistorialConsumo.Enabled = False
        gridConsumo.Visible = False
    End Sub
#End Region

#Region "Observaciones del cliente"
    ''' <summary>The customer's observations (observaciones), in the panel that shows and hides with the button.</summary>
    Private Sub cmd_Observaciones_Click(sender As Object, e As EventArgs) Handles cmd_Observaciones.Click
        frObservaciones.Visible = Not frObservaciones.Visible
        If frObservaciones.Visible Then CargarObservaciones()
    End Sub

    Private Sub CargarObservaciones()
        Using cmd As New OleDbCommand("SELECT texto FROM observaciones WHERE id_observacion = ? AND tipo_observacion = ? ORDER BY linea", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", CStr(_clienteVenta.Codigo))
            cmd.Parameters.AddWithValue("?", Tipos_Transaccion.Observaciones)
            Dim tabla As New DataTable
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                tabla.Load(dr)
            End Using
            lb_Observaciones.DataSource = tabla
        End Using
    End Sub

    Private Sub cmdNuevaObservacion_Click(sender As Object, e As EventArgs) Handles cmdNuevaObservacion.Click
        txtobs.Text = ""
        frModObs.Visible = True
        txtobs.Focus()
    End Sub

    Private Sub cmdModificarObservacion_Click(sender As Object, e As EventArgs) Handles cmdModificarObservacion.Click
        txtobs.Text = String.Join("", CType(lb_Observaciones.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("texto").ToString))
        txtobs.Tag = True
        frModObs.Visible = True
        txtobs.Focus()
    End Sub

    ''' <summary>A new observation goes after the others; a modified one replaces them.</summary>
    Private Sub cmdAceptarMod_Click(sender As Object, e As EventArgs) Handles cmdAceptarMod.Click
        Dim texto As String = txtobs.Text
        If txtobs.Tag Is Nothing AndAlso lb_Observaciones.DataSource IsNot Nothing Then
            texto = String.Join("", CType(lb_Observaciones.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("texto").ToString)) & " " & texto
        End If
        AppState.ItemLookup.SaveSplitLocalData(AppState.Database, _clienteVenta.Codigo, Trim(texto), False, False)
        cmdCancelarMod_Click(sender, e)
        CargarObservaciones()
    End Sub

    Private Sub cmdCancelarMod_Click(sender As Object, e As EventArgs) Handles cmdCancelarMod.Click
        txtobs.Tag = Nothing
        frModObs.Visible = False
    End Sub
#End Region

#Region "Otras pantallas"
    Private Sub cmd_VentasActivas_Click(sender As Object, e As EventArgs) Handles cmd_VentasActivas.Click
        Dim dlg As New frmVentasActivas(Location, Size, lbl_Empleado.Tag)
        If dlg.ShowDialog() <> DialogResult.OK Then Return
        If LineasVenta() > 0 Then AparcarVenta() Else AppState.ItemLookup.BorrarVentaTemporal(AppState.Database, AppState.NumVentaActual, AppState.codTienda, False, AppState.CurrentEmployeeId)
        LimpiarPantalla()
        Ejecutar("DELETE FROM ventas WHERE codVenta = ?", dlg.Valor)
        MostrarVenta(dlg.Valor)
    End Sub

    ''' <summary>Another employee takes the till after typing their password.</summary>
    Private Sub cmd_CambioEmpleado_Click(sender As Object, e As EventArgs) Handles cmd_CambioEmpleado.Click
        Dim dlg As New frmPedirClave(Location, Size, False)
        If dlg.ShowDialog() = DialogResult.Yes Then
            MostrarEmpleado(dlg.Valor)
            imgEmp.Top = 0
            tmrEmpleado.Enabled = True
        End If
    End Sub

    Private Sub cmdImpTicketRegalo_Click(sender As Object, e As EventArgs) Handles cmdImpTicketRegalo.Click
        If _lastInvoiceNumber = 0 Then Return
        Dim regalo As New ImpresionVentas.frmTicketRegalo(AppState.Database, AppState.GestorLic, Size, Location, _lastInvoiceNumber, True)
        regalo.ShowDialog()
    End Sub

    ''' <summary>The sales of past days, by date (022's reprint screen).</summary>
    Private Sub cmdHistXFechas_Click(sender As Object, e As EventArgs) Handles cmdHistXFechas.Click
        ImpresionVentas.frmReimpresion.Instance(AppState.Database, AppState.GestorLic, 0, AppState.IdCaja).ShowDialog()
    End Sub

    ''' <summary>Prints the last sale's ticket again.</summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If _lastInvoiceNumber > 0 Then AppState.ImprimirTicketVenta(_lastInvoiceNumber, CDbl(txtEntrega.Text), CDbl(txtCambio.Text))
    End Sub

    ''' <summary>The panel that leads to collecting invoices shows what the customer still owes.</summary>
    Private Sub frIrCobroFacturas_Click(sender As Object, e As EventArgs) Handles frIrCobroFacturas.Click, Label3.Click
        cmdClientesDeuda_Click(sender, e)
    End Sub

    Private Sub cmd_Cajetin_Click(sender As Object, e As EventArgs) Handles cmd_Cajetin.Click
        AppState.AbrirCajon()
    End Sub

    Private Sub cmdCargarMas_Click(sender As Object, e As EventArgs) Handles cmdCargarMas.Click
        _pageIndex += 1
        CargarItems()
    End Sub

    Private Sub cmdBuscarProducto_Click(sender As Object, e As EventArgs) Handles cmdBuscarProducto.Click
        OnListModeClick(cmdLista, e)
    End Sub

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        Process.Start(Utilidades.Constantes.WEB)
    End Sub

    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Process.Start("https://www.youtube.com")
    End Sub

    ''' <summary>While a closed sale is being modified its frame blinks.</summary>
    Private Sub tmrModificarVenta_Tick(sender As Object, e As EventArgs) Handles tmrModificarVenta.Tick
        If Not frModificandoCerrada.Visible Then
            tmrModificarVenta.Enabled = False
            Return
        End If
        frModificandoCerrada.BackColor = If(frModificandoCerrada.BackColor = Color.DarkRed, ChildPanel.BackColor, Color.DarkRed)
    End Sub
#End Region

End Class

''' <summary>
''' The sales screens (045) that the till opens: 045 opens the till in turn, so the till finds them by
''' their full name among the program's assemblies (Ventas) instead of referencing that part.
''' </summary>
Friend Module FormulariosVentasCaja
    Friend Function FormularioVentas(ByVal nombre As String, ByVal ParamArray argumentos As Object()) As Object
        Return Activator.CreateInstance(Type.GetType("Ventas." & nombre & ", Ventas", True), argumentos)
    End Function
End Module
