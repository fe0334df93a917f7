' Three lookups for the form, each built the same way: build a SQL query, run it through
' AppState.Database.ConsultaBD, and read only the first row from the OleDbDataReader. If no row
' comes back, or the column is DBNull, each returns a default value instead. The first two lookups
' narrow the query by the current client and shop, and the third does not. Each reader is closed
' before the function returns.
Imports Globals

Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

#Region "Calculo precios"
    Private Function GetUnitPrice(ByVal idle As Long) As Double
        Dim resu As Double = 0

        Dim sql As String = "Select * from articulosLin where idle=" & idle
        ' The client filter is added only when idCliente is positive, and the shop filter only
        ' inside that branch, so a shop without a client adds no condition.
        If AppState.Database.idCliente > 0 Then
            sql = sql + " and cliente=" & AppState.Database.idCliente
            If AppState.Database.tienda > 0 Then sql = sql + " and tienda=" & AppState.Database.tienda

        End If
        Dim RsArticulo As OleDb.OleDbDataReader = AppState.Database.ConsultaBD(sql)

        ' If several rows match, only the first is used; if none match, the price stays 0.
        If RsArticulo.Read Then
            resu = IIf(IsDBNull(RsArticulo!preciout), 0, RsArticulo!preciout)
        End If
        RsArticulo.Close()

        Return resu
    End Function

    Private Function GetLatestCode(ByVal id As Long) As Long
        Dim resu As Long = IntConstants.GetInteger(6060)

        Dim sql As String = StringTable.GetString(12198) & id
        ' As in GetUnitPrice, the shop condition is added only after the client condition.
        If AppState.Database.idCliente > IntConstants.GetInteger(6064) Then
            sql = sql + " and cliente=" & AppState.Database.idCliente
            If AppState.Database.tienda > IntConstants.GetInteger(6068) Then sql = sql + " and tienda=" & AppState.Database.tienda

        End If
        Dim RsCodigo As OleDb.OleDbDataReader = AppState.Database.ConsultaBD(sql)

        If RsCodigo.Read Then
            ' A DBNull code returns the IntConstants fallback value, not the column value.
            resu = IIf(IsDBNull(RsCodigo(StringTable.GetString(12307))), IntConstants.GetInteger(6072), RsCodigo(StringTable.GetString(12307)))
        End If
        RsCodigo.Close()

        Return resu
    End Function

    Private Function GetDescription(ByVal id As Long, ByVal code As Long) As String
        Dim resu As String = ""

        ' Unlike the other two lookups, this one adds no client or shop condition.
        Dim sql As String = StringTable.GetString(12330) & id & StringTable.GetString(12688) & code
        Dim RsDescripcion As OleDb.OleDbDataReader = AppState.Database.ConsultaBD(sql)

        If RsDescripcion.Read Then
            ' A null description becomes an empty string.
            resu = IIf(IsDBNull(RsDescripcion(StringTable.GetString(8828))), "", RsDescripcion(StringTable.GetString(8828)))
        End If
        RsDescripcion.Close()

        Return resu
    End Function
#End Region
End Class
