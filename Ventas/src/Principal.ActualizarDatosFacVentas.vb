Imports ConexionBD
Partial Public Module Principal
    ''' <summary>
    ''' When True, each stock deduction made by ActualizarDatosFacVentas also inserts a row into the
    ''' stock movements table.
    ''' </summary>
    Friend USUARIO_COMERCIAL As Boolean
    ''' <summary>
    ''' ActualizarDatosFacVentas reads codigo from this as the movement's employee. It must be set
    ''' before that method runs with USUARIO_COMERCIAL True; if it is Nothing, the exception is
    ''' caught and the method returns False.
    ''' </summary>
    Friend permisosEmpleadoActual As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' Copies every line of sale idVenta into the invoicing table under idAlmacen and fechaVenta,
    ''' and deducts stock for article lines except on quotes. Returns True unless an exception is
    ''' thrown; the counts returned by inserts and updates are not checked.
    ''' </summary>
    Private Function ActualizarDatosFacVentas(ByVal tipoVenta As String, ByVal conexion As ConexionBD.ConexionBD, ByVal idVenta As Long, idAlmacen As Long, ByVal fechaVenta As Date) As Boolean

        Dim resultado As Boolean = True

        ' These start as the invoicing table with the delivery-note id and date fields. An
        ' articuloVenta swaps only the table, a reparacionVenta only the two fields, and a
        ' presupuestoVenta all three. Any other tipoVenta keeps these starting values.
        Dim tablaVentas As String = Comunes.tablaVentasFacturacion
        Dim campoIdDocumento As String = Comunes.campoIdAlbaran
        Dim campoFechaDocumento As String = Comunes.campoFechaAlbaran

        If tipoVenta = Comunes.articuloVenta Then
            tablaVentas = Comunes.tablaVentasArticulos
        End If
        If tipoVenta = Comunes.reparacionVenta Then
            campoIdDocumento = Comunes.campoIdFactura
            campoFechaDocumento = Comunes.campoFechaFactura
        End If
        If tipoVenta = Comunes.presupuestoVenta Then
            tablaVentas = Comunes.tablaPresupuestoVentas
            campoIdDocumento = Comunes.campoIdPresupuesto
            campoFechaDocumento = Comunes.campoFechaPresupuesto
        End If

        Try

            Dim dr As DataTableReader
            Dim sentenciaSql As String = "SELECT * FROM " & tablaVentas & " WHERE " & Comunes.campoIdVenta & " = " & CStr(idVenta)

            ' The copy-client filter is added only when idCliente is positive, and the shop filter
            ' only inside that case. For example, idCliente 5 with tienda 0 filters by client
            ' alone.
            If conexion.idCliente > 0 Then
                sentenciaSql += " AND " & Comunes.campoIdClienteCopia & " = " & CStr(conexion.idCliente)
                If conexion.tienda > 0 Then sentenciaSql += " AND " & Comunes.campoIdTienda & " = " & CStr(conexion.tienda)
            End If

            dr = conexion.ConsultaBD_DataTableReader(sentenciaSql)

            ' Each line read produces one insert. With a sale of three lines, three invoicing rows
            ' are written, plus stock work for the article lines.
            While dr.Read
                '----------------------------FACTURACION VENTAS------------------------------
                Dim registro As String = Comunes.campoIdAlmacen & " = " & CStr(idAlmacen) & ","
                registro &= Comunes.campoIdArticulo & " = " & dr.Item(Comunes.campoIdArticulo) & ","
                registro &= Comunes.campoReferencia & " = " & dr.Item(Comunes.campoReferencia) & ","
                registro &= Comunes.campoDescripcion & " = " & dr.Item(Comunes.campoDescripcion) & ","
                registro &= Comunes.campoPrecio & " = " & dr.Item(Comunes.campoPrecio) & ","
                registro &= Comunes.campoUnidades & " = " & dr.Item(Comunes.campoUnidades) & ","
                registro &= Comunes.campoDescuento & " = " & dr.Item(Comunes.campoDescuento) & ","
                registro &= Comunes.campoIva & " = " & dr.Item(Comunes.campoIva) & ","
                registro &= Comunes.campoImporte & " = " & dr.Item(Comunes.campoImporte) & ","
                registro &= Comunes.campoTotal & " = " & dr.Item(Comunes.campoTotal) & ","
                registro &= Comunes.campoTipoLinea & " = " & dr.Item(Comunes.campoTipoLinea) & ","
                registro &= Comunes.campoObservaciones & " = " & dr.Item(Comunes.campoObservaciones) & ","
                registro = registro & campoIdDocumento & " = " & CStr(idVenta) & ","
                ' The document id and date come from the arguments, not from the line. The date is
                ' written with formatoFecha.
                registro = registro & campoFechaDocumento & " = " & fechaVenta.ToString(formatoFecha) & ","

                Dim filasInsertadas As Integer = conexion.Insert_BD_Local(Comunes.tablaFacturacionVentas, registro, "")

                'Los presupuestos no descuentan stock
                If tipoVenta <> Comunes.presupuestoVenta Then
                    ' Only lines whose type equals tipoArticulo touch stock, so service and other
                    ' lines are copied but deduct nothing.
                    If dr.Item(Comunes.campoTipoLinea) = Comunes.tipoArticulo Then
                        ' The new stock is the value ObtenerStock returns minus the line's units.
                        ' For example, a stock of 10 and a line of 3 units writes 7.
                        Dim stock As Double = ObtenerStock(conexion, CLng(dr.Item(Comunes.campoIdArticulo)))
                        Dim filasStock As Integer = conexion.Update_BD_Local(Comunes.tablaArticulos, Comunes.campoStock & " = " & stock - dr.Item(Comunes.campoUnidades) & ",", Comunes.campoIdArticulo & " = " & dr.Item(Comunes.campoIdArticulo))

                        If USUARIO_COMERCIAL = True Then
                            registro = ""
                            registro &= Comunes.campoMovArticulo & " = " & dr.Item(Comunes.campoIdArticulo) & ","
                            registro &= Comunes.campoMovDescripcion & " = " & dr.Item(Comunes.campoDescripcion) & ","
                            registro &= Comunes.campoMovUnidades & " = " & dr.Item(Comunes.campoUnidades) & ","
                            ' The movement date is the current date at run time, not fechaVenta.
                            registro = registro & Comunes.campoMovFecha & " = " & Now.ToShortDateString() & ","
                            registro = registro & Comunes.campoMovAlmacen & " = " & CStr(idAlmacen) & ","
                            registro = registro & Comunes.campoMovEmpleado & " = " & permisosEmpleadoActual.codigo & ","
                            registro += Comunes.movimientoTipo
                            registro += Comunes.movimientoOrigen
                            Dim filasMovimiento As Integer = conexion.Insert_BD_Local(Comunes.tablaMovimientosStock, registro, "")
                        End If
                    End If
                End If
                '------------------------------------------------------------
            End While
        Catch ex As Exception
            ' Any failure in the query, an insert, an update or a conversion ends the loop. Rows
            ' written before the failure are not undone by this method.
            resultado = False
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Returns the units field of the article or service row with id idObjeto. Returns 0 when
    ''' tipoObjeto is neither kind, when no row is found, or when the field is null.
    ''' </summary>
    Private Function SumarInsertarProductos(ByVal conexion As ConexionBD.ConexionBD, ByVal tipoObjeto As String, ByVal idObjeto As Integer) As Integer

        Dim sumaProductos As Integer = 0

        If tipoObjeto = Comunes.tipoServicio Or tipoObjeto = Comunes.tipoArticulo Then

            Dim sentenciaSql As String = "SELECT * FROM " & Comunes.tablaArticulos & " WHERE " & Comunes.campoIdArticulo & " = " & CStr(idObjeto)

            ' For a service, the article query is replaced so the services table is searched by
            ' its own id field.
            If tipoObjeto = Comunes.tipoServicio Then sentenciaSql = "SELECT * FROM " & Comunes.tablaServicios & " WHERE " & Comunes.campoIdServicio & " = " & CStr(idObjeto)

            Dim dr1 As DataTableReader = conexion.ConsultaBD_DataTableReader(sentenciaSql)

            ' Only the first matching row is read. CInt rounds a fractional value to the nearest
            ' even integer on a tie, so 2.5 gives 2.
            If dr1.Read Then sumaProductos = CInt(IIf(IsDBNull(dr1.Item(Comunes.campoUnidades)), 0, dr1.Item(Comunes.campoUnidades)))

            ' The reader is closed here only on the normal path. An exception thrown earlier
            ' leaves it open and passes to the caller.
            dr1.Close()

        End If

        Return sumaProductos

    End Function


End Module
