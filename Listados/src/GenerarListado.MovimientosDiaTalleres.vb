' Builds the daily workshop-movements report by adding rows to the table read through
' InstruccionesSQL.SQL_ListadoMovimientosTalletes, then saving them and filling in
' Informe_Movimientos_Dia. One open connection serves a data adapter, whose generated insert
' command saves the new rows, and the final UPDATE command. Five readers run in turn over sales
' tickets, cancelled sales, vouchers, kiosk invoices and work-order invoices, each filtered to the
' inclusive range desde..hasta. Each source row becomes one report row with a type label, an Orden
' number, Debe, Haber and Importe figures and a concept text. The class fields desde, hasta,
' modoCodigoBarrasTickets and descripcion_Vehiculo are shared state read here, the last one right
' after each CargarDatosVehiculo call.
Imports System.Data.OleDb


Partial Public Class GenerarListado

    ''' <summary>
    ''' Rows are created with NewRow and added to DatosInforme, so they are in the Added state and
    ''' are the only rows the final adapter Update inserts. The rows loaded by Fill stay Unchanged.
    ''' RESULTADO turns True as soon as any row of any source has a nonzero Pago2 or Pago3, and it
    ''' decides whether PagosMixtos is set at the end.
    ''' </summary>
    Public Sub CrearListadoMovimientosDiaTalleres()
        ' Creamos la tabla para el listado
        Dim RESULTADO As Boolean = False
        Dim cadena_sql As String
        Dim TotalDebe As Double = 0
        Dim TotalHaber As Double = 0
        Dim TotalSumas As Double = 0

        Dim id As Long = 0

        ' The connection is opened before the Try, so the Finally only runs once the connection
        ' has been opened. The adapter and the final UPDATE both use this connection.
        Dim ConexionBaseDatos As OleDbConnection = Conexion.DevolverConexionBaseDatos()
        Conexion.AbrirConexion(ConexionBaseDatos)
        Try

        Dim DatosInforme As New DataTable()

        ' The adapter's SELECT also defines the columns of DatosInforme. Every column name
        ' assigned below (Tipo, Orden, Fecha, Debe, Haber and the rest) must exist in its result,
        ' or the assignment throws.
        Dim adaptadorOrdenes As New OleDbDataAdapter(InstruccionesSQL.SQL_ListadoMovimientosTalletes, ConexionBaseDatos)
        Dim cmbOrdenes As OleDbCommandBuilder = New OleDbCommandBuilder(adaptadorOrdenes)
        ' The command builder derives the INSERT from the SELECT, and passing True names its
        ' parameters after the columns. Only an insert command is needed because Update later
        ' meets only added rows.
        adaptadorOrdenes.InsertCommand = cmbOrdenes.GetInsertCommand(True)
        ' Because the connection is already open, Fill leaves it open. By default Fill also
        ' accepts changes, so the loaded rows are not inserted again by Update.
        adaptadorOrdenes.Fill(DatosInforme)

        ' Muestro las facturas de venta a clientes
        cadena_sql = "SELECT * From VentasFacturasTicket WHERE " &
            "FechaVenta>= #" & Format(desde, FormatoFecha) & "# And fechaventa<=#" & Format(hasta, FormatoFecha) & "#"

        ' String.Replace is case-sensitive, so the text written FechaVenta and the text written
        ' fechaventa are each replaced by FechaRecepcion.
        If modoCodigoBarrasTickets Then
            cadena_sql = cadena_sql.Replace("FechaVenta", "FechaRecepcion").Replace("fechaventa", "FechaRecepcion")
        End If


        ' Each source is read to its end and closed before the next query reuses the DatosLeidos
        ' variable.
        Dim DatosLeidos As DataTableReader = BD.ConsultaBD_DataTableReader(cadena_sql)
            ' Leo los datos de los diferentes apuntes
            While DatosLeidos.Read
                Dim rowAdd As DataRow

                ' Introducimos la nueva fila que queremos agregar
                rowAdd = DatosInforme.NewRow
                ' Tipo, Orden and Documento identify the source. Orden is 1 here, 2 or 3 for
                ' cancellations, 4 for vouchers, 5 for kiosk invoices and 6 for work-order
                ' invoices.
                rowAdd("Tipo") = "Ventas"
                rowAdd("Orden") = 1
                rowAdd("Fecha") = DatosLeidos.Item("FechaVenta")
                rowAdd("Fras.Emitidas") = DatosLeidos.Item("NumFactura")
                rowAdd("Documento") = "Ticket Venta"
                rowAdd("Clientes") = DatosLeidos.Item("Cliente")
                ' For a paid ticket, Debe is the part not covered by Pago1 and Haber is Pago1. For
                ' example, TotalFactura 100 and Pago1 60 give Debe 40, Haber 60 and Importe 100.
                rowAdd("Debe") = DatosLeidos.Item("TotalFactura") - DatosLeidos.Item("Pago1")
                rowAdd("Haber") = DatosLeidos.Item("Pago1")
                rowAdd("Importe") = DatosLeidos.Item("TotalFactura")
                rowAdd("Concepto") = "Ticket"

                ' An unpaid ticket overrides those figures: Debe becomes the whole total and
                ' Importe adds Pago1 to it, while Haber keeps Pago1. With the numbers above, Debe
                ' is 100, Haber 60 and Importe 160.
                If DatosLeidos.Item("Pagado") = False Then
                    rowAdd("Debe") = DatosLeidos.Item("TotalFactura")
                    rowAdd("Importe") = DatosLeidos.Item("TotalFactura") + DatosLeidos.Item("Pago1")
                    rowAdd("Concepto") = "Ticket IMPAGADO"
                End If

                ' Introducimos datos si pago en EFECTIVO
                If Not IsDBNull(DatosLeidos.Item("Pago2")) Then
                    ' Pago2 is checked for DBNull first, so the comparison and the sums only ever
                    ' see a value. A nonzero Pago2 is added to both Haber and Importe and extends
                    ' the concept. For example, Pago2 20 on the paid ticket above gives Haber 80,
                    ' Importe 120 and Concepto Ticket+Efectivo.
                    If DatosLeidos.Item("Pago2") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago2")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago2")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Efectivo"
                        ' Any nonzero second or third payment, in any source, marks the whole
                        ' report as having mixed payments.
                        RESULTADO = True
                    End If
                End If


                ' Introducimos datos si pago con TARJETA
                If Not IsDBNull(DatosLeidos.Item("Pago3")) Then
                    ' Pago3 is handled like Pago2 and appends +Tarjeta after any +Efectivo, so a
                    ' ticket with both reads Ticket+Efectivo+Tarjeta.
                    If DatosLeidos.Item("Pago3") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago3")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago3")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Tarjeta"
                        RESULTADO = True
                    End If
                End If

                ' CargarDatosVehiculo is called only for rows that carry a vehicle code, and the
                ' row then takes descripcion_Vehiculo as that call leaves it. Rows without a code
                ' leave Vehiculo unset.
                If Not IsDBNull(DatosLeidos.Item("CodVehiculo")) Then
                    CargarDatosVehiculo(DatosLeidos.Item("CodVehiculo"))
                    rowAdd("Vehiculo") = descripcion_Vehiculo
                End If
                ' Introduzco la nueva fila
                DatosInforme.Rows.Add(rowAdd)
            End While
            DatosLeidos.Close()

            ' ANULADAS !!! Muestro los datos de las facturas de venta anuladas
            cadena_sql = "SELECT * From VentasFacturasAnuladas WHERE " &
            "FechaVenta>= #" & Format(desde, FormatoFecha) & "# And fechaventa<=#" & Format(hasta, FormatoFecha) & "#"

            If modoCodigoBarrasTickets Then
                ' In barcode-ticket mode only the table name changes; the date columns stay
                ' FechaVenta.
                cadena_sql = cadena_sql.Replace("VentasFacturasAnuladas", "VentasTicketsAnulados")
            End If

            DatosLeidos = BD.ConsultaBD_DataTableReader(cadena_sql)
            ' Leo los datos de los diferentes apuntes
            While DatosLeidos.Read
                Dim rowAdd As DataRow

                ' Introducimos la nueva fila que queremos agregar
                rowAdd = DatosInforme.NewRow
                ' These defaults describe a plain cancelled sale. They are overwritten below when
                ' the row is a corrective invoice.
                rowAdd("Tipo") = "Anul.Venta"
                rowAdd("Orden") = 2
                rowAdd("Documento") = "Ticket Anulado"

                ' Facturas rectificativas
                If Not IsDBNull(DatosLeidos.Item("Rectificativa")) AndAlso DatosLeidos.Item("Rectificativa") = True Then
                    ' AndAlso skips the comparison when Rectificativa is DBNull, so such rows keep
                    ' Tipo Anul.Venta and Orden 2.
                    rowAdd("Tipo") = "Anul.Rect."
                    rowAdd("Orden") = 3
                    rowAdd("Documento") = "Fra. Rectificativa"
                End If

                rowAdd("Fecha") = DatosLeidos.Item("FechaVenta")
                rowAdd("Fras.Emitidas") = DatosLeidos.Item("NumFactura")
                rowAdd("Clientes") = DatosLeidos.Item("Cliente")
                ' The amounts follow the same rules as sales tickets, including paid, unpaid,
                ' Pago2 and Pago3. They are not negated for cancellations.
                rowAdd("Debe") = DatosLeidos.Item("TotalFactura") - DatosLeidos.Item("Pago1")
                rowAdd("Haber") = DatosLeidos.Item("Pago1")
                rowAdd("Importe") = DatosLeidos.Item("TotalFactura")
                rowAdd("Concepto") = "Ticket"

                If DatosLeidos.Item("Pagado") = False Then
                    rowAdd("Debe") = DatosLeidos.Item("TotalFactura")
                    rowAdd("Importe") = DatosLeidos.Item("TotalFactura") + DatosLeidos.Item("Pago1")
                    rowAdd("Concepto") = "Ticket IMPAGADO"
                End If

                ' Introducimos datos si pago en EFECTIVO
                If Not IsDBNull(DatosLeidos.Item("Pago2")) Then
                    If DatosLeidos.Item("Pago2") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago2")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago2")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Efectivo"
                        RESULTADO = True
                    End If
                End If

                ' Introducimos datos si pago con TARJETA
                If Not IsDBNull(DatosLeidos.Item("Pago3")) Then
                    If DatosLeidos.Item("Pago3") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago3")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago3")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Tarjeta"
                        RESULTADO = True
                    End If
                End If

                If Not IsDBNull(DatosLeidos.Item("CodVehiculo")) Then
                    CargarDatosVehiculo(DatosLeidos.Item("CodVehiculo"))
                    rowAdd("Vehiculo") = descripcion_Vehiculo
                End If

                ' Introduzco la nueva fila
                DatosInforme.Rows.Add(rowAdd)

            End While

            DatosLeidos.Close()

            ' VALES
            cadena_sql = "SELECT * From ValesTaller WHERE " &
              "FechaVenta>= #" & Format(desde, FormatoFecha) & "# And fechaventa<=#" & Format(hasta, FormatoFecha) & "#"

            If modoCodigoBarrasTickets Then
                ' As with the other sources, barcode-ticket mode only swaps the table name.
                cadena_sql = cadena_sql.Replace("ValesTaller", "ValesTallerTickets")
            End If

            DatosLeidos = BD.ConsultaBD_DataTableReader(cadena_sql)
            ' Leo los datos de los diferentes apuntes
            While DatosLeidos.Read
                Dim rowAdd As DataRow

                ' Introducimos la nueva fila que queremos agregar
                rowAdd = DatosInforme.NewRow
                ' Voucher rows use the same amount rules as sales but never look up a vehicle.
                rowAdd("Tipo") = "Vales"
                rowAdd("Orden") = 4
                rowAdd("Fecha") = DatosLeidos.Item("FechaVenta")
                rowAdd("Fras.Emitidas") = DatosLeidos.Item("NumFactura")
                rowAdd("Documento") = "Vale Taller"
                rowAdd("Clientes") = DatosLeidos.Item("Cliente")
                rowAdd("Debe") = DatosLeidos.Item("TotalFactura") - DatosLeidos.Item("Pago1")
                rowAdd("Haber") = DatosLeidos.Item("Pago1")
                rowAdd("Importe") = DatosLeidos.Item("TotalFactura")
                rowAdd("Concepto") = "Ticket"

                If DatosLeidos.Item("Pagado") = False Then
                    rowAdd("Debe") = DatosLeidos.Item("TotalFactura")
                    rowAdd("Importe") = DatosLeidos.Item("TotalFactura") + DatosLeidos.Item("Pago1")
                    rowAdd("Concepto") = "Ticket IMPAGADO"
                End If

                ' Introducimos datos si pago en EFECTIVO
                If Not IsDBNull(DatosLeidos.Item("Pago2")) Then
                    If DatosLeidos.Item("Pago2") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago2")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago2")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Efectivo"
                        RESULTADO = True
                    End If
                End If

                ' Introducimos datos si pago con TARJETA
                If Not IsDBNull(DatosLeidos.Item("Pago3")) Then
                    If DatosLeidos.Item("Pago3") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago3")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago3")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Tarjeta"
                        RESULTADO = True
                    End If
                End If

                ' Introduzco la nueva fila
                DatosInforme.Rows.Add(rowAdd)

            End While
            DatosLeidos.Close()

            ' Ventas Kiosco (FacturasKiosco)
            cadena_sql = "SELECT * From FacturasKiosko WHERE " &
              "FechaVenta>= #" & Format(desde, FormatoFecha) & "# And fechaventa<=#" & Format(hasta, FormatoFecha) & "#"

            If modoCodigoBarrasTickets Then
                cadena_sql = cadena_sql.Replace("FacturasKiosko", "TicketsKiosko")
            End If

            DatosLeidos = BD.ConsultaBD_DataTableReader(cadena_sql)

            ' Leo los datos de los diferentes apuntes
            While DatosLeidos.Read
                Dim rowAdd As DataRow

                ' Introducimos la nueva fila que queremos agregar
                rowAdd = DatosInforme.NewRow

                ' TipoPago may be DBNull, and IIf maps that to an empty string so the comparison
                ' below works. IIf evaluates both branches, which is harmless here because reading
                ' the item does not throw.
                Dim tipoPago As String = IIf(IsDBNull(DatosLeidos.Item("TipoPago")), "", DatosLeidos.Item("TipoPago"))

                rowAdd("Tipo") = "FacKiosco"
                rowAdd("Orden") = 5
                rowAdd("Fecha") = DatosLeidos.Item("FechaVenta")
                rowAdd("Fras.Emitidas") = DatosLeidos.Item("NumFactura")
                ' Documento joins the fixed text with NumFacturaOrigen, which is also the key used
                ' below to find the vehicle.
                rowAdd("Documento") = "Kiosko Fra. " & DatosLeidos.Item("NumFacturaOrigen")
                rowAdd("Clientes") = DatosLeidos.Item("Cliente")

                ' Miro tipo de pago
                If tipoPago = "" Then
                    ' With no TipoPago, the amounts follow the usual rules, with positive signs.
                    rowAdd("Debe") = DatosLeidos.Item("TotalFactura") - DatosLeidos.Item("Pago1")
                    rowAdd("Haber") = DatosLeidos.Item("Pago1")
                    rowAdd("Importe") = DatosLeidos.Item("TotalFactura")
                    rowAdd("Concepto") = "Ticket"

                    If DatosLeidos.Item("Pagado") = False Then
                        rowAdd("Debe") = DatosLeidos.Item("TotalFactura")
                        rowAdd("Importe") = DatosLeidos.Item("TotalFactura") + DatosLeidos.Item("Pago1")
                        rowAdd("Concepto") = "Ticket IMPAGADO"
                    End If
                Else
                    ' With any TipoPago text, the same figures are negated. For example,
                    ' TotalFactura 50 and Pago1 30 give Debe -20, Haber -30 and Importe -50; if
                    ' unpaid, Debe becomes -50 and Importe -80. Pago2 and Pago3 below are still
                    ' added with their own sign.
                    rowAdd("Debe") = -(DatosLeidos.Item("TotalFactura") - DatosLeidos.Item("Pago1"))
                    rowAdd("Haber") = -DatosLeidos.Item("Pago1")
                    rowAdd("Importe") = -DatosLeidos.Item("TotalFactura")
                    rowAdd("Concepto") = "Ticket"

                    If DatosLeidos.Item("Pagado") = False Then
                        rowAdd("Debe") = -DatosLeidos.Item("TotalFactura")
                        rowAdd("Importe") = -(DatosLeidos.Item("TotalFactura") + DatosLeidos.Item("Pago1"))
                        rowAdd("Concepto") = "Ticket IMPAGADO"
                    End If
                End If

                ' Introducimos datos si pago en EFECTIVO
                If Not IsDBNull(DatosLeidos.Item("Pago2")) Then
                    If DatosLeidos.Item("Pago2") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago2")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago2")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Efectivo"
                        RESULTADO = True
                    End If
                End If

                ' Introducimos datos si pago con TARJETA
                If Not IsDBNull(DatosLeidos.Item("Pago3")) Then
                    If DatosLeidos.Item("Pago3") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago3")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago3")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Tarjeta"
                        RESULTADO = True
                    End If
                End If

                ' The vehicle is found through the original invoice number rather than a column of
                ' this table, and the lookup runs for every kiosk row. CInt narrows the Long code,
                ' so a value outside the Integer range throws an OverflowException. The
                ' description is stored in the DatosVehiculo column.
                Dim codVehiculo As Long = obtenerCodVehiculoXNumFactura(DatosLeidos.Item("NumFacturaOrigen"))
                CargarDatosVehiculo(CInt(codVehiculo))
                rowAdd("DatosVehiculo") = descripcion_Vehiculo

                ' Introduzco la nueva fila
                DatosInforme.Rows.Add(rowAdd)
            End While
            DatosLeidos.Close()


            ' Facturas de partes de taller
            cadena_sql = "SELECT * From FacturasParteTaller WHERE " &
              "FechaVenta>= #" & Format(desde, FormatoFecha) & "# And fechaventa<=#" & Format(hasta, FormatoFecha) & "#"

            If modoCodigoBarrasTickets Then
                cadena_sql = cadena_sql.Replace("FacturasParteTaller", "TicketsParteTaller")
            End If

            DatosLeidos = BD.ConsultaBD_DataTableReader(cadena_sql)
            ' Leo los datos de los diferentes apuntes
            While DatosLeidos.Read
                Dim rowAdd As DataRow

                ' Introducimos la nueva fila que queremos agregar
                rowAdd = DatosInforme.NewRow
                ' Work-order invoices use the same amount rules and, like vouchers, have no
                ' vehicle lookup.
                rowAdd("Tipo") = "Partes"
                rowAdd("Orden") = 6
                rowAdd("Documento") = "Factura Parte"
                rowAdd("Fecha") = DatosLeidos.Item("FechaVenta")
                rowAdd("Fras.Emitidas") = DatosLeidos.Item("NumFactura")
                rowAdd("Clientes") = DatosLeidos.Item("Cliente")
                rowAdd("Debe") = DatosLeidos.Item("TotalFactura") - DatosLeidos.Item("Pago1")
                rowAdd("Haber") = DatosLeidos.Item("Pago1")
                rowAdd("Importe") = DatosLeidos.Item("TotalFactura")
                rowAdd("Concepto") = "Ticket"

                If DatosLeidos.Item("Pagado") = False Then
                    rowAdd("Debe") = DatosLeidos.Item("TotalFactura")
                    rowAdd("Importe") = DatosLeidos.Item("TotalFactura") + DatosLeidos.Item("Pago1")
                    rowAdd("Concepto") = "Ticket IMPAGADO"
                End If

                ' Introducimos datos si pago en EFECTIVO
                If Not IsDBNull(DatosLeidos.Item("Pago2")) Then
                    If DatosLeidos.Item("Pago2") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago2")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago2")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Efectivo"
                        RESULTADO = True
                    End If
                End If

                ' Introducimos datos si pago con TARJETA
                If Not IsDBNull(DatosLeidos.Item("Pago3")) Then
                    If DatosLeidos.Item("Pago3") <> 0 Then
                        rowAdd("Haber") = rowAdd("Haber") + DatosLeidos.Item("Pago3")
                        rowAdd("Importe") = rowAdd("Importe") + DatosLeidos.Item("Pago3")
                        rowAdd("Concepto") = rowAdd("Concepto") & "+Tarjeta"
                        RESULTADO = True
                    End If
                End If

                ' Introduzco la nueva fila
                DatosInforme.Rows.Add(rowAdd)
            End While
            DatosLeidos.Close()


            ' Update runs the generated INSERT once for each row in the Added state, that is, the
            ' rows built above, and returns how many rows it saved.
            Dim numReg As Integer = adaptadorOrdenes.Update(DatosInforme)
            ' The table, builder and adapter are released once the rows are saved. The connection
            ' stays open for the command that follows.
            DatosInforme.Dispose()

            cmbOrdenes.Dispose()
            adaptadorOrdenes.Dispose()


            ' The statement has no WHERE clause, so every row of Informe_Movimientos_Dia gets
            ' these values. PagosMixtos is only written when RESULTADO is True, and then only to
            ' True.
            cadena_sql = "UPDATE Informe_Movimientos_Dia SET Empresa=?, CIF=?, Direccion=?, Desde=?, Hasta=?" &
                IIf(RESULTADO, ", PagosMixtos=True", "")


            ' Grabo datos a la tabla de informes
            Dim cmdRPV As New OleDbCommand(cadena_sql, ConexionBaseDatos)
            ' OleDb binds ? placeholders by position, not by name, so these calls must stay in the
            ' order Empresa, CIF, Direccion, Desde, Hasta. If(..., "") turns a Nothing company
            ' value into an empty string.
            cmdRPV.Parameters.AddWithValue("@Empresa", If(NombreEmpresa, ""))
            cmdRPV.Parameters.AddWithValue("@CIF", If(CIFEmpresa, ""))
            cmdRPV.Parameters.AddWithValue("@Direccion", If(DireccionEmpresa, ""))
            ' The range is stored as short date strings in the current culture's format, not as
            ' Date values.
            cmdRPV.Parameters.AddWithValue("@Desde", desde.ToShortDateString())
            cmdRPV.Parameters.AddWithValue("@Hasta", hasta.ToShortDateString())
            cmdRPV.ExecuteNonQuery()

        Finally
            ' This runs both on success and on any exception after the open, so the connection is
            ' closed either way.
            ConexionBaseDatos.Close()
        End Try

    End Sub


End Class
