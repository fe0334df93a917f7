' Copies a modified ticket header into Cabeceras_Tickets_Modificados as a new row tied to a credit
' note. It reads the first row of cabeceras_Tickets_f_Modificados for the sale number. It then
' builds a parenthesised list of quoted values in a fixed order and passes it to
' bd.Insert_BD_Local. Nothing is written when no row matches.
Imports System.Management
Imports System.Security.Cryptography
Imports System.ServiceModel.Security

Partial Public Module FuncionesHistorialModificacioes

    Public Sub GrabarCabecera_Modificacion(ByVal bd As ConexionNet, ByVal identificador As String, ByVal numAbono As Long, ByVal NumVenta As Long, ByVal formaPago As Long, ByVal EntregaTarjeta As Double, ByVal NumFacturaAbono As Long, ByVal esBOleta As Boolean, Optional ByVal esAbono As Boolean = False)
        Dim select1 As String = "select * from cabeceras_Tickets_f_Modificados where Numventa=" & NumVenta
        Dim cabeceras As System.Data.DataTableReader
        cabeceras = bd.ConsultaBD_DataTableReader(select1)
        Dim insertSQL As String
        ' Only the first matching row is used; any further rows for the same sale are ignored.
        If cabeceras.Read = True Then
            ' numAbono and NumFacturaAbono lead the list ahead of the copied fields. Position
            ' decides the field, so adding or moving one value shifts every later value.
            insertSQL = "('" & numAbono & "',"
            insertSQL = insertSQL & "'" & NumFacturaAbono & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("IdFactura")) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("CodTienda")) & "',"
            ' A null CODCAJA, IMPORTETOTAL, CAMPO_8 or NUMTICK is written as 0 instead of being
            ' passed on as null.
            insertSQL = insertSQL + "'" & TextoSQL(IIf(IsDBNull(cabeceras.Item("CODCAJA")), 0, cabeceras.Item("CODCAJA"))) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(IIf(IsDBNull(cabeceras.Item("IMPORTETOTAL")), 0, cabeceras.Item("IMPORTETOTAL"))) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("NUMCERTIFICADO")) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(IIf(IsDBNull(cabeceras.Item("CAMPO_8")), 0, cabeceras.Item("CAMPO_8"))) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("NUMEROVENTA")) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(IIf(IsDBNull(cabeceras.Item("NUMTICK")), 0, cabeceras.Item("NUMTICK"))) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("FECHA")) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("IdRecibo")) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("CAMPO_13")) & "',"
            ' FECHA appears twice: once as stored and once as compact yyyyMMdd text.
            insertSQL = insertSQL + "'" & TextoSQL(Format(cabeceras.Item("FECHA"), "yyyyMMdd")) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("TotalLineas")) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("CAMPO_16")) & "',"
            ' VIAJE becomes -1 only when it equals -1, otherwise 0; Juridico below follows the
            ' same rule.
            insertSQL = insertSQL + "'" & IIf(cabeceras.Item("VIAJE") = -1, -1, 0) & "',"
            ' esAbono picks the source for this field: NumTex when set, RECIBONUM otherwise.
            If esAbono = True Then
                insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("NumTex")) & "',"
            Else
                insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("RECIBONUM")) & "',"
            End If
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("CCC")) & "',"
            insertSQL = insertSQL + "'" & IIf(cabeceras.Item("Juridico") = -1, -1, 0) & "',"
            insertSQL = insertSQL + "'" & TextoSQL(cabeceras.Item("OFVENTA")) & "'"
            insertSQL = insertSQL & ")"
            bd.Insert_BD_Local("Cabeceras_Tickets_Modificados", insertSQL, "", False, "")
        End If
        ' The reader is closed whether or not a row was found.
        cabeceras.Close()
    End Sub

End Module
