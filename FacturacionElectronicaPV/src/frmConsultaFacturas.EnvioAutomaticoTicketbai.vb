' Sends stored point-of-sale invoice rows from the cabecerafacturaspv table through a set of
' sender classes, choosing the sender by tipo ("N", "M" or "A") and esBoleta. Every branch follows
' the same path: a SELECT built from numero picks rows, and each qualifying row is passed to a new
' sender whose Enviar is called. Around that, bd.Update_BD_Local is called once before the query,
' or, in the first "N" branch, once per row after each send. The If blocks are independent, but
' their conditions exclude each other, so a call runs at most one block. A tipo other than these
' three runs none.
Imports FacturacionElectronicaPV.Entidades

Partial Public Class frmConsultaFacturas
    Inherits Form

    ''' <summary>
    ''' Handles only esBoleta = False, since all three blocks require it, so a call with esBoleta
    ''' True returns without doing anything.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai(numero As Long, tipo As String, esBoleta As Boolean)

        If tipo = "N" And esBoleta = False Then
            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaAnuladaNumSerieFactura IS NULL"


            ' With numero at zero or below, no number filter is added, so every non-annulled row
            ' is selected and sent.
            If numero > 0 Then
                cadena = cadena & " AND numserieFactura = " & numero
            End If

            ' Rows are sent in ascending numserieFactura order, which matters because the first
            ' server error ends the whole run.
            cadena = cadena & " ORDER BY numserieFactura;"

            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("textoTBAI")) Then

                    Dim envio As New EnviarFacturaPV_R(bd, tabla("textoTBAI"), False)
                    envio.Enviar()

                    ' Returns at once on a server error, so rows after the failing one are not
                    ' attempted in this call and that row's update below is skipped.
                    If envio.ErrorServidor Then Return

                    ' Inside this block esBoleta is always False, so the IIf always yields 1. The
                    ' update text is the row's textoTBAI followed by "tipoTBAI=1".
                    Dim cadenaUpdate As String = "" & tabla("textoTBAI") & "tipoTBAI=" & IIf(esBoleta = False, 1, 2)
                    bd.Update_BD_Local("cabecerafacturaspv", "facturacion", "", False, cadenaUpdate, False, "", "", "", -1)

                End If

            End While

            tabla.Close()

        End If

        ' The update runs before the query, so it happens even when no row matches.
        If tipo = "M" And esBoleta = False Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            ' With numero 15 this passes "15tipoTBAI=1", since esBoleta is False here.
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & IIf(esBoleta = False, 1, 2) & "", False, "", "", "", -1)

            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE idFacturasPV=" & numero & " AND facturaAnuladaNumSerieFactura IS NOT NULL AND textoTBAIAnulada IS NOT NULL;"


            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("facturaAnuladaNumSerieFactura")) And Not IsDBNull(tabla("numserieFactura")) Then

                    ' The annulled-invoice value is passed first and numserieFactura second. Keep
                    ' this order if the call changes.
                    Dim envio As New ModificacionFacturaPV_R(bd, tabla("facturaAnuladaNumSerieFactura"), tabla("numserieFactura"), False)
                    envio.Enviar()

                End If

            End While

            tabla.Close()

        End If

        If tipo = "A" And esBoleta = False Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            ' The second argument becomes "facturaciontbai" here, whereas the "N" and "M" blocks
            ' pass "facturacion".
            cadenaUpdate &= "tbai"
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & IIf(esBoleta = False, 1, 2), False, "", "", "", -1)

            ' Here numero is matched against facturaAnuladaNumSerieFactura, not against
            ' idFacturasPV as in the "M" block.
            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaAnuladaNumSerieFactura=" & numero & "  AND textoTBAIAnulada IS NOT NULL;"

            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("facturaAnuladaNumSerieFactura")) Then

                    Dim envio As New AnulacionFacturaPV_R(bd, tabla("facturaAnuladaNumSerieFactura"), False)
                    envio.Enviar()

                End If

            End While

            tabla.Close()

        End If

    End Sub

    ''' <summary>
    ''' Uses the _F sender classes and filters on the origin-invoice columns. Unlike the first
    ''' method, it has blocks for esBoleta True.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_Facturacion(numero As Long, tipo As String, esBoleta As Boolean)

        If tipo = "N" And esBoleta = False Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & IIf(esBoleta = False, 1, 2), False, "", "", "", -1)


            ' Selects the non-annulled rows whose facturaOrigenNumSerieFactura equals numero.
            ' There is no numero > 0 shortcut here.
            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaAnuladaNumSerieFactura IS NULL AND facturaOrigenNumSerieFactura =  " & numero & " ORDER BY numserieFactura;"


            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("textoTBAI")) Then

                    Dim envio As New EnviarFacturaPV_F(bd, tabla("textoTBAI"), False)
                    envio.Enviar()

                    ' Same early stop as in the first method: a server error ends the whole call.
                    If envio.ErrorServidor Then Return


                End If

            End While

            tabla.Close()

        End If

        If tipo = "N" And esBoleta = True Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & IIf(esBoleta = False, 1, 2), False, "", "", "", -1)


            ' The boleta case also requires textoQR to contain the text "v1/VERI". Rows without it
            ' are not sent.
            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaAnuladaNumSerieFactura IS NULL AND facturaOrigenNumSerieFactura =  " & numero & " AND cabecerafacturaspv.textoQR LIKE '%v1/VERI%' ORDER BY numserieFactura;"

            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("textoTBAI")) Then

                    ' The third argument is True here, matching esBoleta. No ErrorServidor check
                    ' follows, so the loop goes on after a failed send.
                    Dim envio As New EnviarFacturaPV_F(bd, tabla("textoTBAI"), True)
                    envio.Enviar()

                End If

            End While

            tabla.Close()

        End If

        If tipo = "M" And esBoleta = False Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            ' The type is a fixed 3 here rather than the IIf result. The boleta block below uses
            ' 4.
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & 3 & "", False, "", "", "", -1)

            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaOrigenNumSerieFacturaPV=" & numero & " AND facturaAnuladaNumSerieFactura IS NOT NULL AND textoTBAIAnulada IS NOT NULL;"


            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("facturaAnuladaNumSerieFactura")) And Not IsDBNull(tabla("numserieFactura")) Then

                    ' The result of esAbono for the row's numserieFactura chooses between the two
                    ' sender classes.
                    If esAbono(tabla("numserieFactura"), False) Then

                        ' AbonoFacturaPV_F takes numserieFactura first and the annulled value
                        ' second, the reverse of ModificacionFacturaPV_F below.
                        Dim envio As New AbonoFacturaPV_F(bd, tabla("numserieFactura"), tabla("facturaAnuladaNumSerieFactura"), False)
                        envio.Enviar()

                    Else

                        Dim envio As New ModificacionFacturaPV_F(bd, tabla("facturaAnuladaNumSerieFactura"), tabla("numserieFactura"), False)
                        envio.Enviar()

                    End If

                End If


            End While

            tabla.Close()

        End If

        If tipo = "M" And esBoleta = True Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & 4 & "", False, "", "", "", -1)

            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaOrigenNumSerieFacturaPV=" & numero & " AND facturaAnuladaNumSerieFactura IS NOT NULL AND textoTBAIAnulada IS NOT NULL;"

            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("facturaAnuladaNumSerieFactura")) And Not IsDBNull(tabla("numserieFactura")) Then

                    ' Same choice as in the non-boleta block, with True passed both to esAbono and
                    ' to the sender.
                    If esAbono(tabla("numserieFactura"), True) Then

                        Dim envio As New AbonoFacturaPV_F(bd, tabla("numserieFactura"), tabla("facturaAnuladaNumSerieFactura"), True)
                        envio.Enviar()

                    Else

                        Dim envio As New ModificacionFacturaPV_F(bd, tabla("facturaAnuladaNumSerieFactura"), tabla("numserieFactura"), True)
                        envio.Enviar()

                    End If

                End If

            End While

            tabla.Close()

        End If

        If tipo = "A" And esBoleta = True Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            cadenaUpdate &= "tbai"
            ' esBoleta is True here, so the IIf yields 2, giving for example "15tipoTBAI=2" when
            ' numero is 15.
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & IIf(esBoleta = False, 1, 2), False, "", "", "", -1)


            ' Matches numero against facturaOrigenNumSerieFacturaPV, whereas the non-boleta "A"
            ' block below matches facturaAnuladaNumSerieFacturaPV.
            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaOrigenNumSerieFacturaPV  =  " & numero & "  AND textoTBAIAnulada IS NOT NULL;"

            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("facturaAnuladaNumSerieFactura")) Then

                    ' Only this block uses SubsanacionAnulacionPV_F. It passes the
                    ' annulled-invoice value and True.
                    Dim envio As New SubsanacionAnulacionPV_F(bd, tabla("facturaAnuladaNumSerieFactura"), True)
                    envio.Enviar()


                End If

            End While

            tabla.Close()

        End If


        If tipo = "A" And esBoleta = False Then
            Dim cadenaUpdate As String = ""
            cadenaUpdate = "facturacion"
            cadenaUpdate &= "tbai"
            bd.Update_BD_Local("cabecerafacturaspv", cadenaUpdate, "", False, "" & numero & "tipoTBAI=" & IIf(esBoleta = False, 1, 2), False, "", "", "", -1)

            Dim cadena As String = "SELECT * FROM cabecerafacturaspv WHERE facturaAnuladaNumSerieFacturaPV=" & numero & "  AND textoTBAIAnulada IS NOT NULL;"

            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)
            While tabla.Read()

                If Not IsDBNull(tabla("facturaAnuladaNumSerieFactura")) Then

                    ' Passes False to AnulacionFacturaPV_F, matching esBoleta for this block.
                    Dim envio As New AnulacionFacturaPV_F(bd, tabla("facturaAnuladaNumSerieFactura"), False)
                    envio.Enviar()


                End If

            End While

            tabla.Close()

        End If

    End Sub

End Class
