Imports System.Data.OleDb

'consultas con parametros de los formularios de gastos
Module ConsultasGastos

    ''' <summary>
    ''' OLE DB binds parameters by position, not by name, so the values must come in the same order
    ''' as the ? marks in the SQL. A Nothing value is sent as DBNull.Value so that it is stored as a
    ''' database null.
    ''' </summary>
    Friend Function CrearComando(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal valores() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, bd.conexion)
        For Each v As Object In valores
            cmd.Parameters.AddWithValue("?", If(v Is Nothing, DBNull.Value, v))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' The ParamArray lets callers write the query values inline after the SQL text, and every
    ''' query in this module goes through this method.
    ''' </summary>
    Friend Function Tabla(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(CrearComando(bd, sql, valores))
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Returns the number of rows affected by the statement.
    ''' </summary>
    Friend Function Ejecutar(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As Integer
        Using cmd As OleDbCommand = CrearComando(bd, sql, valores)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' Only the first column of the first row is read. A database null becomes Nothing, so callers
    ''' can write If(Valor(...), default) to supply a fallback value.
    ''' </summary>
    Friend Function Valor(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As Object
        Using cmd As OleDbCommand = CrearComando(bd, sql, valores)
            Dim v As Object = cmd.ExecuteScalar()
            Return If(IsDBNull(v), Nothing, v)
        End Using
    End Function

    'numero de gasto siguiente al ultimo grabado
    Friend Function SiguienteNumero(ByVal bd As ConexionBD.ConexionBD, ByVal tabla As String, ByVal campo As String) As Long
        ' On an empty table, MAX returns null, which becomes Nothing and then 0, so the first
        ' number is 1. With 41 as the current maximum, the result is 42. The table and column
        ' names are joined into the text because identifiers cannot be passed as parameters.
        Return CLng(If(Valor(bd, "SELECT MAX(" & campo & ") FROM " & tabla), 0)) + 1
    End Function

    'importe escrito con coma o punto decimal
    Friend Function LeerImporte(ByVal texto As String) As Double
        Dim d As Double
        ' Dots are turned into commas before parsing with es-ES, where the comma is the decimal
        ' separator, so "12.5" and "12,5" both give 12.5. When the parse fails, TryParse leaves d
        ' at 0, so unreadable text returns 0.
        Double.TryParse(Replace(Trim(texto), ".", ","), Globalization.NumberStyles.Any, New Globalization.CultureInfo("es-ES"), d)
        Return d
    End Function

    'panel tactil con un boton por fila (texto = columna 1, valor = columna 0)
    Friend Sub LlenarPanel(ByVal panel As PanelTactil.PanelTactil, ByVal filas As DataTable, ByVal pulsar As PanelTactil.ObjetoPanel.ClickBotonEventHandler)
        ' Every button shares the same click handler. The handler tells the buttons apart by
        ' Valor, which holds column 0 of the row.
        Dim lista As New List(Of Object)
        For Each fila As DataRow In filas.Rows
            Dim boton As New PanelTactil.ObjetoPanel
            boton.TextoBoton = CStr(fila(1))
            boton.Valor = fila(0)
            boton.ColorBoton = Color.WhiteSmoke
            boton.ColorMarcoBoton = Color.Silver
            AddHandler boton.ClickBoton, pulsar
            lista.Add(boton)
        Next
        panel.MostrarLista(lista)
    End Sub

    'gastos que cumplen los criterios, con los nombres de columna de las listas de historico y devolucion
    Friend Function ListaGastos(ByVal bd As ConexionBD.ConexionBD, ByVal cs As CriteriosBusqueda) As DataTable
        ' cs.Condicion adds its values to this list while it builds the WHERE text, so the
        ' parameters line up with its ? marks. Several columns appear twice under different
        ' aliases so that both the history list and the refund list can bind to the same table.
        Dim valores As New List(Of Object)
        Dim sql As String = "SELECT g.numGasto, g.num_factura, g.num_factura AS Numero, g.fecha, g.codProveedor, p.nombre AS nomProveedor, g.Concepto, " &
            "g.estado, g.estado AS estGastosCab, f.Nombre AS nomFormaPago, f.Nombre AS nomFPago, g.fecha_estimada_pago, g.fecha_estimada_pago AS fechaEstimadaPago, " &
            "g.tipo, g.Neto, g.Neto AS importe_bruto, g.Impuesto, g.Impuesto AS total_iva, g.RecargoEquiv, g.importe, g.deuda_actual, g.importe - g.deuda_actual AS pagado_gasto, " &
            "g.devuelto, g.nomArchivo, g.prevision, g.GastoLaboral, IIf(g.GastoLaboral, 'Laboral', 'Fiscal') AS nom_tipo_gasto, IIf(g.GastoLaboral, 'Laboral', 'Fiscal') AS NomTipoGasto, g.ObsGasto " &
            "FROM (GastosCab g LEFT JOIN proveedores p ON g.codProveedor = p.codigo_prov) LEFT JOIN FormasPago f ON g.codFPago = f.IdFormaPago WHERE " & cs.Condicion(valores)
        ' With Prevision set, the rows are sorted by estimated payment date. Otherwise the newest
        ' expense number comes first.
        Return Tabla(bd, sql & " ORDER BY " & If(cs.Prevision, "g.fecha_estimada_pago", "g.numGasto DESC"), valores.ToArray)
    End Function

    'pagos (tipo P) y devoluciones (tipo D) de un gasto
    Friend Function MovimientosGasto(ByVal bd As ConexionBD.ConexionBD, ByVal numGasto As Long) As DataTable
        ' Observacion is worked out from tipo. A 'D' row shows as Devolución, and any other value
        ' shows as Pago.
        Return Tabla(bd, "SELECT m.num_pago, m.FechaEmision, m.FechaEmision AS Fecha, m.FechaEmision AS fecha, f.Nombre AS nomFormaPago, f.Nombre AS nomFPago, " &
                     "f.Nombre AS forma_pago, m.Pagado, m.Pagado AS Importe, m.Pagado AS Pago, m.codEmpleado, m.nombre, m.nombre AS nomEmpleado, m.nombre AS cod_empleado, " &
                     "m.tipo, IIf(m.tipo = 'D', 'Devolución', 'Pago') AS Observacion, g.num_factura, g.importe AS total_factura, g.importe AS totalFactura, g.deuda_actual AS Deuda " &
                     "FROM (GastosPagos m INNER JOIN GastosCab g ON m.numGasto = g.numGasto) LEFT JOIN FormasPago f ON m.codFPago = f.IdFormaPago " &
                     "WHERE m.numGasto = ? ORDER BY m.num_pago", numGasto)
    End Function

    'lineas de impuesto de un gasto
    Friend Function ImpuestosGasto(ByVal bd As ConexionBD.ConexionBD, ByVal numGasto As Long) As DataTable
        Return Tabla(bd, "SELECT numGasto, indice, Neto, Neto AS base_iva_det, Impuesto, Impuesto AS nomimp_det, importe_de_impuesto, importe_de_impuesto AS cuota_iva_det, " &
                     "RecargoEquiv, TipoRecargoEquiv, TotalImpuestos, TotalImpuestos AS total_iva_det FROM GastosDet WHERE numGasto = ? ORDER BY indice", numGasto)
    End Function

    'graba un pago (P) o una devolucion (D) y recalcula la deuda, lo devuelto y el estado del gasto
    Friend Sub GrabarMovimiento(ByVal bd As ConexionBD.ConexionBD, ByVal numGasto As Long, ByVal fecha As Date, ByVal codFPago As Object,
                                ByVal cantidad As Double, ByVal tipo As String, ByVal codEmpleado As Object, ByVal nomEmpleado As String)
        ' The header is recalculated right after the insert, so the header's debt and state
        ' already include the new movement.
        Ejecutar(bd, "INSERT INTO GastosPagos (num_pago, numGasto, FechaEmision, codFPago, Pagado, tipo, codEmpleado, nombre) VALUES (?,?,?,?,?,?,?,?)",
                 SiguienteNumero(bd, "GastosPagos", "num_pago"), numGasto, fecha, codFPago, cantidad, tipo, codEmpleado, nomEmpleado)
        RecalcularGasto(bd, numGasto)
    End Sub

    Friend Sub EliminarMovimiento(ByVal bd As ConexionBD.ConexionBD, ByVal numPago As Long)
        ' numGasto is read before the delete, because the row is gone afterwards. When the payment
        ' does not exist, nothing is recalculated.
        Dim numGasto As Object = Valor(bd, "SELECT numGasto FROM GastosPagos WHERE num_pago = ?", numPago)
        Ejecutar(bd, "DELETE FROM GastosPagos WHERE num_pago = ?", numPago)
        If numGasto IsNot Nothing Then RecalcularGasto(bd, CLng(numGasto))
    End Sub

    Friend Sub RecalcularGasto(ByVal bd As ConexionBD.ConexionBD, ByVal numGasto As Long)
        ' A missing header counts as a total of 0.
        Dim total As Double = CDbl(If(Valor(bd, "SELECT importe FROM GastosCab WHERE numGasto = ?", numGasto), 0))
        Dim pagado As Double = CDbl(If(Valor(bd, "SELECT SUM(Pagado) FROM GastosPagos WHERE numGasto = ? AND tipo = 'P'", numGasto), 0))
        Dim devuelto As Double = CDbl(If(Valor(bd, "SELECT SUM(Pagado) FROM GastosPagos WHERE numGasto = ? AND tipo = 'D'", numGasto), 0))
        ' Only type P rows reduce the debt, while type D rows are added into devuelto. For
        ' example, a total of 100 with payments of 60 and 40 gives deuda 0 and the state Pagado,
        ' and a refund of 10 only sets devuelto to 10. Rounding to 2 decimals stops tiny
        ' floating-point leftovers from keeping the expense Pendiente.
        Dim deuda As Double = Math.Round(total - pagado, 2)
        Ejecutar(bd, "UPDATE GastosCab SET deuda_actual = ?, devuelto = ?, estado = ?, prevision = ? WHERE numGasto = ?",
                 deuda, devuelto, If(deuda <= 0, "Pagado", "Pendiente"), False, numGasto)
    End Sub

    Friend Sub EliminarGasto(ByVal bd As ConexionBD.ConexionBD, ByVal numGasto As Long)
        ' The payment and detail rows are deleted before the header row.
        Ejecutar(bd, "DELETE FROM GastosPagos WHERE numGasto = ?", numGasto)
        Ejecutar(bd, "DELETE FROM GastosDet WHERE numGasto = ?", numGasto)
        Ejecutar(bd, "DELETE FROM GastosCab WHERE numGasto = ?", numGasto)
    End Sub

    'coloca un panel flotante del tamaño de sus controles en el centro de su contenedor
    Friend Sub MostrarPanel(ByVal panel As Control)
        ' The size starts from the panel's current size and grows to fit each child plus a 6-pixel
        ' margin, so the panel never shrinks here.
        Dim ancho As Integer = panel.Width, alto As Integer = panel.Height
        For Each c As Control In panel.Controls
            ancho = Math.Max(ancho, c.Right + 6)
            alto = Math.Max(alto, c.Bottom + 6)
        Next
        panel.Size = New Size(ancho, alto)
        If panel.Parent IsNot Nothing Then
            ' Integer division centres the panel, so a 300-wide panel in an 800-wide parent sits
            ' at x = 250. Math.Max keeps the panel from going past the top-left corner when it is
            ' larger than its parent.
            panel.Location = New Point(Math.Max(0, (panel.Parent.ClientSize.Width - ancho) \ 2), Math.Max(0, (panel.Parent.ClientSize.Height - alto) \ 2))
        End If
        panel.Visible = True
        panel.BringToFront()
    End Sub

    Friend Function Suma(ByVal dt As DataTable, ByVal columna As String) As Double
        ' An empty filter sums every row. When there are no rows or only nulls, Compute returns
        ' DBNull, and this method then returns 0.
        Dim s As Object = dt.Compute("SUM(" & columna & ")", "")
        Return If(IsDBNull(s), 0, CDbl(s))
    End Function

End Module
