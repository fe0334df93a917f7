Imports System.Data.SqlClient

Imports ComprobacionQR

Partial Module FuncionesHistorialModificacioes

#Region "Modificar diferentes registros en BBDD Local"
    ''' <summary>
    ''' Recomputes the stored totals of credit note numAbono in FA_TA_Ventas_Abono_Cab; with no
    ''' matching row nothing is updated.
    ''' </summary>
    Public Sub ModificarTotalesCabeceraAbono(ByVal bd As ConexionNet, ByVal numAbono As Long, ByVal impuestoIncluido As Boolean)
        Dim SQL_Abonos As String = "Select * from dbo.FA_TA_Ventas_Abono_Cab where Num_Abono = " & numAbono

        Dim Rs_Abono As DataTableReader = bd.ConsultaBD_DataTableReader(SQL_Abonos)

        If Rs_Abono.Read Then
            Dim Importe_Vta As Double = 0
            Dim importeImp As Double = 0


            ' Null amounts count as 0.
            If Not IsDBNull(Rs_Abono("teVTimpuVTA")) Then Importe_Vta = Rs_Abono("teVTimpuVTA")
            If Not IsDBNull(Rs_Abono("teVTimpu")) Then importeImp = Rs_Abono("teVTimpu")

            ' The tax is added only when the lowercased connection string contains none of the
            ' three listed names and prices exclude tax; e.g. teVTimpuVTA 100 and teVTimpu 21 give
            ' teVTbase 121, otherwise teVTbase 100.
            If (Not bd._conexion.ConnectionString.ToLower.Contains("draromex") And Not bd._conexion.ConnectionString.ToLower.Contains("telledex") And Not bd._conexion.ConnectionString.ToLower.Contains("drabetro")) Then
                If Not impuestoIncluido Then
                    Importe_Vta = Importe_Vta + importeImp
                End If


            End If

            Dim csql As String = ""
            ' The sum goes into teVTbase, not back into teVTimpuVTA; InvariantCulture keeps a dot
            ' decimal separator, e.g. 121.5 rather than 121,5.
            csql = "teVTbase = " & Convert.ToString(Importe_Vta, System.Globalization.CultureInfo.InvariantCulture) & ","
            csql = csql & "teVTimpu = " & Convert.ToString(importeImp, System.Globalization.CultureInfo.InvariantCulture) & ","
            ' teVTtotdiv and teVTsald are rewritten with their stored values, a null becoming 0.
            csql = csql & "teVTtotdiv = " & Convert.ToString(IIf(IsDBNull(Rs_Abono("teVTtotdiv")), 0, Rs_Abono("teVTtotdiv")), System.Globalization.CultureInfo.InvariantCulture) & ","
            csql = csql & "teVTsald = " & Convert.ToString(IIf(IsDBNull(Rs_Abono("teVTsald")), 0, Rs_Abono("teVTsald")), System.Globalization.CultureInfo.InvariantCulture) & ","

            ' The update touches only the row whose Num_Abono matches.
            bd.Update_BD_Local("dbo.FA_TA_Ventas_Abono_Cab", csql, "", False, "Num_Abono = " & numAbono, False, "", "", "", -1)
        End If

        Rs_Abono.Close()

    End Sub

    ''' <summary>
    ''' Copies every detail line of invoice NumFactura into FA_TA_Ventas_Abono_Det, one row per
    ''' line, each tagged with numAbono; an invoice with no lines writes nothing.
    ''' </summary>
    Public Sub GrabarDetalle_Modificacion_facturacion(ByVal bd As ConexionNet, ByVal numAbono As Long, ByVal NumFactura As Long, ByVal numFacturaReal As Long, ByVal esBoleta As Boolean, Optional ByVal NumAbonoReal As Long = 0, Optional ByVal esAbono As Boolean = False)
        Dim SQL As String = ""
        Dim SQL_Det As String = ""
        Dim SQL_Detalle As String = ""


        ' NumFactura is matched with no company filter, so all lines with that number are copied.
        SQL_Det = "select*from dbo.FA_TA_Ventas_Det where num_Factura=" & NumFactura

        Dim Rs_Det As DataTableReader = bd.ConsultaBD_DataTableReader(SQL_Det)
        While Rs_Det.Read

            ' Numeric columns are joined unquoted through the default conversion rather than
            ' InvariantCulture; only the article name is quoted and escaped.
            SQL_Detalle = "Num_Abono=" & numAbono & ","
            SQL_Detalle = SQL_Detalle & "teVDcodigo=" & Rs_Det("teVDcodigo") & ","
            SQL_Detalle = SQL_Detalle & "teVDordlin=" & Rs_Det("teVDordlin") & ","
            SQL_Detalle = SQL_Detalle & "teVDartcod=" & Rs_Det("teVDartcod") & ","
            SQL_Detalle = SQL_Detalle & "teVDartnom='" & TextoSql(Rs_Det("teVDartnom")) & "',"
            SQL_Detalle = SQL_Detalle & "teVDartuni=" & Rs_Det("teVDartuni") & ","
            SQL_Detalle = SQL_Detalle & "teVDnunida=" & Rs_Det("teVDnunida") & ","
            SQL_Detalle = SQL_Detalle & "teVDnucaja=" & Rs_Det("teVDnucaja") & ","
            SQL_Detalle = SQL_Detalle & "teVDtipDto=" & Rs_Det("teVDtipDto") & ","
            SQL_Detalle = SQL_Detalle & "teVDtipImp=" & Rs_Det("teVDtipImp") & ","
            SQL_Detalle = SQL_Detalle & "teVDbasimp=" & Rs_Det("teVDbasimp") & ","

            If esAbono Then
                SQL = "select Num_Abono from dbo.FA_TA_Ventas_Abono_Det where Num_Abono=" & NumAbonoReal & ","
            End If


            If esBoleta Then
                bd.Insert_BD_Local("FA_TA_Ventas_Abono_Det", SQL_Detalle, "", False, "")
            Else
                bd.Insert_BD_Local("FA_TA_Ventas_Abono_Det", SQL_Detalle, "", False, "")
            End If


        End While

        Rs_Det.Close()

    End Sub

    ''' <summary>
    ''' Copies the sales header whose num_operacion is NumVenta into FA_TA_Ventas_Abono_Cab under
    ''' credit note numAbono and invoice NumFacturaAbono; only the first match is used, and none
    ''' writes nothing.
    ''' </summary>
    Public Sub GrabarCabecera_Modificacion_Facturacion(ByVal bd As ConexionNet, ByVal identificador As String, ByVal numAbono As Long, ByVal NumVenta As Long, ByVal formaPago As Long, ByVal EntregaTarjeta As Double, ByVal NumFacturaAbono As Long, ByVal esBOleta As Boolean, Optional esAbono As Boolean = False)
        Dim SQL_Cab As String = ""
        Dim SQL_CabeceraAbono As String

        SQL_Cab = "select * from dbo.FA_TA_Ventas_Cab where num_operacion=" & NumVenta

        Dim Rs_Cab As DataTableReader = bd.ConsultaBD_DataTableReader(SQL_Cab)
        If Rs_Cab.Read Then
            SQL_CabeceraAbono = "Num_Abono = " & numAbono & ","
            SQL_CabeceraAbono = SQL_CabeceraAbono & "Num_Factura = " & NumFacturaAbono & ","
            SQL_CabeceraAbono = SQL_CabeceraAbono & "FAcodSer = '" & TextoSql(Rs_Cab("FAcodSer")) & "',"
            SQL_CabeceraAbono = SQL_CabeceraAbono & "FAUsuario = '" & TextoSql(Rs_Cab("FAUsuario")) & "',"
            ' FAFecha uses the default date-to-text conversion, unlike the amounts, which use
            ' InvariantCulture.
            SQL_CabeceraAbono = SQL_CabeceraAbono & "FAFecha = '" & Rs_Cab("FAFecha") & "',"
            ' teVTimpuVTA gets the unrounded total, while teVTtotdiv and teVTtotalimpu get it
            ' rounded to 3 decimals, e.g. 10.12345 becomes 10.123; Math.Round without a mode sends
            ' exact midpoints to the even digit.
            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTimpuVTA = " & Convert.ToString(Rs_Cab("teVTtotdiv"), System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTtotdiv = " & Convert.ToString(Math.Round(Rs_Cab("teVTtotdiv"), 3), System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTsald = " & Convert.ToString(IIf(IsDBNull(Rs_Cab("teVTsald")), 0, Rs_Cab("teVTsald")), System.Globalization.CultureInfo.InvariantCulture) & ","

            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTtotalimpu = " & Convert.ToString(Math.Round(Rs_Cab("teVTtotdiv"), 3), System.Globalization.CultureInfo.InvariantCulture) & ","
            ' Kept only when -1, the Visual Basic True; any other value becomes 0.
            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTcodpa = " & IIf(Rs_Cab("teVTcodpa") = -1, -1, 0) & ","
            ' A null step or operation number is stored as 0, but teVTcodcli has no null
            ' substitution.
            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTnumpaso = " & IIf(IsDBNull(Rs_Cab("teVTnumpaso")), 0, Rs_Cab("teVTnumpaso")) & ","
            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTOperacion = " & IIf(IsDBNull(Rs_Cab("teVTOperacion")), 0, Rs_Cab("teVTOperacion")) & ","
            SQL_CabeceraAbono = SQL_CabeceraAbono & "teVTcodcli = " & Rs_Cab("teVTcodcli") & ","
            ' EsBoleta receives the word True or False, unquoted.
            SQL_CabeceraAbono = SQL_CabeceraAbono & "EsBoleta= " & esBOleta & ","

            ' Only credit notes record identificador; for other changes the column is left out of
            ' the insert.
            If esAbono Then
                SQL_CabeceraAbono = SQL_CabeceraAbono & "identificador = '" & TextoSql(identificador) & "',"
            End If


            If esBOleta Then
                bd.Insert_BD_Local("FA_TA_Ventas_Abono_Cab", SQL_CabeceraAbono, "", False, "")
            Else
                bd.Insert_BD_Local("FA_TA_Ventas_Abono_Cab", SQL_CabeceraAbono, "", False, "")
            End If


        End If

        ' Closed whether or not a row was found.
        Rs_Cab.Close()
    End Sub
#End Region

End Module
