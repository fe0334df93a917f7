Imports System.Data.OleDb

''' <summary>
''' The sales documents as the module keeps them: each document (invoice, quote, delivery note,
''' credit note...) is a row of ventas, numbered in one sequence, with its lines in DetallesVentas.
''' </summary>
Partial Public Module Principal

    Friend Const TIPO_FACTURA As String = "FACTURA"
    Friend Const TIPO_PRESUPUESTO As String = "PRESUPUESTO"
    Friend Const TIPO_ALBARAN As String = "ALBARAN"
    Friend Const TIPO_ABONO As String = "ABONO"
    Friend Const ESTADO_PENDIENTE As String = "PENDIENTE"
    Friend Const ESTADO_COBRADA As String = "COBRADA"
    Friend Const ESTADO_FACTURADO As String = "FACTURADO"

    ''' <summary>Runs SQL whose values go as parameters (? in order); gives the rows touched.</summary>
    Friend Function EjecutarSQL(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As Integer
        Using cmd As OleDbCommand = ComandoSQL(bd, sql, valores)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Reads SQL whose values go as parameters (? in order).</summary>
    Friend Function ConsultaSQL(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim tabla As New DataTable
        Using cmd As OleDbCommand = ComandoSQL(bd, sql, valores)
            Using lector As OleDbDataReader = cmd.ExecuteReader()
                tabla.Load(lector)
            End Using
        End Using
        Return tabla
    End Function

    Private Function ComandoSQL(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal valores() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, bd.conexion)
        For Each valor As Object In valores
            cmd.Parameters.AddWithValue("?", If(valor, DBNull.Value))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' The number the next sales document takes: one sequence for every kind, so a number names one
    ''' document (the kind and the reservation flag the callers pass do not change it).
    ''' </summary>
    Friend Function ObtenerNumVenta(ByVal bd As ConexionBD.ConexionBD, ByVal tipoVenta As Object, Optional ByVal reservar As Boolean = False) As Long
        Return CLng(bd.ConsultaBD_Rapida("SELECT MAX(numVenta) FROM ventas", 0)) + 1
    End Function

    ''' <summary>The date of a quote (Nothing-date when there is none).</summary>
    Friend Function obtenerFecha_PresupuestoFactura(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal tipoVenta As Object) As Date
        Dim datos As DataTable = ConsultaSQL(bd, "SELECT fecha FROM ventas WHERE numVenta = ?", numPresupuesto)
        If datos.Rows.Count = 0 OrElse IsDBNull(datos.Rows(0)(0)) Then Return Date.Today
        Return CDate(datos.Rows(0)(0))
    End Function

    ''' <summary>Whether the quote can be invoiced: it exists, is a quote and is not invoiced yet.</summary>
    Friend Function convertirPresupuesto_Comprobacion(ByVal tipoVenta As Object, ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long,
                                                      ByVal numFactura As Long, ByVal fecha As Date) As Boolean
        Dim datos As DataTable = ConsultaSQL(bd, "SELECT tipo, estado FROM ventas WHERE numVenta = ?", numPresupuesto)
        If datos.Rows.Count = 0 Then Return False
        Return UCase("" & datos.Rows(0)("tipo").ToString()) = TIPO_PRESUPUESTO AndAlso UCase("" & datos.Rows(0)("estado").ToString()) <> ESTADO_FACTURADO
    End Function

    ''' <summary>
    ''' Makes the invoice numFactura out of the quote: its header (customer, amounts, the quote it
    ''' comes from) and its lines; the products' stock goes down by the units invoiced.
    ''' </summary>
    Friend Function convertirPresupuesto_FacturaElectronica(ByVal tipoVenta As Object, ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long,
                                                            ByVal numFactura As Long, ByVal fechaFactura As Date) As Boolean
        Dim insertadas As Integer = EjecutarSQL(bd, "INSERT INTO ventas (numVenta, tipo, fecha, hora, codCliente, nomCliente, total, Observacion, estado, nomEmpleado, " &
                                                    "baseImponible, cuotaIva, descuento, porcentajeIrpf, irpf, porcentajeRE, recargo, numOrigen) " &
                                                    "SELECT ?, ?, ?, ?, codCliente, nomCliente, total, Observacion, ?, nomEmpleado, baseImponible, cuotaIva, descuento, " &
                                                    "porcentajeIrpf, irpf, porcentajeRE, recargo, numVenta FROM ventas WHERE numVenta = ?",
                                                numFactura, TIPO_FACTURA, fechaFactura.Date, fechaFactura.ToString("HH:mm"), ESTADO_PENDIENTE, numPresupuesto)
        If insertadas <> 1 Then Return False
        EjecutarSQL(bd, "INSERT INTO DetallesVentas (numVenta, codigo, referencia, descripcion, precio, cantidad, importe, impuesto, tipoIva, descuento, tipo, idEquipamiento) " &
                        "SELECT ?, codigo, referencia, descripcion, precio, cantidad, importe, impuesto, tipoIva, descuento, tipo, idEquipamiento FROM DetallesVentas WHERE numVenta = ?",
                    numFactura, numPresupuesto)
        For Each linea As DataRow In ConsultaSQL(bd, "SELECT codigo, cantidad FROM DetallesVentas WHERE numVenta = ? AND tipo = 'P'", numFactura).Rows
            EjecutarSQL(bd, "UPDATE Producto SET Stock = ? WHERE Codigo = ?", ObtenerStock(bd, linea("codigo")) - CDbl(linea("cantidad")), "" & linea("codigo").ToString())
        Next
        Return True
    End Function

    ''' <summary>Marks the quote as invoiced.</summary>
    Friend Function convertirPresupuesto_ModificarFactura(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal tipoVenta As Object) As Boolean
        Return EjecutarSQL(bd, "UPDATE ventas SET estado = ? WHERE numVenta = ?", ESTADO_FACTURADO, numPresupuesto) = 1
    End Function

    ''' <summary>The sales history is the ventas table itself, which the two steps before already brought up to date.</summary>
    Friend Function convertirPresupuesto_Historial(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal tipoVenta As Object) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Turns a quote into an invoice, as convertirPresupuesto_Pedido turns it into an order: the
    ''' check, the invoice, the quote marked invoiced and its history.
    ''' </summary>
    Public Function convertirPresupuesto_Factura(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long,
                                                 ByVal tipoVenta As Object, Optional ByVal _empAcceso As Object = Nothing,
                                                 Optional ByVal fechaFactura As Date = #1/1/1900#) As Boolean
        If TypeOf _empAcceso Is PermisosEmpleado.PermisosEmpleado Then empAcceso = _empAcceso
        If fechaFactura < #1/1/2000# Then fechaFactura = obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)
        If Not convertirPresupuesto_Comprobacion(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then Return False
        If Not convertirPresupuesto_FacturaElectronica(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then Return False
        Return convertirPresupuesto_ModificarFactura(bd, numPresupuesto, tipoVenta) AndAlso convertirPresupuesto_Historial(bd, numPresupuesto, tipoVenta)
    End Function

    ''' <summary>
    ''' A payment or charge of a sales document (what the collection and the till record): one row of
    ''' MovimientosVentas; the document is collected once what was paid of it reaches its total.
    ''' </summary>
    Friend Sub GuardarMovimientoVenta(ByVal bd As ConexionBD.ConexionBD, ByVal tipoVenta As Object, ByVal numVenta As Long, ByVal fecha As Object,
                                      ByVal formaPago As Object, ByVal concepto As Object, ByVal empleado As Long, ByVal debe As Double, ByVal haber As Double,
                                      Optional ByVal documento As Object = Nothing)
        EjecutarSQL(bd, "INSERT INTO MovimientosVentas (numVenta, tipo, fecha, formaPago, concepto, empleado, debe, haber) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                    numVenta, "" & tipoVenta, CDate(fecha), "" & formaPago, "" & concepto, empleado, debe, haber)
        Dim venta As DataTable = ConsultaSQL(bd, "SELECT total FROM ventas WHERE numVenta = ?", numVenta)
        If venta.Rows.Count > 0 AndAlso Not IsDBNull(venta.Rows(0)(0)) AndAlso ImporteCobrado(bd, numVenta) >= CDbl(venta.Rows(0)(0)) Then
            EjecutarSQL(bd, "UPDATE ventas SET estado = ?, fechaCobro = ?, formaPago = ? WHERE numVenta = ?", ESTADO_COBRADA, CDate(fecha), "" & formaPago, numVenta)
        End If
    End Sub

    ''' <summary>What has been paid of a sales document.</summary>
    Friend Function ImporteCobrado(ByVal bd As ConexionBD.ConexionBD, ByVal numVenta As Long) As Double
        Dim pagado As DataTable = ConsultaSQL(bd, "SELECT SUM(haber) - SUM(debe) FROM MovimientosVentas WHERE numVenta = ?", numVenta)
        Return If(IsDBNull(pagado.Rows(0)(0)), 0, CDbl(pagado.Rows(0)(0)))
    End Function

    ''' <summary>The name of a customer by its code ("" when there is none).</summary>
    Friend Function devolverNombreCliente(ByVal bd As ConexionBD.ConexionBD, ByVal codCliente As Long) As String
        Dim cliente As DataTable = ConsultaSQL(bd, "SELECT nombre FROM Clientes WHERE codigo_cli = ?", codCliente)
        If cliente.Rows.Count = 0 Then Return ""
        Return "" & cliente.Rows(0)(0).ToString()
    End Function

End Module
