' Loads issued invoices for a date range into grid_Facturas, and sends each record returned by a
' series of stored queries to a sender object. Carga_Datos_Factura builds one SQL query from the
' dpDesde and dpHasta pickers and reads it through Principal.bd. It adds one grid row per result
' row, then calls OcultarColumnasEmailFactura to set the column order. The two EnvioAutomatico
' methods run their queries one after another, creating a sender per row and calling its Enviar.
' ProgressBar1 steps once per row, and each reader is closed before the next query opens.
Partial Public Class frmEnvioFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the query text built by Carga_Datos_Factura; it is rebuilt from scratch on every call.
    ''' </summary>
    Private Sqltxt As String

#Region "carga de datos"
    Private Sub Carga_Datos_Factura()
        ' The date filter converts both sides to DATE, so the time of day is ignored and both ends
        ' are inclusive: with Desde on the 1st and Hasta on the 3rd, an invoice issued at 23:59 on
        ' the 3rd is included. ULTIMO_EMAIL is the latest EMAIL_FACTURA_FINAL send date of type
        ' enum_TipoCorreo.TFinal for the invoice, or NULL if none exists. DOCUMENTO joins
        ' description, series and number, e.g. series A and number 15 give "<description> A-15".
        ' The FORP_TIPO CASE turns codes 0 to 12 into labels; any other code yields NULL.
        Sqltxt = "SELECT FACF_ID, (SELECT MAX(EMAF_FECHA_ENVIO) FROM EMAIL_FACTURA_FINAL WHERE EMAF_FACF_ID = FACF_ID AND EMAF_TIPO_DOC = " & enum_TipoCorreo.TFinal & ") AS 'ULTIMO_EMAIL', (SELECT TOP 1 TDOC_DESCRIPCION+' '+SERF_SERIE+'-'+CONVERT(VARCHAR,SERF_NUMERO) FROM FACTURA_FINAL LEFT JOIN SERIE_FACTURA ON FACF_SERF_ID = SERF_ID LEFT JOIN TIPO_DOCUMENTO ON SERF_TDOC_ID = TDOC_ID WHERE FACC_ID= FACF_FACC_ID) AS 'DOCUMENTO', " &
                "(case when FORP_TIPO = 0 then 'BIZUM' " &
                "when FORP_TIPO = 1 then 'EFECTIVO' " &
                "when FORP_TIPO = 2 then 'TARJETA DE CREDITO' " &
                "when FORP_TIPO = 3 then 'PAGO MOVIL' " &
                "when FORP_TIPO = 4 then 'TRANSFERENCIA' " &
                "when FORP_TIPO = 5 then 'CHEQUE' " &
                "when FORP_TIPO = 6 then 'PAGARE' " &
                "when FORP_TIPO = 7 then 'CONCILIACION GASOLINERAS' " &
                "when FORP_TIPO = 8 then 'ANTICIPO' " &
                "when FORP_TIPO = 9 then 'CRÉDITO' " &
                "when FORP_TIPO = 10 then 'DEBITO' " &
                "when FORP_TIPO = 11 then 'PAYPAL' " &
                "when FORP_TIPO = 12 then 'RECIBO' " &
                "end) as 'FORMAS_PAGO', dbo.FN_MH_MATRICULA(FACF_ID) as MATRICULA, " &
                "dbo.FN_MH_MODELO(FACF_ID) [MODELO], " &
                "dbo.FN_MH_COLOR(FACF_ID) [COLOR], dbo.FN_MH_PROVEEDOR(FACF_ID) [PROVEEDOR], FACF_FECHA_EMISION, CLI_RSOCIAL, CLI_ID, CLI_EMAIL, FACF_Enviado, TDOC_DEFECTO, " &
                "dbo.FN_Total_Base_Imponible(FACF_ID) [BASE], dbo.FN_Total_Descuento(FACF_ID)" &
                " [DESCUENTO], dbo.FN_Total_Impuestos(FACF_ID) [IMPUESTOS], dbo.FN_Total_General_Factura(FACF_ID) [Total] " &
                " FROM FACTURA_FINAL " &
                "LEFT JOIN SERIE_FACTURA ON FACF_SERF_ID = SERF_ID " &
                "LEFT JOIN TIPO_DOCUMENTO ON SERF_TDOC_ID = TDOC_ID " &
                "INNER JOIN CLIENTE ON FACF_CLI_ID = CLI_ID " &
                "INNER JOIN FORMA_COBRO ON FORC_FACC_ID = FACF_FACC_ID " &
                "WHERE CONVERT(DATE,FACF_FECHA_EMISION) >= CONVERT(DATE,'" & Format(dpDesde.Value, Formatofecha) & "') AND CONVERT(DATE,FACF_FECHA_EMISION) <= CONVERT(DATE,'" & Format(dpHasta.Value, Formatofecha) & "') "
        Sqltxt &= "ORDER BY FACF_FECHA_EMISION"
        Dim reader As DataTableReader
        ' The whole result is read through a DataTableReader and must be closed after the loop.
        reader = Principal.bd.ConsultaBD_DataTableReader(Sqltxt)
        Dim i As Integer
        While reader.Read
            ' Rows are appended and the grid is not cleared here, so a caller that reloads must
            ' empty grid_Facturas first.
            i = grid_Facturas.Rows.Add()
            grid_Facturas.Rows(i).Cells("FACF_ID").Value = reader.Item("FACF_ID")
            ' Database NULLs are replaced with "" so text cells never hold DBNull.
            grid_Facturas.Rows(i).Cells("DOCUMENTO").Value = IIf(IsDBNull(reader.Item("DOCUMENTO")), "", reader.Item("DOCUMENTO"))
            grid_Facturas.Rows(i).Cells("MODELO").Value = IIf(IsDBNull(reader.Item("MODELO")), "", reader.Item("MODELO"))
            grid_Facturas.Rows(i).Cells("PROVEEDOR").Value = IIf(IsDBNull(reader.Item("PROVEEDOR")), "", reader.Item("PROVEEDOR"))
            grid_Facturas.Rows(i).Cells("CLIENTE").Value = IIf(IsDBNull(reader.Item("CLI_RSOCIAL")), "", reader.Item("CLI_RSOCIAL"))
            Dim EMAIL As String = IIf(IsDBNull(reader.Item("EMAIL")), "", reader.Item("EMAIL"))
            grid_Facturas.Rows(i).Cells("EMAIL").Value = EMAIL
            grid_Facturas.Rows(i).Cells("OBSERVACIONES").Value = IIf(IsDBNull(reader.Item("OBSERVACIONES")), "", reader.Item("OBSERVACIONES")) 'observaciones 
            grid_Facturas.Rows(i).Cells("MATRICULA").Value = IIf(IsDBNull(reader.Item("MATRICULA")), "", reader.Item("MATRICULA"))
            grid_Facturas.Rows(i).Cells("COLOR").Value = IIf(IsDBNull(reader.Item("COLOR")), "", reader.Item("COLOR"))
            ' Numeric and payment columns fall back to 0 instead of "". A payment code outside the
            ' CASE therefore shows as 0.
            grid_Facturas.Rows(i).Cells("TOTALBRUTO").Value = IIf(IsDBNull(reader.Item("TOTALBRUTO")), 0, reader.Item("TOTALBRUTO"))
            grid_Facturas.Rows(i).Cells("FORMAS_PAGO").Value = IIf(IsDBNull(reader.Item("FORMAS_PAGO")), 0, reader.Item("FORMAS_PAGO"))
            grid_Facturas.Rows(i).Cells("Total").Value = IIf(IsDBNull(reader.Item("Total")), 0, reader.Item("Total"))
        End While
        reader.Close()
        ' Runs after the fill loop so column order is set once the rows exist.
        OcultarColumnasEmailFactura()

        Dim dtgfuera As Double
        dtgfuera = 0.0
        Dim fuera As Double
        fuera = 0.0

        ' Centres every header except MODELO, CLIENTE, EMAIL and COLOR, which keep their default
        ' alignment.
        For Each column As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns("MODELO").Index = column.Index Or grid_Facturas.Columns("CLIENTE").Index = column.Index Or
             grid_Facturas.Columns("EMAIL").Index = column.Index Or grid_Facturas.Columns("COLOR").Index = column.Index Then

            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

        ' Every loaded row gets the text "Enviar" in its Enviar column, including rows added by
        ' earlier calls.
        For Each AFct As DataGridViewRow In grid_Facturas.Rows
            AFct.Cells("Enviar").Value = "Enviar"
        Next
    End Sub

    Private Sub OcultarColumnasEmailFactura()
        ' Setting DisplayIndex on one column shifts the indexes of the others. The final visual
        ' order therefore depends on the order of these assignments, not only on the numbers
        ' written.
        grid_Facturas.Columns("FACF_ID").DisplayIndex = 0
        grid_Facturas.Columns("DOCUMENTO").DisplayIndex = 1
        grid_Facturas.Columns("ULTIMO_EMAIL").DisplayIndex = 1
        grid_Facturas.Columns("OBSERVACIONES").DisplayIndex = 2 'observaciones
        grid_Facturas.Columns("CODCLIENTE").DisplayIndex = 3
        grid_Facturas.Columns("CLIENTE").DisplayIndex = 4
        grid_Facturas.Columns("EMAIL").DisplayIndex = 5
        grid_Facturas.Columns("MATRICULA").DisplayIndex = 6
        grid_Facturas.Columns("FECHA").DisplayIndex = 7
        grid_Facturas.Columns("FORMAS_PAGO").DisplayIndex = 8
        grid_Facturas.Columns("TOTALBRUTO").DisplayIndex = 9
    End Sub
    Private Sub grid_Facturas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Facturas.CellContentClick
        Dim NClients As Integer = IIf(txtEmailsSeleccionados.Text.Length = 0, 0, txtEmailsSeleccionados.Text)
        ' A RowIndex of -1 is the header row, so header clicks are ignored.
        If e.RowIndex > -1 Then
            ' Only clicks in the txtEmail column act: the cell text is shown in a message box when
            ' it is not empty.
            If e.ColumnIndex = grid_Facturas.Columns("txtEmail").Index Then
                Dim msg As String = grid_Facturas.Rows(e.RowIndex).Cells("txtEmail").Value
                If msg.Length > 0 Then MsgBox(msg, MsgBoxStyle.OkOnly, Nothing)
            End If
        End If
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub
#End Region

    ''' <summary>
    ''' Runs three passes in order: Sql_RecFactura rows go to EnviarFacturaPV_R, and
    ''' Sql_RecRectificativa_abono rows go to AbonoFacturaPV_T or ModificacionFacturaPV_R.
    ''' SQL_RecRectificativasAnulacion rows go to AnulacionFacturaPV_R. Each sender is built with
    ''' False as its last argument.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai()
        Dim Str As String
        Str = Sql_RecFactura
        Dim BB As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ' The bar wraps instead of stopping. With Maximum 100 and Step 10, the tenth row
            ' brings Value to 100, and the check below resets it to 0 so later rows keep moving
            ' it.
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(BB!FACF_ID) Then
                ' Rows whose FACF_ID is NULL are skipped, but they still advance the bar.
                Dim obj_Envio As New EnviarFacturaPV_R(Principal.bd, BB.Item("FACF_ID"), False)
                obj_Envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        Str = Sql_RecRectificativa_abono
        BB = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()

            ' Both ids must be present because both constructors take both. Note that the argument
            ' order differs: the AbonoFacturaPV_T constructor gets the abono id first, and the
            ' ModificacionFacturaPV_R constructor gets facc_facf_id first. The result of esAbono
            ' chooses which of the two is built.
            If Not IsDBNull(BB!facc_facf_id) And Not IsDBNull(BB!facf_facf_id_abono) Then
                If esAbono(BB!facf_facf_id_abono, False) Then
                    Dim obj_Envio As New AbonoFacturaPV_T(Principal.bd, BB.Item("facf_facf_id_abono"), BB.Item("facc_facf_id"), False)
                    obj_Envio.Enviar
                Else
                    Dim obj_Envio As New ModificacionFacturaPV_R(Principal.bd, BB.Item("facc_facf_id"), BB.Item("facf_facf_id_abono"), False)
                    obj_Envio.Enviar()
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        ' Cancellation rows only need facc_facf_id.
        Str = SQL_RecRectificativasAnulacion
        BB = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            If Not IsDBNull(BB!facc_facf_id) Then
                Dim obj_Envio As New AnulacionFacturaPV_R(Principal.bd, BB.Item("facc_facf_id"), False)
                obj_Envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        ' Forces the bar to full at the end so it shows completion whatever the wrap state was.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub

    ''' <summary>
    ''' Uses the _F sender classes and runs six passes: Sql_RecFactura, Sql_RecAbono,
    ''' Sql_RecRectificativa_abono, SQL_RecFacturasSimplificadas, Sql_RecRectificativasAnulacion and
    ''' Sql_RecFacturasSimplificadasAnulacion. The progress handling is the same as in
    ''' EnvioAutomaticoTicketbai.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_Facturacion()
        Dim Str As String
        Str = Sql_RecFactura
        Dim BB As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(BB!FACF_ID) Then
                Dim obj_Envio As New EnviarFacturaPV_F(Principal.bd, BB.Item("FACF_ID"), False)
                obj_Envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        ' Sql_RecAbono rows use the same EnviarFacturaPV_F class as the first pass; the only
        ' difference is True as the last constructor argument.
        Str = Sql_RecAbono
        BB = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(BB!FACF_ID) Then
                Dim obj_Envio As New EnviarFacturaPV_F(Principal.bd, BB.Item("FACF_ID"), True)
                obj_Envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        Str = Sql_RecRectificativa_abono
        BB = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()

            If Not IsDBNull(BB!facc_facf_id) And Not IsDBNull(BB!facf_facf_id_abono) Then
                ' Same choice as in the other method. AbonoFacturaPV_F takes the abono id first
                ' and ModificacionFacturaPV_F takes facc_facf_id first.
                If esAbono(BB!facf_facf_id_abono, False) Then
                    Dim obj_Envio As New AbonoFacturaPV_F(Principal.bd, BB.Item("facf_facf_id_abono"), BB.Item("facc_facf_id"), False)
                    obj_Envio.Enviar()
                Else
                    Dim obj_Envio As New ModificacionFacturaPV_F(Principal.bd, BB.Item("facc_facf_id"), BB.Item("facf_facf_id_abono"), False)
                    obj_Envio.Enviar()
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        Str = SQL_RecFacturasSimplificadas
        BB = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()

            ' Same selection as the rectification pass, but True is passed to esAbono and to both
            ' constructors.
            If Not IsDBNull(BB!facc_facf_id) And Not IsDBNull(BB!facf_facf_id_abono) Then
                If esAbono(BB!facf_facf_id_abono, True) Then
                    Dim obj_Envio As New AbonoFacturaPV_F(Principal.bd, BB.Item("facf_facf_id_abono"), BB.Item("facc_facf_id"), True)
                    obj_Envio.Enviar()
                Else
                    Dim obj_Envio As New ModificacionFacturaPV_F(Principal.bd, BB.Item("facc_facf_id"), BB.Item("facf_facf_id_abono"), True)
                    obj_Envio.Enviar()
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        Str = Sql_RecRectificativasAnulacion
        BB = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            ' Builds each cancellation sender with False, unlike the simplified-invoice
            ' cancellation pass that follows.
            If Not IsDBNull(BB!facc_facf_id) Then
                Dim obj_Envio As New AnulacionFacturaPV_F(Principal.bd, BB.Item("facc_facf_id"), False)
                obj_Envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        Str = Sql_RecFacturasSimplificadasAnulacion
        BB = Principal.bd.ConsultaBD_DataTableReader(Str)
        While BB.Read
            ProgressBar1.PerformStep()
            If Not IsDBNull(BB!facc_facf_id) Then
                ' Passes True to the cancellation sender, the only difference from the previous
                ' pass.
                Dim obj_Envio As New AnulacionFacturaPV_F(Principal.bd, BB.Item("facc_facf_id"), True)
                obj_Envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        BB.Close()
        ' Leaves the bar full once all six passes have finished.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub

End Class
