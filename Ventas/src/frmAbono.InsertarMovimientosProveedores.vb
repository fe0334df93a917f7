' Records each line of the refund's detail grid (gridDetalles_abono) as one supplier-movement row,
' building a VALUES clause and passing it with a table name to cnComun.Insert_BD_Local. The refund
' path picks the table from conIva and tags rows "ABONO". Depending on the row status and on
' global settings, it also adds the quantity back to the current shop's stock and inserts a
' supplier order row. The advance-payment path tags rows "ANTICIPO", always writes to the plain
' movements table and touches no stock. Both read cells through the C_ column constants and depend
' on cnComun and empleado being set before they run.
Partial Public Class frmAbono
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared connection used by every insert and stock update in both methods.
    ''' </summary>
    Private cnComun As ConexionBD.ConexionBD
    ''' <summary>
    ''' Only its codigo is used, written into every movement and order row.
    ''' </summary>
    Private empleado As PermisosEmpleado.PermisosEmpleado

    Private cobroAnticipo As Boolean
    ''' <summary>
    ''' Picks the target table in InsertarMovimientosProveedores and is passed to
    ''' ObtenerValorImpuesto in both methods.
    ''' </summary>
    Private conIva As Boolean

    ''' <summary>
    ''' Inserts one movement per grid row for refund idAbonos. Each row's writes run inside their
    ''' own Try, so a failing row is skipped and the loop goes on with the next. Anything that row
    ''' already wrote stays in place.
    ''' </summary>
    Private Sub InsertarMovimientosProveedores(ByVal idAbonos As Long)

        Dim tabla As String = ConexionBD.ConexionBD.MOVIMIENTOS_PROVEEDORES

        If (conIva) Then
            tabla = ConexionBD.ConexionBD.MOVIMIENTOS_PROVEEDORES_IVA
        End If

        For Each row As DataGridViewRow In gridDetalles_abono.Rows

            Dim idProducto As Long = CType(row.Cells(C_Producto).Value, Long)
            Dim codigo_producto As String = CType(row.Cells(C_ProductoCodigo).Value, String)
            Dim nombre_producto As String = CType(row.Cells(C_ProductoNombre).Value, String)

            ' Cuts the name to 60 characters, so a 75-character name keeps its first 60. Quotes
            ' are doubled later, so the quoted literal can end up longer than 60.
            If (nombre_producto.Length > 60) Then
                nombre_producto = nombre_producto.Substring(0, 60)
            End If

            Dim cantidad As Double = CType(row.Cells(C_Cantidad).Value, Double)
            Dim pvp As Double = CType(row.Cells(C_Pvp).Value, Double)
            Dim totalSIVA As Double = CType(row.Cells(C_TotalSinIva).Value, Double)
            Dim totalIva As Double = CType(row.Cells(C_ImporteIva).Value, Double)
            Dim ivav As Integer = CType(row.Cells(C_IvaV).Value, Integer)
            Dim tipo_iva As Double = CType(row.Cells(C_IvaP).Value, Double)

            '** Este campo dependerá también de si se trata de un abono (ABONO) o anticipo
            Dim devuelto As Integer = 0


            ' The tax value comes from Principal.ObtenerValorImpuesto and is then rounded away
            ' from zero. With two decimals, 2.125 becomes 2.13 rather than the 2.12 that banker's
            ' rounding would give.
            Dim total_iva As Double = Principal.ObtenerValorImpuesto(conIva, totalSIVA, totalIva)

            total_iva = Math.Round(total_iva, Principal.MAXIMOS_DECIMALES, MidpointRounding.AwayFromZero)

            Dim estado As String = CType(row.Cells(C_Estado).Value, String)

            Try
                Dim consulta As String = ""

                ' Values are positional, so their order must match the column order the target
                ' table expects. Text fields have each single quote doubled so that the literal
                ' stays intact.
                consulta += " VALUES("
                consulta += "" & CStr(idAbonos) & ","
                consulta += "" & CStr(idProducto) & ","
                consulta += "'" & Principal.GetFecha(Date.Now) & "',"
                consulta += "'" & "" & "',"
                consulta += "'" & Replace(codigo_producto, "'", "''") & "',"
                consulta += "'" & Replace(nombre_producto, "'", "''") & "',"
                consulta += "" & CStr(pvp) & ","
                consulta += "" & CStr(totalIva) & ","
                consulta += "" & CStr(totalSIVA) & ","
                consulta += "" & CStr(cantidad) & ","
                ' Only this amount goes through Principal.FormatNumero; the other numbers are
                ' converted with CStr.
                consulta += "" & Principal.FormatNumero(total_iva) & ","
                consulta += "'" & "ABONO" & "',"
                consulta += "'" & "VENTAS_A_CLIENTES" & "',"
                consulta += "" & CStr(empleado.codigo) & ","
                consulta += "" & CStr(Principal.nTiendaActual) & ","
                consulta += "" & CStr(tipo_iva) & ","
                consulta += "" & CStr(devuelto) & ")"

                cnComun.Insert_BD_Local(tabla, consulta, "")

                ' Stock goes back up only when the row status is not 2 and stock control is on.
                ' The current stock is read, and then stock plus quantity is written for this
                ' product and shop, so 5 in stock plus 2 returned gives 7.
                If (estado <> 2 And Principal.STOCK_PRODUCTOS = 1) Then

                    Dim stock_producto As Double = Principal.ObtenerStock(cnComun, idProducto)

                    Dim filas As Integer = cnComun.Update_BD_Local(ConexionBD.ConexionBD.STOCK_TIENDAS,
                             "stock='" & (stock_producto + cantidad) & "'",
                             "id_producto=" & CStr(idProducto) & " AND id_tienda=" & CStr(Principal.nTiendaActual))

                    ' With order tickets enabled, a row whose status is not 3 also gets a supplier
                    ' order row. That row carries the product, name, quantity, short date, refund
                    ' id, employee and shop.
                    If (Principal.USAR_COMANDAS) Then
                        ' Si está pendiente podría ser servido, pero si es perecedero el pedido no es servido
                        If (estado <> 3) Then
                            consulta = ""

                            consulta += "VALUES("
                            consulta += "" & CStr(idProducto) & ","
                            consulta += "'" & Replace(nombre_producto, "'", "''") & "',"
                            consulta += "" & CStr(cantidad) & ","
                            consulta += "'" & Date.Now.ToShortDateString & "',"
                            consulta += "" & CStr(idAbonos) & ","
                            consulta += "" & CStr(empleado.codigo) & ","
                            consulta += "" & CStr(Principal.nTiendaActual) & ","
                            consulta += "'" & "" & "')"

                            cnComun.Insert_BD_Local(ConexionBD.ConexionBD.PEDIDOS_PROVEEDORES, consulta, "")

                        End If
                    End If

                End If
            Catch ex As Exception

            End Try

        Next

    End Sub


    ''' <summary>
    ''' Writes one "ANTICIPO" movement per grid row, always into MOVIMIENTOS_PROVEEDORES whatever
    ''' conIva holds. The tax amount is still computed with conIva. There is no Try here, so an
    ''' error on any row ends the loop and the rows already inserted stay.
    ''' </summary>
    Private Sub InsertarMovimientosProveedores_Anticipos(ByVal idAbonos As Long)

        'Insertamos un registro en esta tabla cuando se trate de un ANTICIPO
        For Each row As DataGridViewRow In gridDetalles_abono.Rows

            Dim idProducto As Long = CType(row.Cells(C_Producto).Value, Long)
            Dim codigo_producto As String = CType(row.Cells(C_ProductoCodigo).Value, String)
            Dim nombre_producto As String = CType(row.Cells(C_ProductoNombre).Value, String)

            If (nombre_producto.Length > 60) Then
                nombre_producto = nombre_producto.Substring(0, 60)
            End If

            Dim cantidad As Double = CType(row.Cells(C_Cantidad).Value, Double)
            Dim pvp As Double = CType(row.Cells(C_Pvp).Value, Double)
            Dim totalSIVA As Double = CType(row.Cells(C_TotalSinIva).Value, Double)
            Dim totalIva As Double = CType(row.Cells(C_ImporteIva).Value, Double)
            Dim ivav As Integer = CType(row.Cells(C_IvaV).Value, Integer)
            Dim tipo_iva As Double = CType(row.Cells(C_IvaP).Value, Double)

            '** Este campo dependerá también de si se trata de un abono (ABONO) o anticipo
            Dim devuelto As Integer = 0


            Dim total_iva As Double = Principal.ObtenerValorImpuesto(conIva, totalSIVA, totalIva)

            total_iva = Math.Round(total_iva, Principal.MAXIMOS_DECIMALES, MidpointRounding.AwayFromZero)

            Dim estado As String = CType(row.Cells(C_Estado).Value, String)

            '** Ponemos el campo tipo venta a "ANTICIPO"
            Dim consulta As String = ""

            ' Same column order as the refund insert; only the sale type differs.
            consulta += " VALUES("
            consulta += "" & CStr(idAbonos) & ","
            consulta += "" & CStr(idProducto) & ","
            consulta += "'" & Principal.GetFecha(Date.Now) & "',"
            consulta += "'" & "" & "',"
            consulta += "'" & Replace(codigo_producto, "'", "''") & "',"
            consulta += "'" & Replace(nombre_producto, "'", "''") & "',"
            consulta += "" & CStr(pvp) & ","
            consulta += "" & CStr(totalIva) & ","
            consulta += "" & CStr(totalSIVA) & ","
            consulta += "" & CStr(cantidad) & ","
            consulta += "" & Principal.FormatNumero(total_iva) & ","
            consulta += "'" & "ANTICIPO" & "',"
            consulta += "'" & "VENTAS_A_CLIENTES" & "',"
            consulta += "" & CStr(empleado.codigo) & ","
            consulta += "" & CStr(Principal.nTiendaActual) & ","
            consulta += "" & CStr(tipo_iva) & ","
            consulta += "" & CStr(devuelto) & ")"

            cnComun.Insert_BD_Local(ConexionBD.ConexionBD.MOVIMIENTOS_PROVEEDORES, consulta, "")

        Next


    End Sub

End Class
