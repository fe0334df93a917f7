' Handles the accept-payment button of the invoice collection form. It first runs checks that can
' block the payment, then, when ParaOrdenTrabajo allows it, reads the amounts typed on the form. A
' pending ticket or invoice may be converted from its temporary records into a numbered sale, and
' a repair with a rectificative invoice is sent to TicketBAI or VeriFactu. It then records payment
' movements and updates the collection table chosen by tpvTipoDoc. It can also send, print or
' issue a voucher. Form-level state such as intVenta, tpvTipoDoc, formaPago and the Import_*_Ant
' amounts is read throughout, and intVenta is replaced when a sale is converted.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmCobroFactura
    Inherits System.Windows.Forms.Form

    Private Sub cmdAceptarPago2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAceptarPago2.Click
        If Not EsProfesional OrElse tpvTipoDoc = TipoDocFacRapida Then
            ' A quick invoice for a repair is always blocked, which the next check then rejects
            ' with a warning before anything is written.
            If tpvTipoDoc = TipoDocFacRapida And EsReparacion Then bloquearCobro = True
            If bloquearCobro = True Then
                MsgBox("", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If LCase(BDatos.conexion.ConnectionString).Contains("") Then
                ' Only card and mixed payments touch the collection row of the current sale at
                ' this stage.
                If formaPago = FPagoTarjeta Or formaPago = FPagoMixto Then
                    BDatos.Update_BD_Local(NomTablaCobroFact, "", "NumFactura=" & intVenta)
                End If
            End If
        End If

        ' Everything else runs only when ParaOrdenTrabajo returns True; otherwise the click has no
        ' further effect.
        If ParaOrdenTrabajo() Then
            cmdAceptarPago.Visible = False
            frDatosPago.Enabled = True
            Dim loc As Point
            Dim sizeEx As Size = Panel2.Size
            ' Half the difference between outer and inner width gives one side border, e.g. 816 -
            ' 800 = 16 gives 8.
            Dim bordes As Integer = (Me.Width - Me.ClientSize.Width) / 2
            loc.X = Me.Left + bordes
            loc.Y = Me.Top + 140 + Panel2.Top
            ' CDbl raises an exception if the box holds non-numeric text, so the amount boxes must
            ' be valid before accepting.
            Dim importe As Double = CDbl(txtImporte.Text)
            Dim importeEfectivo As Double = 0
            Dim importeTarjeta As Double = 0
            ' For a mixed payment the total is the sum of both boxes, an empty box counting as
            ' zero, e.g. 30 card + 20 cash gives 50.
            If formaPago = FPagoMixto Then
                importeTarjeta = If(txtMixtoTarjeta.Text.Length = 0, 0, CDbl(txtMixtoTarjeta.Text))
                importeEfectivo = If(txtMixtoEfectivo.Text.Length = 0, 0, CDbl(txtMixtoEfectivo.Text))
                importe = importeEfectivo + importeTarjeta
            End If
            Dim totalDeuda As Double = CDbl(txtTotalDeuda.Text)
            If tpvTipoDoc = TipoDocTicket Or tpvTipoDoc = TipoDocFactura Then
                ' Converts a pending non-repair sale: the detail and header are written under a
                ' new number, then the temporary rows keyed by the old intVenta are deleted.
                If EsReparacion = False And pagaParaFact = PagaFacturaSelecc Then
                    'SE COBRA UNA FACTURA PARCIAL O TOTAL
                    Dim siFActParcial As Boolean = True
                    ' Tickets are saved as partial (True) and invoices as not partial.
                    If tpvTipoDoc = TipoDocFactura Then siFActParcial = False
                    Dim fechaVenta As Date = obtenerFechaVenta(BDatos, intVenta)
                    Dim fechaVencimiento As Date = obtenerFechaVencimientoTemp(BDatos, intVenta)
                    Dim numVenta As Long = 0
                    numVenta = ObtenerNumVenta(BDatos, tpvTipoDoc, True)
                    Dim cFact_Venta As New Caja.Venta
                    cFact_Venta.GrabarDetalle_Factura(BDatos, numVenta, intVenta, True, vendedorEMail, CLng(usuarioActivo.codigo), siFActParcial)
                    cFact_Venta.GrabarCabecera_Factura(BDatos, UtilidadesVarias.disco_num & UtilidadesVarias.proc, numVenta, intVenta, lblNomFPago.Tag, importe, True, False, CDate(fechaVenta.ToString(FormatFechaSql)), txtObsVenta.Text, importe, siFActParcial, obsVentaDet)
                    cFact_Venta.BorrarDetalle_Factura_Temp(BDatos, intVenta, CInt(0), "", FNula)
                    cFact_Venta.BorrarCabecera_Factura_Temp(BDatos, intVenta)
                    If EsRepDominicana Then GrabarTablaRepDominicana(BDatos, numVenta)
                    ' Invoices move with TipoDocFactRapida and other types keep TipoDocFacVenta.
                    Dim tDocMovVenta As String = TipoDocFacVenta
                    If tpvTipoDoc = TipoDocFacRapida Then tDocMovVenta = TipoDocIngVenta
                    If tpvTipoDoc = TipoDocFactura Then tDocMovVenta = TipoDocFactRapida
                    GuardarMovimientoVenta(BDatos, tpvTipoDoc, numVenta, dtpFechaCobro.Value.ToString(FormatFechaSql), FPagoAplazadoId, tDocMovVenta, CLng(usuarioActivo.codigo), totalDeuda + Import_Pagado_Ant, 0, FNula)
                    ' From here on intVenta holds the new permanent number, so the temporary
                    ' deletes above must run before this assignment.
                    intVenta = numVenta
                    If Not IsNothing(fechaVencimiento) Then
                        ' The due date read from the temporary sale is copied to the collection
                        ' table that matches the document type.
                        If tpvTipoDoc = TipoDocTicket Then
                            BDatos.Update_BD_Local("CobrosFacturasVentas", "Vencimiento='" & fechaVencimiento & "'", "NumFactura=" & intVenta)
                        ElseIf tpvTipoDoc = TipoDocFactura Then
                            BDatos.Update_BD_Local("CobrosFacturas", "Vencimiento='" & fechaVencimiento & "'", "NumFactura=" & intVenta)
                        End If
                    End If
                End If
            End If
            If EsReparacion And numFactRectificativa > NumNulo Then
                Dim siParcial As Boolean = False
                ' Here an invoice counts as partial, and TicketBAI takes priority over VeriFactu
                ' when both are enabled.
                If tpvTipoDoc = TipoDocFactura Then siParcial = True
                If TicketbaiActivado Then
                    EnviarTicketBai(siParcial)
                Else
                    If VeriFactuActivado Then EnviarVeriFactu(siParcial)
                End If
            End If
            ' tpvContinuar chooses between recording a normal payment and closing the form, or the
            ' Else branch that books a negative movement against pagaParaFact.
            If tpvContinuar Then
                Dim Avisillo As String = ""
                Dim avisillo2 As String = ""
                ' Not (x >= y = False) reduces to x >= y, so an overpayment is capped to the debt,
                ' e.g. 120 against 100 becomes 100 with the "paid in full" texts.
                If Not importe >= totalDeuda = False Then
                    importe = totalDeuda
                    avisillo2 = ", ha pagado todo lo que debe."
                    Avisillo = "Deuda pagada."
                End If
                If txtObsVenta.Text.Length > 0 Then GrabarObsPagoCliente()
                cmdAceptarPago.Visible = False
                ' For card, the amount comes from Import_Pagado_Ant capped to the debt, e.g. 150
                ' against 100 gives 100, and the cancelled card amount is added to the notice.
                If formaPago = FPagoTarjeta Then
                    If Not Import_Pagado_Ant >= totalDeuda = False Then
                        importe = totalDeuda
                        avisillo2 = ", ha pagado todo lo que debe."
                        Avisillo = "Deuda pagada."
                    Else
                        importe = Import_Pagado_Ant
                    End If
                    Avisillo = Avisillo & " Canc.tarj: " & Import_Tarjeta_Ant & " €"
                    MarcarPagoTarjeta(importe, Import_Tarjeta_Ant, Import_Pagado_Ant, intVenta, tpvTipoDoc)
                ElseIf formaPago = FPagoEfectMixto Then
                    If Not Import_TarjetaMix_Ant >= totalDeuda = False Then
                        Avisillo = "Deuda pagada."
                        importe = totalDeuda
                    Else
                        importe = Import_TarjetaMix_Ant
                    End If
                    Avisillo = Avisillo & " Canc. Efect.: " & Import_EfectMix_Ant & " €"
                    MarcarPagoMixtoEf(totalDeuda, Import_EfectMix_Ant, Import_TarjetaMix_Ant, intVenta, tpvTipoDoc)
                Else
                    ' Earlier card and paid amounts are booked first as their own movement, then
                    ' importe is reread from the box and capped again.
                    If Import_Tarjeta_Ant > 0 And Import_Pagado_Ant > 0 Then
                        MarcarPagoTarjeta(importe, Import_Tarjeta_Ant, Import_Pagado_Ant, intVenta, tpvTipoDoc)
                        GuardarMovimientoVenta(BDatos, tpvTipoDoc, intVenta, dtpFechaCobro.Value.ToString(FormatFechaSql), FPagoEfectMixto, Avisillo & " Canc.tarj: " & Import_Tarjeta_Ant & " €", CLng(usuarioActivo.codigo), totalDeuda + Import_Pagado_Ant, Import_Pagado_Ant, FNula)
                        importe = CDbl(txtImporte.Text)
                        If importe > totalDeuda - Import_TarjetaMix_Ant Then importe = totalDeuda - Import_TarjetaMix_Ant
                        If Not importe + Import_Pagado_Ant >= totalDeuda = False Then avisillo2 = ", ha pagado todo lo que debe."
                    End If
                    If Import_EfectMix_Ant > 0 And Import_TarjetaMix_Ant > 0 Then
                        MarcarPagoMixtoEf(totalDeuda, Import_EfectMix_Ant, Import_TarjetaMix_Ant, intVenta, tpvTipoDoc)
                        GuardarMovimientoVenta(BDatos, tpvTipoDoc, intVenta, dtpFechaCobro.Value.ToString(FormatFechaSql), FPagoAplazadoId, Avisillo & " Canc. Efect.: " & Import_EfectMix_Ant & " €", CLng(usuarioActivo.codigo), 0, Import_TarjetaMix_Ant, FNula)
                        importe = CDbl(txtImporte.Text)
                        ' Example: typed 80, debt 100, earlier 30 gives a cap of 70, so importe
                        ' becomes 70, and 70 + 30 reaches 100, which marks the debt as paid.
                        If importe > totalDeuda - Import_TarjetaMix_Ant Then importe = totalDeuda - Import_TarjetaMix_Ant
                        If Not importe + Import_TarjetaMix_Ant >= totalDeuda = False Then avisillo2 = ", ha pagado todo lo que debe."
                    End If
                End If
                If formaPago = FPagoMixto Then
                    ' The card part is capped first at importe and cash takes at most the rest,
                    ' e.g. card 30, cash 20, importe capped to 40 gives 30 card and 10 cash, each
                    ' saved as its own movement.
                    If importeTarjeta > importe Then importeTarjeta = importe
                    If importeEfectivo > importe - importeTarjeta Then importeEfectivo = importe - importeTarjeta
                    GuardarMovimientoVenta(BDatos, tpvTipoDoc, intVenta, dtpFechaCobro.Value.ToString(FormatFechaSql), FPagoEfectivo, Avisillo, CLng(usuarioActivo.codigo), 0, importeEfectivo, FNula)
                    GuardarMovimientoVenta(BDatos, tpvTipoDoc, intVenta, dtpFechaCobro.Value.ToString(FormatFechaSql), FPagoTarjeta, Avisillo, CLng(usuarioActivo.codigo), 0, importeTarjeta, FNula)
                Else
                    GuardarMovimientoVenta(BDatos, tpvTipoDoc, intVenta, dtpFechaCobro.Value.ToString(FormatFechaSql), formaPago, Avisillo, CLng(usuarioActivo.codigo), 0, importe, FNula)
                End If
                ' Tickets and invoices have fixed table names, and any other document type uses
                ' NomTablaCobroFact.
                If tpvTipoDoc = TipoDocTicket Then
                    BDatos.Update_BD_Local("CobrosFacturasVentas", "" & avisillo2 & "'", "NumFactura=" & intVenta)
                ElseIf tpvTipoDoc = TipoDocFactura Then
                    BDatos.Update_BD_Local("CobrosFacturas", "" & avisillo2 & "'", "NumFactura=" & intVenta)
                Else
                    BDatos.Update_BD_Local(NomTablaCobroFact, "" & avisillo2 & "'", "NumFactura=" & intVenta)
                End If
                lblAvisoPago.Text = lblNomCliente.Text & ", ha pagado: " & importe
                lblAvisoPago.Visible = True
                If chkEnviar.Checked = True Then
                    Enviar_Factura_AVendedor(BDatos, UtilidadesVarias, tpvTipoDoc, intVenta, lblEmail.Text, vendedorEMail)
                End If
                If chkImprimir.Checked = True Then
                    ' The same report call is used for invoice and receipt; only its final flag
                    ' differs (True for the receipt checkbox).
                    Dim ImpFacturaVenta As New ImpresionVentas.MostrarReport(BDatos, tpvTipoDoc, intVenta, "", IrA, False)
                End If
                If chkRecibo.Checked = True Then
                    Dim ImpFacturaVenta As New ImpresionVentas.MostrarReport(BDatos, tpvTipoDoc, intVenta, "", IrA, True)
                End If
                If EsProfesional = False Then
                    ' The voucher depends on this exact text, so changing the message assigned
                    ' above would stop vouchers from being issued.
                    If avisillo2 = ", ha pagado todo lo que debe." Then
                        Dim Vale_Importe As Double = 0
                        Dim Vale_NumDias As Integer = 0
                        Dim Vale_TotalPago As Double = 0
                        ' The three Vale_ values start at zero and go into ExisteValeActivo with
                        ' the debt; when it returns True they supply the voucher amount, validity
                        ' days and total.
                        If ExisteValeActivo(totalDeuda, Vale_Importe, Vale_NumDias, Vale_TotalPago) = True Then
                            'GENERAR VALE POR PAGAR TODO
                            Dim esVenta As Boolean = False
                            If tpvTipoDoc = TipoDocFactura Then esVenta = True
                            ' A sale is generated to hold the voucher, as an invoice-type sale
                            ' only when the document is an invoice.
                            Dim numVenta As Long = GenerarVenta_Para_Vale(esVenta, False)
                            Dim numVale As Long = ObtenerNumValeDescuento(BDatos)
                            ' The expiry is today plus Vale_NumDias as a short date, e.g. 30 days
                            ' gives the date one month ahead. An empty string would be stored as
                            ' FechaNula.
                            Dim fechaLim As String = Convert.ToDateTime(DateTime.Now).AddDays(Vale_NumDias).ToShortDateString
                            GrabarCabecera_ValeAMano(BDatos, UtilidadesVarias.disco_num & UtilidadesVarias.proc, numVale, Vale_Importe, fechaLim, Vale_TotalPago)
                            guardoVale(BDatos, numVale, numVenta, 0, Vale_Importe, DateTime.Now, IIf(fechaLim.Length = 0, FechaNula, fechaLim), Vale_TotalPago, IIf(tpvTipoDoc = TipoDocFactura, True, False), 0)
                        End If
                    End If
                End If

                ' Returning OK before closing lets the caller know the payment was accepted.
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' A payment that covers the debt is capped to it, and both the current collection
                ' row and the row for pagaParaFact are updated with WhereMasUno.
                If Not (importe >= totalDeuda) = False Then
                    importe = totalDeuda
                    If tpvTipoDoc = TipoDocTicket Then
                        BDatos.Update_BD_Local("CobrosFacturasVentas", WhereMasUno, "NumFactura=" & intVenta)
                    ElseIf tpvTipoDoc = TipoDocFactura Then
                        BDatos.Update_BD_Local("CobrosFacturas", WhereMasUno, "NumFactura=" & intVenta)
                    Else
                        BDatos.Update_BD_Local(NomTablaCobroFact, WhereMasUno, "NumFactura=" & intVenta)
                    End If
                    BDatos.Update_BD_Local("", WhereMasUno, "NumFactura=" & pagaParaFact)
                End If

                ' The amount is stored negated and linked to pagaParaFact, unlike the normal
                ' branch, which passes FNula there.
                GuardarMovimientoVenta(BDatos, tpvTipoDoc, intVenta, dtpFechaCobro.Value.ToString(FormatFechaSql), formaPago, "", CLng(usuarioActivo.codigo), 0, -importe, pagaParaFact)
                MostrarEnTextBox(lblNomFPago.Text)
                lblAvisoPago.Text = "Ha pagado: " & importe & " € de " & lblNomCliente.Text
                lblAvisoPago.Visible = True
                If chkEnviar.Checked = True Then
                    Enviar_Factura_AVendedor(BDatos, UtilidadesVarias, "", intVenta, lblEmail.Text, vendedorEMail)
                End If
                If chkImprimir.Checked = True Then
                    ' With optFactura, the invoice report for pagaParaFact is shown; otherwise the
                    ' credit ticket for it is printed.
                    If optFactura.Checked Then
                        Dim ImpFacturaVenta As New ImpresionVentas.MostrarReport(BDatos, "", pagaParaFact, "", IrA, False)
                    Else
                        Dim impreso As Boolean = ImprimirTicketAbono(BDatos, pagaParaFact, UtilidadesVarias.disco_num & UtilidadesVarias.proc)
                    End If
                End If
            End If
        End If
    End Sub
End Class
