' Copies sales-detail rows for one client into the local database, tagging each row with a given
' store number. It queries through the local connection, rebuilds each row as a quoted value list
' and inserts it through the same connection. Any exception turns the result into False, and a run
' that reads no rows still returns True.
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Net.Mail

Partial Public Module Principal


#Region "TRANSFERENCIA A BD LOCAL"

    Private Function TransferirBD_Agente_Detalle_Local(HistoricoIDAgente As String, conexion_Local As ConexionBD.ConexionBD, idCliente As Long, tienda As Long, FechaA As Date) As Boolean
        Dim Resultado As Boolean = False
        Dim Tabla As String = "DetallesVentas_Fecha"
        Dim Tabla2 As String = ""
        Dim Tabla3 As String = ""
        ' An empty HistoricoIDAgente clears the table name, so the query is built with nothing
        ' after FROM.
        If HistoricoIDAgente = "" Then Tabla = ""
        If HistoricoIDAgente = "" Then
            Tabla2 = ""
            Tabla3 = ""
        End If
        If HistoricoIDAgente = "" Then
            Tabla = ""
            Tabla2 = ""
            Tabla3 = ""
        End If

        Try
            Dim SQL As String = "SELECT * FROM " & Tabla & " WHERE IDCliente=" & idCliente 'Consulta SQL para el Detalle
            ' The connection's client filter is added on top of the idCliente parameter. For
            ' example, idCliente 5 with a connection client of 7 gives "IDCliente=5 AND
            ' IDCliente=7", which matches no rows, so nothing is inserted and the result is True.
            ' The store filter is added only when a client filter is set.
            If conexion_Local.idCliente > 0 Then 'Cliente
                SQL = SQL & " AND IDCliente=" & conexion_Local.idCliente
                If conexion_Local.tienda > 0 Then 'Tienda
                    SQL = SQL & " AND Tienda=" & conexion_Local.tienda
                End If
            End If
            Dim tDetalleAgente As DataTableReader = conexion_Local.ConsultaBD_DataTableReader(SQL)
            While tDetalleAgente.Read
                ' The first value is the tienda parameter rather than the row's own store. Each
                ' field is quoted with embedded quotes doubled, so a'b becomes a''b.
                Dim ValuesDetalle As String = "('" & tienda & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("Fecha"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("Codigo"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("Referencia"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("Descripcion"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("TipoProducto"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("UnidadesVenta_R"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("SubTotal"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("TipoIVA"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("ImporteIVA"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("Total"), "'", "''") & "'"
                ValuesDetalle = ValuesDetalle & ",'" & Replace("" & tDetalleAgente.Item("PrecioBase"), "'", "''") & "'"
                'Insertar Detalle
                conexion_Local.Insert_BD_Local("DetallesVentas_Fecha", ValuesDetalle, "")
            End While
            Resultado = True
        Catch ex As Exception
            ' The exception is discarded, so the caller only learns False.
            Resultado = False
        End Try
        Return Resultado
    End Function


#End Region
End Module
