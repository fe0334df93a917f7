' Builds a payment-method reconciliation listing for workshop sales. Using one OleDb connection,
' it loads a DataTable through an adapter and appends rows from five queries over the shared
' desde, hasta, idCliente, tienda and Terminal filters. Those queries cover invoices with negative
' extra quantity, invoices with positive extra quantity, credited invoices, payments dated in the
' range, and transfers. While adding rows it keeps two running totals. The adapter then inserts
' the added rows, and a single summary row with both totals and the rounding amount goes into
' totalesxterminalporempresa. The totals are written only after every query has run, and the
' connection is closed in the Finally block whatever happens.
Option Explicit On
Imports System.Data.OleDb

Partial Public Class GenerarListado

    Public Sub CrearListadoCuadreXFormasPagoTalleres()
        Dim sSQL As String
        Dim myConsulta As OleDbCommand
        ' CONTA3 carries the temporary-table work, the adapter Fill/Update and the final insert;
        ' the report queries go through ConsultaBD_DataTableReader instead.
        Dim CONTA3 As OleDbConnection = AbrirConexion()
        Try
        ' Runs on the same connection before Fill, so Fill sees the state this call leaves behind.
        BorrarTemporales(CONTA3)
        ' BaseImponible becomes the Total column of the summary row and difBaseImponible becomes
        ' Cobrado; both start at zero and are only changed inside the loops below.
        Dim BaseImponible = 0#
        Dim difBaseImponible = 0#
        Dim dS As New DataTable
        ' The select command gives dS its column layout (Fecha, FormaPago, Cliente, Importe,
        ' Pagado, Referencia and so on) that every loop writes into.
        Dim dA As New OleDbDataAdapter(CADENA_SELECT_FORMAS_PAGO_TALLERES, CONTA3)
        Dim Datacmd As New OleDbCommandBuilder(dA)
        ' Only an insert command is set, so dA.Update writes just the rows added with Rows.Add
        ' (state Added); rows loaded by Fill stay Unchanged and are not sent back. The True
        ' argument makes the parameters take column names.
        dA.InsertCommand = Datacmd.GetInsertCommand(True)
        Dim rows As Integer = dA.Fill(dS)
        ' Query one takes payment lines of invoices dated in the range whose extra quantity
        ' cantidad1 is below zero, with the base negated. Because the WHERE tests cantidad1,
        ' invoices with no campos_extra_ventas record drop out despite the left join.
        sSQL = "select dias_pago_clientes.idVenta,ventas.fecha as FechaFactura, ventas.idCliente,clientes.nombre," &
        "(TotalBaseImponibleFormaPago*-1) as TotalBaseImponibleFormaPago, dias_pago_clientes.IdFormaPago ,dias_pago_clientes.formapago, ventas.Serie,ventas.NumeroFactura as NF,dias_pago_clientes.Fecha,campos_extra_ventas.cantidad1 as Importe,ventas.matricula " &
        "from " & NOMBRETABLAVENTASTALLERES & " ventas left join campos_extra_ventas ON  (ventas.IdVenta=campos_extra_ventas.IdVenta and ventas.Terminal=campos_extra_ventas.Terminal) ,dias_pago_clientes,clientes " &
        "where ventas.fecha between " & Format(desde, FormatoFechaSQL) & " and " & Format(hasta, FormatoFechaSQL) & " AND campos_extra_ventas.cantidad1<0 AND dias_pago_clientes.IdVenta=ventas.IdVenta AND clientes.IdCliente=ventas.IdCliente"
        'OJO NO VALE PARA LAS FECHAS DE LAS FORMAS DE PAGO
        If idCliente > -1 Then
            ' Customer and store filters are appended only when a customer is chosen; the store
            ' filter never applies on its own. The values are concatenated into the SQL text.
            sSQL = sSQL & " and ventas.IdCliente=" & idCliente & " and dias_pago_clientes.IdCliente=" & idCliente & " and clientes.IdCliente=" & idCliente & " and clientes.IdCliente=" & idCliente
            If tienda > -1 Then sSQL = sSQL & " and ventas.tienda=" & tienda & " and dias_pago_clientes.tienda=" & tienda & " and clientes.tienda=" & tienda & " and ventas.tienda=" & tienda
        End If
        ' Filters by the terminal stored in campos_extra_ventas, not by the sale's own terminal
        ' column.
        If Terminal > -1 Then sSQL = sSQL & " and (campos_extra_ventas.Terminal=" & Terminal & ")"
        ' Ordering by invoice number puts all payment lines of one invoice next to each other,
        ' which the ultimaFactura check below relies on.
        sSQL = sSQL & " ORDER BY ventas.NumeroFactura"
        ' -1 as the starting value means the first row never counts as a repeat of the previous
        ' invoice.
        Dim ultimaFactura As Double = -1
        Dim TB_la_consulta As DataTableReader = ConsultaBD_DataTableReader(sSQL)
        Dim BaseImponibleMenos As Double
        Dim fila As DataRow
        Dim formaapago As String
        While TB_la_consulta.Read
            fila = dS.NewRow
            fila("Fecha") = TB_la_consulta("FechaFactura")
            fila("idCliente") = TB_la_consulta("idCliente")
            formaapago = IIf(IsDBNull(TB_la_consulta("FormaPago")), "FORMA DE PAGO NO DEFINIDA", TB_la_consulta("FormaPago"))
            ' For customer ids -4 and -2 only the label changes, with the prefix chosen by the
            ' sign of idVenta. Every other customer adds the row's cantidad1 into
            ' difBaseImponible; in this query that value is negative, so the total falls.
            If TB_la_consulta("idCliente") = -4 Or TB_la_consulta("idCliente") = -2 Then
                If TB_la_consulta("idVenta") >= 0 Then
                    formaapago = DESCRIPCION_VENTA_CONTADO & formaapago
                Else
                    formaapago = DESCRIPCION_VENTA_REGISTRADORA_ABONOS & formaapago
                End If
            Else
                difBaseImponible = difBaseImponible + TB_la_consulta("Importe")
            End If
            fila("FormaPago") = formaapago
            fila("Cliente") = CADENA_FACTURAS_PENDIENTES
            fila("IdFormadePago") = TB_la_consulta("IdFormaPago")
            fila("NF") = TB_la_consulta("NF")
            fila("Serie") = TB_la_consulta("Serie")
            ' The base is counted once per invoice. If invoice 120 has two payment lines with base
            ' 50, the first row gets Importe -50 and BaseImponible drops by 50, while the second
            ' row gets 0.
            If TB_la_consulta("NF") = ultimaFactura Then
                fila("Importe") = 0
            Else
                ' The base enters BaseImponible before the idVenta check below, so a row with a
                ' negative idVenta shows Importe 0 but its amount still counts in the total.
                BaseImponible = BaseImponible + TB_la_consulta("TotalBaseImponibleFormaPago")
                fila("Importe") = TB_la_consulta("TotalBaseImponibleFormaPago")
            End If
            ultimaFactura = TB_la_consulta("NF")
            ' Pagado receives the payment line's idVenta, not an amount.
            fila("Pagado") = TB_la_consulta("idVenta")
            If TB_la_consulta("idVenta") < 0 Then fila("Importe") = 0
            fila("NombreCliente") = TB_la_consulta("nombre")
            If Not IsDBNull(TB_la_consulta("matricula")) Then
                ' CargarDatosVehiculo fills descripcionVehiculo, which is read on the next line,
                ' so the two calls must stay in this order. Only this first loop loads vehicle
                ' data.
                CargarDatosVehiculo(TB_la_consulta("matricula"))
                fila("modelo") = descripcionVehiculo
            End If
            dS.Rows.Add(fila)
        End While
        TB_la_consulta.Close()
        ' Query two mirrors query one for invoices with positive cantidad1, keeps the base's sign
        ' and labels the rows DESCRIPCION_DIFERENCIAS_REDONDEO.
        sSQL = "select dias_pago_clientes.idVenta,ventas.fecha as FechaFactura, ventas.idCliente,clientes.nombre," &
        "(TotalBaseImponibleFormaPago) as TotalBaseImponibleFormaPago, dias_pago_clientes.IdFormaPago ,dias_pago_clientes.formapago, ventas.Serie,ventas.NumeroFactura as NF,dias_pago_clientes.Fecha,campos_extra_ventas.cantidad1 as Importe,ventas.matricula " &
        "from " & NOMBRETABLAVENTASTALLERES & " ventas left join campos_extra_ventas ON  (ventas.IdVenta=campos_extra_ventas.IdVenta and ventas.Terminal=campos_extra_ventas.Terminal) ,dias_pago_clientes,clientes " &
        "where ventas.fecha between " & Format(desde, FormatoFechaSQL) & " and " & Format(hasta, FormatoFechaSQL) & " AND campos_extra_ventas.cantidad1>0 AND dias_pago_clientes.IdVenta=ventas.IdVenta AND clientes.IdCliente=ventas.IdCliente"
        'OJO NO VALE PARA LAS FECHAS DE LAS FORMAS DE PAGO
        If idCliente > -1 Then
            sSQL = sSQL & " and ventas.IdCliente=" & idCliente & " and dias_pago_clientes.IdCliente=" & idCliente & " and clientes.IdCliente=" & idCliente & " and clientes.IdCliente=" & idCliente
            If tienda > -1 Then sSQL = sSQL & " and ventas.tienda=" & tienda & " and dias_pago_clientes.tienda=" & tienda & " and clientes.tienda=" & tienda & " and ventas.tienda=" & tienda
        End If
        If Terminal > -1 Then sSQL = sSQL & " and (campos_extra_ventas.Terminal=" & Terminal & ")"
        sSQL = sSQL & " ORDER BY ventas.NumeroFactura"

        ' Resets the repeat check so the first invoice of this result set is always counted.
        ultimaFactura = -1
        TB_la_consulta = ConsultaBD_DataTableReader(sSQL)

        While TB_la_consulta.Read
            fila = dS.NewRow
            fila("Fecha") = TB_la_consulta("FechaFactura")
            fila("idCliente") = TB_la_consulta("idCliente")
            formaapago = IIf(IsDBNull(TB_la_consulta("FormaPago")), "FORMA DE PAGO NO DEFINIDA", TB_la_consulta("FormaPago"))
            ' Unlike the first loop, ids -4 and -2 always get the cash prefix whatever the sign of
            ' idVenta.
            If TB_la_consulta("idCliente") = -4 Or TB_la_consulta("idCliente") = -2 Then
                formaapago = DESCRIPCION_VENTA_CONTADO & formaapago
            Else
                ' cantidad1 is positive here, so difBaseImponible rises.
                difBaseImponible = difBaseImponible + TB_la_consulta("Importe")
            End If
            fila("FormaPago") = formaapago
            fila("Cliente") = DESCRIPCION_DIFERENCIAS_REDONDEO
            fila("IdFormadePago") = TB_la_consulta("IdFormaPago")
            fila("NF") = TB_la_consulta("NF")
            fila("Serie") = TB_la_consulta("Serie")
            If TB_la_consulta("NF") = ultimaFactura Then
                fila("Importe") = 0
            Else
                BaseImponible = BaseImponible + TB_la_consulta("TotalBaseImponibleFormaPago")
                fila("Importe") = TB_la_consulta("TotalBaseImponibleFormaPago")
            End If
            ultimaFactura = TB_la_consulta("NF")
            fila("Pagado") = TB_la_consulta("idVenta")
            If TB_la_consulta("idVenta") < 0 Then fila("Importe") = 0
            fila("NombreCliente") = TB_la_consulta("nombre")
            dS.Rows.Add(fila)
        End While
        TB_la_consulta.Close()

        ' Query three uses CantidadAbonada as the amount and keeps only lines where it is not
        ' zero. Its rows also satisfy query one's conditions, so these invoices appear again here
        ' under a different Cliente label.
        sSQL = "select dias_pago_clientes.idVenta,ventas.fecha as FechaFactura, ventas.idCliente,clientes.nombre," &
        "CantidadAbonada as TotalBaseImponibleFormaPago, dias_pago_clientes.IdFormaPago ,dias_pago_clientes.formapago, ventas.Serie,ventas.NumeroFactura as NF,dias_pago_clientes.Fecha,campos_extra_ventas.cantidad1 as Importe,ventas.matricula " &
        "from " & NOMBRETABLAVENTASTALLERES & " ventas left join campos_extra_ventas ON  (ventas.IdVenta=campos_extra_ventas.IdVenta and ventas.Terminal=campos_extra_ventas.Terminal) ,dias_pago_clientes,clientes " &
        "where ventas.fecha between " & Format(desde, FormatoFechaSQL) & " and " & Format(hasta, FormatoFechaSQL) & " AND campos_extra_ventas.cantidad1<0 And dias_pago_clientes.CantidadAbonada<>0 AND dias_pago_clientes.IdVenta=ventas.IdVenta AND clientes.IdCliente=ventas.IdCliente "
        'OJO NO VALE PARA LAS FECHAS DE LAS FORMAS DE PAGO
        If idCliente > -1 Then
            sSQL = sSQL & " and ventas.IdCliente=" & idCliente & " and dias_pago_clientes.IdCliente=" & idCliente & " and clientes.IdCliente=" & idCliente & " and clientes.IdCliente=" & idCliente
            If tienda > -1 Then sSQL = sSQL & " and ventas.tienda=" & tienda & " and dias_pago_clientes.tienda=" & tienda & " and clientes.tienda=" & tienda & " and ventas.tienda=" & tienda
        End If
        If Terminal > -1 Then sSQL = sSQL & " and (campos_extra_ventas.Terminal=" & Terminal & ")"
        sSQL = sSQL & " ORDER BY ventas.NumeroFactura"

        ultimaFactura = -1
        TB_la_consulta = ConsultaBD_DataTableReader(sSQL)

        While TB_la_consulta.Read
            fila = dS.NewRow
            fila("Fecha") = TB_la_consulta("FechaFactura")
            fila("idCliente") = TB_la_consulta("idCliente")
            formaapago = IIf(IsDBNull(TB_la_consulta("FormaPago")), "FORMA DE PAGO NO DEFINIDA", TB_la_consulta("FormaPago"))
            If TB_la_consulta("idCliente") = -4 Or TB_la_consulta("idCliente") = -2 Then
                formaapago = DESCRIPCION_VENTA_CONTADO & formaapago
            Else
                difBaseImponible = difBaseImponible + TB_la_consulta("Importe")
            End If
            fila("FormaPago") = formaapago
            fila("Cliente") = DESCRIPCION_FACTURAS_ABONADAS_CONTABILIZADAS_EL_DIA
            fila("IdFormadePago") = TB_la_consulta("IdFormaPago")
            fila("NF") = TB_la_consulta("NF")
            fila("Serie") = TB_la_consulta("Serie")
            If TB_la_consulta("NF") = ultimaFactura Then
                fila("Importe") = 0
            Else
                BaseImponible = BaseImponible + TB_la_consulta("TotalBaseImponibleFormaPago")
                fila("Importe") = TB_la_consulta("TotalBaseImponibleFormaPago")
            End If
            ultimaFactura = TB_la_consulta("NF")
            ' This loop has no negative-idVenta check, so such rows keep their amount.
            fila("Pagado") = TB_la_consulta("idVenta")
            fila("NombreCliente") = TB_la_consulta("nombre")
            dS.Rows.Add(fila)
        End While
        TB_la_consulta.Close()

        Dim tipoMovimiento As String
        ' Query four selects payments whose own Fecha lies in the range, whatever the invoice
        ' date. On SQL Server the $DATABASE. placeholder becomes dbo.; on other engines the text
        ' goes through unchanged.
        sSQL = "SELECT v.CentroEmisor As Serie,v.NumeroFactura AS NF,$DATABASE.dias_pago_clientes.Fecha,$DATABASE.dias_pago_clientes.Importe,$DATABASE.dias_pago_clientes.CantidadAbonada,$DATABASE.dias_pago_clientes.FormaPago,$DATABASE.dias_pago_clientes.Tipo,$DATABASE.dias_pago_clientes.Gastos, " _
            & "$DATABASE.dias_pago_clientes.IdFormaPago,$DATABASE.dias_pago_clientes.NumRemesa,$DATABASE.dias_pago_clientes.IdVenta,v.Anulada FROM " & NOMBRETABLAVENTASTALLERES & " As v,$DATABASE.dias_pago_clientes " _
            & "where v.idventa=$DATABASE.dias_pago_clientes.idventa and $DATABASE.dias_pago_clientes.Fecha between " & Format(desde, FormatoFechaSQL) & " and " & Format(hasta, FormatoFechaSQL) & " "
        If Terminal > -1 Then sSQL = sSQL & " AND ($DATABASE.dias_pago_clientes.Terminal=" & Terminal & ")"
        If idCliente > -1 Then
            sSQL = sSQL & " AND $DATABASE.dias_pago_clientes.IdCliente=" & idCliente
            If tienda > -1 Then sSQL = sSQL & " AND $DATABASE.dias_pago_clientes.tienda=" & tienda
        End If
        ' No ultimaFactura check is made here, so every payment row carries its full amount.
        sSQL = sSQL & " ORDER BY idVenta,fecha ASC"
        If EsSQLServer Then sSQL = sSQL.Replace("$DATABASE.", "dbo.")

        TB_la_consulta = ConsultaBD_DataTableReader(sSQL)

        While TB_la_consulta.Read
            fila = dS.NewRow
            fila("IdFormadePago") = TB_la_consulta("IdFormaPago")
            fila("Cliente") = DESCRIPCION_FACTURAS_CONTABILIZADAS_EL_DIA_Y_PAGADAS_EN_OTRAS_FECHAS
            fila("FormaPago") = IIf(IsDBNull(TB_la_consulta("FormaPago")), "", TB_la_consulta("FormaPago"))
            tipoMovimiento = IIf(IsDBNull(TB_la_consulta("Tipo")), "COBRO", TB_la_consulta("Tipo"))
            fila("Serie") = TB_la_consulta("Serie")
            fila("Importe") = TB_la_consulta("Importe")
            ' Worked case for a row that is not cancelled: Importe 100, CantidadAbonada 20, Gastos
            ' 5 and Tipo null (treated as COBRO) gives 125, then -125. Pagado becomes -100, and
            ' both totals drop by 125.
            If TB_la_consulta("Anulada") = False Then fila("Importe") = TB_la_consulta("Importe") + TB_la_consulta("CantidadAbonada")
            If Not IsDBNull(TB_la_consulta("Gastos")) Then fila("Importe") = fila("Importe") + TB_la_consulta("Gastos")
            ' An ABONO keeps its positive sign. Every other type is negated, and its signed amount
            ' is also added to difBaseImponible below.
            If tipoMovimiento = "ABONO" Then
                fila("Importe") = fila("Importe")
            Else
                fila("Importe") = -fila("Importe")
            End If
            ' A positive remittance number fills Referencia first, but a positive IdVenta then
            ' overwrites it with the invoice number, so the invoice number wins when both exist.
            If Not IsDBNull(TB_la_consulta("NumRemesa")) Then
                If TB_la_consulta("NumRemesa") > 0 Then fila("Referencia") = TB_la_consulta("NumRemesa")
            End If
            If Not IsDBNull(TB_la_consulta("IdVenta")) Then
                If TB_la_consulta("IdVenta") > 0 Then fila("Referencia") = TB_la_consulta("NF")
            End If
            If tipoMovimiento = "ABONO" Then
                fila("Pagado") = 0
            Else
                fila("Pagado") = -TB_la_consulta("Importe")
                difBaseImponible = difBaseImponible + fila("Importe")
            End If
            ' BaseImponible takes the signed amount for both ABONO and other rows.
            BaseImponible = BaseImponible + fila("Importe")
            dS.Rows.Add(fila)
        End While
        TB_la_consulta.Close()

        ' Query five lists transfers. It uses & for concatenation and * wildcards in Like, which
        ' is Access/Jet syntax. It has no ORDER BY and no $DATABASE replacement, and it selects no
        ' matricula.
        sSQL = "select 0 as idventa,ventas.fecha as FechaFactura, ventas.idCliente,clientes.nombre," &
        "(-1*CantidadaTraspasada) as TotalBaseImponibleFormaPago,0 as IdFormaPago ,'TRASPASADO A ' & formaspago.terminal as formapago, ventas.Serie,ventas.NumeroFactura as NF,formaspago.Fecha,campos_extra_ventas.cantidad1 as Importe " _
        & "from " & NOMBRETABLAVENTASTALLERES & " ventas,formaspago left join campos_extra_ventas ON  ((ventas.IdVenta=campos_extra_ventas.IdVenta and ventas.Terminal=campos_extra_ventas.Terminal)),formaspago1,clientes " _
        & "where ventas.fecha between " & Format(desde, FormatoFechaSQL) & " and " & Format(hasta, FormatoFechaSQL) & " And formaspago1.forma_pago Like " & Chr(39) & "*" & PREFIJO_ABONO_TRASPASADO & "*" & Chr(39) & " And formaspago1.fecha=formaspago.fecha and formaspago1.terminal=formaspago.terminal and formaspago1.CantidadaTraspasada=-formaspago.importantes"
        If idCliente > -1 Then
            sSQL = sSQL & " and ventas.IdCliente=" & idCliente & " and formaspago.IdCliente=" & idCliente & " and clientes.IdCliente=" & idCliente
            If tienda > -1 Then sSQL = sSQL & " and ventas.tienda=" & tienda & " and formaspago.tienda=" & tienda & " and ventas.tienda=" & tienda
        End If
        ' As in the first three queries, the terminal filter applies to campos_extra_ventas.
        If Terminal > -1 Then sSQL = sSQL & " and (campos_extra_ventas.Terminal=" & Terminal & ")"

        TB_la_consulta = ConsultaBD_DataTableReader(sSQL)

        While TB_la_consulta.Read
            fila = dS.NewRow
            fila("Fecha") = TB_la_consulta("FechaFactura")
            fila("idCliente") = TB_la_consulta("idCliente")
            fila("FormaPago") = IIf(IsDBNull(TB_la_consulta("FormaPago")), "FORMA DE PAGO NO DEFINIDA", TB_la_consulta("FormaPago"))
            fila("Cliente") = DESCRIPCION_TRASPASADO
            fila("IdFormadePago") = TB_la_consulta("IdFormaPago")
            fila("NF") = TB_la_consulta("NF")
            fila("Serie") = TB_la_consulta("Serie")
            ' The double negation restores CantidadaTraspasada: a transfer of 30 is selected as
            ' -30, stored as Importe 30, and adds 30 to BaseImponible.
            fila("Importe") = -TB_la_consulta("TotalBaseImponibleFormaPago")
            ' A missing cantidad1 counts as 0, both in Pagado and in the amount taken from
            ' difBaseImponible.
            fila("Pagado") = -IIf(IsDBNull(TB_la_consulta("Importe")), 0, TB_la_consulta("Importe"))
            fila("NombreCliente") = "TRASPASADO A " & TB_la_consulta("nombre")
            BaseImponible = BaseImponible - TB_la_consulta("TotalBaseImponibleFormaPago")
            difBaseImponible = difBaseImponible - IIf(IsDBNull(TB_la_consulta("Importe")), 0, TB_la_consulta("Importe"))
            dS.Rows.Add(fila)
        End While
        TB_la_consulta.Close()

        'DIFERENCIAS POR REDONDEO
        BaseImponibleMenos = 0.0
        ' The rounding difference is read only when the range is a single day. The date literal
        ' uses the #MM/dd/yyyy# form rather than FormatoFechaSQL, and a SUM over no rows returns
        ' null, which is taken as 0.
        If desde = hasta Then
            sSQL = "SELECT sum(Valor) AS Diferencias FROM ImporteRedondeo WHERE SIGNO=0 AND Fecha=" & Format(desde, "\#MM\/dd\/yyyy\#") & " "
            TB_la_consulta = ConsultaBD_DataTableReader(sSQL)
            If TB_la_consulta.Read Then
                BaseImponibleMenos = IIf(IsDBNull(TB_la_consulta("Diferencias")), 0, TB_la_consulta("Diferencias"))
                BaseImponible = BaseImponible + BaseImponibleMenos
            End If
            TB_la_consulta.Close()
        End If

        ' Sends the rows added by all five loops through the insert command. It has to run before
        ' dS and the adapter are disposed.
        Dim RowsAfectadas As Integer = dA.Update(dS)

        dS.Dispose()
        Datacmd.Dispose()
        dA.Dispose()
        ' OleDb binds the ? markers by position, so the parameter names are ignored. The order of
        ' AddWithValue calls decides the columns, and @Redondeo fills DESDOBLEMOV.
        sSQL = "insert into totalesxterminalporempresa (Empresa,FormaPago,Terminal,FechaDesde,FechaHasta,Total,Cobrado,DESDOBLEMOV) values (?,?,?,?,?,?,?,?)"
        myConsulta = New OleDbCommand(sSQL, CONTA3)
        myConsulta.Parameters.AddWithValue("@Empresa", If(Empresa, ""))
        myConsulta.Parameters.AddWithValue("@FormaPago", If(Descripcion_Empresa, ""))
        myConsulta.Parameters.AddWithValue("@Terminal", Terminal)
        ' The dates are passed as short-date strings in the current culture's format, not as Date
        ' values.
        myConsulta.Parameters.AddWithValue("@FechaDesde", desde.ToShortDateString)
        myConsulta.Parameters.AddWithValue("@FechaHasta", hasta.ToShortDateString)
        myConsulta.Parameters.AddWithValue("@Total", BaseImponible)
        myConsulta.Parameters.AddWithValue("@Cobrado", difBaseImponible)
        myConsulta.Parameters.AddWithValue("@Redondeo", BaseImponibleMenos)
        ' Runs on CONTA3, which is still open here.
        myConsulta.ExecuteNonQuery
        Finally
        ' With no Catch, any exception from the queries or inserts passes to the caller after the
        ' connection is closed.
        CONTA3.Close()
        End Try

    End Sub

End Class
