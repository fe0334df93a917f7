' Sends the point-of-sale TicketBAI records for one ticket number and does nothing when esBoleta
' is True. The tipo value chooses emission, rectification or cancellation. Each branch first logs
' the call locally through bd.Update_BD_Local with an action string. It then reads the matching
' COMTICKETBAI_TPV rows and passes each row to a sender object whose Enviar performs the
' submission. In the rectification branch, esAbono decides whether a row is sent as a credit note
' or as a modification.
Imports FacturacionElectronicaPV.ComunicacionProsegur
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Web

Partial Public Class frmConsultaFacturas
    Inherits Form

    Sub EnvioAutomaticoTicketbai_tpv(numero As Long, tipo As String, esBoleta As Boolean)
        If tipo = EnvioTicketBai And esBoleta = False Then
            Dim xml As String = ""
            xml = ""

            ' The action key is the number followed by a digit. This branch only runs when
            ' esBoleta is False, so the digit is always 1, and numero 125 gives "1251".
            Dim accion As String = "" & numero & "" & IIf(esBoleta = False, 1, 2)

            bd.Update_BD_Local(LLAMADA_EmiteFactura, xml, "", False, accion, False, "", "", "", -1)


            ' Only rows that are still unsent and have a nonzero Firma_codigo are picked up.
            Dim order As String = "SELECT Id FROM COMTICKETBAI_TPV WHERE Numero=" & numero & " AND Enviado = 0 AND Firma_codigo <> 0;"
            Dim dtr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(order)
            While dtr.Read

                If Not IsDBNull(dtr.Item(CAMPO_ID)) Then
                    Dim enviarFactura = New EnviarFacturaPV_T(bd, dtr.Item(CAMPO_ID), False)

                    enviarFactura.Enviar()
                    ' A server error ends the whole method, so the remaining rows stay unsent
                    ' until a later call.
                    If enviarFactura.ErrorServidor = True Then
                        Return
                    End If
                End If

            End While
            dtr.Close()

        End If
        If tipo = EnvioTicketBaiAbonos And esBoleta = False Then
            Dim xml As String = ""
            xml = ""

            ' Suffix 3 marks the rectification call, so numero 125 gives "1253".
            Dim accion As String = "" & numero & "" & 3 & ""

            bd.Update_BD_Local(LLAMADA_AbonoFactura, xml, "", False, accion, False, "", "", "", -1)
            ' Selects the rectified rows whose Emitido_Retificada points at this number. Each
            ' row's own Numero then drives the credit-note check.
            Dim order As String = "SELECT ID,Numero FROM COMTICKETBAI_TPV WHERE Retificado=1 AND Emitido_Retificada  =" & numero & ";"
            Dim dtr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(order)
            While dtr.Read
                If Not IsDBNull(dtr.Item(CAMPO_ID)) And Not IsDBNull(dtr.Item(COMTICKERBAI_COLUMNA_NUMERO)) Then
                    ' A matching cash header makes the row a credit note. Otherwise the row is
                    ' sent as a modification.
                    If esAbono(dtr.Item(COMTICKERBAI_COLUMNA_NUMERO), False) Then
                        Dim enviarFactura = New AbonoFacturaPV_T(bd, dtr.Item(COMTICKERBAI_COLUMNA_NUMERO), dtr.Item(CAMPO_ID), False)
                        enviarFactura.Enviar()

                    Else
                        Dim enviarFactura = New ModificacionFacturaPV_T(bd, dtr.Item(CAMPO_ID), dtr.Item(COMTICKERBAI_COLUMNA_NUMERO), False)
                        enviarFactura.Enviar()
                    End If
                End If

            End While
            dtr.Close()
        End If
        If tipo = EnvioAnulacionTicketBai And esBoleta = False Then
            Dim xml As String = ""
            xml = ""
            xml &= ""

            Dim accion As String = "" & numero & "" & IIf(esBoleta = False, 1, 2)

            bd.Update_BD_Local(LLAMADA_EmiteAnulacionFactura, xml, "", False, accion, False, "", "", "", -1)
            ' Rows whose cancellation signature code is still 0 are sent, and no Enviado filter
            ' applies here.
            Dim order As String = "SELECT ID FROM COMTICKETBAI_TPV WHERE Numero=" & numero & " AND Firma_codigo_anulacion = 0;"
            Dim dtr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(order)
            While dtr.Read
                If Not IsDBNull(dtr.Item(CAMPO_ID)) Then
                    Dim enviarFactura = New AnulacionFacturaPV_T(bd, dtr.Item(CAMPO_ID), False)
                    enviarFactura.Enviar()

                End If
            End While
            dtr.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the first matching row has a non-null, non-empty first column, and no
    ''' rows gives False. esBoleta switches the lookup to the sales header table.
    ''' </summary>
    Public Function esAbono(numRet As Long, esBoleta As Boolean) As Boolean
        Dim abono As Boolean = False
        Dim order As String = "SELECT num_ret FROM CAJA_CABECERA_TPV WHERE num_ret=" & numRet
        If esBoleta = True Then
            order = "SELECT NumFacRec FROM venta_cabecera_tpv WHERE NumFacRec=" & numRet
        End If
        Dim dtr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(order)
        If dtr.Read Then
            If Not IsDBNull(dtr.Item(0)) Then
                If dtr.Item(0).ToString.Length > 0 Then
                    abono = True
                End If
            End If
        End If
        dtr.Close()

        Return abono
    End Function


End Class
