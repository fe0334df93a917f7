' Converts sales documents (budgets, delivery notes and work orders) into invoices or delivery
' notes, and rewrites a vehicle's exit data from the work order it is linked to. Each conversion
' function may first store the caller's permissions in a module field. It then fills in the date
' from the stored document when none is given, and runs two steps in order, stopping if either
' returns False. On success it either writes the new invoice number onto the budget row or links
' the related delivery notes. Option Compare Text makes every string test here case-insensitive,
' so "presupuesto" matches "PRESUPUESTO".
Option Compare Text

Imports Redimensionar
Imports ConexionBD
Imports PermisosEmpleado
Imports PanelTactil
Imports Utilidades
Imports FormasPago
Imports Caja
Imports Aseguradoras
Imports Productos
Imports Servicios
Imports FacturacionElectronicaPV.BaseFactElectronica
Imports Vehiculos
Imports Avisos
Imports System.Windows.Forms.DataVisualization.Charting
Imports Clientes
Imports Ventas_Clientes
Imports ImpresionVentas
Imports Listados
Imports Bancos
Imports Comprobaciones
Imports System.Runtime.InteropServices
Imports Tarifas
Imports Estadisticas
Imports Microsoft.Win32
Imports EnvioEmail
Imports ServicioCorreos
Imports Agenda
Imports ComprobacionQR
Imports EnvioMensajes
Imports SMS
Partial Public Module Principal
    ''' <summary>
    ''' Boolean flag that, together with bd.idCliente = 1, decides whether a converted budget only
    ''' gets its invoice number written back.
    ''' </summary>
    Friend cff963fbe0dfda06ce4d91812d03d3891 As Boolean
    ''' <summary>
    ''' Written to the vehicle's IdTrabajador column on update; it is 0 if no value has been
    ''' assigned.
    ''' </summary>
    Friend idTrabajador As Long
    ''' <summary>
    ''' Holds the permissions last passed to a conversion function; a call that passes Nothing
    ''' leaves the earlier value in place.
    ''' </summary>
    Friend c60d242242178b2641d76a9fb31886dfd As PermisosEmpleado.PermisosEmpleado
    Private Function actualizarSalidaVehiculo(ByVal tipo As String, ByVal bd As ConexionBD.ConexionBD, ByVal numMov As Long, ByVal idVehiculo As Long, ByVal kmEntrada As Long, ByVal fechaSalida As Date) As Boolean
        '---------------------------------------------------------------------------------------------------
        'Actualiza el estado de salida del vehiculo segun el tipo de venta pasado y el numMov (numPresupuesto/ numFac)
        '---------------------------------------------------------------------------------------------------
        Dim result As Boolean = False
        ' Any tipo other than PRESUPUESTO becomes "Factura", the value matched in
        ' documento_OT.TipoVenta.
        Dim tipoVenta As String = "Factura"
        If tipo = "PRESUPUESTO" Then tipoVenta = "Presupuesto"
        Try
            Dim reader As DataTableReader
            ' The join finds the vehicle linked to the document; numFactura holds the document
            ' number for both budgets and invoices.
            Dim strSql As String = "SELECT v.* " & "From vehiculo v INNER JOIN documento_OT d On v.Id = d.NumVehiculo WHERE d.TipoVenta = '" & tipoVenta & "' AND d.numFactura = " & numMov

            'cargamos solo la factura/presup seleccionado
            If bd.idCliente > 0 Then
                ' The owner filter applies only when bd.idCliente > 0, and the shop filter only
                ' applies inside that case.
                strSql &= " AND v.IdPropietario=" & bd.idCliente
                If (bd.tienda) > 0 Then strSql &= " And v.TiendaOrigen=" & bd.tienda
            End If
            reader = bd.ConsultaBD_DataTableReader(strSql)

            ' Only the first row is used; with no row the function returns False and nothing is
            ' updated.
            If reader.Read Then
                ' Most columns are set back to the values just read, so they keep their current
                ' contents. Only KmEntrada, FechaSalida and IdTrabajador take new values, and
                ' ValoracionTipo and TiempoTaller are cleared.
                Dim strUpdate_Vehiculo As String = "UPDATE vehiculo SET KmEntrada = '" & kmEntrada & "'"
                strUpdate_Vehiculo &= ", FechaSalida = '" & fechaSalida.ToString(formatoFechaRegistro) & "'"
                strUpdate_Vehiculo &= ", NumeroLote = '" & literalSQL(reader("NumeroLote")) & "'"
                strUpdate_Vehiculo &= ", TipoVehiculo = '" & literalSQL(reader("TipoVehiculo")) & "'"
                strUpdate_Vehiculo &= ", FechaEntrada = '" & literalSQL(reader("FechaEntrada")) & "'"
                strUpdate_Vehiculo &= ", HoraEntrada = '" & literalSQL(reader("HoraEntrada")) & "'"
                strUpdate_Vehiculo &= ", Estado = '" & literalSQL(reader("Estado")) & "'"
                strUpdate_Vehiculo &= ", TipoProblema = '" & literalSQL(reader("TipoProblema")) & "'"
                strUpdate_Vehiculo &= ", Problema = '" & literalSQL(reader("Problema")) & "'"
                strUpdate_Vehiculo &= ", Prioridad = '" & literalSQL(reader("Prioridad")) & "'"
                strUpdate_Vehiculo &= ", ValoracionTipo = ''"
                strUpdate_Vehiculo &= ", Observaciones = '" & literalSQL(reader("Observaciones")) & "'"
                strUpdate_Vehiculo &= ", Perdidas = '" & literalSQL(reader("Perdidas")) & "'"
                strUpdate_Vehiculo &= ", NotasRecepcion = '" & literalSQL(reader("NotasRecepcion")) & "'"
                strUpdate_Vehiculo &= ", TiempoTaller = ''"
                strUpdate_Vehiculo &= ", IdTrabajador = '" & idTrabajador & "'"
                ' The row updated is chosen by idVehiculo, not by the Id of the row read above.
                strUpdate_Vehiculo &= " WHERE Id = '" & idVehiculo & "'"
                ' A null TiendaOrigen is matched as 0 in the WHERE clause.
                strUpdate_Vehiculo &= " AND TiendaOrigen = '" & literalSQL(IIf(IsDBNull(reader("TiendaOrigen")), 0, reader("TiendaOrigen"))) & "'"
                bd.Insert_BD_Local("Update_Vehiculo", strUpdate_Vehiculo, "")
                ' Success is reported once the statement is passed on; the return value of
                ' Insert_BD_Local is not checked.
                result = True
            End If
        Catch ex As Exception
            ' Any error, including a missing column in the reader, is reported only as False.
            result = False
        End Try
        Return result
    End Function
    Public Function convertirAlbaran_FacturaTaller(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long, ByVal tipoVenta As String, Optional ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing, Optional ByVal fechaFactura As Date = #1/1/1900#) As Boolean
        '---------------------------------------------------------------------------------------------------
        'Convierte el albarán en factura
        '---------------------------------------------------------------------------------------------------
        If IsNothing(_empAcceso) = False Then
            c60d242242178b2641d76a9fb31886dfd = _empAcceso
        End If
        Dim result As Boolean = False
        ' #1/1/1900# is the default that means no date was given, so the date stored with the
        ' document is used instead.
        If fechaFactura = #1/1/1900# Then fechaFactura = obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)

        ' This step always gets the date read from the document, while the next step gets
        ' fechaFactura, which may be the caller's date.
        If obtenerNumFacturasAlbaran(tipoVenta, bd, numPresupuesto, numFactura, obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)) Then
            If obtenerLineasVentaAlbaran(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then
                ' Example: with tipoVenta "PRESUPUESTO", the flag set, bd.idCliente = 1,
                ' numPresupuesto 120 and numFactura 45, the Presupuesto row with NumDocumento=120
                ' gets NumFactura='45'.
                If tipoVenta = "PRESUPUESTO" And cff963fbe0dfda06ce4d91812d03d3891 And bd.idCliente = 1 Then
                    bd.Update_BD_Local("Presupuesto", "NumFactura='" & numFactura & "'", "NumDocumento=" & numPresupuesto)
                    result = True
                Else
                    ' Only invoices link their delivery notes; any other type succeeds here with
                    ' no further step.
                    If tipoVenta = "FACTURA" Then
                        obtenerAlbaranes(bd, CStr(numFactura), CStr(numPresupuesto), "DOCUMENTO_OT", "FACTURA")
                    End If
                    result = True
                End If
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Follows the same order as convertirAlbaran_FacturaTaller, but runs the budget check step and
    ''' then the electronic invoice step.
    ''' </summary>
    Public Function convertirOrdenTrabajo_Factura(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long, ByVal tipoVenta As String, Optional ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing, Optional ByVal fechaFactura As Date = #1/1/1900#) As Boolean
        '---------------------------------------------------------------------------------------------------
        'convierte una Orden de trabajo en Alb/Factura
        '---------------------------------------------------------------------------------------------------
        If IsNothing(_empAcceso) = False Then
            c60d242242178b2641d76a9fb31886dfd = _empAcceso
        End If
        Dim result As Boolean = False
        If fechaFactura = #1/1/1900# Then fechaFactura = obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)

        ' As above, the check gets the document's own date and not a date passed by the caller.
        If convertirPresupuesto_Comprobacion(tipoVenta, bd, numPresupuesto, numFactura, obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)) Then
            If convertirPresupuesto_FacturaElectronica(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then
                If tipoVenta = "PRESUPUESTO" And cff963fbe0dfda06ce4d91812d03d3891 And bd.idCliente = 1 Then
                    bd.Update_BD_Local("Presupuesto", "NumFactura='" & numFactura & "'", "NumDocumento=" & numPresupuesto)
                    result = True
                Else
                    'PRESUPUESTO u otras Sociedades

                    If tipoVenta = "FACTURA" Then obtenerAlbaranes(bd, CStr(numFactura), CStr(numPresupuesto), "DOCUMENTO_OT", "FACTURA")
                    result = True
                End If
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Same first two steps as convertirOrdenTrabajo_Factura, but outside the flag/client 1 budget
    ''' case it also needs the line step and then the delivery note step to succeed.
    ''' </summary>
    Public Function convertirOrdenTrabajo_Factura_Distribucion(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long, ByVal tipoVenta As String, Optional ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing, Optional ByVal fechaFactura As Date = #1/1/1900#) As Boolean
        '---------------------------------------------------------------------------------------------------
        ' Convierte una Orden de trabajo en Factura (tambien válido para ALBARÁN)
        '---------------------------------------------------------------------------------------------------
        If IsNothing(_empAcceso) = False Then
            c60d242242178b2641d76a9fb31886dfd = _empAcceso
        End If
        Dim result As Boolean = False
        If fechaFactura = #1/1/1900# Then fechaFactura = obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)

        If convertirPresupuesto_Comprobacion(tipoVenta, bd, numPresupuesto, numFactura, obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)) Then
            If convertirPresupuesto_FacturaElectronica(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then
                If tipoVenta = "PRESUPUESTO" And cff963fbe0dfda06ce4d91812d03d3891 And bd.idCliente = 1 Then
                    bd.Update_BD_Local("Presupuesto", "NumFactura='" & numFactura & "'", "NumDocumento=" & numPresupuesto)
                    result = True

                Else
                    'PRESUPUESTO(puede que tambien sean FACTURAs) u otras Sociedades

                    If obtenerLineasVenta_Distribucion(bd, numPresupuesto, tipoVenta) Then ' PRESUPUESTOS
                        If obtenerAlbaranes_Distribucion(bd, numPresupuesto, tipoVenta) Then 'albaranes y facturas
                            result = True
                        End If

                    End If
                End If
            End If
        End If
        ' True only when every step on the chosen path returned True.
        Return result
    End Function

End Module
