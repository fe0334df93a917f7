' Decides how a saved sale document is printed or sent. The click handler only hides a panel for
' tickets. For other document types it settles a document number and type, then routes them to one
' of three outputs: Ticketbai, VeriFactu, or a default path that uses EnviarFacturaContaSol for
' credit notes and an ImpresionVentas report otherwise. ImprimirDocumento repeats the same routing
' for a number passed in, and is used when both vale fields are positive. Option Compare Text
' makes every comparison of document-type strings ignore case.
Option Compare Text

Partial Public Class frmAccionesGuardar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies both the client id checked for tickets and the raw connection that is wrapped in
    ''' ConexionNet for the electronic-invoice reports.
    ''' </summary>
    Private cone As ConexionBD.ConexionBD
    Private numVenta As Long
    ''' <summary>
    ''' Compared against the gTipo constants, and overwritten by the click handler when a credit
    ''' note becomes rectificative, so that change is still there on later clicks.
    ''' </summary>
    Private tipoDoc As String
    Private cone_criptografia As Utilidades.Utilidades1
    ''' <summary>
    ''' Decides in the click handler whether a credit note is treated as rectificative;
    ''' ImprimirDocumento takes the same decision from its esAbonoRectificativo argument instead.
    ''' </summary>
    Private EnviarEmailAbonoRect As Boolean
    ''' <summary>
    ''' Only together with FacturasRectActivado and the rectificative flag does it cause the
    ''' document number to be replaced by ObtenerNumAbonoRectificativo.
    ''' </summary>
    Private totalFactura As Boolean
    ''' <summary>
    ''' When both this and precioArticuloVale are above zero, the click handler prints two documents
    ''' instead of one, using each value as a document number.
    ''' </summary>
    Private codArticuloVale As Long
    Private precioArticuloVale As Long

#Region "Imprimir Documentos"


    Private Sub btnNumCopiasAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Tickets are not printed here; the handler only hides the payment panel for the counter
        ' client, or the copies panel for any other client.
        If tipoDoc = gTipoTicket Then
            If cone.idCliente = CLIENTE_CONTADO Then
                frFormasPago.Visible = False
            Else
                frNumCopias.Visible = False
            End If
        Else
            Dim NumDoc As Long
            Dim Abono As Boolean
            ' The first call never asks for a rectificative document and the second always does;
            ' each call gets its own copy of the type, so tipoDoc is left unchanged on this path.
            If codArticuloVale > 0 AndAlso precioArticuloVale > 0 Then
                ImprimirDocumento(tipoDoc, codArticuloVale, False)
                ImprimirDocumento(tipoDoc, precioArticuloVale, True)

            Else
                NumDoc = numVenta
                ' Taken before tipoDoc can change, so later branches can still tell that the
                ' document started as a credit note.
                Abono = (tipoDoc = gTipoAbono)
                If FacturasRectActivado = True Then
                    If tipoDoc = gTipoFactura Or tipoDoc = gTipoAbono Or tipoDoc = gTipoAbonoRectificativo Then
                        If EnviarEmailAbonoRect = True And totalFactura = True Then
                            ' Example: an abono with FacturasRectActivado, EnviarEmailAbonoRect
                            ' and totalFactura all true gets NumDoc =
                            ' ObtenerNumAbonoRectificativo(cone, numVenta, True) and becomes
                            ' rectificative. Under Ticketbai it therefore skips the abono branch,
                            ' and the rectificative branch sets the type back to gTipoAbono before
                            ' showing the report under the new number.
                            NumDoc = ObtenerNumAbonoRectificativo(cone, numVenta, Abono)
                            tipoDoc = gTipoAbonoRectificativo
                        End If
                    End If
                End If
                ' Ticketbai is checked first and VeriFactu only when it is off; the final Else
                ' covers the case where neither is active.
                If TicketbaiActivado = True Then
                    If tipoDoc = gTipoFactura Then
                        Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                        Dim frm As New FacturacionElectronicaPV.MostrarReport(c, tipoDoc, NumDoc, "", CopiaFactura, cAutofacturaActivado)
                    ElseIf tipoDoc = gTipoAbono Then
                        ' Reached only when the earlier conversion did not happen, for instance
                        ' because totalFactura is false. The note is then sent under the original
                        ' sale number, flagged rectificative when EnviarEmailAbonoRect is set.
                        Dim AbonoTicketbai As Boolean = False
                        If EnviarEmailAbonoRect = True Then
                            AbonoTicketbai = True
                            tipoDoc = gTipoAbonoRectificativo
                        End If
                        Dim enviadoNoCorrecto As Boolean = EnviarTicketbai(cone, NumDoc, tipoDoc, cone_criptografia.disco_num & cone_criptografia.proc, AbonoTicketbai, cAutofacturaActivado)
                    ElseIf tipoDoc = gTipoAbonoRectificativo Then
                        ' A rectificative type that started as an abono is reported as abono; a
                        ' document that was rectificative from the start keeps that type.
                        If Abono Then tipoDoc = gTipoAbono
                        Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                        Dim frm As New FacturacionElectronicaPV.MostrarReport(c, tipoDoc, NumDoc, "", CopiaFactura, cAutofacturaActivado)
                    Else
                        Dim frm As New ImpresionVentas.MostrarReport(cone, tipoDoc, NumDoc, "", CopiaFactura, cAutofacturaActivado)
                    End If
                ElseIf VeriFactuActivado = True Then
                    ' Same routing as the Ticketbai branch, except that invoices and rectificative
                    ' notes use MostrarReportVF and credit notes go through EnviarVerifactu.
                    If tipoDoc = gTipoFactura Then
                        Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                        Dim frm As New FacturacionElectronicaPV.MostrarReportVF(c, tipoDoc, NumDoc, "", CopiaFactura, cAutofacturaActivado)
                    ElseIf tipoDoc = gTipoAbono Then
                        Dim AbonoVerifactu As Boolean = False
                        If EnviarEmailAbonoRect = True Then
                            AbonoVerifactu = True
                            tipoDoc = gTipoAbonoRectificativo
                        End If
                        Dim enviadoNoCorrecto As Boolean = EnviarVerifactu(cone, NumDoc, tipoDoc, cone_criptografia.disco_num & cone_criptografia.proc, AbonoVerifactu, cAutofacturaActivado)
                    ElseIf tipoDoc = gTipoAbonoRectificativo Then
                        If Abono Then tipoDoc = gTipoAbono
                        Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                        Dim frm As New FacturacionElectronicaPV.MostrarReportVF(c, tipoDoc, NumDoc, "", CopiaFactura, cAutofacturaActivado)
                    Else
                        Dim frm As New ImpresionVentas.MostrarReport(cone, tipoDoc, NumDoc, "", CopiaFactura, cAutofacturaActivado)
                    End If
                Else

                    If tipoDoc = gTipoAbono Then
                        ' Here the credit note becomes rectificative without totalFactura being
                        ' checked. The last argument of EnviarFacturaContaSol is True exactly when
                        ' that happened.
                        If FacturasRectActivado = True And EnviarEmailAbonoRect = True Then tipoDoc = gTipoAbonoRectificativo
                        EnviarFacturaContaSol(cone, NumDoc, tipoDoc, cone_criptografia.disco_num & cone_criptografia.proc, (tipoDoc = gTipoAbonoRectificativo))
                    Else
                        If tipoDoc = gTipoAbonoRectificativo Then
                            ' Only a type converted earlier from abono switches back; invoices and
                            ' other types go straight to the ImpresionVentas report.
                            If Abono Then tipoDoc = gTipoAbono
                        End If
                        Dim frm As New ImpresionVentas.MostrarReport(cone, tipoDoc, NumDoc, "", CopiaFactura, cAutofacturaActivado)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same routing as the click handler, with esAbonoRectificativo in place of
    ''' EnviarEmailAbonoRect. tipoDocumento and NumeroDocumento are ByVal, so reassigning them here
    ''' affects neither the caller nor tipoDoc.
    ''' </summary>
    Private Sub ImprimirDocumento(ByVal tipoDocumento As String, ByVal NumeroDocumento As Long, ByVal esAbonoRectificativo As Boolean)
        Dim Abono As Boolean = (tipoDocumento = gTipoAbono)

        If FacturasRectActivado = True Then
            If tipoDocumento = gTipoFactura Or tipoDocumento = gTipoAbono Or tipoDocumento = gTipoAbonoRectificativo Then
                ' totalFactura still comes from the form field, so the number lookup depends on
                ' form state as well as on the argument.
                If esAbonoRectificativo = True And totalFactura = True Then
                    NumeroDocumento = ObtenerNumAbonoRectificativo(cone, NumeroDocumento, Abono)
                    tipoDocumento = gTipoAbonoRectificativo
                End If
            End If
        End If
        If TicketbaiActivado = True Then
            If tipoDocumento = gTipoFactura Then
                Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                Dim frm As New FacturacionElectronicaPV.MostrarReport(c, tipoDocumento, NumeroDocumento, "", CopiaFactura, cAutofacturaActivado)
            ElseIf tipoDocumento = gTipoAbono Then
                Dim AbonoTicketbai As Boolean = False
                ' With esAbonoRectificativo False, as in the first call from the click handler,
                ' the credit note is sent under its own type and the flag passed on is False.
                If esAbonoRectificativo = True Then
                    AbonoTicketbai = True
                    tipoDocumento = gTipoAbonoRectificativo
                End If

                Dim enviadoNoCorrecto As Boolean = EnviarTicketbai(cone, NumeroDocumento, tipoDocumento, cone_criptografia.disco_num & cone_criptografia.proc, AbonoTicketbai, cAutofacturaActivado)
            ElseIf tipoDocumento = gTipoAbonoRectificativo Then
                If Abono Then tipoDocumento = gTipoAbono

                Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                Dim frm As New FacturacionElectronicaPV.MostrarReport(c, tipoDocumento, NumeroDocumento, "", CopiaFactura, cAutofacturaActivado)
            Else
                Dim frm As New ImpresionVentas.MostrarReport(cone, tipoDocumento, NumeroDocumento, "", CopiaFactura, cAutofacturaActivado)
            End If
        ElseIf VeriFactuActivado = True Then
            If tipoDocumento = gTipoFactura Then
                Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                Dim frm As New FacturacionElectronicaPV.MostrarReportVF(c, tipoDocumento, NumeroDocumento, "", CopiaFactura, cAutofacturaActivado)
            ElseIf tipoDocumento = gTipoAbono Then
                Dim AbonoVerifactu As Boolean = False
                If esAbonoRectificativo = True Then
                    AbonoVerifactu = True
                    tipoDocumento = gTipoAbonoRectificativo
                End If
                Dim enviadoNoCorrecto As Boolean = EnviarVerifactu(cone, NumeroDocumento, tipoDocumento, cone_criptografia.disco_num & cone_criptografia.proc, AbonoVerifactu, cAutofacturaActivado)
            ElseIf tipoDocumento = gTipoAbonoRectificativo Then

                If Abono Then tipoDocumento = gTipoAbono
                Dim c As New FacturacionElectronicaPV.ConexionNet(cone.conexion)
                Dim frm As New FacturacionElectronicaPV.MostrarReportVF(c, tipoDocumento, NumeroDocumento, "", CopiaFactura, cAutofacturaActivado)
            Else
                Dim frm As New ImpresionVentas.MostrarReport(cone, tipoDocumento, NumeroDocumento, "", CopiaFactura, cAutofacturaActivado)
            End If
        Else

            If tipoDocumento = gTipoAbono Then
                ' As in the click handler, totalFactura is not required for this conversion.
                If FacturasRectActivado = True And esAbonoRectificativo = True Then tipoDocumento = gTipoAbonoRectificativo
                Dim NoEnviado As Boolean = EnviarFacturaContaSol(cone, NumeroDocumento, tipoDocumento, cone_criptografia.disco_num & cone_criptografia.proc, (tipoDocumento = gTipoAbonoRectificativo))
            Else
                If tipoDocumento = gTipoAbonoRectificativo Then
                    If Abono Then tipoDocumento = gTipoAbono
                End If
                Dim frm As New ImpresionVentas.MostrarReport(cone, tipoDocumento, NumeroDocumento, "", CopiaFactura, cAutofacturaActivado)
            End If
        End If
    End Sub


#End Region

End Class
