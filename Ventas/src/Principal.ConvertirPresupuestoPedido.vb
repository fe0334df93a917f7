' Converts a quote or order into an invoice through a chain of checks, each of which must succeed
' before the next one runs. convertirPresupuesto_Pedido fills in a missing invoice date, then
' validates the sale and issues the electronic invoice. It finishes either by marking the order as
' invoiced or by rewriting the sale and its history records. Payment rows are copied through a
' separate helper that reads the sale's payment and either records a cash movement or updates the
' order. Module fields hold the user, permissions, date format and order-marking flag shared by
' these steps. Text comparison makes the tipoVenta checks below case-insensitive.
Option Compare Text

Imports ConexionBD
Imports PermisosEmpleado
Imports FacturacionElectronicaPV
Imports Utilidades
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports ImpresionVentas
Imports Comprobaciones
Imports Caja

Partial Public Module Principal

    ''' <summary>
    ''' When set, a converted order with no client id is only marked with its invoice number instead
    ''' of being rewritten with its history.
    ''' </summary>
    Friend marcarPedidoFacturado As Boolean
    ''' <summary>
    ''' User id written into each copied payment row.
    ''' </summary>
    Friend idUsuario As Long
    ''' <summary>
    ''' Module-wide permissions, replaced whenever a caller passes its own set to
    ''' convertirPresupuesto_Pedido.
    ''' </summary>
    Friend empAcceso As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Format used to turn the invoice date into text for the insert statement.
    ''' </summary>
    Friend formatoFecha As String

#Region "Movimiento de caja"

    ''' <summary>
    ''' Realmente hay que tratar las facturas y los presupuestos de la misma manera. Para las facturas hay que comprobar si el pago de tanto en tanto
    ''' es en efectivo, y si lo es, meter movimiento de caja.
    ''' </summary>
    Private Function convertirPresupuesto_GuardarMovimiento(ByVal tipoVenta As String, ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, _
                                                    ByVal numFactura As Long, ByVal fechaFactura As Date) As Boolean
        ' Starts as True, so a sale with no payment row also counts as success; only an exception
        ' sets False.
        convertirPresupuesto_GuardarMovimiento = True

        ' Payment rows are typed by letter: "A" for orders and "P" for everything else.
        Dim pTipoVenta As String = "P"
        If tipoVenta = _TipoVenta_Pedido Then
            pTipoVenta = "A"
        End If

        Try
            Dim tablaMovimientos As DataTableReader
            Dim strSQL As String = "Select idMovimiento, idPagoPresupuesto, idFormaPago, Pagos_Pagos.importe From Pagos_Pagos Where tipo='" & pTipoVenta & "' and idSerieNumero=" & CStr(numPresupuesto)
            ' The shop id is added only when a client id is present; a shop without a client adds
            ' nothing.
            If bd.idCliente > 0 Then
                strSQL = strSQL & "" & CStr(bd.idCliente)
                If bd.tienda > 0 Then
                    strSQL = strSQL & "" & CStr(bd.tienda)
                End If
            End If

            tablaMovimientos = bd.ConsultaBD_DataTableReader(strSQL)
            ' Only the first matching payment row is read; with no row nothing is inserted and
            ' nothing is recorded.
            If tablaMovimientos.Read Then
                Dim SQLinsertar As String = "" & CStr(numFactura) & ""
                SQLinsertar = SQLinsertar & "" & fechaFactura.ToString(formatoFecha) & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar &= ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar = SQLinsertar & "" & tablaMovimientos("") & ""
                SQLinsertar &= ""
                SQLinsertar = SQLinsertar & "" & CStr(idUsuario) & ""
                Dim SQLvalores As String = SQLinsertar & ""
                ' A null value in that column is replaced by the current time in the insert.
                Dim fechaNula As Boolean = IsDBNull(tablaMovimientos(""))
                Dim ahora As Date = Now
                ' IIf evaluates both branches, so the column is read even when it is null.
                SQLinsertar = SQLvalores & IIf(fechaNula, ahora.ToString(""), tablaMovimientos("")) & ""
                Dim filas As Integer = bd.Insert_BD_Local("", SQLinsertar, "")
                If tipoVenta = "" Then
                    GuardarMovimientoVenta(bd, "", numFactura, CStr(tablaMovimientos("idFormaPago")), 0, "", CLng(tablaMovimientos("")), CDbl(tablaMovimientos("importe")), 0, 0)
                Else
                    convertirPresupuesto_ActualizarPedido(bd, numFactura, numPresupuesto)
                End If
            End If
        Catch ex As Exception
            ' Any failure while querying or inserting is swallowed and reported only through the
            ' False result.
            convertirPresupuesto_GuardarMovimiento = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when validation, electronic invoicing and the final update all succeed;
    ''' False otherwise.
    ''' </summary>
    Public Function convertirPresupuesto_Pedido(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long, _
                                                ByVal tipoVenta As String, Optional ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing, _
                                                Optional ByVal fechaFactura As Date = #1/1/1900#) As Boolean
        ' This overwrites the shared permissions for every later call too, not just this one.
        If Not IsNothing(_empAcceso) Then empAcceso = _empAcceso

        convertirPresupuesto_Pedido = False

        ' The default 1/1/1900 is below 1/1/2000, so omitting the date makes the invoice take the
        ' stored date of the sale.
        If fechaFactura < #1/1/2000# Then
            fechaFactura = obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)
        End If

        ' Validation always uses the sale's stored date, even when the caller supplied a different
        ' invoice date.
        If convertirPresupuesto_Comprobacion(tipoVenta, bd, numPresupuesto, numFactura, obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)) Then

            If convertirPresupuesto_FacturaElectronica(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then

                ' Only orders without a client id take the short path when marcarPedidoFacturado
                ' is set; any other case rewrites the invoice and then its history.
                If tipoVenta = _TipoVenta_Pedido And marcarPedidoFacturado And bd.idCliente = 0 Then
                    bd.Update_BD_Local("A", "" & CStr(numFactura) & "", "" & CStr(numPresupuesto))
                    convertirPresupuesto_Pedido = True
                Else
                    ' Modifico la factura en la tabla de presupuestos
                    ' Hago lo mismo en el archivo de historial
                    If convertirPresupuesto_ModificarFactura(bd, numPresupuesto, tipoVenta) Then
                        If convertirPresupuesto_Historial(bd, numPresupuesto, tipoVenta) Then
                            convertirPresupuesto_Pedido = True
                        End If
                    End If
                End If

            End If

        End If

    End Function

#End Region


End Module
