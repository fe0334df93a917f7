' Partial form code that updates a document's status and shows the payment history for an
' invoice-like document. The status methods pick a table and an update string by the document type
' and send one update through the shared connection keyed on the document id. MostrarPagos fills
' the header labels and calls CargarPagos, then shows the payments panel in place of the other
' panels. CargarPagos reads the document row and its linked payments into a DataTable, computes a
' running pending amount per row, binds the table to the grid, and returns the balance and a
' balance message through ByRef arguments.
Partial Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, CargarPagos builds the FROM clause of its payments query from a different set of
    ''' resource strings.
    ''' </summary>
    Private mFiltroAlternativo As Boolean
    ''' <summary>
    ''' Connection shared by the private methods here; CargarPagos uses the connection passed to it
    ''' instead.
    ''' </summary>
    Private mConexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Read only by MostrarPagos, and only to choose the header label texts.
    ''' </summary>
    Private mTipoDocumento As String

    ''' <summary>
    ''' The table and update text both start from defaults. Type 43679 replaces both. Type 37640
    ''' replaces only the table, so the default update text is kept.
    ''' </summary>
    Private Sub ActualizarEstadoDocumento(ByVal idDocumento As Long, ByVal tipo As String)
        Dim tabla As String = Recursos.Cadenas.Obtener(38330)
        Dim valores As String = ""
        valores = Recursos.Cadenas.Obtener(76726)
        If tipo = Recursos.Cadenas.Obtener(43679) Then
            tabla = Recursos.Cadenas.Obtener(76763)
            valores = Recursos.Cadenas.Obtener(76806)
        End If
        If tipo = Recursos.Cadenas.Obtener(37640) Then tabla = Recursos.Cadenas.Obtener(40481)
        ' The WHERE text is resource 8351 with the id appended directly, so only the row with that
        ' id is updated.
        mConexion.Update_BD_Local(tabla, valores, Recursos.Cadenas.Obtener(8351) & idDocumento)
    End Sub

    ''' <summary>
    ''' Same type handling as ActualizarEstadoDocumento. Here the default update text is resource
    ''' 76806, the same text the 43679 branch uses.
    ''' </summary>
    Private Sub RestablecerEstadoDocumento(ByVal idDocumento As Long, ByVal tipo As String)
        Dim tabla As String = Recursos.Cadenas.Obtener(38330)
        Dim valores As String = ""
        valores = Recursos.Cadenas.Obtener(76806)
        If tipo = Recursos.Cadenas.Obtener(43679) Then
            tabla = Recursos.Cadenas.Obtener(76763)
            valores = Recursos.Cadenas.Obtener(76806)
        End If
        If tipo = Recursos.Cadenas.Obtener(37640) Then tabla = Recursos.Cadenas.Obtener(40481)
        Dim resultado As Integer = mConexion.Update_BD_Local(tabla, valores, Recursos.Cadenas.Obtener(8351) & idDocumento)
    End Sub

    ''' <summary>
    ''' The labels depend on the mTipoDocumento field, while the payment query depends on the tipo
    ''' argument. The two can differ.
    ''' </summary>
    Private Sub MostrarPagos(ByVal idFactura As Long, ByVal tipo As String)
        Label66.Text = Recursos.Cadenas.Obtener(44110) & idFactura
        Label67.Text = Recursos.Cadenas.Obtener(24498)
        If mTipoDocumento = Recursos.Cadenas.Obtener(37640) Then
            Label66.Text = Recursos.Cadenas.Obtener(44185) & idFactura
            Label67.Text = Recursos.Cadenas.Obtener(44260)
        End If
        lblNumFacturaCobro.Text = CStr(idFactura)
        Dim total As Double = 0
        lblInfoPendiente.Visible = False
        txtPendiente.Visible = False
        ' lblInfoSaldo.Text is passed to a ByRef parameter. VB copies the property value in and
        ' writes it back after the call, so the message CargarPagos assigns ends up in the label.
        CargarPagos(mConexion, tipo, idFactura, gridPagos, total, lblInfoSaldo.Text)
        ' The label shows the absolute balance. Tag keeps the signed value so callers can still
        ' tell its sign.
        lblTotalSaldo.Text = FormatNumber(Math.Abs(total), Recursos.Configuracion.Decimales)
        lblTotalSaldo.Tag = total
        ' The payments frame is placed at the form origin with the size of frPresupuestos. The
        ' frames below are hidden so it covers the view.
        frPagos.Location = New Point(0, 0)
        frPagos.Size = frPresupuestos.Size
        frPagos.Visible = True
        frRegistroAlbaranes.Visible = False
        Panel6.Visible = False
        frBotonraInferior.Visible = False
    End Sub

    ''' <summary>
    ''' Types other than 37640 use the default three tables. The balance comes from
    ''' CalcularTotalFactura minus CalcularTotalCobrado, not from the grid rows.
    ''' </summary>
    Friend Sub CargarPagos(ByVal conexion As ConexionBD.ConexionBD, ByVal tipo As String, ByVal idFactura As Long, ByVal grid As DataGridView, ByRef saldo As Double, ByRef infoSaldo As String)
        Dim tabla As String = Recursos.Cadenas.Obtener(42894)
        Dim tablaRelacion As String = Recursos.Cadenas.Obtener(44333)
        Dim tablaDocumento As String = Recursos.Cadenas.Obtener(42218)
        If tipo = Recursos.Cadenas.Obtener(37640) Then
            tabla = Recursos.Cadenas.Obtener(42964)
            tablaRelacion = Recursos.Cadenas.Obtener(44356)
            tablaDocumento = Recursos.Cadenas.Obtener(40481)
        End If
        Dim sql As String = ""
        sql = Recursos.Cadenas.Obtener(44379) & tablaDocumento & Recursos.Cadenas.Obtener(44081) & idFactura
        Dim dt As New DataTable
        dt.Columns.Add(Recursos.Cadenas.Obtener(21979))
        dt.Columns.Add(Recursos.Cadenas.Obtener(27864))
        dt.Columns.Add(Recursos.Cadenas.Obtener(22072))
        dt.Columns.Add(Recursos.Cadenas.Obtener(22147))
        dt.Columns.Add(Recursos.Cadenas.Obtener(44466))
        dt.Columns.Add(Recursos.Cadenas.Obtener(22278))
        dt.Columns.Add(Recursos.Cadenas.Obtener(22933))
        dt.Columns.Add(Recursos.Cadenas.Obtener(44477))
        dt.Columns.Add(Recursos.Cadenas.Obtener(44488))
        dt.Columns.Add(Recursos.Cadenas.Obtener(44505))
        dt.Columns.Add(Recursos.Cadenas.Obtener(44522))
        ' The DataTable columns are fixed above. Rows are only filled, and the grid is bound only
        ' after every row is added.
        Dim lector As System.Data.OleDb.OleDbDataReader = conexion.ConsultaBD(sql)
        Dim filtroCliente, origen As String
        Dim pendiente, acumulado, totalFactura, totalCobrado As Double
        Dim filaFactura As DataRow
        ' If the document is found, a header row is added first, with its amount set to zero and
        ' two columns set to -1, so it adds nothing to the running sum.
        If lector.Read() Then
            filaFactura = dt.NewRow()
            ' Amounts are rounded to the configured decimals, half away from zero. For example,
            ' with zero decimals 2.5 becomes 3 and -2.5 becomes -3.
            filaFactura(Recursos.Cadenas.Obtener(22147)) = Math.Round(lector(Recursos.Cadenas.Obtener(28872)), Recursos.Configuracion.Decimales, MidpointRounding.AwayFromZero)
            filaFactura(Recursos.Cadenas.Obtener(21979)) = lector(Recursos.Cadenas.Obtener(44552))
            filaFactura(Recursos.Cadenas.Obtener(22083)) = Format(lector(Recursos.Cadenas.Obtener(22083)), Recursos.Cadenas.Obtener(41083))
            filaFactura(Recursos.Cadenas.Obtener(44466)) = Math.Round(0D, Recursos.Configuracion.Decimales, MidpointRounding.AwayFromZero)
            filaFactura(Recursos.Cadenas.Obtener(44565)) = -1
            filaFactura(Recursos.Cadenas.Obtener(44488)) = -1
            dt.Rows.Add(filaFactura)
        End If
        lector.Close()

        filtroCliente = Recursos.Cadenas.Obtener(44582)
        ' The store filter is added only when a client is set. A store id without a client id is
        ' ignored. The same rule is repeated for the main query below.
        If conexion.idCliente > -1 Then
            filtroCliente = filtroCliente & Recursos.Cadenas.Obtener(44712) & conexion.idCliente
            If conexion.tienda > -1 Then filtroCliente = filtroCliente & Recursos.Cadenas.Obtener(44767) & conexion.tienda
        End If
        origen = tabla & Recursos.Cadenas.Obtener(44816) & tablaRelacion & Recursos.Cadenas.Obtener(44819) & tabla & Recursos.Cadenas.Obtener(44842)
        If mFiltroAlternativo Then origen = Recursos.Cadenas.Obtener(44879) & tabla & Recursos.Cadenas.Obtener(44816) & tablaRelacion & Recursos.Cadenas.Obtener(44912) & tabla & Recursos.Cadenas.Obtener(44969)
        sql = Recursos.Cadenas.Obtener(45008) & origen & Recursos.Cadenas.Obtener(45023) & tabla & Recursos.Cadenas.Obtener(45038) & tabla & Recursos.Cadenas.Obtener(45069) & tabla & Recursos.Cadenas.Obtener(45172) & tabla & Recursos.Cadenas.Obtener(45223) & tabla & Recursos.Cadenas.Obtener(45389) & tabla & Recursos.Cadenas.Obtener(45426) & tabla & Recursos.Cadenas.Obtener(45465) & tabla & Recursos.Cadenas.Obtener(45494) & tabla & Recursos.Cadenas.Obtener(45563) & filtroCliente & Recursos.Cadenas.Obtener(45588) & tabla & Recursos.Cadenas.Obtener(45615) & tabla & Recursos.Cadenas.Obtener(44816) & tablaRelacion & Recursos.Cadenas.Obtener(45676) & idFactura & Recursos.Cadenas.Obtener(45683) & tabla & Recursos.Cadenas.Obtener(45694)
        If conexion.idCliente > -1 Then
            sql = sql & Recursos.Cadenas.Obtener(39150) & tabla & Recursos.Cadenas.Obtener(45717) & conexion.idCliente
            If conexion.tienda > -1 Then sql = sql & Recursos.Cadenas.Obtener(39150) & tabla & Recursos.Cadenas.Obtener(45742) & conexion.tienda
        End If
        sql = sql & Recursos.Cadenas.Obtener(45761) & tabla & Recursos.Cadenas.Obtener(45782)
        lector = conexion.ConsultaBD(sql)
        Dim fila As DataRow
        While lector.Read()
            fila = dt.NewRow()
            fila(Recursos.Cadenas.Obtener(21979)) = lector(Recursos.Cadenas.Obtener(21979))
            fila(Recursos.Cadenas.Obtener(22083)) = Format(lector(Recursos.Cadenas.Obtener(22083)), Recursos.Cadenas.Obtener(41083))
            fila(Recursos.Cadenas.Obtener(45809)) = Math.Round(lector(Recursos.Cadenas.Obtener(45809)), Recursos.Configuracion.Decimales, MidpointRounding.AwayFromZero)
            fila(Recursos.Cadenas.Obtener(44466)) = Math.Round(lector(Recursos.Cadenas.Obtener(44466)), Recursos.Configuracion.Decimales, MidpointRounding.AwayFromZero)
            fila(Recursos.Cadenas.Obtener(22278)) = lector(Recursos.Cadenas.Obtener(45818))
            fila(Recursos.Cadenas.Obtener(27864)) = lector(Recursos.Cadenas.Obtener(27864))
            fila(Recursos.Cadenas.Obtener(45829)) = lector(Recursos.Cadenas.Obtener(45829))
            fila(Recursos.Cadenas.Obtener(45852)) = lector(Recursos.Cadenas.Obtener(44488))
            fila(Recursos.Cadenas.Obtener(44505)) = lector(Recursos.Cadenas.Obtener(44505))
            fila(Recursos.Cadenas.Obtener(44522)) = lector(Recursos.Cadenas.Obtener(44522))
            dt.Rows.Add(fila)
        End While
        lector.Close()

        pendiente = 0
        acumulado = 0
        ' Rows whose resource-45809 column is null keep the previous pending value. Otherwise the
        ' resource-44466 amount is added to the running total. A positive 45809 value resets
        ' pending to the total minus that value, and a value of zero or less just adds the amount.
        ' Example: amounts 100 and 30 with 45809 values 100 and 0 give pending 0, then 30.
        For Each filaPago As DataRow In dt.Rows
            If Not IsDBNull(filaPago(Recursos.Cadenas.Obtener(45809))) Then
                acumulado = acumulado + filaPago(Recursos.Cadenas.Obtener(44466))
                If filaPago(Recursos.Cadenas.Obtener(45809)) > 0 Then
                    pendiente = acumulado - filaPago(Recursos.Cadenas.Obtener(45809))
                Else
                    pendiente = pendiente + filaPago(Recursos.Cadenas.Obtener(44466))
                End If
            End If
            filaPago(Recursos.Cadenas.Obtener(45818)) = Math.Round(pendiente, Recursos.Configuracion.Decimales, MidpointRounding.AwayFromZero)
            ' The payment method name is looked up only for rows that have a method id.
            If Not IsDBNull(filaPago(Recursos.Cadenas.Obtener(22836))) Then filaPago(Recursos.Cadenas.Obtener(45869)) = ObtenerNombreFormaPago(CLng(filaPago(Recursos.Cadenas.Obtener(22836))))
        Next

        totalFactura = 0
        totalFactura = CalcularTotalFactura(idFactura, tipo)
        totalCobrado = 0
        totalCobrado = CalcularTotalCobrado(idFactura, tipo, conexion)
        saldo = totalFactura - totalCobrado
        grid.DataSource = dt
        ' The message depends on the sign of the last row's pending value, not on the returned
        ' balance.
        If pendiente < 0 Then
            infoSaldo = Recursos.Cadenas.Obtener(45880)
        Else
            infoSaldo = Recursos.Cadenas.Obtener(45911)
        End If
    End Sub
End Class
