' Builds a credit-note listing for the period from desde to hasta. It selects budget jobs that
' were either credited in the period (by FechaAbo) or invoiced in it with a positive credit and no
' FechaAbo. For each budget it reads the non-budget jobs whose N_Factura points at it, turns each
' one into a row of an in-memory copy of TTrabajos with signed amounts, and keeps running card,
' customer-account and cheque totals. Deposits and advances add extra rows. The rows are written
' back in one adapter update, then two sum queries give the opening credit total and one summary
' row goes into RPTTrab.
Imports System.Data.OleDb
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades
Imports Comprobaciones.Comprobaciones
Imports Recursos = Listados.My.Resources

Partial Public Class GenerarListado

    ''' <summary>
    ''' The steps depend on their order. Both passes must add their rows to dt before da.Update,
    ''' because the adapter writes only the rows dt holds when Update runs. The RPTTrab insert comes
    ''' last because it needs the totals built in both passes.
    ''' </summary>
    Public Sub CrearListadoAbonos()
        ' Running totals per payment type. Only linked-job rows whose TipoPago is TarjetaCredito,
        ' CuentaClientes or Cheque feed them; other types still get a row but change no total, and
        ' deposit and advance rows never touch them.
        Dim totalPagarDinero As Double = 0
        Dim totalPagarTarjeta As Double = 0
        Dim totalPagarCheque As Double = 0
        ' Sum of getImporteAbono over both selections, filled only after the rows are saved. It
        ' stays 0 when both sums come back DBNull.
        Dim abonosIniciales As Double = 0
        Dim sql As String
        Dim Comando As OleDbCommand

        Dim conn As OleDbConnection = ConectarBD()
        Try
        ' This runs inside Try, so the connection is closed even if clearing the auxiliary table
        ' fails.
        DestruirTablaAuxiliar(conn)

        ' Table Auxiliar
        Dim dt As New DataTable
        ' Loads TTrabajos with three extra computed columns so that dt has the schema NewRow
        ' needs, including Concepto, Orden and Abono.
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("Select *, '' As Concepto, 0 As Orden, 0 As Abono From TTrabajos", conn)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        ' GetInsertCommand(True) names its parameters after the columns. Rows loaded by Fill stay
        ' Unchanged, so Update inserts only the rows added later with dt.Rows.Add.
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dt)

        ' Los abonos se han producido en el periodo con fecha
        sql = "Insert Into TTrabajos
                Select Trabajos.*, 'Cargo del Abono: ' & Clientes.TrbClientes As Concepto, 1 As Orden, getImporteAbono(Trabajos.Presupuesto) As Abono
                FROM TTrabajos RIGHT JOIN (Clientes 
                RIGHT JOIN Trabajos On Clientes.NumCliente = Trabajos.Cliente) ON TTrabajos.N_Trabajo = Trabajos.N_Trabajo
                Where Trabajos.Presupuesto = True And (Trabajos.FechaAbo >= #" & Format(desde, FormatoFechaHoraMySQL) & "# And Trabajos.FechaAbo <= #" & Format(hasta, FormatoFechaHoraMySQL) & "#)"
        ' With electronic invoicing the client label gets its type as a prefix, giving TipoCliente
        ' & ': ' & TrbClientes.
        If ConFacturacionElectronicaPV Then
            sql = sql.Replace("Clientes.TrbClientes", "Clientes.TipoCliente & ': ' & Clientes.TrbClientes")
        End If
        ' Any tipoVenta other than the two checked values adds no filter, so all sale types are
        ' listed.
        If tipoVenta = TipoVentaTaller Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaMostrador & "'"
        ElseIf tipoVenta = TipoVentaAlmacen Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaAlmacen & "'"
        End If
        ' Each row read here is one selected budget. Its Matricula, N_Trabajo, Cuenta,
        ' CtaClientes, FormaPago, FacTarjeta, Fecha and Orden are copied onto every row built for
        ' it.
        Dim Lector As DataTableReader = ConsultaBD_DataTableReader(sql)
        Do While Lector.Read
            ' Inner query for the non-budget jobs whose N_Factura equals this budget's N_Trabajo.
            ' The number is concatenated into the text unquoted.
            sql = "Insert Into TTrabajos
                    Select Trabajos.*, 'Abono: ' & Trabajos.N_Documento As Concepto, 2 As Orden, 0 As Abono
                    FROM TTrabajos RIGHT JOIN (Clientes 
                    RIGHT JOIN Trabajos On Clientes.NumCliente = Trabajos.Cliente) ON TTrabajos.N_Trabajo = Trabajos.N_Trabajo 
                    Where Trabajos.Presupuesto = False And Trabajos.N_Factura = " & Lector("N_Trabajo")
            ' A second reader is opened while the outer one is still being read; it is closed
            ' before the next outer row.
            Dim Lector2 As DataTableReader = ConsultaBD_DataTableReader(sql)
            Do While Lector2.Read
                Dim Fila As DataRow = dt.NewRow
                ' Payment method of the budget, with SinFormaPago standing in for DBNull. This
                ' value, not the inner TipoPago, decides the sign of the amounts below.
                Dim FormaPago As String = IIf(IsDBNull(Lector("FormaPago")), SinFormaPago, Lector("FormaPago"))
                Fila("Matricula") = Lector("Matricula")
                Fila("N_Trabajo") = Lector("N_Trabajo")
                ' The FormaPago column takes Cuenta when it is positive, then CtaClientes
                ' overrides it when present and positive. If neither is positive, the column keeps
                ' the new row's default.
                If Lector("Cuenta") > 0 Then Fila("FormaPago") = Lector("Cuenta")
                If Not IsDBNull(Lector("CtaClientes")) Then
                    If Lector("CtaClientes") > 0 Then Fila("FormaPago") = Lector("CtaClientes")
                End If
                Fila("FechaSalida") = Lector("Fecha")
                ' The credit amount is computed from the budget number, so every linked row of one
                ' budget carries the same value.
                Fila("Abono") = getImporteAbono(Lector("N_Trabajo"))
                ' Descriptions longer than 120 characters are cut to their first 120.
                Fila("Concepto") = Mid(Lector2("Descripcion"), 1, 120)
                ' Cash payments keep positive amounts. Any other method, SinFormaPago included,
                ' negates them in the Else branch.
                If FormaPago = Efectivo Then
                    ' FacTarjeta decides which inner column feeds Plazo and the totals: Total when
                    ' False, Cuenta when True. For example, Cuenta 100, Cash 30 and Total 121 with
                    ' FacTarjeta False give Efectivo 100, Cash 30 and Plazo 121, and 121 goes to
                    ' the TipoPago total.
                    If Lector("FacTarjeta") = False Then
                        Fila("Efectivo") = Lector2("Cuenta")
                        Fila("Cash") = Lector2("Cash")
                        Fila("Plazo") = Lector2("Total")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta + Lector2("Total")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero + Lector2("Total")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque + Lector2("Total")
                        End Select
                    Else
                        ' With FacTarjeta True, Efectivo is the part not paid as Cash. Cuenta 100
                        ' and Cash 30 give Efectivo 70, Cash 30 and Plazo 100, and 100 goes to the
                        ' total.
                        Fila("Efectivo") = Lector2("Cuenta") - Lector2("Cash")
                        Fila("Cash") = Lector2("Cash")
                        Fila("Plazo") = Lector2("Cuenta")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta + Lector2("Cuenta")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero + Lector2("Cuenta")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque + Lector2("Cuenta")
                        End Select
                    End If
                Else
                    ' Same split as the cash branch, but every amount is negated and subtracted
                    ' from the totals. Cuenta 100, Cash 30 and Total 121 give Efectivo -100, Cash
                    ' -30 and Plazo -121.
                    If Lector("FacTarjeta") = False Then
                        Fila("Efectivo") = -Lector2("Cuenta")
                        Fila("Cash") = -Lector2("Cash")
                        Fila("Plazo") = -Lector2("Total")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta - Lector2("Total")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero - Lector2("Total")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque - Lector2("Total")
                        End Select
                    Else
                        ' Negated card split: Cuenta 100 and Cash 30 give Efectivo -70, Cash -30
                        ' and Plazo -100, and 100 is subtracted from the matching total.
                        Fila("Efectivo") = -(Lector2("Cuenta") - Lector2("Cash"))
                        Fila("Cash") = -Lector2("Cash")
                        Fila("Plazo") = -Lector2("Cuenta")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta - Lector2("Cuenta")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero - Lector2("Cuenta")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque - Lector2("Cuenta")
                        End Select
                    End If
                End If

            Loop
            Lector2.Close()

            ' A non-null, non-zero Entrega adds one extra row per budget, even when no linked jobs
            ' were found. Its amount fills Cash and Plazo, Efectivo is 0, and it changes none of
            ' the running totals.
            If Not IsDBNull(Lector("Entrega")) Then
                If Lector("Entrega") <> 0 Then
                    Dim FilaEntrega As DataRow = dt.NewRow
                    FilaEntrega("Matricula") = Lector("Matricula")
                    FilaEntrega("N_Trabajo") = Lector("N_Trabajo")
                    If Lector("Cuenta") > 0 Then FilaEntrega("FormaPago") = Lector("Cuenta")
                    If Not IsDBNull(Lector("CtaClientes")) Then
                        If Lector("CtaClientes") > 0 Then FilaEntrega("FormaPago") = Lector("CtaClientes")
                    End If
                    FilaEntrega("FechaSalida") = Lector("Fecha")
                    FilaEntrega("Concepto") = "Entrega a cuenta (" & Lector("FechaEntrega") & ")"
                    FilaEntrega("Efectivo") = 0
                    FilaEntrega("Cash") = Lector("Entrega")
                    FilaEntrega("Plazo") = Lector("Entrega")
                    FilaEntrega("Orden") = Lector("Orden")
                    dt.Rows.Add(FilaEntrega)
                End If
            End If
            ' Advances follow the same rule as deposits, with the advance date in the concept
            ' text.
            If Not IsDBNull(Lector("Anticipo")) Then
                If Lector("Anticipo") <> 0 Then
                    Dim FilaAnticipo As DataRow = dt.NewRow
                    FilaAnticipo("Matricula") = Lector("Matricula")
                    FilaAnticipo("N_Trabajo") = Lector("N_Trabajo")
                    If Lector("Cuenta") > 0 Then FilaAnticipo("FormaPago") = Lector("Cuenta")
                    If Not IsDBNull(Lector("CtaClientes")) Then
                        If Lector("CtaClientes") > 0 Then FilaAnticipo("FormaPago") = Lector("CtaClientes")
                    End If
                    FilaAnticipo("FechaSalida") = Lector("Fecha")
                    FilaAnticipo("Concepto") = "Anticipo (" & Lector("FechaAnticipo") & ")"
                    FilaAnticipo("Efectivo") = 0
                    FilaAnticipo("Cash") = Lector("Anticipo")
                    FilaAnticipo("Plazo") = Lector("Anticipo")
                    FilaAnticipo("Orden") = Lector("Orden")
                    dt.Rows.Add(FilaAnticipo)
                End If
            End If
        Loop
        ' Closed before Lector is reassigned to the second selection.
        Lector.Close()

        ' Los abonos son de trabajos facturados en el periodo con fecha
        sql = "Insert Into TTrabajos
                Select Trabajos.*, 'Cargo del Abono: ' & Clientes.TrbClientes As Concepto, 1 As Orden, getImporteAbono(Trabajos.Presupuesto) As Abono
                FROM TTrabajos RIGHT JOIN (Clientes 
                RIGHT JOIN Trabajos On Clientes.NumCliente = Trabajos.Cliente) ON TTrabajos.N_Trabajo = Trabajos.N_Trabajo
                Where Trabajos.Presupuesto = True" &
                " And getImporteAbono(Trabajos.Presupuesto) > 0 And Trabajos.FechaAbo Is Null And (Trabajos.Facturado >= #" & Format(desde, FormatoFechaHoraMySQL) & "# And Trabajos.Facturado <= #" & Format(hasta, FormatoFechaHoraMySQL) & "#)"
        ' The second selection takes budgets with no FechaAbo, a positive credit and Facturado
        ' inside the period. The first pass requires a FechaAbo inside the period, so no budget is
        ' picked by both and none is listed twice.
        If ConFacturacionElectronicaPV Then
            sql = sql.Replace("Clientes.TrbClientes", "Clientes.TipoCliente & ': ' & Clientes.TrbClientes")
        End If
        If tipoVenta = TipoVentaTaller Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaMostrador & "'"
        ElseIf tipoVenta = TipoVentaAlmacen Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaAlmacen & "'"
        End If
        ' The row building from here to the second Lector.Close repeats the first pass step for
        ' step, adding to the same dt and the same totals.
        Lector = ConsultaBD_DataTableReader(sql)
        Do While Lector.Read
            sql = "Insert Into TTrabajos
                    Select Trabajos.*, 'Abono: ' & Trabajos.N_Documento As Concepto, 2 As Orden, 0 As Abono
                    FROM TTrabajos RIGHT JOIN (Clientes 
                    RIGHT JOIN Trabajos On Clientes.NumCliente = Trabajos.Cliente) ON TTrabajos.N_Trabajo = Trabajos.N_Trabajo 
                    Where Trabajos.Presupuesto = False And Trabajos.N_Factura = " & Lector("N_Trabajo")
            Dim Lector2 As DataTableReader = ConsultaBD_DataTableReader(sql)
            Do While Lector2.Read
                Dim Fila As DataRow = dt.NewRow
                Dim FormaPago As String = IIf(IsDBNull(Lector("FormaPago")), SinFormaPago, Lector("FormaPago"))
                Fila("Matricula") = Lector("Matricula")
                Fila("N_Trabajo") = Lector("N_Trabajo")
                If Lector("Cuenta") > 0 Then Fila("FormaPago") = Lector("Cuenta")
                If Not IsDBNull(Lector("CtaClientes")) Then
                    If Lector("CtaClientes") > 0 Then Fila("FormaPago") = Lector("CtaClientes")
                End If
                Fila("FechaSalida") = Lector("Fecha")
                Fila("Abono") = getImporteAbono(Lector("N_Trabajo"))
                Fila("Concepto") = Mid(Lector2("Descripcion"), 1, 120)
                If FormaPago = Efectivo Then
                    If Lector("FacTarjeta") = False Then
                        Fila("Efectivo") = Lector2("Cuenta")
                        Fila("Cash") = Lector2("Cash")
                        Fila("Plazo") = Lector2("Total")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta + Lector2("Total")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero + Lector2("Total")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque + Lector2("Total")
                        End Select
                    Else
                        Fila("Efectivo") = Lector2("Cuenta") - Lector2("Cash")
                        Fila("Cash") = Lector2("Cash")
                        Fila("Plazo") = Lector2("Cuenta")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta + Lector2("Cuenta")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero + Lector2("Cuenta")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque + Lector2("Cuenta")
                        End Select
                    End If
                Else
                    If Lector("FacTarjeta") = False Then
                        Fila("Efectivo") = -Lector2("Cuenta")
                        Fila("Cash") = -Lector2("Cash")
                        Fila("Plazo") = -Lector2("Total")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta - Lector2("Total")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero - Lector2("Total")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque - Lector2("Total")
                        End Select
                    Else
                        Fila("Efectivo") = -(Lector2("Cuenta") - Lector2("Cash"))
                        Fila("Cash") = -Lector2("Cash")
                        Fila("Plazo") = -Lector2("Cuenta")
                        Fila("Orden") = Lector("Orden")
                        dt.Rows.Add(Fila)

                        Select Case Lector2("TipoPago")
                            Case TarjetaCredito
                                totalPagarTarjeta = totalPagarTarjeta - Lector2("Cuenta")
                            Case CuentaClientes
                                totalPagarDinero = totalPagarDinero - Lector2("Cuenta")
                            Case Cheque
                                totalPagarCheque = totalPagarCheque - Lector2("Cuenta")
                        End Select
                    End If
                End If

            Loop
            Lector2.Close()

            If Not IsDBNull(Lector("Entrega")) Then
                If Lector("Entrega") <> 0 Then
                    Dim FilaEntrega As DataRow = dt.NewRow
                    FilaEntrega("Matricula") = Lector("Matricula")
                    FilaEntrega("N_Trabajo") = Lector("N_Trabajo")
                    If Lector("Cuenta") > 0 Then FilaEntrega("FormaPago") = Lector("Cuenta")
                    If Not IsDBNull(Lector("CtaClientes")) Then
                        If Lector("CtaClientes") > 0 Then FilaEntrega("FormaPago") = Lector("CtaClientes")
                    End If
                    FilaEntrega("FechaSalida") = Lector("Fecha")
                    FilaEntrega("Concepto") = "Entrega a cuenta (" & Lector("FechaEntrega") & ")"
                    FilaEntrega("Efectivo") = 0
                    FilaEntrega("Cash") = Lector("Entrega")
                    FilaEntrega("Plazo") = Lector("Entrega")
                    FilaEntrega("Orden") = Lector("Orden")
                    dt.Rows.Add(FilaEntrega)
                End If
            End If
            If Not IsDBNull(Lector("Anticipo")) Then
                If Lector("Anticipo") <> 0 Then
                    Dim FilaAnticipo As DataRow = dt.NewRow
                    FilaAnticipo("Matricula") = Lector("Matricula")
                    FilaAnticipo("N_Trabajo") = Lector("N_Trabajo")
                    If Lector("Cuenta") > 0 Then FilaAnticipo("FormaPago") = Lector("Cuenta")
                    If Not IsDBNull(Lector("CtaClientes")) Then
                        If Lector("CtaClientes") > 0 Then FilaAnticipo("FormaPago") = Lector("CtaClientes")
                    End If
                    FilaAnticipo("FechaSalida") = Lector("Fecha")
                    FilaAnticipo("Concepto") = "Anticipo (" & Lector("FechaAnticipo") & ")"
                    FilaAnticipo("Efectivo") = 0
                    FilaAnticipo("Cash") = Lector("Anticipo")
                    FilaAnticipo("Plazo") = Lector("Anticipo")
                    FilaAnticipo("Orden") = Lector("Orden")
                    dt.Rows.Add(FilaAnticipo)
                End If
            End If
        Loop
        Lector.Close()

        ' Sends every row added in both passes to TTrabajos as inserts through the generated
        ' InsertCommand. If it throws, the Finally block still closes the connection.
        da.Update(dt)
        dt.Dispose()
        cb.Dispose()
        da.Dispose()

        ' Sum of credits for the first selection, without the TTrabajos join. The same date and
        ' tipoVenta filters as above keep it in step with the budgets selected for the rows.
        sql = "Select Sum(getImporteAbono(Trabajos.Presupuesto)) As Total
                FROM Clientes RIGHT JOIN Trabajos On Clientes.NumCliente = Trabajos.Cliente
                Where Trabajos.Presupuesto = True And (Trabajos.FechaAbo >= #" & Format(desde, FormatoFechaHoraMySQL) & "# And Trabajos.FechaAbo <= #" & Format(hasta, FormatoFechaHoraMySQL) & "#)"
        If ConFacturacionElectronicaPV Then
            sql = sql.Replace("Clientes.TrbClientes", "Clientes.TipoCliente & ': ' & Clientes.TrbClientes")
        End If
        If tipoVenta = TipoVentaTaller Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaMostrador & "'"
        ElseIf tipoVenta = TipoVentaAlmacen Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaAlmacen & "'"
        End If
        Lector = ConsultaBD_DataTableReader(sql)
        If Lector.Read Then
            ' Sum returns DBNull when no rows match, and that is read as 0.
            abonosIniciales = IIf(IsDBNull(Lector("Total")), 0, Lector("Total"))
        End If
        Lector.Close()

        ' Sum for the second selection, added to the first. Since the two selections don't
        ' overlap, abonosIniciales covers each selected budget once.
        sql = "Select Sum(getImporteAbono(Trabajos.Presupuesto)) As Total
                FROM Clientes RIGHT JOIN Trabajos On Clientes.NumCliente = Trabajos.Cliente
                Where Trabajos.Presupuesto = True" &
                " And getImporteAbono(Trabajos.Presupuesto) > 0 And Trabajos.FechaAbo Is Null And (Trabajos.Facturado >= #" & Format(desde, FormatoFechaHoraMySQL) & "# And Trabajos.Facturado <= #" & Format(hasta, FormatoFechaHoraMySQL) & "#)"
        If ConFacturacionElectronicaPV Then
            sql = sql.Replace("Clientes.TrbClientes", "Clientes.TipoCliente & ': ' & Clientes.TrbClientes")
        End If
        If tipoVenta = TipoVentaTaller Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaMostrador & "'"
        ElseIf tipoVenta = TipoVentaAlmacen Then
            sql &= " And Trabajos.tipoVenta = '" & PresupuestoVentaAlmacen & "'"
        End If
        Lector = ConsultaBD_DataTableReader(sql)
        If Lector.Read Then
            abonosIniciales = abonosIniciales + IIf(IsDBNull(Lector("Total")), 0, Lector("Total"))
        End If
        Lector.Close()

        ' Titulo, Empresa and Usuario go in as parameters. Dates and totals are concatenated as
        ' text, using the current culture's short date and number formats.
        sql = "Insert Into RPTTrab (Titulo, Empresa, Usuario, Desde, Hasta, Dinero, Tarjeta, Cheque, AbonosIniciales) Values (?, ?, ?, '" & desde.ToShortDateString() & "', '" & hasta.ToShortDateString() & "', '" & totalPagarDinero & "', '" & totalPagarTarjeta & "', '" & totalPagarCheque & "', '" & abonosIniciales & "')"
        Comando = New OleDbCommand(sql, conn)
        ' OleDb binds the ? placeholders by position, so these three AddWithValue calls must keep
        ' the column order. Appending "" turns a Nothing value into an empty string.
        Comando.Parameters.AddWithValue("@Titulo", TituloListado & "")
        Comando.Parameters.AddWithValue("@Empresa", NombreEmpresa & "")
        Comando.Parameters.AddWithValue("@Usuario", NombreUsuario & "")
        Comando.ExecuteNonQuery()
        Finally
            ' Runs both on success and on any exception from the steps above.
            conn.Close()
        End Try

    End Sub


End Class
