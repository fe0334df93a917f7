' Two click handlers that turn the current sale into an invoice charged to an insurer. The first
' reads the insurer linked to invoice codigoFactura, gets a client for it through
' Principal.CrearClienteAseguradora, checks it with ComprobarAeguradora, saves the sale, then
' shows panels and sends TicketBAI or VeriFactu by tipoVenta. The second also asks for an excess
' amount, splits the temporary invoice with ProcesarCobroFranquiciaTemp, totals the excess lines,
' deletes the old temporary invoice, saves the quote invoice and may print an excess invoice. Both
' rely on fields such as codigoFactura, which changes mid-flow, so step order matters. Every
' constant is read from TablaNumeros or TablaTextos, so those tables decide each branch.
Partial Public Class frmAccionesGuardar
    Inherits Form

    ''' <summary>
    ''' Shared connection used by every query, update, save and the excess dialog in both handlers.
    ''' </summary>
    Private conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Current invoice code. It keys the queries, is replaced by the last real invoice number or
    ''' the temporary quote code, and is read by cmdGuardarVenta_Click afterwards.
    ''' </summary>
    Private codigoFactura As Long
    Private nombreAseguradora As String
    Private numeroFactura As Long
    ''' <summary>
    ''' Stored excess amount. It is formatted for the dialog, compared with the entered amount and
    ''' then overwritten with that amount before saving.
    ''' </summary>
    Private importeFranquiciaAseguradora As Double
    ''' <summary>
    ''' Sale type text compared against three looked-up texts to choose the panels and electronic
    ''' invoice sending.
    ''' </summary>
    Private tipoVenta As String
    Private utilidadesVenta As Utilidades.Utilidades1
    Private cobroAseguradora As Boolean
    Private ventaTPV As Boolean
    Private codigoClienteTemp As Long
    ''' <summary>
    ''' Sum of net and tax values of the temporary client's detail rows; reset to 0 before each sum.
    ''' </summary>
    Private totalFranquicia As Decimal
    Private codigoClienteReal As Long
    Private nombreClienteReal As String
    ''' <summary>
    ''' cobrarFranquicia and franquiciaCobrada together decide whether the excess invoice is printed
    ''' at the end of the second handler.
    ''' </summary>
    Private cobrarFranquicia As Boolean
    Private franquiciaCobrada As Boolean
    Private codigoFacturaReimpresion As Long
    Private codigoFacturaFranquicia As Long
    Private numeroFacturaAseguradora As Long
    Private nombreAseguradoraFactura As String

#Region "Cobro con Aseguradora (Ventana Inicial)"

    Private Sub cmdCrearPresupuestoAsegurado_Click(sender As Object, e As EventArgs)
        ' Reset from the number table on every click, so no value from an earlier run is carried
        ' over.
        cobroAseguradora = TablaNumeros.Obtener(12084) <> 0
        Dim codigoClienteAseguradora As Integer = TablaNumeros.Obtener(12088)
        Dim codigoAseguradoraVenta As Long = TablaNumeros.Obtener(12092)

        Dim queryAseguradora As String = TablaTextos.Obtener(20819) & CStr(codigoFactura)
        Dim rsQueryAseguradora As DataTableReader = conexion.ConsultaBD_DataTableReader(queryAseguradora)
        ' With no row the looked-up starting value stays; a DBNull column becomes another
        ' looked-up value instead of failing CLng.
        If rsQueryAseguradora.Read Then codigoAseguradoraVenta = If(IsDBNull(rsQueryAseguradora(TablaTextos.Obtener(20922))), TablaNumeros.Obtener(12096), CLng(rsQueryAseguradora(TablaTextos.Obtener(20922))))
        ' Closed before the next query reuses the connection.
        rsQueryAseguradora.Close()

        ' The comparison is turned into 1 or 0 and matched against a looked-up number; a match
        ' shows the message and nothing else runs.
        If If(codigoAseguradoraVenta > TablaNumeros.Obtener(12100), 1, 0) = TablaNumeros.Obtener(12104) Then
            MsgBox(TablaTextos.Obtener(20945), CType(TablaNumeros.Obtener(12108), MsgBoxStyle), TablaTextos.Obtener(21044))
        Else
            ' CInt narrows the Long code and throws OverflowException above Integer.MaxValue.
            codigoClienteAseguradora = Principal.CrearClienteAseguradora(conexion, CInt(codigoAseguradoraVenta))
            If If(codigoClienteAseguradora > TablaNumeros.Obtener(12112), 1, 0) = TablaNumeros.Obtener(12116) Then
                MsgBox(TablaTextos.Obtener(20945), CType(TablaNumeros.Obtener(12120), MsgBoxStyle), TablaTextos.Obtener(21044))
            Else
                'comprobar la aseguradora
                If If(ComprobarAeguradora(codigoAseguradoraVenta), 1, 0) = TablaNumeros.Obtener(12124) Then Return

                ' The invoice row is updated with the insurer client code before
                ' cmdGuardarVenta_Click runs with the same sender and arguments.
                conexion.Update_BD_Local(TablaTextos.Obtener(21057), TablaTextos.Obtener(21100) & CStr(codigoClienteAseguradora) & TablaTextos.Obtener(9769), TablaTextos.Obtener(11497) & CStr(codigoFactura))
                cmdGuardarVenta_Click(sender, e)

                'obtener los datos de la aseguradora
                Dim rsAseguradora As DataTableReader = conexion.ConsultaBD_DataTableReader(TablaTextos.Obtener(21117) & CStr(codigoClienteAseguradora))
                If rsAseguradora.Read Then
                    ' Name from the first column, trimmed, with DBNull read as an empty string; if
                    ' the StrComp result matches the looked-up number, the second column is used
                    ' instead.
                    nombreAseguradora = If(IsDBNull(rsAseguradora(TablaTextos.Obtener(21190))), "", rsAseguradora(TablaTextos.Obtener(21190)).ToString.Trim)
                    If StrComp(nombreAseguradora, "", If(TablaNumeros.Obtener(12128) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12132) Then nombreAseguradora = If(IsDBNull(rsAseguradora(TablaTextos.Obtener(21201))), "", rsAseguradora(TablaTextos.Obtener(21201)).ToString.Trim)
                End If
                rsAseguradora.Close()

                ' Depending on cobroAseguradora, codigoFactura becomes the last real invoice
                ' number for tipoVenta, and the following update and sending act on that number.
                If If(cobroAseguradora, 1, 0) = TablaNumeros.Obtener(12136) Then codigoFactura = Principal.ObtenerUltimoNumFacReal(conexion, tipoVenta)

                Me.Visible = TablaNumeros.Obtener(12140) <> 0
                frFacturaTalleres.Visible = TablaNumeros.Obtener(12144) <> 0

                ' Branches are tried in order and each compare mode, Text or Binary, comes from a
                ' lookup; if no text matches, no panel is shown and nothing is sent.
                If StrComp(tipoVenta, TablaTextos.Obtener(7096), If(TablaNumeros.Obtener(12148) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12152) Then
                    conexion.Update_BD_Local(TablaTextos.Obtener(11435), TablaTextos.Obtener(21214), TablaTextos.Obtener(11497) & CStr(codigoFactura))
                    ' TicketBAI is checked first, so at most one of the two electronic invoice
                    ' systems is sent.
                    If Principal.TicketbaiActivado Then
                        EnviarTicketBai(TablaNumeros.Obtener(12156) <> 0)
                    ElseIf Principal.VeriFactuActivado Then
                        EnviarVerifactu(TablaNumeros.Obtener(12160) <> 0)
                    End If
                    frImprimirEnviar.Visible = TablaNumeros.Obtener(12164) <> 0
                ElseIf StrComp(tipoVenta, TablaTextos.Obtener(5202), If(TablaNumeros.Obtener(12168) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12172) Then
                    ' Both flags are converted to 1 or 0 and both must match their lookups; And
                    ' evaluates both sides.
                    If If(ventaTPV, 1, 0) = TablaNumeros.Obtener(12176) And If(cobroAseguradora, 1, 0) = TablaNumeros.Obtener(12180) Then
                        If Principal.TicketbaiActivado Then
                            EnviarTicketBai(TablaNumeros.Obtener(12184) <> 0)
                        ElseIf Principal.VeriFactuActivado Then
                            EnviarVerifactu(TablaNumeros.Obtener(12188) <> 0)
                        End If
                    End If
                    frFactura.Visible = TablaNumeros.Obtener(12192) <> 0
                    frImprimirEnviar.Visible = TablaNumeros.Obtener(12196) <> 0
                ElseIf StrComp(tipoVenta, TablaTextos.Obtener(5168), If(TablaNumeros.Obtener(12200) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12204) Then
                    frNumCopias.Visible = TablaNumeros.Obtener(12208) <> 0
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same insurer lookup as the first handler, followed by the excess flow; it does not call
    ''' Principal.CrearClienteAseguradora.
    ''' </summary>
    Private Sub cmdCrearPresupuestoAsegurado_ClickSegundaParte(sender As Object, e As EventArgs)
        cobroAseguradora = TablaNumeros.Obtener(12212) <> 0
        Dim codigoAseguradoraVenta As Long = TablaNumeros.Obtener(12216)

        Dim queryAseguradora As String = TablaTextos.Obtener(20819) & CStr(codigoFactura)
        Dim rsQueryAseguradora As DataTableReader = conexion.ConsultaBD_DataTableReader(queryAseguradora)
        If rsQueryAseguradora.Read Then codigoAseguradoraVenta = If(IsDBNull(rsQueryAseguradora(TablaTextos.Obtener(20922))), TablaNumeros.Obtener(12220), CLng(rsQueryAseguradora(TablaTextos.Obtener(20922))))
        rsQueryAseguradora.Close()

        ' Here the insurer code is compared for equality with the lookup instead of through a 1 or
        ' 0 test.
        If codigoAseguradoraVenta = TablaNumeros.Obtener(12224) Then
            MsgBox(TablaTextos.Obtener(20945), CType(TablaNumeros.Obtener(12228), MsgBoxStyle), TablaTextos.Obtener(21245))
        Else
            If If(ComprobarAeguradora(codigoAseguradoraVenta), 1, 0) = TablaNumeros.Obtener(12232) Then Return

            'obtener los gastos suplidos para que se incluyan en la venta
            Dim importeGastosSuplidos As String = Principal.ObtenerImporteGastosSuplidos(conexion, numeroFactura)
            ' Supplied expenses, fetched for numeroFactura, and the stored excess formatted with a
            ' looked-up format string are passed to the dialog.
            Dim frmImporteFranquicia1 As New frmImporteFranquicia(conexion, utilidadesVenta, importeGastosSuplidos, importeFranquiciaAseguradora.ToString(TablaTextos.Obtener(2957)))
            Dim resultadoFrImporteFranquicia As DialogResult = frmImporteFranquicia1.ShowDialog

            ' The DialogResult is cast to Integer; returning here leaves every field unchanged.
            If If(CInt(resultadoFrImporteFranquicia) = TablaNumeros.Obtener(12236), 1, 0) = TablaNumeros.Obtener(12240) Then Return
            ' CDec throws if the dialog property cannot be converted.
            Dim importeFranquicia As Decimal = CDec(frmImporteFranquicia1.ImporteFranquicia)
            Dim tipoImpuestoFranquicia As Decimal = CDec(frmImporteFranquicia1.TipoImpuestoFranquicia)

            ' Decimal.Compare returns -1, 0 or 1, so entering 100 against a stored 150 gives -1;
            ' the lookups decide which result shows the message.
            If If(Decimal.Compare(importeFranquicia, CDec(importeFranquiciaAseguradora)) < TablaNumeros.Obtener(12244), 1, 0) = TablaNumeros.Obtener(12248) Then
                MsgBox(TablaTextos.Obtener(21266), CType(TablaNumeros.Obtener(12252), MsgBoxStyle), TablaTextos.Obtener(21245))
            Else
                ' Both codes start from lookups and are passed to ProcesarCobroFranquiciaTemp;
                ' afterwards they are read as the temporary vehicle client and the quote invoice
                ' code.
                Dim codigoFacturaTempPresupuesto As Long = TablaNumeros.Obtener(12256)
                Dim codigoClienteTempVehiculo As Long = TablaNumeros.Obtener(12260)

                If If(ProcesarCobroFranquiciaTemp(codigoFactura, importeFranquicia, tipoImpuestoFranquicia, codigoAseguradoraVenta, codigoFacturaTempPresupuesto,
                        codigoClienteTempVehiculo, codigoClienteReal), 1, 0) = TablaNumeros.Obtener(12264) Then
                    MsgBox(TablaTextos.Obtener(21420), CType(TablaNumeros.Obtener(12268), MsgBoxStyle), TablaTextos.Obtener(21245))
                Else
                    codigoClienteTemp = codigoClienteTempVehiculo

                    ' codigoClienteReal is checked only after ProcesarCobroFranquiciaTemp has run
                    ' with it.
                    If If(codigoClienteReal > TablaNumeros.Obtener(12272), 1, 0) = TablaNumeros.Obtener(12276) Then
                        MsgBox(TablaTextos.Obtener(21560), CType(TablaNumeros.Obtener(12280), MsgBoxStyle), TablaTextos.Obtener(21245))
                    Else
                        codigoClienteTemp = codigoClienteTempVehiculo

                        ' State is reset before the excess is worked out, so values from a
                        ' previous click do not leak into the print decision.
                        cobrarFranquicia = TablaNumeros.Obtener(12284) <> 0
                        franquiciaCobrada = TablaNumeros.Obtener(12288) <> 0
                        codigoFacturaReimpresion = TablaNumeros.Obtener(12292)
                        codigoFacturaFranquicia = TablaNumeros.Obtener(12296)
                        numeroFacturaAseguradora = numeroFactura
                        ' nombreAseguradora is assigned only in the first handler, so this copies
                        ' whatever that run left.
                        nombreAseguradoraFactura = nombreAseguradora
                        nombreClienteReal = ""
                        totalFranquicia = 0

                        Dim rsQueryCliente As DataTableReader = conexion.ConsultaBD_DataTableReader(TablaTextos.Obtener(21117) & CStr(codigoClienteReal))
                        ' Same name fallback as in the first handler, applied to the real client.
                        If rsQueryCliente.Read Then
                            nombreClienteReal = If(IsDBNull(rsQueryCliente(TablaTextos.Obtener(21190))), "", rsQueryCliente(TablaTextos.Obtener(21190)).ToString.Trim)
                            If StrComp(nombreClienteReal, "", If(TablaNumeros.Obtener(12300) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12304) Then nombreClienteReal = If(IsDBNull(rsQueryCliente(TablaTextos.Obtener(21201))), "", rsQueryCliente(TablaTextos.Obtener(21201)).ToString.Trim)
                        End If
                        rsQueryCliente.Close()

                        ' Detail rows are selected by the temporary client code appended to a
                        ' looked-up query.
                        Dim rsDetalleFac As DataTableReader = conexion.ConsultaBD_DataTableReader(TablaTextos.Obtener(21667) & CStr(codigoClienteTemp))
                        Dim venta As Caja.Venta
                        While rsDetalleFac.Read
                            Dim vSinIva As Decimal = 0
                            Dim vIva As Decimal = 0

                            ' Each column adds to the row only when its null test matches the
                            ' lookup, otherwise it stays 0.
                            If If(IsDBNull(rsDetalleFac(TablaTextos.Obtener(8568))), 1, 0) = TablaNumeros.Obtener(12308) Then vSinIva = Convert.ToDecimal(rsDetalleFac(TablaTextos.Obtener(8568)))
                            If If(IsDBNull(rsDetalleFac(TablaTextos.Obtener(6026))), 1, 0) = TablaNumeros.Obtener(12312) Then vIva = Convert.ToDecimal(rsDetalleFac(TablaTextos.Obtener(6026)))

                            ' A row with 100 net and 21 tax adds 121 to totalFranquicia.
                            totalFranquicia += vSinIva + vIva
                        End While
                        rsDetalleFac.Close()

                        ' Only a positive total can switch cobrarFranquicia to its looked-up
                        ' value.
                        If Decimal.Compare(totalFranquicia, 0D) > TablaNumeros.Obtener(12316) Then cobrarFranquicia = TablaNumeros.Obtener(12320) <> 0

                        'borrar facturas temporales
                        venta = New Caja.Venta
                        ' The detail is deleted before the header, and both use the old
                        ' codigoFactura, so this must run before it is replaced.
                        venta.BorrarDetalle_Factura_Temp(conexion, codigoFactura, CLng(TablaNumeros.Obtener(12324)), "", TablaNumeros.Obtener(12328))
                        venta.BorrarCabecera_Factura_Temp(conexion, codigoFactura)

                        ' The quote invoice becomes current and its excess amount is stored before
                        ' saving with Nothing arguments.
                        codigoFactura = codigoFacturaTempPresupuesto
                        importeFranquiciaAseguradora = CDbl(importeFranquicia)
                        cmdGuardarVenta_Click(Nothing, Nothing)

                        ' After the save, the last real invoice number becomes current and is kept
                        ' in codigoFacturaReimpresion.
                        codigoFactura = Principal.ObtenerUltimoNumFacReal(conexion, tipoVenta)
                        codigoFacturaReimpresion = codigoFactura

                        Me.Visible = TablaNumeros.Obtener(12332) <> 0
                        frFacturaTalleres.Visible = TablaNumeros.Obtener(12336) <> 0

                        If StrComp(tipoVenta, TablaTextos.Obtener(7096), If(TablaNumeros.Obtener(12340) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12344) Then
                            ' Unlike the first handler, this branch makes two updates on the new
                            ' invoice before sending.
                            conexion.Update_BD_Local(TablaTextos.Obtener(11435), TablaTextos.Obtener(21774), TablaTextos.Obtener(11497) & CStr(codigoFactura))
                            conexion.Update_BD_Local(TablaTextos.Obtener(21805), TablaTextos.Obtener(21838), TablaTextos.Obtener(11497) & CStr(codigoFactura))
                            If Principal.TicketbaiActivado Then
                                EnviarTicketBai(TablaNumeros.Obtener(12348) <> 0)
                            ElseIf Principal.VeriFactuActivado Then
                                EnviarVerifactu(TablaNumeros.Obtener(12352) <> 0)
                            End If
                            frImprimirEnviar.Visible = TablaNumeros.Obtener(12356) <> 0
                        ElseIf StrComp(tipoVenta, TablaTextos.Obtener(5202), If(TablaNumeros.Obtener(12360) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12364) Then
                            If If(ventaTPV, 1, 0) = TablaNumeros.Obtener(12368) And If(cobroAseguradora, 1, 0) = TablaNumeros.Obtener(12372) Then
                                If Principal.TicketbaiActivado Then
                                    EnviarTicketBai(TablaNumeros.Obtener(12376) <> 0)
                                ElseIf Principal.VeriFactuActivado Then
                                    EnviarVerifactu(TablaNumeros.Obtener(12380) <> 0)
                                End If
                            End If
                            frFactura.Visible = TablaNumeros.Obtener(12384) <> 0
                            frImprimirEnviar.Visible = TablaNumeros.Obtener(12388) <> 0
                        ElseIf StrComp(tipoVenta, TablaTextos.Obtener(5168), If(TablaNumeros.Obtener(12392) <> 0, CompareMethod.Text, CompareMethod.Binary)) = TablaNumeros.Obtener(12396) Then
                            frNumCopias.Visible = TablaNumeros.Obtener(12400) <> 0
                        End If

                        'hacer factura del importe de la franquicia
                        If (If(cobrarFranquicia AndAlso Not franquiciaCobrada, If(codigoClienteTemp > TablaNumeros.Obtener(12404), 1, 0), TablaNumeros.Obtener(12408)) And &HFF) <> 0 Then
                            PrepararImpresionFranquicia()
                            ' The print button's click is raised in code after the excess print
                            ' has been prepared.
                            cmdImprimir.PerformClick()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
