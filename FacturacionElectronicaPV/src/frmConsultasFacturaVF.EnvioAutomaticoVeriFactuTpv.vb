' Resends a POS document to VeriFactu. It first resets estado to 0 on some FacturasVF rows for the
' provisional number, then reads the matching records and passes each to a sender class. The tipo
' argument picks the block that runs: Factura sends new records or their corrections, Abono sends
' credit notes or modifications, and Anulacion sends cancellations. Each block runs only when
' esBoleta is False. esAbono decides, for each Abono row, which of its two sender classes to use.
Imports System.Xml.XPath
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports ComprobacionQR
Imports ComunicacionProsegur

Partial Public Class frmConsultasFacturaVF
    Inherits Form

    ''' <summary>
    ''' tipo must match "Factura", "Abono" or "Anulacion" exactly; any other value makes the call do
    ''' nothing.
    ''' </summary>
    Public Sub EnvioAutomaticoVeriFactu_tpv(ByVal numero As Long, ByVal tipo As String, ByVal esBoleta As Boolean, Optional subsanacion As Boolean = False)
        If tipo = "Factura" And esBoleta = False Then
            Dim estado As String = ""
            estado = strEnviada

            ' esBoleta is False here, so IIf yields 1. Rows with estado 1 keep it, and every other
            ' row becomes 0; for example, rows with estado 1 and 2 end as 1 and 0.
            Dim strSql As String = "UPDATE FacturasVF SET estado = 0 WHERE numfacturaprov = " & numero & " AND estado <> " & IIf(esBoleta = False, 1, 2)
            bd.Update_BD_Local(llave_bd, estado, "", False, strSql, False, "", "", "", -1)

            ' After the reset, only rows that kept estado 1 are non-zero, so only those are
            ' selected, and rows that have a numFacturaOriginal are skipped.
            Dim sql2 As String = "SELECT * FROM FacturasVF WHERE estado <> 0 AND numfacturaprov = " & numero & " AND numFacturaOriginal is null order by numFacturaProv"

            Dim dtr As DataTableReader
            dtr = bd.ConsultaBD_DataTableReader(sql2)
            Do While dtr.Read()
                If Not IsDBNull(dtr("numFactura")) Then
                    ' When subsanacion is True, each row is sent as a correction with operation
                    ' ALTA instead of as a new submission.
                    If subsanacion Then
                        Dim operacion = "ALTA"
                        Dim svf As New SubsanacionAltaVF_T(bd, dtr("numFactura"), False, operacion)
                        svf.Enviar()
                        ' A server error ends the whole method, so later rows are not sent in this
                        ' call.
                        If svf.ErrorServidor Then
                            Exit Sub
                        End If
                    Else
                        Dim svf As New EnviarFacturaVF_T(bd, dtr("numFactura"), False)
                        svf.Enviar()

                        If svf.ErrorServidor Then
                            Exit Sub
                        End If
                    End If


                End If
            Loop
            dtr.Close()
        End If

        If tipo = "Abono" And esBoleta = False Then
            Dim estado As String = ""
            estado = strEnviada

            ' Rows in estado 3 or already 0 are left untouched; all others are reset to 0.
            Dim strSql As String = "UPDATE FacturasVF SET estado = 0 WHERE numfacturaprov = " & numero & " AND estado <> " & 3 & " AND estado <> 0"
            bd.Update_BD_Local(llave_bd, estado, "", False, strSql, False, "", "", "", -1)

            ' Only online credit rows that are not in estado 3 are read.
            Dim sql2 As String = "SELECT * FROM abonosFacturasVF WHERE estado <> 3 AND numfacturaprov = " & numero & " AND refTipoAbono = 'ENLINEA' order by numFacturaProv"

            Dim dtr As DataTableReader
            dtr = bd.ConsultaBD_DataTableReader(sql2)
            Do While dtr.Read()
                ' Both keys are required because both are passed to the sender constructors.
                If Not IsDBNull(dtr("numAbono")) And Not IsDBNull(dtr("numFacturaOriginal")) Then
                    ' With esBoleta False, esAbono looks up the original number in abonosFacturas
                    ' by numfacturaprov.
                    If esAbono(dtr("numFacturaOriginal"), False) Then
                        'Es un abono
                        Dim af As New AbonoFacturaVF_T(bd, dtr("numFacturaOriginal"), dtr("numAbono"), False)
                        af.Enviar()
                    Else
                        'Es una modificacion
                        Dim mf As New ModificacionFacturaVF_T(bd, dtr("numAbono"), dtr("numFacturaOriginal"), False)
                        mf.Enviar()
                    End If
                End If
            Loop
            dtr.Close()
        End If

        If tipo = "Anulacion" And esBoleta = False Then
            Dim estado As String = ""
            ' estado ends as an empty string, so this update receives "" instead of strEnviada.
            estado = ""
            estado &= ""

            Dim strSql As String = "UPDATE FacturasVF SET estado = 0 WHERE numfacturaprov = " & numero & " AND estado <> " & IIf(esBoleta = False, 1, 2)
            bd.Update_BD_Local(llave_bd, estado, "", False, strSql, False, "", "", "", -1)

            ' Only cancellation rows are read, and the sender needs only numAbono.
            Dim sql2 As String = "SELECT * FROM abonosFacturasVF WHERE estado <> 3 AND numfacturaprov = " & numero & " AND refTipoAbono = 'ANULACION' order by numFacturaProv"

            Dim dtr As DataTableReader
            dtr = bd.ConsultaBD_DataTableReader(sql2)
            Do While dtr.Read()
                If Not IsDBNull(dtr("numAbono")) Then
                    Dim anf As New AnulacionFacturaVF_T(bd, dtr("numAbono"), False)
                    anf.Enviar()
                End If
            Loop
            dtr.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the first row has a non-null, non-empty numero. No rows gives False.
    ''' </summary>
    Public Function esAbono(ByVal numRet As Long, ByVal esBoleta As Boolean) As Boolean
        esAbono = False
        Dim sql As String = "SELECT numero FROM abonosFacturas WHERE numfacturaprov = " & numRet
        If esBoleta = True Then
            ' For boletas, the lookup uses abonosTicketsVF and matches on numabono instead.
            sql = "SELECT numero FROM abonosTicketsVF WHERE numabono = " & numRet
        End If
        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr("numero")) Then
                If dtr("numero").ToString.Length > 0 Then
                    esAbono = True
                End If
            End If
        End If
        dtr.Close()
    End Function

End Class
