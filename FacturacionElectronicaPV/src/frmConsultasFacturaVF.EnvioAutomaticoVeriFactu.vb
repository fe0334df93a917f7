' Sends invoices, corrections and cancellations selected in the grid_Facturas grid through
' per-document sender objects, choosing the routine by program type. cmdAceptar_Click checks
' connectivity, reads an id from each grid row, writes an "Insert_Informe_Remesa_II" log entry for
' each one, and then calls EnvioAutomaticoVeriFactu or EnvioAutomaticoVeriFactu_Facturacion. Both
' routines branch on tipo ("Facturar", "Modificar", "Anular") and esBoleta, query the matching
' table, and call Enviar on one sender object per row. The c_marcar field decides which grid
' column holds the id and is also passed on as esBoleta.
Imports FacturacionElectronicaPV.FuncionesComunes


Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the grid column for ids ("id_Factura" when False, "colId" when True) and is
    ''' forwarded as the esBoleta flag, so it must match how the grid was filled.
    ''' </summary>
    Private c_marcar As Boolean

    ''' <summary>
    ''' Always sends with tipo "Facturar"; corrections and cancellations reach the two routines only
    ''' through other callers.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If TieneConexionAInternet() Then
            Dim numero As Long = -1
            Dim tipo As String = "Facturar"
            Dim numeros As New List(Of Long)
            For Each dataGridRow As DataGridViewRow In grid_Facturas.Rows
                ' The column name depends on c_marcar because the grid is built with different
                ' columns for each mode.
                If Not c_marcar Then
                    numero = dataGridRow.Cells("id_Factura").Value
                Else
                    numero = dataGridRow.Cells("colId").Value
                End If
                numeros.Add(numero)
                Dim res As String = ""
                res = "1"
                ' IIf returns 1 or 2, so a row with id 123 and c_marcar False logs "Numero: 123
                ' 1".
                Dim info As String = "Numero: " & CStr(numero) & " " & IIf(c_marcar = False, 1, 2)

                Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)
            Next


            ' Matching uses lower-cased substrings, so any program name containing one of these
            ' phrases takes this branch.
            If Principal.tipo_programa.ToLower.Contains("servilleta lite") Or Principal.tipo_programa.ToLower.Contains("servilleta pro") Or Principal.tipo_programa.ToLower.Contains("servilleta fx") Then
                ' Passing -1 removes the id_Cabecera filter, so every pending invoice is sent, not
                ' only the grid rows. If c_marcar is True, no branch in EnvioAutomaticoVeriFactu
                ' matches and nothing is sent.
                EnvioAutomaticoVeriFactu(-1, tipo, c_marcar)
            ElseIf Principal.tipo_programa.ToLower.Contains("facturación lite") Or Principal.tipo_programa.ToLower.Contains("facturación pro") Or Principal.tipo_programa.ToLower.Contains("facturación fx") Then
                ' This variant sends one invoice per grid row, using the ids collected above in
                ' grid order.
                For Each numeroFila As Long In numeros
                    EnvioAutomaticoVeriFactu_Facturacion(numeroFila, tipo, c_marcar)
                Next
            Else
                EnvioAutomaticoVeriFactu_tpv(-1, tipo, c_marcar, False)
            End If
        Else
            MsgBox("No tiene conexion a internet", vbOKOnly + vbInformation, "Facturación Electrónica")
        End If


    End Sub

    ''' <summary>
    ''' The three If blocks are independent, but tipo takes one value per call, so at most one runs.
    ''' Every block requires esBoleta False.
    ''' </summary>
    Public Sub EnvioAutomaticoVeriFactu(ByVal numero As Long, ByVal tipo As String, ByVal esBoleta As Boolean)

        If tipo = "Facturar" And esBoleta = False Then

            Dim consulta As String = "Select id_Factura from Facturas_Emitidas where Estado_envio is null"
            ' Only a positive numero narrows the query to one header. Zero or -1 selects all rows
            ' whose Estado_envio is null.
            If numero > 0 Then
                consulta &= " and id_Cabecera=" & numero
            End If
            consulta &= " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            ' Each pending invoice gets its own EnviarFacturaVF_R, and sending happens while the
            ' reader is still open.
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Factura")) Then
                    Dim vf As New EnviarFacturaVF_R(Principal.bd, dtr("id_Factura"), False)
                    vf.Enviar()

                    ' A server error stops the loop, so the remaining rows are neither sent nor
                    ' logged in this call.
                    If vf.ErrorServidor Then
                        Exit Sub
                    End If

                    ' The log entry is written only after a send without a server error.
                    Dim info As String = "Numero: " & dtr("id_Factura") & " " & IIf(esBoleta = False, 1, 2)

                    Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", "1", "", False, info, False, "", "", "", -1)

                End If
            End While
            dtr.Close()
        End If
        ' For corrections, numero is matched against id_Cabecera, not against id_Factura.
        If tipo = "Modificar" And esBoleta = False Then

            Dim res As String = ""
            res = "1"
            ' The suffix is appended with no space, giving for example "Numero: 57 1marcada para
            ' envío ".
            Dim info As String = "Numero: " & CStr(numero) & " " & IIf(esBoleta = False, 1, 2) & "marcada para envío "

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            ' The join returns only invoices with a matching Abonos_VF row, so a header with no
            ' credit record sends nothing. The log entry above is still written.
            Dim consulta As String = "SELECT Facturas_Emitidas.id_Factura, Abonos_VF.Factura_Abonada FROM Facturas_Emitidas, Abonos_VF WHERE Facturas_Emitidas.id_Cabecera = Abonos_VF.Factura_Abonada and Facturas_Emitidas.id_Cabecera =" & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Factura")) And Not IsDBNull(dtr("Factura_Abonada")) Then
                    Dim Modificar As New ModificacionFacturaVF_R(Principal.bd, dtr("id_Factura"), dtr("Factura_Abonada"), False)
                    Modificar.Enviar()
                End If
            End While
            dtr.Close()
        End If
        ' Cancellations are read from Facturas_Emitidas_Anuladas by Factura_Numero_Anula, and each
        ' row sends one AnulacionFacturaVF_R.
        If tipo = "Anular" And esBoleta = False Then

            Dim res As String = ""
            res = "1"
            ' The status logged for cancellations is "10", not the "1" used for the other
            ' branches.
            res &= "0"
            Dim info As String = "Numero: " & CStr(numero) & " " & IIf(esBoleta = False, 1, 2)

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            Dim consulta As String = "SELECT * FROM Facturas_Emitidas_Anuladas WHERE Factura_Numero_Anula =" & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Factura")) Then
                    Dim anulacion As New AnulacionFacturaVF_R(Principal.bd, dtr("id_Factura"), False)
                    anulacion.Enviar()
                End If
            End While
            dtr.Close()
        End If

    End Sub
    ''' <summary>
    ''' The same tipo/esBoleta dispatch as above, but it works on one document number and has
    ''' separate branches for esBoleta True that read the "_tpv" tables.
    ''' </summary>
    Public Sub EnvioAutomaticoVeriFactu_Facturacion(ByVal numero As Long, ByVal tipo As String, ByVal esBoleta As Boolean)
        Dim consulta As String

        ' Here numero is the id_Factura in Facturasclientes, so each call sends at most the rows
        ' for that one id.
        If tipo = "Facturar" And esBoleta = False Then
            Dim res As String = ""
            res = "1"
            Dim info As String = "Numero: " & CStr(numero) & " " & IIf(esBoleta = False, 1, 2)

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            consulta = "SELECT * FROM Facturasclientes WHERE id_Factura = " & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Factura")) Then
                    Dim vf As New EnviarFacturaVF_F(Principal.bd, dtr("id_Factura"), False)
                    vf.Enviar()
                    ' Only the non-boleta branch checks ErrorServidor. The boleta branch below
                    ' keeps looping after a server error.
                    If vf.ErrorServidor Then
                        Exit Sub
                    End If
                End If
            End While
            dtr.Close()
        End If
        ' Boleta invoices come from Facturasclientes_tpv, and the sender is built with True.
        If tipo = "Facturar" And esBoleta = True Then
            Dim res As String = ""
            res = "1"
            Dim info As String = "Numero: " & CStr(numero) & " " & IIf(esBoleta = False, 1, 2)

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            consulta = "SELECT * FROM Facturasclientes_tpv WHERE id_Factura = " & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)

                If Not IsDBNull(dtr("id_Factura")) Then
                    Dim vf As New EnviarFacturaVF_F(Principal.bd, dtr("id_Factura"), True)
                    vf.Enviar()
                End If

            End While
            dtr.Close()

        End If
        ' The log uses a fixed 3 here and 4 in the boleta branch, which keeps correction entries
        ' apart from the 1/2 invoice entries.
        If tipo = "Modificar" And esBoleta = False Then
            Dim res As String = ""
            res = "1"
            Dim info As String = "Numero: " & CStr(numero) & " " & 3 & "marcada para envío "

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            consulta = "SELECT * FROM Abonos_VF WHERE Factura_Abonada = " & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Abono")) And Not IsDBNull(dtr("Factura_Abonada")) Then
                    ' esAbono decides between a credit note and a correction. The two constructors
                    ' take the ids in opposite order: Factura_Abonada first for AbonoFacturaVF_F,
                    ' id_Abono first for ModificacionFacturaVF_F.
                    If esAbono(dtr("Factura_Abonada"), False) = True Then
                        Dim Abono As New AbonoFacturaVF_F(Principal.bd, dtr("Factura_Abonada"), dtr("id_Abono"), False)
                        Abono.Enviar()
                    Else
                        Dim Modificar As New ModificacionFacturaVF_F(Principal.bd, dtr("id_Abono"), dtr("Factura_Abonada"), False)
                        Modificar.Enviar()
                    End If
                End If
            End While
            dtr.Close()
        End If
        ' This is the boleta counterpart of the block above, reading Abonos_VF_tpv and passing
        ' True to esAbono and to both senders.
        If tipo = "Modificar" And esBoleta = True Then
            Dim res As String = ""
            res = "1"
            Dim info As String = "Numero: " & CStr(numero) & " " & 4 & "marcada para envío "

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            consulta = "SELECT * FROM Abonos_VF_tpv WHERE Factura_Abonada =" & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Abono")) And Not IsDBNull(dtr("Factura_Abonada")) Then
                    If esAbono(dtr("Factura_Abonada"), True) = True Then
                        Dim Abono As New AbonoFacturaVF_F(Principal.bd, dtr("Factura_Abonada"), dtr("id_Abono"), True)
                        Abono.Enviar()
                    Else
                        Dim Modificar As New ModificacionFacturaVF_F(Principal.bd, dtr("id_Abono"), dtr("Factura_Abonada"), True)
                        Modificar.Enviar()
                    End If
                End If
            End While
            dtr.Close()
        End If
        ' Non-boleta cancellations send AnulacionFacturaVF_F for each Facturas_Emitidas_Anuladas
        ' row whose Factura_Numero_Anula equals numero.
        If tipo = "Anular" And esBoleta = False Then
            Dim res As String = ""
            res = "1"
            res &= "0"
            Dim info As String = "Numero: " & CStr(numero) & " " & IIf(esBoleta = False, 1, 2)

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            consulta = "SELECT * FROM Facturas_Emitidas_Anuladas WHERE Factura_Numero_Anula =" & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Factura")) Then
                    Dim anulacion As New AnulacionFacturaVF_F(Principal.bd, dtr("id_Factura"), False)
                    anulacion.Enviar()
                End If
            End While
            dtr.Close()
        End If
        ' Boleta cancellations read Facturas_Emitidas_Anuladas_tpv.
        If tipo = "Anular" And esBoleta = True Then
            Dim res As String = ""
            res = "1"
            res &= "0"
            Dim info As String = "Numero: " & CStr(numero) & " " & IIf(esBoleta = False, 1, 2)

            Principal.bd.Update_BD_Local("Insert_Informe_Remesa_II", res, "", False, info, False, "", "", "", -1)

            consulta = "SELECT * FROM Facturas_Emitidas_Anuladas_tpv WHERE Factura_Numero_Anula =" & numero & " "
            Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            While (dtr.Read)
                If Not IsDBNull(dtr("id_Factura")) Then
                    ' This branch builds SubsanacionAnulacionVF_F rather than
                    ' AnulacionFacturaVF_F, so the boleta and non-boleta cancellation paths use
                    ' different sender classes.
                    Dim anulacion As New SubsanacionAnulacionVF_F(Principal.bd, dtr("id_Factura"), True)
                    anulacion.Enviar()
                End If
            End While
            dtr.Close()
        End If

    End Sub

End Class
