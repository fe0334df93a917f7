' Fills the invoice grid from facturasVenta rows in the chosen date range. Separately, it submits
' pending records in three passes: new invoices, then modified invoices (each sent as either a
' credit or a modification), then cancelled invoices. Each pass reads rows through
' bd.ConsultaBD_DataTableReader, builds one sender object per row from that row's ids and calls
' Enviar on it, pausing before every send. ProgressBar1 is shared by all three passes: it steps
' once per row and resets to zero whenever it reaches its maximum, so it cycles rather than
' tracking a grand total.
Imports System.Threading
Imports ComunicacionProsegur

Partial Public Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid query text, rebuilt from scratch piece by piece on each CargarDatos call.
    ''' </summary>
    Dim sql As String
    ''' <summary>
    ''' Format string applied to the date-range bounds; CargarDatos sets it to an empty string when
    ''' bdGarravio is true, otherwise it keeps whatever value it already holds.
    ''' </summary>
    Friend formatFechaSql As String

    ''' <summary>
    ''' Appends one grid row per matching invoice without clearing existing rows first. Only
    ''' invoices with state O, type F and reviewed S whose fincontable lies in the dpDesde–dpHasta
    ''' range are read, ordered by idTrabajo, the first selected column.
    ''' </summary>
    Private Sub CargarDatos()

        ' numFactura comes back with an FFV- prefix, so 123 becomes FFV-123; TipoError is always
        ' an empty placeholder column.
        sql = "Select idTrabajo , concat('FFV-',numFactura) as numFactura , codPedidoVenta as codigoPedidoCliente, "
        sql = sql & vbCrLf & "documentoSAP, nombreclientepedido, codCliente , email,correo_envio_factura, cifnifpedido, direccionPedido, Direccion2Pedido, cpPedido, poblacionPedido, "
        sql = sql & vbCrLf & "telefonoPedido, cif , fincontable as fechaPedido , '' as TipoError"
        sql = sql & vbCrLf & "FROM facturasVenta F "
        sql = sql & vbCrLf & "WHERE ESTADO='O' AND tipo_fac='F' and revisada='S' "
        If bdGarravio Then
            formatFechaSql = ""
            ' Between is inclusive on both ends, so rows dated exactly at either picker value are
            ' included.
            sql = sql & vbCrLf & "And F.fincontable Between '" & Format(dpDesde.Value, formatFechaSql) & "' And '" & Format(dpHasta.Value, formatFechaSql) & "' "
        Else
            sql = sql & vbCrLf & "And F.fincontable Between '" & Format(dpDesde.Value, formatFechaSql) & "' And '" & Format(dpHasta.Value, formatFechaSql) & "' "
        End If
        sql = sql & vbCrLf & "order by 1"

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        ' Null columns become an empty string, or 0 for Importe and emailPedido, so these cells
        ' never hold DBNull.
        While dt.Read()
            Dim idx As Integer = grid_Facturas.Rows.Add()
            grid_Facturas.Rows(idx).Cells("idTrabajo").Value = dt("idTrabajo")
            grid_Facturas.Rows(idx).Cells("numero_fac").Value = dt("idTrabajo")
            grid_Facturas.Rows(idx).Cells("documentoSAP").Value = IIf(IsDBNull(dt("documentoSAP")), "", dt("documentoSAP"))
            grid_Facturas.Rows(idx).Cells("cif").Value = IIf(IsDBNull(dt("cif")), "", dt("cif"))
            grid_Facturas.Rows(idx).Cells("correo_envio_factura").Value = IIf(IsDBNull(dt("correo_envio_factura")), "", dt("correo_envio_factura"))
            ' fechaPedido is the fincontable value under its alias from the query.
            Dim strFechaPedido As String = IIf(IsDBNull(dt("fechaPedido")), "", dt("fechaPedido"))
            grid_Facturas.Rows(idx).Cells("fechaPedido").Value = strFechaPedido
            grid_Facturas.Rows(idx).Cells("nombreclientepedido").Value = IIf(IsDBNull(dt("nombreclientepedido")), "", dt("nombreclientepedido"))
            grid_Facturas.Rows(idx).Cells("numFactura").Value = IIf(IsDBNull(dt("numFactura")), "", dt("numFactura"))
            grid_Facturas.Rows(idx).Cells("codigoPedidoCliente").Value = IIf(IsDBNull(dt("codigoPedidoCliente")), "", dt("codigoPedidoCliente"))
            grid_Facturas.Rows(idx).Cells("Importe").Value = IIf(IsDBNull(dt("Importe")), 0, dt("Importe"))
            grid_Facturas.Rows(idx).Cells("emailPedido").Value = IIf(IsDBNull(dt("emailPedido")), 0, dt("emailPedido"))
            grid_Facturas.Rows(idx).Cells("Acciones").Value = ""
        End While
        dt.Close()
        AlinearColumnasGrid()

        Dim contadorFacturas As Double = 0
        Dim ContadorImporte As Double = 0
        ' Headers are centred for every column except the four tested below, which keep their
        ' default alignment.
        For Each columna As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns("documentoSAP").Index = columna.Index Or
                grid_Facturas.Columns("correo_envio_factura").Index = columna.Index Or
                grid_Facturas.Columns("fechaPedido").Index = columna.Index Or
                grid_Facturas.Columns("codigoPedidoCliente").Index = columna.Index Then
                Continue For
            End If

            columna.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        ' Every row in the grid, including any left from an earlier load, gets its Enviar cell set
        ' to ENVIAR.
        For Each fila As DataGridViewRow In grid_Facturas.Rows
            fila.Cells("Enviar").Value = "ENVIAR"
        Next

    End Sub
    ''' <summary>
    ''' Sets display order only. Assigning a DisplayIndex already in use shifts the other columns,
    ''' so the final order depends on this sequence; for example, fechaFactura taking position 1
    ''' pushes numero_fac one place right.
    ''' </summary>
    Private Sub AlinearColumnasGrid()
        grid_Facturas.Columns("idTrabajo").DisplayIndex = 0
        grid_Facturas.Columns("numero_fac").DisplayIndex = 1

        grid_Facturas.Columns("fechaFactura").DisplayIndex = 1
        grid_Facturas.Columns("nombreclientepedido").DisplayIndex = 2
        grid_Facturas.Columns("Pedido").DisplayIndex = 3
        grid_Facturas.Columns("correo_envio_factura").DisplayIndex = 4
        grid_Facturas.Columns("fechaPedido").DisplayIndex = 5
        grid_Facturas.Columns("numFactura").DisplayIndex = 6
        grid_Facturas.Columns("cifPedido").DisplayIndex = 7
        grid_Facturas.Columns("emailPedido").DisplayIndex = 8
        grid_Facturas.Columns("Importe").DisplayIndex = 9


    End Sub

    ''' <summary>
    ''' Shows the Estado text in a message box when a data row's Estado cell is clicked and the text
    ''' is non-empty; RowIndex -1 is the header row and is ignored.
    ''' </summary>
    Private Sub Grid_Facturas_CellClickEstado(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Facturas.CellClick

        Dim cantidExras As Integer = IIf(txtEmailsSeleccionados.Text.Length = 0, 0, txtEmailsSeleccionados.Text)

        If e.RowIndex > -1 Then
            If e.ColumnIndex = grid_Facturas.Columns("Estado").Index Then
                Dim mensaje As String = grid_Facturas.Rows(e.RowIndex).Cells("Estado").Value
                If Len(mensaje) > 0 Then
                    MsgBox(mensaje)
                End If
            End If
        End If


    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs three passes in order: facturasVenta, then facturasModificadas, then facturasAnuladas.
    ''' Each reader is closed before the next query reuses dt, and every pass keeps only rows with
    ''' garravio 0 and state O whose accounting date falls before a fixed cutoff.
    ''' </summary>
    Sub EnvioAutomaticoVeriFactu()
        ' Unlike CargarDatos, this selects reviewed values I, C or empty and ignores the date
        ' pickers.
        Dim sqlFacturas As String = "Select * FROM facturasVenta WHERE garravio=0  AND ESTADO='O' " & vbCrLf &
            "AND (revisada='I' OR revisada='C' OR revisada='') " & vbCrLf &
            "And fincontable <'20250701' " & vbCrLf &
            "ORDER BY idTrabajo"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sqlFacturas)
        While dt.Read()
            ' Refresh repaints at once, because this loop runs on the UI thread and sleeps without
            ' yielding.
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()

            If Not IsDBNull(dt("idTrabajo")) Then
                ' Each send waits one second first, so N invoices take at least N seconds.
                System.Threading.Thread.Sleep(1000)
                ' Rows with a null idTrabajo are skipped but still advance the bar.
                Dim factura As New EnviarFacturaVF_R(bd, dt("idTrabajo"), False)
                factura.Enviar()
            End If

            ' Wrapping keeps the bar cycling; with Maximum 100 and Step 10, the tenth row reaches
            ' 100 and it resets to 0.
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dt.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        Dim sqlModificadas As String = "Select * FROM facturasModificadas WHERE garravio=0  AND ESTADO='O' " & vbCrLf &
            "AND (revisada='I' OR revisada='C') " & vbCrLf &
            "And FcontableModificada <'20250701' " & vbCrLf &
            "ORDER BY idViejo"

        dt = bd.ConsultaBD_DataTableReader(sqlModificadas)
        While dt.Read()
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            ' A row is sent only when both idNuevo and idViejo are present.
            If Not IsDBNull(dt("idNuevo")) And Not IsDBNull(dt("idViejo")) Then
                ' esAbono is checked on idViejo. A credit is built with (idViejo, idNuevo), a
                ' modification with the reverse order (idNuevo, idViejo).
                If esAbono(dt("idViejo"), False) Then
                    System.Threading.Thread.Sleep(1000)
                    Dim factura As New AbonoFacturaVF_R(bd, dt("idViejo"), dt("idNuevo"), False)
                    factura.Enviar()

                Else
                    System.Threading.Thread.Sleep(1000)
                    Dim factura As New ModificacionFacturaVF_R(bd, dt("idNuevo"), dt("idViejo"), False)
                    factura.Enviar()
                End If

            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dt.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        Dim sqlAnuladas As String = "Select * FROM facturasAnuladas WHERE garravio=0  AND ESTADO='O' " & vbCrLf &
            " AND fcontableborrada  <'20250701' " & vbCrLf &
            "ORDER BY Idanuladas"

        dt = bd.ConsultaBD_DataTableReader(sqlAnuladas)
        While dt.Read()
            ProgressBar1.PerformStep()

            If Not IsDBNull(dt("idNuevo")) Then
                ' Cancellations wait three seconds each, longer than the one second in the other
                ' passes.
                System.Threading.Thread.Sleep(3000)
                Dim factura As New AnulacionFacturaVF_R(bd, dt("idNuevo"), False)
                factura.Enviar()
            End If


            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dt.Close()
        ' The bar is left full after the last pass, wherever the wrapping had left it.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()

    End Sub


End Class
