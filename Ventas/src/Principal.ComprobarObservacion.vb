' Checks whether a sale or invoice carries the "|ObsFirmadasCliente|" marker in its observations.
' It does this by joining the observations from the main table and from its "_2" companion table
' into one text and searching that text.
Partial Public Module Principal

    Friend usarConsultaAlternativa As Boolean

    Function ComprobarObservacion(ByVal bd As ConexionBD.ConexionBD, ByVal tipoVenta As String, ByVal numVenta As Long) As Boolean
        Dim datosCorrectos As Boolean = False

        Dim tabla As String = Utilidades.TABLA_FACTURASVENTA
        Dim nombreCampoNumero As String = "NumeroFactura"
        Dim tipoFiltro As String = "Serie"
        ' Invoices are looked up in the invoice table by NumeroFactura and Serie; every other sale
        ' type uses the sales table, keyed by NumeroVenta and TipoVenta.
        If tipoVenta <> Utilidades.VENTA_FAC Then
            tabla = Utilidades.TABLA_VENTAS
            nombreCampoNumero = "NumeroVenta"
            tipoFiltro = "TipoVenta"
        End If
        Dim filtroNumeroVenta As String = ""
        Dim filtroClienteTienda As String = ""

        ' An idCliente of 0 or less adds no filter, 1 adds only IdCliente, and above 1 also adds
        ' Tienda, e.g. idCliente=3 gives " AND IdCliente=3 AND Tienda=…".
        If bd.idCliente > 0 Then
            filtroClienteTienda &= " AND IdCliente=" & bd.idCliente
            If bd.idCliente > 1 Then filtroClienteTienda &= " AND Tienda=" & bd.tienda
        End If
        ' Doubling single quotes keeps tipoVenta inside its SQL literal; the same WHERE clause
        ' serves both tables.
        filtroNumeroVenta = " WHERE " & nombreCampoNumero & "=" & numVenta & " AND " & tipoFiltro & "='" & Replace(tipoVenta, "'", "''") & "'" & filtroClienteTienda

        ' The comma cross join returns rows only when both subqueries find a matching record.
        Dim consulta As String = "SELECT Princ.Observaciones+CHAR(10)+CHAR(13)+CHAR(10)+CHAR(13)+Sec.Observaciones" &
                         " FROM (SELECT Observaciones FROM " & tabla & filtroNumeroVenta & ") AS Princ," &
                         " (SELECT Observaciones  FROM " & tabla & "_2 " & filtroNumeroVenta & ") AS Sec"


        Dim resultadoConsulta As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While resultadoConsulta.Read()
            ' Null values are skipped, and the result becomes True if any row contains the marker;
            ' it stays False when no rows come back.
            If IsDBNull(resultadoConsulta(0)) = False Then
                If resultadoConsulta(0).ToString.Contains("|ObsFirmadasCliente|") Then
                    datosCorrectos = True

                End If
            End If
        End While

        Return datosCorrectos
    End Function

End Module
