' Looks up the b_num column of one voucher row, choosing the table from the voucher type code, and
' returns it as text, or an empty string when no row matches or the value is null.
Partial Public Class ImprimirFactura_T


    Private cDatos As ConexionNet


    Private Function cargarNotaCredito(ByVal pCodComp As Long, ByVal pTipoComp As String) As String

        cargarNotaCredito = ""
        Dim tNombreTabla As String = "tticquet"
        ' Any type code not listed keeps the default table tticquet.
        Select Case pTipoComp
            Case "I" : tNombreTabla = "tticquet"
            Case "N", "N_2", "N_3", "N_4", "N_5" : tNombreTabla = "tnotacre"
            Case "R", "R_2", "R_3" : tNombreTabla = "tremito"
            Case "S", "S_2" : tNombreTabla = "tsopar"
        End Select

        Dim rqSQL As String = "SELECT comprobante, "
        rqSQL &= "b_num " 'numero de nota de credito
        rqSQL &= "FROM " & tNombreTabla & " "
        rqSQL &= "WHERE clave=" & pCodComp
        Dim rsCom As System.Data.DataTableReader = cDatos.ConsultaBD_DataTableReader(rqSQL)
        If rsCom.Read() Then
            ' Only the first row is read, and the column is read by position, so it depends on the
            ' SELECT order.
            If Not IsDBNull(rsCom(1)) Then cargarNotaCredito = rsCom(1)
        End If
        rsCom.Close()



    End Function

End Class
