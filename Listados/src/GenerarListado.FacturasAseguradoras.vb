' Builds one stored invoice listing for the period desde to hasta. It runs three row queries and
' two total queries through bd, adds every row read to a DataTable shaped by an adapter query,
' inserts those rows, and then runs one more statement that carries codigoListadoFacturas,
' Titulolistado, idListado, the dates and the summed rectifying total. The fields formatoFechaSQL,
' bd, codigoListadoFacturas, idListado, usuario_tipofactura and codFiltroSeccion must be set
' before CrearListadoFacturasAseguradoras is called. The row loops run under On Error Resume Next,
' so a failed field read leaves that field unset and the row is still added. Failures outside the
' loops, up to the third row query, close the connection and rethrow.
Imports ConexionBD
Imports Utilidades
Imports Comprobaciones
Imports System.Data.OleDb
Partial Public Class GenerarListado

    ''' <summary>
    ''' Format pattern applied to desde and hasta before they are spliced into every query, so it
    ''' must match the date syntax the database expects.
    ''' </summary>
    Private formatoFechaSQL As String
    Private bd As ConexionBD.ConexionBD
    Private codigoListadoFacturas As String
    Private idListado As String
    ''' <summary>
    ''' Compared case-insensitively against two fixed strings to choose the TipoListado of rows from
    ''' the second row query.
    ''' </summary>
    Private usuario_tipofactura As String

    Public idCliente As Long
    Public tienda As Integer


    ''' <summary>
    ''' When greater than zero, narrows the three row queries to that section, and zero or negative
    ''' adds no filter. The two total queries never use it, so importeTotalesRectificativa is
    ''' unaffected.
    ''' </summary>
    Public codFiltroSeccion As Long

    Public Sub CrearListadoFacturasAseguradoras()


        Dim codigos As String = ""
        Dim Total As Double = 0
        Dim Existencias As Double = 0
        Dim importeTotales As Double = 0
        Dim importeTotalesRectificativa As Double = 0
        Dim codigoAux As Long = 0
        Dim ConsultaBD As String

        Dim MiConexion As System.Data.OleDb.OleDbConnection = dameConexion()
        AbrirConexion(MiConexion)
        On Error GoTo CerrarConexion

        Dim tablaResultado As New DataTable
        ' Filling from this query gives tablaResultado its columns and any existing rows. Those
        ' rows come back Unchanged, so the later Update inserts only the rows added here.
        Dim comando As New OleDbDataAdapter(stringInformesSQLServer(36708), MiConexion)
        Dim cb As New OleDbCommandBuilder(comando)
        ' The builder derives the insert from the select, and True names the parameters after the
        ' columns, so tablaResultado's column names must match the target table.
        comando.InsertCommand = cb.GetInsertCommand(True)
        comando.Fill(tablaResultado)

        ' The filters go in this order: date range, optional section, then client. A client id of
        ' -1 means all clients, and the shop filter is appended only inside the client branch, so
        ' a shop set with client -1 is ignored.
        ConsultaBD = stringInformesSQLServer(303374) & Format(desde, formatoFechaSQL) & stringInformesSQLServer(2422) & Format(hasta, formatoFechaSQL) & stringInformesSQLServer(304790)
        If codFiltroSeccion > 0 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(189814) & CStr(codFiltroSeccion)
        End If
        If bd.idCliente > -1 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(177995) & CStr(bd.idCliente) & stringInformesSQLServer(178062) & CStr(bd.idCliente)
            If bd.tienda > -1 Then
                ConsultaBD = ConsultaBD & stringInformesSQLServer(178127) & CStr(bd.tienda) & stringInformesSQLServer(178188) & CStr(bd.tienda)
            End If
        End If
        Dim rsAux As DataTableReader = bd.ConsultaBD_DataTableReader(ConsultaBD)
        On Error Resume Next
        While rsAux.Read
            Dim registro = tablaResultado.NewRow
            registro("TipoListado") = stringInformesSQLServer(2092)
            registro("Total") = rsAux(stringInformesSQLServer(37992))
            registro("Existencias") = rsAux(stringInformesSQLServer(41409))
            registro("PVP") = rsAux(stringInformesSQLServer(5072))
            registro("Tarifa") = rsAux(stringInformesSQLServer(37960))
            registro("ImportePagos") = rsAux(stringInformesSQLServer(25906))
            registro("ImporteFactura") = rsAux(stringInformesSQLServer(25951))
            ' Worked example: values 120 and 100 in the two source columns give a Diferencia of
            ' 20. The flag check below may overwrite it.
            registro("Diferencia") = rsAux(stringInformesSQLServer(41452)) - rsAux(stringInformesSQLServer(25951))

            ' When the flag column is False, Diferencia becomes the payments value and
            ' ImportePagos becomes payments plus invoice. For example, payments 30 and invoice 100
            ' give Diferencia 30 and ImportePagos 130.
            If rsAux(stringInformesSQLServer(36630)) = False Then
                registro("Diferencia") = rsAux(stringInformesSQLServer(25906))
                registro("ImportePagos") = rsAux(stringInformesSQLServer(25906)) + rsAux(stringInformesSQLServer(25951))
            End If
            ' codigos only holds the current row's value and is overwritten on each row.
            codigos = rsAux(stringInformesSQLServer(38018))
            registro("codigos") = codigos
            tablaResultado.Rows.Add(registro)
        End While
        rsAux.Close()
        ' From here, a failing statement closes the connection and rethrows, so a failing total
        ' query stops the method.
        On Error GoTo CerrarConexion

        ' This total takes the same date range and client and shop filters, but no section filter.
        ConsultaBD = stringInformesSQLServer(189861) & Format(desde, formatoFechaSQL) & stringInformesSQLServer(2422) & Format(hasta, formatoFechaSQL) & stringInformesSQLServer(2437)

        If bd.idCliente > -1 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(177995) & CStr(bd.idCliente)
            If bd.tienda > -1 Then
                ConsultaBD = ConsultaBD & stringInformesSQLServer(178127) & CStr(bd.tienda)
            End If
        End If
        rsAux = bd.ConsultaBD_DataTableReader(ConsultaBD)

        ' If no row is read the total stays 0, and a DBNull total also counts as 0.
        If rsAux.Read Then importeTotalesRectificativa = IIf(IsDBNull(rsAux(stringInformesSQLServer(190113))), 0, rsAux(stringInformesSQLServer(190113)))

        ConsultaBD = stringInformesSQLServer(304857) & Format(desde, formatoFechaSQL) & stringInformesSQLServer(2422) & Format(hasta, formatoFechaSQL) & stringInformesSQLServer(304790)
        If codFiltroSeccion > 0 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(189814) & CStr(codFiltroSeccion)
        End If
        If bd.idCliente > -1 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(179155) & CStr(bd.idCliente) & stringInformesSQLServer(179220) & CStr(bd.idCliente)
            If bd.tienda > -1 Then
                ConsultaBD = ConsultaBD & stringInformesSQLServer(179283) & CStr(bd.tienda) & stringInformesSQLServer(179342) & CStr(bd.tienda)
            End If
        End If
        rsAux = bd.ConsultaBD_DataTableReader(ConsultaBD)
        On Error Resume Next
        While rsAux.Read
            Dim registro = tablaResultado.NewRow
            ' Only this row query takes its TipoListado from the user setting. The other two use a
            ' fixed value.
            If LCase(usuario_tipofactura) = stringInformesSQLServer(20123) Or LCase(usuario_tipofactura) = stringInformesSQLServer(20132) Then
                registro("TipoListado") = stringInformesSQLServer(50147)
            Else
                registro("TipoListado") = stringInformesSQLServer(2109)
            End If
            registro("Total") = rsAux(stringInformesSQLServer(37992))
            registro("Existencias") = rsAux(stringInformesSQLServer(41409))
            registro("PVP") = rsAux(stringInformesSQLServer(5072))
            registro("Tarifa") = rsAux(stringInformesSQLServer(37960))
            registro("ImportePagos") = rsAux(stringInformesSQLServer(25906))
            registro("ImporteFactura") = rsAux(stringInformesSQLServer(25951))
            registro("Diferencia") = rsAux(stringInformesSQLServer(41452)) - rsAux(stringInformesSQLServer(25951))
            If rsAux(stringInformesSQLServer(36630)) = False Then
                registro("Diferencia") = rsAux(stringInformesSQLServer(25906))
                registro("ImportePagos") = rsAux(stringInformesSQLServer(25906)) + rsAux(stringInformesSQLServer(25951))
            End If
            codigos = rsAux(stringInformesSQLServer(38018))
            registro("codigos") = codigos
            tablaResultado.Rows.Add(registro)
        End While
        On Error GoTo CerrarConexion
        ConsultaBD = stringInformesSQLServer(191456) & Format(desde, formatoFechaSQL) & stringInformesSQLServer(2422) & Format(hasta, formatoFechaSQL) & stringInformesSQLServer(2437)

        If bd.idCliente > -1 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(179155) & CStr(bd.idCliente)
            If bd.tienda > -1 Then
                ConsultaBD = ConsultaBD & stringInformesSQLServer(179283) & CStr(bd.tienda)
            End If
        End If
        rsAux = bd.ConsultaBD_DataTableReader(ConsultaBD)

        ' Adds the second total to the first. For example, 50 and DBNull give 50.
        If rsAux.Read Then importeTotalesRectificativa = importeTotalesRectificativa + IIf(IsDBNull(rsAux(stringInformesSQLServer(190113))), 0, rsAux(stringInformesSQLServer(190113)))

        ConsultaBD = stringInformesSQLServer(306237) & Format(desde, formatoFechaSQL) & stringInformesSQLServer(2422) & Format(hasta, formatoFechaSQL) & stringInformesSQLServer(304790)
        If codFiltroSeccion > 0 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(189814) & CStr(codFiltroSeccion)
        End If
        If bd.idCliente > -1 Then
            ConsultaBD = ConsultaBD & stringInformesSQLServer(183549) & CStr(bd.idCliente) & stringInformesSQLServer(183612) & CStr(bd.idCliente)
            If bd.tienda > -1 Then
                ConsultaBD = ConsultaBD & stringInformesSQLServer(183673) & CStr(bd.tienda) & stringInformesSQLServer(183730) & CStr(bd.tienda)
            End If
        End If
        rsAux = bd.ConsultaBD_DataTableReader(ConsultaBD)
        On Error Resume Next
        While rsAux.Read
            Dim registro = tablaResultado.NewRow
            registro("TipoListado") = stringInformesSQLServer(56783)
            ' Here Total joins two columns with a separator string instead of taking a single
            ' column.
            registro("Total") = rsAux(stringInformesSQLServer(37992)) & stringInformesSQLServer(41402) & rsAux(stringInformesSQLServer(41083))
            registro("Existencias") = rsAux(stringInformesSQLServer(41409))
            registro("PVP") = rsAux(stringInformesSQLServer(5072))
            registro("Tarifa") = rsAux(stringInformesSQLServer(37960))
            ' A DBNull payment form falls back to a fixed default, which then goes through the
            ' same comparison.
            Dim forma As String = IIf(IsDBNull(rsAux(stringInformesSQLServer(123598))), stringInformesSQLServer(57208), rsAux(stringInformesSQLServer(123598)))
            If forma = stringInformesSQLServer(41397) Then
                registro("ImportePagos") = rsAux(stringInformesSQLServer(25906))
                registro("ImporteFactura") = rsAux(stringInformesSQLServer(25951))
                registro("Diferencia") = rsAux(stringInformesSQLServer(41452)) - rsAux(stringInformesSQLServer(25951))
                If rsAux(stringInformesSQLServer(36630)) = False Then
                    registro("Diferencia") = rsAux(stringInformesSQLServer(25906))
                    registro("ImportePagos") = rsAux(stringInformesSQLServer(25906)) + rsAux(stringInformesSQLServer(25951))
                End If
            Else
                ' For any other form, all three amounts are negated. With the earlier values,
                ' Diferencia is -20, or, with the flag False, Diferencia is -30 and ImportePagos
                ' is -130.
                registro("ImportePagos") = -rsAux(stringInformesSQLServer(25906))
                registro("ImporteFactura") = -rsAux(stringInformesSQLServer(25951))
                registro("Diferencia") = -(rsAux(stringInformesSQLServer(41452)) - rsAux(stringInformesSQLServer(25951)))
                If rsAux(stringInformesSQLServer(36630)) = False Then
                    registro("Diferencia") = -rsAux(stringInformesSQLServer(25906))
                    registro("ImportePagos") = -(rsAux(stringInformesSQLServer(25906)) + rsAux(stringInformesSQLServer(25951)))
                End If
            End If
            codigos = rsAux(stringInformesSQLServer(38018))
            registro("codigos") = codigos
            tablaResultado.Rows.Add(registro)
        End While
        rsAux.Close()
        ' Inserts the added rows through the builder's insert command. This still runs under On
        ' Error Resume Next from the last loop, so a failing Update or final statement is skipped
        ' and execution continues to the close.
        comando.Update(tablaResultado)
        tablaResultado.Dispose()
        cb.Dispose()
        comando.Dispose()
        ' CStr formats the stored total with the current culture, and ToShortDateString makes the
        ' dates culture-dependent too.
        ConsultaBD = stringInformesSQLServer(39045) & codigoListadoFacturas & stringInformesSQLServer(39104) & Titulolistado & stringInformesSQLServer(39143) & idListado & stringInformesSQLServer(142717) & CStr(desde.ToShortDateString) & stringInformesSQLServer(39221) & CStr(hasta.ToShortDateString) & stringInformesSQLServer(165555) & CStr(importeTotalesRectificativa) & stringInformesSQLServer(2462)
        Dim micom As New OleDbCommand(ConsultaBD, MiConexion)
        micom.ExecuteNonQuery()
        MiConexion.Close()
        ' Exit Sub keeps the normal path from running into the handler.
        Exit Sub
CerrarConexion:
        ' The error is taken from Err before the connection is closed, so the caller receives the
        ' original failure.
        Dim errorListado As Exception = Err.GetException()
        MiConexion.Close()
        Throw errorListado

    End Sub
End Class
