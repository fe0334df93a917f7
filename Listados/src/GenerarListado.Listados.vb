Imports System.Data.OleDb

''' <summary>
''' The listings the report menus start and no file builds. Each reads the program's database for
''' the chosen range and filters and leaves one DatosListados per row in listaResultado, the rows
''' the report windows hand to their report. The query names each column after the DatosListados
''' field the report reads (Texto1, Numerico2, Fecha3, ...); every row also carries the listing's
''' title (Texto31) and range (Texto36, Texto37). A range takes whole days: from desde at 0:00 to the
''' end of hasta. Sales are the documents of ventas (tipo FACTURA, ALBARAN, PRESUPUESTO, ABONO,
''' TICKET, ORDEN) and their lines in linventas (tipoItem P for products, S for services).
''' </summary>
Partial Public Class GenerarListado

#Region "Lectura común"
    ''' <summary>The rows of the query, each column into the DatosListados field of its name.</summary>
    Private Function LeerFilas(ByVal consulta As String, ByVal ParamArray valores() As Object) As List(Of DatosListados)
        Dim lista As New List(Of DatosListados)
        Using cmd As New OleDbCommand(consulta, _bd.conexion)
            For Each v As Object In valores
                cmd.Parameters.AddWithValue("?", v)
            Next
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                While dr.Read()
                    Dim fila As New DatosListados
                    For i As Integer = 0 To dr.FieldCount - 1
                        Dim campo = GetType(DatosListados).GetProperty(dr.GetName(i), Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                        If campo IsNot Nothing AndAlso Not IsDBNull(dr(i)) Then
                            campo.SetValue(fila, Convert.ChangeType(dr(i), campo.PropertyType))
                        End If
                    Next
                    lista.Add(fila)
                End While
            End Using
        End Using
        Return lista
    End Function

    ''' <summary>The first moment after the range: the day after hasta at 0:00.</summary>
    Private ReadOnly Property finRango As Date
        Get
            Return hasta.Date.AddDays(1)
        End Get
    End Property

    ''' <summary>Stamps the title and range on every row and makes it the listing's result.</summary>
    Private Sub Publicar(ByVal lista As List(Of DatosListados))
        For Each fila As DatosListados In lista
            fila.Texto31 = TituloListado
            fila.Texto36 = desde.ToShortDateString
            fila.Texto37 = hasta.ToShortDateString
        Next
        listaResultado = lista
    End Sub

    ''' <summary>The documents of one kind in the range, optionally of one client, oldest first.</summary>
    Private Function Documentos(ByVal tipo As String, Optional ByVal cliente As Long = -1, Optional ByVal condicion As String = "") As List(Of DatosListados)
        Dim sql As String = "SELECT fecha AS Fecha3, numVenta AS Numerico1, nomCliente AS Texto2, nomEmpleado AS Texto5, formaPago AS Texto6, total AS Numerico4, estado AS Texto4, tipo AS Texto24 FROM ventas WHERE tipo = ? AND fecha >= ? AND fecha < ?" & condicion
        If cliente > -1 Then
            Return LeerFilas(sql & " AND codCliente = ? ORDER BY fecha, numVenta", tipo, desde.Date, finRango, cliente)
        End If
        Return LeerFilas(sql & " ORDER BY fecha, numVenta", tipo, desde.Date, finRango)
    End Function

    ''' <summary>The lines sold in the range, one row per item, with units, amount, cost and profit.</summary>
    Private Function LineasVendidas(ByVal condicion As String, ByVal ParamArray valores() As Object) As List(Of DatosListados)
        Dim parametros As New List(Of Object) From {desde.Date, finRango}
        parametros.AddRange(valores)
        Return LeerFilas("SELECT l.codProducto AS Numerico1, l.descripcion AS Texto3, SUM(l.unidades) AS Numerico2, SUM(l.importe) AS Numerico4, SUM(l.coste * l.unidades) AS Numerico5, SUM(l.importe - l.coste * l.unidades) AS Numerico6 " &
                         "FROM linventas AS l INNER JOIN ventas AS v ON l.numVenta = v.numVenta WHERE v.fecha >= ? AND v.fecha < ?" & condicion &
                         " GROUP BY l.codProducto, l.descripcion ORDER BY SUM(l.importe) DESC", parametros.ToArray)
    End Function
#End Region

#Region "Clientes, proveedores y empleados"
    ''' <summary>The clients with the largest sales in the range.</summary>
    Public Sub CrearListadoTopClientes()
        Publicar(LeerFilas("SELECT codCliente AS Numerico1, nomCliente AS Texto2, COUNT(*) AS Numerico3, SUM(total) AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ? GROUP BY codCliente, nomCliente ORDER BY SUM(total) DESC", desde.Date, finRango))
    End Sub

    ''' <summary>The clients by number of sales in the range.</summary>
    Public Sub CrearListadoRankingFacturacion()
        Publicar(LeerFilas("SELECT codCliente AS Numerico1, nomCliente AS Texto2, COUNT(*) AS Numerico3, SUM(total) AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ? GROUP BY codCliente, nomCliente ORDER BY COUNT(*) DESC, SUM(total) DESC", desde.Date, finRango))
    End Sub

    ''' <summary>The clients' visits in the range: documents, last visit and amount per client.</summary>
    Public Sub CrearListadoClientesVisitasTalleres()
        Publicar(LeerFilas("SELECT codCliente AS Numerico1, nomCliente AS Texto2, COUNT(*) AS Numerico3, MAX(fecha) AS Fecha3, SUM(total) AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ? GROUP BY codCliente, nomCliente ORDER BY nomCliente", desde.Date, finRango))
    End Sub

    ''' <summary>The clients with no sale since desde, with the day of their last one.</summary>
    Public Sub CrearListadoClientesPerdidos()
        Publicar(LeerFilas("SELECT codCliente AS Numerico1, nomCliente AS Texto2, MAX(fecha) AS Fecha3, SUM(total) AS Numerico4 FROM ventas GROUP BY codCliente, nomCliente HAVING MAX(fecha) < ? ORDER BY MAX(fecha)", desde.Date))
    End Sub

    ''' <summary>The average sale of each client in the range; with FacturacionSuperior, only clients above the overall average.</summary>
    Public Sub CrearListadoFacturacionMedia()
        Dim lista = LeerFilas("SELECT codCliente AS Numerico1, nomCliente AS Texto2, COUNT(*) AS Numerico3, SUM(total) AS Numerico4, AVG(total) AS Numerico5 FROM ventas WHERE fecha >= ? AND fecha < ? GROUP BY codCliente, nomCliente ORDER BY AVG(total) DESC", desde.Date, finRango)
        If FacturacionSuperior AndAlso lista.Count > 0 Then
            Dim media As Double = lista.Sum(Function(f) f.Numerico4) / lista.Sum(Function(f) f.Numerico3)
            lista = lista.Where(Function(f) f.Numerico5 > media).ToList
        End If
        Publicar(lista)
    End Sub

    ''' <summary>The clients' phones.</summary>
    Public Sub CrearListadoTelefonosClientes()
        Publicar(LeerFilas("SELECT Codigo AS Numerico1, Nombre AS Texto2, telefono AS Texto3, movil AS Texto4, Email AS Texto5 FROM Clientes ORDER BY Nombre"))
    End Sub

    ''' <summary>The clients to send publicity to: those with an e-mail; with FacturacionSuperior, only those who bought in the range.</summary>
    Public Sub CrearListadoPubliSociales()
        Dim sql As String = "SELECT Codigo AS Numerico1, Nombre AS Texto2, Email AS Texto5, movil AS Texto4 FROM Clientes WHERE Email IS NOT NULL AND Email <> ''"
        If FacturacionSuperior Then
            Publicar(LeerFilas(sql & " AND Codigo IN (SELECT codCliente FROM ventas WHERE fecha >= ? AND fecha < ?) ORDER BY Nombre", desde.Date, finRango))
        Else
            Publicar(LeerFilas(sql & " ORDER BY Nombre"))
        End If
    End Sub

    Public Sub CrearListadoProveedores()
        Publicar(LeerFilas("SELECT codigo_prov AS Numerico1, nombre AS Texto2, cif AS Texto3, telefono AS Texto4, poblacion AS Texto5 FROM proveedores ORDER BY nombre"))
    End Sub

    Public Sub CrearListadoEmpleados()
        Publicar(LeerFilas("SELECT Codigo AS Numerico1, nombre AS Texto2, cif AS Texto3, direccion AS Texto4, localidad AS Texto5 FROM Empleados ORDER BY nombre"))
    End Sub
#End Region

#Region "Documentos de venta"
    ''' <summary>The client's sales of the range (all clients with codCliente -1).</summary>
    Public Sub CrearListadoHistoricoClientes()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, numVenta AS Numerico1, tipo AS Texto24, nomCliente AS Texto2, total AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ? AND (codCliente = ? OR ? = -1) ORDER BY nomCliente, fecha", desde.Date, finRango, codCliente, codCliente))
    End Sub

    Public Sub CrearHistoricoClientes_porFechas()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, numVenta AS Numerico1, tipo AS Texto24, nomCliente AS Texto2, total AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ? AND (codCliente = ? OR ? = -1) ORDER BY fecha, numVenta", desde.Date, finRango, codFiltroCliente, codFiltroCliente))
    End Sub

    ''' <summary>What each client bought in the range, item by item.</summary>
    Public Sub CrearListadoHistoricoClientes_PorProductos()
        Publicar(LeerFilas("SELECT v.nomCliente AS Texto2, l.descripcion AS Texto3, SUM(l.unidades) AS Numerico2, SUM(l.importe) AS Numerico4 FROM linventas AS l INNER JOIN ventas AS v ON l.numVenta = v.numVenta " &
                           "WHERE v.fecha >= ? AND v.fecha < ? AND (v.codCliente = ? OR ? = -1) GROUP BY v.nomCliente, l.descripcion ORDER BY v.nomCliente, l.descripcion", desde.Date, finRango, codFiltroCliente, codFiltroCliente))
    End Sub

    Public Sub CrearListadohistoricoFacturasXEmpleado()
        Publicar(Documentos("FACTURA").OrderBy(Function(f) f.Texto5).ToList)
    End Sub

    Public Sub CrearListadohistoricoAlbaranesXEmpleado()
        Publicar(Documentos("ALBARAN").OrderBy(Function(f) f.Texto5).ToList)
    End Sub

    Public Sub CrearListadohistoricoPresupuestoXEmpleado()
        Publicar(Documentos("PRESUPUESTO").OrderBy(Function(f) f.Texto5).ToList)
    End Sub

    ''' <summary>The work orders of the range, by employee.</summary>
    Public Sub CrearListadoOrdenesTrabajoPorEmpleado()
        Publicar(Documentos("ORDEN").OrderBy(Function(f) f.Texto5).ToList)
    End Sub

    ''' <summary>The credit notes of the range.</summary>
    Public Sub CrearListadoAbonosTalleres()
        Publicar(Documentos("ABONO"))
    End Sub

    ''' <summary>The invoices of the range with IRPF withheld, with the amount withheld.</summary>
    Public Sub CrearListadoIRPF()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, numVenta AS Numerico1, nomCliente AS Texto2, total AS Numerico4, irpf AS Numerico5 FROM ventas WHERE tipo = 'FACTURA' AND irpf <> 0 AND fecha >= ? AND fecha < ? ORDER BY fecha, numVenta", desde.Date, finRango))
    End Sub

    ''' <summary>The sales not yet paid (of one client, or all with codCliente -1).</summary>
    Public Sub CrearListadoVentasPendientes()
        Publicar(Documentos("FACTURA", codCliente, " AND pagada = False").Concat(Documentos("ALBARAN", codCliente, " AND pagada = False")).ToList)
    End Sub

    ''' <summary>
    ''' The invoices (tipoVenta "V" or empty) or delivery notes (tipoVenta "ALBARAN" or "A") of the
    ''' range with their payment state: Texto6 "Pagada" or "Pendiente".
    ''' </summary>
    Public Sub CrearListadoFacturasXEstadoPago()
        Dim tipo As String = If(tipoVenta = "ALBARAN" OrElse tipoVenta = "A", "ALBARAN", "FACTURA")
        Publicar(LeerFilas("SELECT fecha AS Fecha3, numVenta AS Numerico1, nomCliente AS Texto2, total AS Numerico4, IIF(pagada, 'Pagada', 'Pendiente') AS Texto6 FROM ventas WHERE tipo = ? AND fecha >= ? AND fecha < ? ORDER BY pagada, fecha", tipo, desde.Date, finRango))
    End Sub

    ''' <summary>The invoices of the range, one row per invoice, with what was paid of each.</summary>
    Public Sub CrearListadoCobrosFacturasEmitidasTalleres()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, numVenta AS Numerico1, nomCliente AS Texto2, total AS Numerico4, IIF(pagada, total, 0) AS Numerico5, formaPago AS Texto6 FROM ventas WHERE tipo = 'FACTURA' AND fecha >= ? AND fecha < ? ORDER BY fecha, numVenta", desde.Date, finRango))
    End Sub

    ''' <summary>The delivery notes of the range that became invoices, with the invoice's number.</summary>
    Public Sub CrearListadoAlbaranesConvertidosAFactura()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, numVenta AS Numerico1, nomCliente AS Texto2, total AS Numerico4, numFacturaDestino AS Numerico5 FROM ventas WHERE tipo = 'ALBARAN' AND numFacturaDestino IS NOT NULL AND fecha >= ? AND fecha < ? ORDER BY fecha, numVenta", desde.Date, finRango))
    End Sub

    ''' <summary>The sales deleted in the range (by the day they were deleted).</summary>
    Public Sub CrearListadoVentasEliminadas()
        Publicar(LeerFilas("SELECT fechaEliminacion AS Fecha3, numVenta AS Numerico1, tipo AS Texto24, nomCliente AS Texto2, nomEmpleado AS Texto5, total AS Numerico4 FROM ventas WHERE eliminada = True AND fechaEliminacion >= ? AND fechaEliminacion < ? ORDER BY fechaEliminacion", desde.Date, finRango))
    End Sub

    ''' <summary>The invoices of the range charged to an insurer, one row per insurer with its total.</summary>
    Public Sub CrearListadoFacturasAseguradorasTotalizado()
        Publicar(LeerFilas("SELECT a.codAseguradora AS Numerico1, a.nombre AS Texto2, COUNT(*) AS Numerico3, SUM(v.total) AS Numerico4 FROM ventas AS v INNER JOIN Aseguradoras AS a ON v.codAseguradora = a.codAseguradora " &
                           "WHERE v.tipo = 'FACTURA' AND v.fecha >= ? AND v.fecha < ? GROUP BY a.codAseguradora, a.nombre ORDER BY a.nombre", desde.Date, finRango))
    End Sub
#End Region

#Region "Caja y resúmenes por día"
    ''' <summary>The day's sales per employee of the range, for the sales (all kinds but quotes).</summary>
    Public Sub CrearListadoCajaDiariaGeneralxEmpleados_lista()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, nomEmpleado AS Texto5, COUNT(*) AS Numerico3, SUM(total) AS Numerico4 FROM ventas WHERE tipo <> 'PRESUPUESTO' AND fecha >= ? AND fecha < ? AND (codCliente = ? OR ? = -1) GROUP BY fecha, nomEmpleado ORDER BY fecha, nomEmpleado", desde.Date, finRango, codCliente, codCliente))
    End Sub

    Public Sub CrearListadoCajaDiariaGeneralAlbaranesxEmpleados()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, nomEmpleado AS Texto5, COUNT(*) AS Numerico3, SUM(total) AS Numerico4 FROM ventas WHERE tipo = 'ALBARAN' AND fecha >= ? AND fecha < ? GROUP BY fecha, nomEmpleado ORDER BY fecha, nomEmpleado", desde.Date, finRango))
    End Sub

    ''' <summary>Each day's sales and credit notes of the range, per kind of document.</summary>
    Public Sub CrearListadoMovimientosDia()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, tipo AS Texto24, COUNT(*) AS Numerico3, SUM(total) AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ? GROUP BY fecha, tipo ORDER BY fecha, tipo", desde.Date, finRango))
    End Sub

    ''' <summary>Each day's invoices of the range (tipoVenta the kind of document; invoices when empty or "V").</summary>
    Public Sub CrearListadoResumenFacturasDiarias()
        Dim tipo As String = If(tipoVenta = "" OrElse tipoVenta = "V", "FACTURA", tipoVenta)
        Publicar(LeerFilas("SELECT fecha AS Fecha3, COUNT(*) AS Numerico3, SUM(total) AS Numerico4 FROM ventas WHERE tipo = ? AND fecha >= ? AND fecha < ? GROUP BY fecha ORDER BY fecha", tipo, desde.Date, finRango))
    End Sub

    Public Sub CrearListadoResumenFacturasDiariasTalleres()
        CrearListadoResumenFacturasDiarias()
    End Sub

    ''' <summary>The sales of the range per payment method (of one terminal, or all with Terminal -1).</summary>
    Public Sub CrearListadoCuadreXFormasPago()
        Publicar(LeerFilas("SELECT formaPago AS Texto6, COUNT(*) AS Numerico3, SUM(total) AS Numerico4 FROM ventas WHERE tipo <> 'PRESUPUESTO' AND fecha >= ? AND fecha < ? AND (terminal = ? OR ? = -1) GROUP BY formaPago ORDER BY formaPago", desde.Date, finRango, Terminal, Terminal))
    End Sub

    ''' <summary>The sales of the range per hour of the day.</summary>
    Public Sub CrearListadoOcupacionXHoras()
        Dim lista As New List(Of DatosListados)
        For Each grupo In LeerFilas("SELECT hora AS Texto7, total AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ?", desde.Date, finRango).GroupBy(Function(f) Val(Split(f.Texto7 & "", ":")(0))).OrderBy(Function(g) g.Key)
            lista.Add(New DatosListados With {.Numerico1 = grupo.Key, .Texto7 = Format(grupo.Key, "00") & ":00", .Numerico3 = grupo.Count, .Numerico4 = grupo.Sum(Function(f) f.Numerico4)})
        Next
        Publicar(lista)
    End Sub

    ''' <summary>The sales of the range in the order they were made (of one employee, or all with codfiltroempleados -1).</summary>
    Public Sub CrearListadosCronologia()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, hora AS Texto7, numVenta AS Numerico1, tipo AS Texto24, nomEmpleado AS Texto5, nomCliente AS Texto2, total AS Numerico4 FROM ventas WHERE fecha >= ? AND fecha < ? AND (codEmpleado = ? OR ? = -1) ORDER BY fecha, hora", desde.Date, finRango, codfiltroempleados, codfiltroempleados))
    End Sub
#End Region

#Region "Artículos y servicios"
    ''' <summary>The items sold most in the range (TipoItem: products or services; all when empty).</summary>
    Public Sub CrearListadoTopItems()
        If TipoItem = "" Then
            Publicar(LineasVendidas(""))
        Else
            Publicar(LineasVendidas(" AND l.tipoItem = ?", TipoItem))
        End If
    End Sub

    ''' <summary>The sales of one product (codFiltroProductos; all with -1) in the range.</summary>
    Public Sub CrearListadoProductosVendidos()
        Publicar(LineasVendidas(" AND (l.codProducto = ? OR ? = -1)", codFiltroProductos, codFiltroProductos))
    End Sub

    ''' <summary>The sales of one product in the range, of one supplier and section when chosen.</summary>
    Public Sub CrearListadoVentasUnProducto()
        Publicar(LineasVendidas(" AND l.tipoItem = 'P' AND (l.codProducto = ? OR ? = -1) AND (l.idProveedor = ? OR ? = -1) AND (l.idSeccion = ? OR ? <= 0)", codFiltroProductos, codFiltroProductos, codFiltroProveedor, codFiltroProveedor, codFiltroSeccion, codFiltroSeccion))
    End Sub

    Public Sub CrearListadoVentasUnServicio()
        Publicar(LineasVendidas(" AND l.tipoItem = 'S' AND (l.codProducto = ? OR ? = -1)", codFiltroProductos, codFiltroProductos))
    End Sub

    ''' <summary>The services sold in the range, per month.</summary>
    Public Sub CrearListadoVentasServicios()
        Dim lista As New List(Of DatosListados)
        For Each grupo In LeerFilas("SELECT v.fecha AS Fecha3, l.descripcion AS Texto3, l.unidades AS Numerico2, l.importe AS Numerico4 FROM linventas AS l INNER JOIN ventas AS v ON l.numVenta = v.numVenta WHERE l.tipoItem = 'S' AND v.fecha >= ? AND v.fecha < ?", desde.Date, finRango).GroupBy(Function(f) New With {Key .Mes = Format(f.Fecha3, "yyyy-MM"), Key .Servicio = f.Texto3}).OrderBy(Function(g) g.Key.Mes)
            lista.Add(New DatosListados With {.Texto8 = grupo.Key.Mes, .Texto3 = grupo.Key.Servicio, .Numerico2 = grupo.Sum(Function(f) f.Numerico2), .Numerico4 = grupo.Sum(Function(f) f.Numerico4)})
        Next
        Publicar(lista)
    End Sub

    ''' <summary>The profit of each product sold in the range, of one supplier and section when chosen.</summary>
    Public Sub CrearListadoBeneficiosXProductos()
        Publicar(LineasVendidas(" AND l.tipoItem = 'P' AND (l.idProveedor = ? OR ? = -1) AND (l.idSeccion = ? OR ? <= 0)", codFiltroProveedor, codFiltroProveedor, codFiltroSeccion, codFiltroSeccion))
    End Sub

    Public Sub CrearListadoBeneficiosXServicios()
        Publicar(LineasVendidas(" AND l.tipoItem = 'S' AND (l.idSeccion = ? OR ? <= 0)", codFiltroSeccion, codFiltroSeccion))
    End Sub

    ''' <summary>The sales of the range per section, for the chart.</summary>
    Public Sub CrearListadoVentasXSeccionesGraficadas()
        Publicar(LeerFilas("SELECT l.idSeccion AS Numerico1, s.nombre AS Texto2, SUM(l.unidades) AS Numerico2, SUM(l.importe) AS Numerico4 FROM (linventas AS l INNER JOIN ventas AS v ON l.numVenta = v.numVenta) LEFT JOIN FYA_SECCIONES AS s ON l.idSeccion = s.codigo_secc " &
                           "WHERE v.fecha >= ? AND v.fecha < ? GROUP BY l.idSeccion, s.nombre ORDER BY SUM(l.importe) DESC", desde.Date, finRango))
    End Sub

    ''' <summary>The products not sold in the range.</summary>
    Public Sub CrearListadoProductosNoVendidos()
        Publicar(LeerFilas("SELECT Codigo_Cliente AS Numerico1, Nombre AS Texto3, Stock AS Numerico2, Precio_Venta AS Numerico4 FROM Producto WHERE Codigo_Cliente NOT IN (SELECT l.codProducto FROM linventas AS l INNER JOIN ventas AS v ON l.numVenta = v.numVenta WHERE l.tipoItem = 'P' AND v.fecha >= ? AND v.fecha < ?) ORDER BY Nombre", desde.Date, finRango))
    End Sub

    ''' <summary>
    ''' The products registered in the range, of one section when chosen, with only the stock asked
    ''' for (negative, above zero, below the minimum), in the order chosen.
    ''' </summary>
    Public Sub CrearListadoProductosCreacion()
        Dim sql As String = "SELECT Codigo_Cliente AS Numerico1, Codigo AS Texto2, Nombre AS Texto3, Stock AS Numerico2, Stock_Minimo AS Numerico3, Precio_Venta AS Numerico4, Fecha_Alta AS Fecha3 FROM Producto WHERE Fecha_Alta >= ? AND Fecha_Alta < ? AND (Id_Seccion = ? OR ? = -1)"
        If stockNegativo Then sql &= " AND Stock < 0"
        If stockMayorCero Then sql &= " AND Stock > 0"
        If prodBajoMinimo Then sql &= " AND Stock < Stock_Minimo"
        Select Case ordenProductos
            Case "Codigo" : sql &= " ORDER BY Codigo"
            Case "Stock" : sql &= " ORDER BY Stock"
            Case Else : sql &= " ORDER BY Nombre"
        End Select
        Publicar(LeerFilas(sql, desde.Date, finRango, codFiltroProductos, codFiltroProductos))
    End Sub

    ''' <summary>The products with their stock and prices (the stock menu's products listing).</summary>
    Friend Sub CrearListadoProductos()
        Publicar(LeerFilas("SELECT Codigo_Cliente AS Numerico1, Codigo AS Texto2, Nombre AS Texto3, Stock AS Numerico2, Stock_Minimo AS Numerico3, Precio_Coste AS Numerico5, Precio_Venta AS Numerico4 FROM Producto ORDER BY Nombre"))
    End Sub

    ''' <summary>The prices of the products, under the chosen price list's name.</summary>
    Public Sub CrearListadoTarifas()
        Dim lista = LeerFilas("SELECT Codigo_Cliente AS Numerico1, Codigo AS Texto2, Nombre AS Texto3, Precio_Venta AS Numerico4, Porcentaje_IVA AS Numerico5 FROM Producto ORDER BY Nombre")
        Dim nombre = LeerFilas("SELECT nombre AS Texto1 FROM tarifa WHERE id = ?", codTarifa)
        For Each fila In lista
            fila.Texto1 = If(nombre.Count > 0, nombre(0).Texto1, "")
        Next
        Publicar(lista)
    End Sub

    ''' <summary>The stock movements of the range (tipoMov: "Stocks" or empty, all of them).</summary>
    Public Sub CrearListadoStock()
        Publicar(LeerFilas("SELECT Fecha AS Fecha3, Cod_Producto AS Numerico1, Producto AS Texto3, Tipo AS Numerico5, Cantidad AS Numerico2 FROM Movimientos_Stock WHERE Fecha >= ? AND Fecha < ? ORDER BY Fecha", desde.Date, finRango))
    End Sub
#End Region

#Region "Beneficios y gastos"
    ''' <summary>The expenses of the range.</summary>
    Public Sub CrearListadoGastos()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, num_factura AS Texto2, Concepto AS Texto3, Neto AS Numerico2, Impuesto AS Numerico3, importe AS Numerico4 FROM GastosCab WHERE fecha >= ? AND fecha < ? ORDER BY fecha", desde.Date, finRango))
    End Sub

    ''' <summary>Each day of the range: what was sold (not quotes), what was spent, and the difference.</summary>
    Public Sub CrearListadoBeneficios()
        Dim dias As New SortedDictionary(Of Date, DatosListados)
        For Each v In LeerFilas("SELECT fecha AS Fecha3, total AS Numerico2 FROM ventas WHERE tipo <> 'PRESUPUESTO' AND fecha >= ? AND fecha < ?", desde.Date, finRango)
            If Not dias.ContainsKey(v.Fecha3.Date) Then dias(v.Fecha3.Date) = New DatosListados With {.Fecha3 = v.Fecha3.Date}
            dias(v.Fecha3.Date).Numerico2 += v.Numerico2
        Next
        For Each g In LeerFilas("SELECT fecha AS Fecha3, importe AS Numerico3 FROM GastosCab WHERE fecha >= ? AND fecha < ?", desde.Date, finRango)
            If Not dias.ContainsKey(g.Fecha3.Date) Then dias(g.Fecha3.Date) = New DatosListados With {.Fecha3 = g.Fecha3.Date}
            dias(g.Fecha3.Date).Numerico3 += g.Numerico3
        Next
        For Each d In dias.Values
            d.Numerico4 = d.Numerico2 - d.Numerico3
        Next
        Publicar(dias.Values.ToList)
    End Sub
#End Region

#Region "Vales, tarjetas y avisos"
    ''' <summary>The gift cards issued in the range; with FacturacionSuperior, only those not used up.</summary>
    Public Sub CrearListadoTarjetasRegalo()
        Dim sql As String = "SELECT numtarjeta AS Numerico1, fechaEmision AS Fecha3, importe AS Numerico2, ImporteConsumo AS Numerico3, importe - ImporteConsumo AS Numerico4, fechaCaducidad AS Fecha2 FROM TarjetaRegalo WHERE fechaEmision >= ? AND fechaEmision < ?"
        If FacturacionSuperior Then sql &= " AND ImporteConsumo < importe"
        Publicar(LeerFilas(sql & " ORDER BY fechaEmision", desde.Date, finRango))
    End Sub

    ''' <summary>The discount vouchers issued in the range; with FacturacionSuperior, only those still valid at its end.</summary>
    Public Sub CrearListadoEmisionValesDescuento()
        Dim sql As String = "SELECT Codigo AS Numerico1, IdCliente AS Numerico5, Desde AS Fecha3, Hasta AS Fecha2, Vales AS Numerico2, Importe AS Numerico4 FROM Vales WHERE Desde >= ? AND Desde < ?"
        If FacturacionSuperior Then
            Publicar(LeerFilas(sql & " AND Hasta >= ? ORDER BY Desde", desde.Date, finRango, hasta.Date))
        Else
            Publicar(LeerFilas(sql & " ORDER BY Desde", desde.Date, finRango))
        End If
    End Sub

    ''' <summary>The notices of the range.</summary>
    Public Sub CrearListadoAvisos()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, motivo AS Texto3, estado AS Numerico5 FROM Aviso_Actual WHERE fecha >= ? AND fecha < ? ORDER BY fecha", desde.Date, finRango))
    End Sub
#End Region

#Region "Control horario"
    ''' <summary>
    ''' The hours each employee (one, or all with codfiltroempleados -1) clocked in the range, from
    ''' the clock-in and clock-out of each record (MOVIMIENTO); a record without clock-out counts no
    ''' hours.
    ''' </summary>
    Public Sub CrearListadoControlHorarioTotalizado()
        Dim lista As New List(Of DatosListados)
        Dim registros = LeerFilas("SELECT m.CODIGOEMPLEADO AS Numerico1, e.nombre AS Texto2, m.FECHAINICIO AS Fecha1, m.FECHASALIDA AS Fecha2 FROM MOVIMIENTO AS m LEFT JOIN Empleados AS e ON m.CODIGOEMPLEADO = e.Codigo " &
                                  "WHERE m.FECHAINICIO >= ? AND m.FECHAINICIO < ? AND (m.CODIGOEMPLEADO = ? OR ? = -1) ORDER BY e.nombre", desde.Date, finRango, codfiltroempleados, codfiltroempleados)
        For Each grupo In registros.GroupBy(Function(r) New With {Key .Codigo = r.Numerico1, Key .Nombre = r.Texto2})
            Dim horas As Double = grupo.Where(Function(r) r.Fecha2 > r.Fecha1).Sum(Function(r) (r.Fecha2 - r.Fecha1).TotalHours)
            lista.Add(New DatosListados With {.Numerico1 = grupo.Key.Codigo, .Texto2 = grupo.Key.Nombre, .Numerico3 = grupo.Count, .Numerico4 = Math.Round(horas, 2)})
        Next
        Publicar(lista)
    End Sub

    ''' <summary>The program's starts and closes recorded in the range.</summary>
    Public Sub CrearListadoAperturaCierrePrograma()
        Publicar(LeerFilas("SELECT fecha AS Fecha3, tipo AS Texto3, terminal AS Texto4, empleado AS Texto5 FROM AperturasPrograma WHERE fecha >= ? AND fecha < ? ORDER BY fecha", desde.Date, finRango))
    End Sub
#End Region

End Class
