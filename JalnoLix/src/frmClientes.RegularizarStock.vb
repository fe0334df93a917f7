Imports System.Data.OleDb
Imports ConexionBD
Imports Utilidades

Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits Form

    Dim perEmp As PermisosEmpleado.PermisosEmpleado
    Dim parar_cambiar_pestana As Boolean
    Dim conBD As ConexionBD.ConexionBD
    Dim tipo_movimiento As String

#Region "STOCK"

    ''' <summary>
    ''' Copies every line of one stored movement into a table named after the movement type and, for
    ''' TICKET and PEDIDO TIENDA only, lowers each article's stock and may add a warehouse record;
    ''' tipo_movimiento has to be set before the call because it picks all of this.
    ''' </summary>
    Private Sub RegularizarStock(cod_empresa As String, codigo_movimiento As Long, cod_venta As Long)

        Dim formato_fecha As String = Configuracion.ValorDefecto.formato_fecha
        Dim actualizar_stock As Boolean = True
        Dim movimiento As String = ""

        ' VENTAS lines are copied but stock is never touched. Any type other than these three
        ' leaves movimiento empty, so the query reads the bare table.
        If tipo_movimiento = "VENTAS" Then
            movimiento = "VENTA"
            actualizar_stock = False
        ElseIf tipo_movimiento = "TICKET" Then
            movimiento = "TICKET"
        ElseIf tipo_movimiento = "PEDIDO TIENDA" Then
            movimiento = "PEDIDO TIENDA"
        End If

        ' The movement name comes after the table name and a space, so spaces are turned into
        ' underscores to keep it one identifier: "PEDIDO TIENDA" becomes PEDIDO_TIENDA.
        Dim query As String = "SELECT * FROM DATOS_ORIGINAL_ARTICULO_ENTRADAS_SALIDAS " & movimiento.Replace(" ", "_") &
            " WHERE CODIGO_ARTICULO_MOVIMIENTO=" & codigo_movimiento

        Dim consulta As OleDbDataReader = conBD.ConsultaBD(query)
        While consulta.Read

            ' A null column becomes 0. IIf evaluates both branches, and the Object result is
            ' converted implicitly to the declared type.
            Dim codigo_articulo_movimiento As Long = IIf(IsDBNull(consulta("CODIGO_ARTICULO_MOVIMIENTO")), 0, consulta("CODIGO_ARTICULO_MOVIMIENTO"))
            ' A null document comes back as the number 0, stored here as the text "0".
            Dim documento As String = IIf(IsDBNull(consulta("DOCUMENTO")), 0, consulta("DOCUMENTO"))
            Dim documento_identificador As String = IIf(IsDBNull(consulta("DOCUMENTO_IDENTIFICADOR")), 0, consulta("DOCUMENTO_IDENTIFICADOR"))
            ' Longer identifiers keep only their first 255 characters, so a 300-character value
            ' loses its last 45.
            If documento_identificador.Length > 255 Then
                documento_identificador = documento_identificador.Substring(0, 255)
            End If
            ' This value is later subtracted from the article stock and written to the warehouse
            ' record.
            Dim empresa As Double = IIf(IsDBNull(consulta("EMPRESA_CREADOR")), 0, consulta("EMPRESA_CREADOR"))
            Dim tienda As Double = IIf(IsDBNull(consulta("TIENDA")), 0, consulta("TIENDA"))
            Dim caja As Double = IIf(IsDBNull(consulta("CAJA")), 0, consulta("CAJA"))
            Dim codigo_movimiento_linea As Double = IIf(IsDBNull(consulta("CODIGO_MOVIMIENTO")), 0, consulta("CODIGO_MOVIMIENTO"))
            Dim cod_cliente As String = IIf(IsDBNull(consulta("COD_USUARIO")), "0", consulta("COD_USUARIO"))
            Dim codigo_proveedor As Integer = IIf(IsDBNull(consulta("COD_PROVEEDOR")), 0, consulta("COD_PROVEEDOR"))
            Dim serie As Double = IIf(IsDBNull(consulta("SERIE")), 0, consulta("SERIE"))
            Dim marca As Double = IIf(IsDBNull(consulta("MARCA")), 0, consulta("MARCA"))
            ' Rounded to three decimals, for example 1.23456 becomes 1.235.
            marca = Math.Round(marca, 3, MidpointRounding.AwayFromZero)
            ' Null becomes the text "0". This is the copy written to the movement row.
            Dim cod_cliente_comprobar As String = IIf(IsDBNull(consulta("COD_USUARIO")), "0", consulta("COD_USUARIO"))

            ' Each line has its own Try, so a line that fails shows its message and the loop goes
            ' on with the next line.
            Try
                ' Values are joined in this fixed order, each followed by a comma, including the
                ' last one.
                Dim valores As String = ""
                valores += "" & cod_venta & ","
                valores += "" & codigo_articulo_movimiento & ","
                valores += "" & documento & ","
                valores += "" & documento_identificador & ","
                valores += "" & tienda & ","
                valores += "" & empresa & ","
                valores += "" & codigo_movimiento_linea & ","
                valores += "" & marca & ","
                valores += "" & caja & ","
                valores += "" & serie & ","
                valores += "" & cod_cliente_comprobar & ","
                valores += "" & codigo_proveedor & ","

                ' The target table is movimiento with any space kept, unlike the underscore form
                ' used in the query.
                Dim res_inser As Integer = conBD.Insert_BD_Local(movimiento, valores, "")

                If actualizar_stock = True Then
                    'ARTÍCULOS
                    If tipo_movimiento = "TICKET" OrElse tipo_movimiento = "PEDIDO TIENDA" Then
                        ' The stock is read fresh for each line before it is updated. With stock
                        ' 10 and quantity 3 the new stock is 7, and a quantity of -2 raises it to
                        ' 12.
                        Dim stock_articulo As Double = ObtenerStock(conBD, codigo_articulo_movimiento)

                        Dim res_act As Integer = conBD.Update_BD_Local("ARTICULOS",
                            "STOCK=" & (stock_articulo - empresa) & ",",
                            "CODIGO = " & codigo_articulo_movimiento)

                        ' ARTÍCULOS_ALMACEN
                        If parar_cambiar_pestana = False Then
                            valores = ""
                            valores += "" & codigo_articulo_movimiento & ","
                            valores += "" & documento_identificador & ","
                            valores += "" & empresa & ","
                            valores += "" & DateTime.Now.ToString(formato_fecha) & ","
                            valores += "" & cod_venta & ","
                            valores += "" & perEmp.codigo & ","
                            If empresa < 0 And tipo_movimiento = "PEDIDO TIENDA" Then
                                valores += ""
                            Else
                                valores += ""
                            End If
                            ' The movement type is the last value, and no comma follows it.
                            valores += "" & tipo_movimiento & ","

                            Dim res_alma As Integer = conBD.Insert_BD_Local("ARTICULOS_ALMACEN", valores, "")
                        End If
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End While
        ' The reader is closed only after every line has been processed.
        consulta.Close()

    End Sub
#End Region

    ''' <summary>
    ''' Returns the "daa" column of the first row. The result is 1 when there is no row or the value
    ''' is null. The store filter is added only together with the client filter.
    ''' </summary>
    Private Function ObtenerNumeroVentasClienteDesdeBD() As Integer
        Dim num_ventas As Integer = 1
        Dim str_obtener As String = Consultas.select_num_facturas_cliente
        If conBD.idCliente > -1 Then
            str_obtener &= " where COD_USUARIO=" & conBD.idCliente
            If conBD.tienda > -1 Then
                str_obtener &= " AND tienda=" & conBD.tienda
            End If
        End If
        Dim ammessiosdf As OleDbDataReader = conBD.ConsultaBD(str_obtener)
        If ammessiosdf.Read Then
            num_ventas = IIf(IsDBNull(ammessiosdf("daa")), 1, ammessiosdf("daa"))
        End If
        ammessiosdf.Close()
        Return num_ventas
    End Function

End Class
End Namespace
