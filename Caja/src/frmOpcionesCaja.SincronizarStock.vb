Imports System.Data.OleDb

Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes local stock for the id, copies each row selected for that id into a local sales
    ''' table, then deletes the id's rows. Returns True only when that delete removes at least one
    ''' row.
    ''' </summary>
    Private Function SyncCajaOption(ByVal idcliente As Long, ByVal tabla As String) As Boolean
        Dim correcto As Boolean = False
        Dim where As String = ""
        ' This column name is used in the final delete condition. Only the fourth key replaces it.
        Dim idClientestr As String = My.Resources.TablasIdTienda
        If tabla = My.Resources.TablasVentasConfig Then
            where = My.Resources.IdCliente_Configuracion
        ElseIf tabla = My.Resources.TablasStock Then
            where = My.Resources.IdCliente
        ElseIf tabla = My.Resources.TablasVentas Then
            where = My.Resources.IdCliente_Ventas
        ElseIf tabla = My.Resources.TablasVentasLineas Then
            where = My.Resources.IdCliente_VentasLineas
            idClientestr = My.Resources.TablasIdClientes
        End If
        ' Declared outside the Try so that Finally can close it after a failure.
        Dim r As OleDbDataReader = Nothing
        Try
            where = My.Resources.IdCliente

            ' Stock is refreshed before the rows are copied and deleted. If it throws, nothing is
            ' copied and the result is False.
            RefreshStockLocal(idcliente)

            r = Lookup.AppState.Database.ConsultaBD(My.Resources.SELECTFROMWHEREIdClienteIgual + idcliente.ToString)
            Dim sql As String
            Do While r.Read
                ' Each row builds one insert text of field prefixes and values, with the same
                ' separator after each one. DBNull values fall back to the default strings from
                ' resources.
                sql = My.Resources.INSERT_INTO_VALUES + idcliente.ToString + My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_IdClientesId & IIf(IsDBNull(r(My.Resources.IdClientesId)), "", r(My.Resources.IdClientesId)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_Producto & IIf(IsDBNull(r(My.Resources.Producto)), "", r(My.Resources.Producto)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_Precio & r(My.Resources.Precio) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_Descuento & IIf(IsDBNull(r(My.Resources.Descuento)), My.Resources.DefectoNumero, r(My.Resources.Descuento)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_Cantidad & IIf(IsDBNull(r(My.Resources.Cantidad)), My.Resources.DefectoCantidad, r(My.Resources.Cantidad)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_Importe & IIf(IsDBNull(r("Importe")), My.Resources.DefectoNumero, r("Importe")) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_FormaPago & IIf(IsDBNull(r(My.Resources.FormaPago)), My.Resources.DefectoNumero, r(My.Resources.FormaPago)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_Entregado & IIf(IsDBNull(r(My.Resources.Entregado)), My.Resources.DefectoNumero, r(My.Resources.Entregado)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_Devuelto & IIf(IsDBNull(r(My.Resources.Devuelto)), My.Resources.DefectoNumero, r(My.Resources.Devuelto)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_TotalSinIva & IIf(IsDBNull(r(My.Resources.TotalSinIva)), "", r(My.Resources.TotalSinIva)) & My.Resources.InsertAmbClientes
                sql = sql & My.Resources.Campo_TotalConIva & IIf(IsDBNull(r(My.Resources.TotalConIva)), "", r(My.Resources.TotalConIva)) & My.Resources.InsertAmbClientes
                ' One insert per row read, so an id with no rows inserts nothing and goes straight
                ' to the delete.
                Lookup.AppState.Database.Insert_BD_Local(My.Resources.TablasCajaVentas, sql, "")
            Loop
            ' The reader is closed here and again in Finally. Closing an OleDbDataReader twice
            ' does no harm.
            r.Close()

            ' The condition is the column, an equals string, and the id. More than zero rows
            ' deleted is the only path that sets correcto.
            If Lookup.AppState.Database.Delete_BD_Local(where, idClientestr + My.Resources.Igual + idcliente.ToString) > 0 Then
                correcto = True
            End If
        Catch ex As Exception
        Finally
            If r IsNot Nothing Then r.Close()
        End Try

        Return correcto
    End Function

    ''' <summary>
    ''' For each stock row of the id, adds its quantity to the product's current local stock and
    ''' writes the sum back.
    ''' </summary>
    Private Sub RefreshStockLocal(ByVal idCliente As Long)
        Dim where As String = ""
        Dim sql As String
        Dim r As OleDbDataReader
        where = My.Resources.CamposStock
        sql = My.Resources.SELECT_ + where + My.Resources.FROMStockWHEREIdCliente + idCliente.ToString
        ' The client filter is added only when idCliente is above 0, and the shop filter only when
        ' both values are above 0. ObtenerStock applies the same rule.
        If Lookup.AppState.Database.idCliente > 0 Then
            sql += My.Resources.AndIdCliente + Lookup.AppState.Database.idCliente.ToString
            If Lookup.AppState.Database.tienda > 0 Then
                sql += My.Resources.TiendaIdTienda + Lookup.AppState.Database.tienda.ToString
            End If
        End If
        r = Lookup.AppState.Database.ConsultaBD(sql)
        Try
            Do While r.Read
                ' The current stock comes from a separate query in ObtenerStock while r is still
                ' open, and the row's quantity is then added. For example, stock 5 and quantity 2
                ' are written as 7.
                Lookup.AppState.Database.Update_BD_Local(My.Resources.TablasStockLocal, My.Resources.SET_Stock_actual & (ObtenerStock(Lookup.AppState.Database, CLng(r(My.Resources.CodigoInterno))) + r(My.Resources.Cantidad)) & My.Resources.InsertAmbClientes, My.Resources.WHERECIGual & r(My.Resources.CodigoInterno))
            Loop
        Finally
            ' Finally closes the reader even when an update throws. The exception still reaches
            ' SyncCajaOption's Catch.
            r.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when no row matches or when the stock column is DBNull. Only the first row read is
    ''' used.
    ''' </summary>
    Public Function ObtenerStock(ByVal bd As ConexionBD.ConexionBD, ByVal codinterno As Long) As Double
        Dim stock As Double = 0
        Dim sql As String = My.Resources.SELECTStockWHERECodInterno + codinterno.ToString
        If bd.idCliente > 0 Then
            sql += My.Resources.AndIdCliente + bd.idCliente.ToString
            If bd.tienda > 0 Then
                sql += My.Resources.TiendaIdTienda + bd.tienda.ToString
            End If
        End If
        Dim r As OleDbDataReader = bd.ConsultaBD(sql)
        If r.Read Then
            stock = IIf(IsDBNull(r(My.Resources.Stock_actual)), 0, r(My.Resources.Stock_actual))
        End If
        r.Close()
        Return stock
    End Function
End Class
