' Copies the appointment recorded against an invoice in Eventos_Citas into a new Eventos row tied
' to a given invoice line, then records a follow-up for that line. The invoice kind decides which
' appointment rows are searched and which follow-up call runs. Callers must set idEvento and
' FormatoFechaBD first, because both are read while the row is built. The function returns True
' only when an exception is caught, and False otherwise, including when no appointment is found.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports Redimensionar
Imports System.Data.SqlClient
Imports Comprobaciones
Imports Caja
Imports Clientes
Imports Vehiculos
Imports System.Data.DataTable

Partial Public Module Principal

    ''' <summary>
    ''' Written unchanged into the idEvento column of every event this module inserts.
    ''' </summary>
    Friend idEvento As Long
    ''' <summary>
    ''' Format applied to the invoice date. The insertion timestamp uses its own fixed pattern
    ''' instead.
    ''' </summary>
    Friend FormatoFechaBD As String

    Private Function Sobrescribir_Citas_Mod2(ByVal tipoVenta As String, ByVal ConexionBD_Destino As ConexionBD.ConexionBD, ByVal idFacturaVenta As Long, ByVal idLineaFactura As Long, ByVal fechaFacturaVenta As DateTime) As Boolean
        Sobrescribir_Citas_Mod2 = False

        ' Any tipoVenta other than "Ventas_SAT" or "Compras" keeps the line type "L".
        Dim TipoLinea As String = "L"
        If tipoVenta = "Ventas_SAT" Then
            TipoLinea = "S"
        End If
        If tipoVenta = "Compras" Then
            TipoLinea = "C"
        End If

        Try

            Dim RstSql As DataTableReader

            Dim Consulta As String = "SELECT * FROM Eventos_Citas WHERE tipoLinea='" & TipoLinea & "' AND numSerieFactura=" & idFacturaVenta
            ' Store filtering applies only inside the client check, so tienda is ignored whenever
            ' idCliente is 0 or less.
            If ConexionBD_Destino.idCliente > 0 Then
                Consulta = Consulta & " AND idCliente=" & ConexionBD_Destino.idCliente
                If ConexionBD_Destino.tienda > 0 Then
                    Consulta = Consulta & " AND tienda=" & ConexionBD_Destino.tienda
                End If
            End If

            RstSql = ConexionBD_Destino.ConsultaBD_DataTableReader(Consulta)
            ' Only the first matching appointment is copied. With no match, nothing is inserted.
            If RstSql.Read Then
                Dim Cita_SQL As String = "idLineaFactura='" & idLineaFactura & "'"
                Cita_SQL = Cita_SQL & ",fechaFactura='" & fechaFacturaVenta.ToString(FormatoFechaBD) & "'"
                Cita_SQL = Cita_SQL & ",idArticulo='" & TextoLiteralSQL(RstSql("idArticulo")) & "'"
                Cita_SQL = Cita_SQL & ",idCita='" & TextoLiteralSQL(RstSql("idCita")) & "'"
                Cita_SQL = Cita_SQL & ",numCita='" & TextoLiteralSQL(RstSql("numCita")) & "'"
                Cita_SQL = Cita_SQL & ",fechaCita='" & TextoLiteralSQL(RstSql("fechaCita")) & "'"
                Cita_SQL = Cita_SQL & ",horaEvento='" & TextoLiteralSQL(RstSql("horaCita")) & "'"
                Cita_SQL = Cita_SQL & ",minutosEvento='" & TextoLiteralSQL(RstSql("minutosEvento")) & "'"
                Cita_SQL = Cita_SQL & ",matriculaVehiculo='" & TextoLiteralSQL(RstSql("matriculaCita")) & "'"
                Cita_SQL = Cita_SQL & ",idVehiculo='" & TextoLiteralSQL(RstSql("idVehiculo")) & "'"
                ' New events always start with state 'P' and event type 'C', whatever the source
                ' row holds.
                Cita_SQL = Cita_SQL & ",estadoEvento='P'"
                Cita_SQL = Cita_SQL & ",idOperario='" & TextoLiteralSQL(RstSql("idOperario")) & "'"
                Cita_SQL = Cita_SQL & ",idCliente='" & TextoLiteralSQL(RstSql("idCliente")) & "'"
                Cita_SQL = Cita_SQL & ",observaciones='" & TextoLiteralSQL(RstSql("observaciones")) & "'"
                Cita_SQL = Cita_SQL & ",tipoEvento='C'"
                Cita_SQL = Cita_SQL & ",idEvento='" & idEvento & "'"
                ' Null duration and resource become 0, and a null colour becomes an empty string.
                Cita_SQL = Cita_SQL & ",duracion='" & TextoLiteralSQL(IIf(IsDBNull(RstSql("duracion")), 0, RstSql("duracion"))) & "'"
                Cita_SQL = Cita_SQL & ",idRecurso='" & TextoLiteralSQL(IIf(IsDBNull(RstSql("idRecurso")), 0, RstSql("idRecurso"))) & "'"
                Cita_SQL = Cita_SQL & ",colorEvento='" & TextoLiteralSQL(IIf(IsDBNull(RstSql("colorEvento")), "", RstSql("colorEvento"))) & "'"
                Cita_SQL = Cita_SQL & ",fechaAlta='" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'"
                ' An order number is copied only for "Ventas_SAT" and "Compras", and only when the
                ' source value is not null.
                If tipoVenta = "Ventas_SAT" Or tipoVenta = "Compras" Then
                    If IsDBNull(RstSql("numPedido")) = False Then
                        Cita_SQL = Cita_SQL & ",numPedido='" & TextoLiteralSQL(IIf(IsDBNull(RstSql("numPedido")), "", RstSql("numPedido"))) & "'"
                    End If
                End If

                Dim Resultado As Integer = ConexionBD_Destino.Insert_BD_Local("Eventos", Cita_SQL, "")

                ' SAT invoices log a sales movement built from the source row's invoice, client
                ' and amount. Every other kind rewrites the event lines instead.
                If tipoVenta = "Ventas_SAT" Then
                    GuardarMovimientoVenta(ConexionBD_Destino, "V", idLineaFactura, CStr(RstSql("numSerieFactura")), 1, "", CLng(RstSql("idCliente")), CDbl(RstSql("importe")), 0, 0)
                Else
                    Sobrescribir_Eventos_Lineas(ConexionBD_Destino, idLineaFactura, idFacturaVenta)
                End If
            End If

        Catch ex As Exception
            ' Exceptions from the query, the insert or either follow-up call all end up here.
            Sobrescribir_Citas_Mod2 = True
        End Try

    End Function

    ''' <summary>
    ''' Doubles each single quote so the text fits inside a quoted SQL literal, for example O'Brien
    ''' becomes O''Brien.
    ''' </summary>
    Private Function TextoLiteralSQL(ByVal valor As Object) As String
        Dim texto As String = CStr("" & valor)
        Return texto.Replace("'", "''")
    End Function

End Module
