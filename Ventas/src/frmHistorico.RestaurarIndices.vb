' Copies rows of a sales, ticket or credit-payment table from the [Copia de SQLTemp] database back
' into the local table. The sale type picks the table and key column, then the rows matching the
' given number are read locally. For each row, the matching source rows are inserted with a
' counter as an extra first column. The counter starts at the current maximum Facturas ID.
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades


Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    Public Sub RestaurarIndices(tipoV As String, numero As Long, numAbono As Long)
        Dim filasInsertadas As Integer
        ' The counter starts at MAX(ID) of Facturas, so the first inserted row gets that exact
        ' value; for example, a maximum of 40 gives 40, then 41.
        Dim i As Integer = ObtenerMAXTablaBD(ServidorBD, PuertoBD, BDatos, UsuarioBD, PassBD, "SELECT MAX(ID) FROM Facturas;", 0)
        Dim tipo As String = ""
        Dim orden As String = ""

        ' If tipoV matches no case, tipo and orden stay empty strings.
        Select Case tipoV
            Case ModuloVentas.VENTA
                tipo = "Ventas"
                orden = "ID_VENTA"
            Case ModuloVentas.VENTA_FACT
                tipo = "Ventas"
                orden = "ID_VENTA"
            Case ModuloVentas.VENTA_INT
                tipo = "Ventas_Internas"
                orden = "ID_VENTA"
            Case ModuloVentas.ABONO_CREDITO
                tipo = "Abonos_Credito"
                orden = "ID"
            Case ModuloVentas.ABONO_SERV_OT_ANT
                tipo = "Abonos_Servicios"
                orden = "ID"
            Case ModuloVentas.VENTA_TICKET
                tipo = "TicketsVenta"
                orden = "ID_TICKET"
        End Select

        Dim query As String = "SELECT TIPO_VENTA, ID_TIPO_VENTA, TICKET FROM " & tipo & " WHERE " & orden & "= " & numero
        ' Credit payments need NUMERO_ABONO as well, since one sale number can have several
        ' payments.
        If tipoV = ModuloVentas.ABONO_CREDITO Then
            query &= " AND NUMERO_ABONO = " & numAbono
        End If

        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader(query)
        While dr.Read
            ' A null TIPO_VENTA becomes "TicketVenta" and a null ID_TIPO_VENTA becomes 0, so the
            ' source filter always gets literal values.
            Dim tipoVenta As String = IIf(IsDBNull(dr("TIPO_VENTA")), "TicketVenta", dr("TIPO_VENTA"))
            Dim idTV As Long = IIf(IsDBNull(dr("ID_TIPO_VENTA")), 0, dr("ID_TIPO_VENTA"))

            ' Tickets also filter on TICKET so that only this row's ticket is copied.
            If tipoV = ModuloVentas.VENTA_TICKET Then
                filasInsertadas = conexion.Update_BD_Local(tipo,
                                     "INSERT INTO " & tipo & " SELECT " & CStr(i) & ",*",
                                     " FROM [Copia de SQLTemp].dbo." & tipo & " WHERE " & orden & "= " & numero & " AND TIPO_VENTA = '" & tipoVenta.Replace("'", "''") & "' AND ID_TIPO_VENTA = " & idTV & " AND TICKET = " & dr("TICKET") & "")
            Else
                filasInsertadas = conexion.Update_BD_Local(tipo,
                                     "INSERT INTO " & tipo & " SELECT " & CStr(i) & ",*",
                                     " FROM [Copia de SQLTemp].dbo." & tipo & " WHERE " & orden & "= " & numero & " AND TIPO_VENTA = '" & tipoVenta.Replace("'", "''") & "' AND ID_TIPO_VENTA = " & idTV & "")
            End If

            i += 1
        End While
    End Sub

End Class
