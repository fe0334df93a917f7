Imports System.Data.OleDb
Imports ConexionBD
Imports Utilidades.Numero_a_letra
Imports System.Drawing.Printing

Partial Public Class Venta

    'Function que obtiene el id de ventas/compras que se utilizará para me siguiente insert de una venta a partir de un id de empresa, el tipo de transaccion, una tienda (opcional)
    'y si se refiere a un alias.
    Friend Function GetNextNumber(ByVal LocalDatabase As ConexionBD.ConexionBD, ByVal transa As String, ByVal id_empresa As Long, Optional ByVal alias_empresa As Boolean = False) As Long
        Dim result As Long = 1, criterio_empr As String = "id_empresa"
        Dim tipo_t As String = Tipos_Transaccion.Factura
        ' Only the product transaction type counts as an invoice; any other type is numbered as an
        ' order. The comparison lowercases transa.
        If Not LCase(transa) = ConexionBD.clsTipo_BD.BD_productos Then tipo_t = Tipos_Transaccion.Comanda
        ' The table name is transa plus "s" and the key column is "id_" plus transa.
        Dim consulta As String = "SELECT MAX(id_" + transa + ") + 1 AS maximo FROM " + transa + "s WHERE tipo_trans='" + _
        tipo_t + "' And " + criterio_empr + " = " + CStr(id_empresa)
        ' The store filter is added only when the client filter is, so the store is ignored for
        ' client 1 or below.
        If LocalDatabase.idCliente > 1 Then
            consulta += " And cliente = " + CStr(LocalDatabase.idCliente)
            If LocalDatabase.tienda > 0 Then consulta += " And tienda = " + CStr(LocalDatabase.tienda)
        End If
        Dim dr_result As OleDbDataReader = LocalDatabase.ConsultaBD(consulta)
        If dr_result.Read Then
            ' When no row matches, MAX is null and the result stays at 1.
            If Not IsDBNull(dr_result("maximo")) Then result = dr_result("maximo")
        End If
        dr_result.Close()
        Return result
    End Function

    'Procedimiento que inserta el texto de las diferentes observaciones de una venta/compra en la tabla de observaciones. Además recibe dos parámetros
    'que indican si es aplazado o presupuesto.
    Friend Sub SaveSplitLocalData(ByVal LocalDatabase As ConexionBD.ConexionBD, ByVal idvc As Long, ByVal texto As String, ByVal aplazado As Boolean, _
                                      ByVal presupuesto As Boolean)
        Dim max_char As Integer = 255, cont_i As Integer = 0, cont_j As Integer = 0
        Dim tipo As String = Tipos_Transaccion.Observaciones
        If aplazado Then tipo = Tipos_Transaccion.Observaciones_aplazado
        ' When both flags are set, the budget type wins because it is assigned last.
        If presupuesto Then tipo = Tipos_Transaccion.Presupuesto
        ' Old lines of the same type are deleted first, so saving again replaces the notes instead
        ' of adding to them.
        LocalDatabase.Delete_BD_Local(ConexionBD.clsTipo_BD.BD_observaciones, "id_observacion = " + CStr(idvc) + _
                                        " And tipo_observacion = '" + tipo + "'")

        ' Empty text only deletes and inserts nothing.
        If texto.Length > 0 Then
            If Len(texto) > 0 Then
                ' The line count rounds up. For example, 600 characters give 3 lines (255, 255,
                ' 90) and 510 give 2.
                If Len(texto) Mod max_char <> 0 Then
                    cont_j = Val((Len(texto) \ max_char) + 1)
                Else
                    cont_j = Val(Len(texto) / max_char)
                End If
                For cont_i = 0 To cont_j - 1
                    ' Each piece is trimmed, so spaces at a 255-character boundary are lost.
                    Dim texto_insert As String = Trim(Mid(texto, (max_char * cont_i) + 1, max_char))
                    Dim consulta As String = "id_observacion@" + CStr(idvc) + ";"
                    consulta += "tipo_observacion@" + tipo + ";"
                    ' Line numbers start at 1.
                    consulta += "linea@" + CStr(cont_i + 1) + ";"
                    consulta += "texto@" + texto_insert.Replace("'", "''") + ";"
                    LocalDatabase.Insert_BD_Local(ConexionBD.clsTipo_BD.BD_observaciones, consulta, "")
                Next
            End If
        End If
    End Sub

    'Procedimiento que obtiene el precio, coste y beneficio de un tipo de transacción a partir de un idtransa, y dependiendo del tipo de transac un idtransac_venta, un tipo
    'de transac_relacion (costes refacturado, porte...) y una transa_relacion.
    Friend Sub LoadPriceComponents(ByVal LocalDatabase As ConexionBD.ConexionBD, ByVal idtransa As Long, _
                                                 ByVal idtransac_venta As Long, ByVal transa As String, ByRef res_precio As Double, _
                                                 ByRef res_coste As Double, ByRef res_beneficio As Double)
        ' All three stay at 0 when neither query finds a row.
        res_beneficio = 0 : res_coste = 0 : res_precio = 0
        Dim consulta As String = ""
        consulta = "SELECT coste_costeMasIva, precio, beneficio FROM compras WHERE id_transaO = " + CStr(idtransa) + " AND id_transaDes = " + _
        CStr(idtransac_venta) + " AND transaO = '" + transa + "'"
        Dim Lec As OleDbDataReader = LocalDatabase.ConsultaBD(consulta)
        If Lec.Read Then
            res_precio = Lec("precio") : res_coste = Lec("coste_costeMasIva") : res_beneficio = Lec("beneficio")
        Else
            ' The first reader is closed before the second query reuses the variable.
            Lec.Close()
            'Si no es Compraventa, no hay producto_transacP
            If Not transa = "Producto_transacP" Then
                consulta = "SELECT compras.coste_costeMasIva, compras.precio, compras.beneficio FROM compras INNER JOIN " + transa + _
                " ON compras.id_transaO = " + transa + ".id_" + transa + " AND compras.transaO = '" + transa + "'" + _
                " WHERE compras.id_transaDes = " + CStr(idtransac_venta) + " AND " + transa + ".id_transac_relac = " + CStr(idtransa)
            Else
                ' Here the join links on id_transac, not id_transac_relac.
                consulta = "SELECT compras.coste_costeMasIva, compras.precio, compras.beneficio FROM compras INNER JOIN producto_transacP ON" + _
                " compras.id_transaO = producto_transacP.id_producto_transacP AND compras.transaO = '" + transa + "' WHERE" + _
                " compras.id_transaDes = " + CStr(idtransac_venta) + " AND producto_transacP.id_transac = " + CStr(idtransa)
            End If
            Lec = LocalDatabase.ConsultaBD(consulta)
            If Lec.Read Then
                res_precio = Lec("precio") : res_coste = Lec("coste_costeMasIva") : res_beneficio = Lec("beneficio")
            End If
        End If
        Lec.Close()
    End Sub

End Class
