' Copies a presupuesto totals row, or for distribution sales a work-order totals row, into a new
' work-order totals row, stamping invoice number, invoice date and the current employee. Both
' public entry points follow one sequence: optionally replace the module-wide permissions, default
' the invoice date, require verificarEntregaPresente and then guardarEntreCamposExtras to succeed,
' and only then call the private writer. The writer builds its field list through literalSQL and
' then records either a sale movement or a conversion link. Option Compare Text makes every
' sale-type comparison here case-insensitive.
Option Compare Text

Imports PermisosEmpleado

Partial Public Module Principal

    ''' <summary>
    ''' Module-wide flag read only in the provisional client branch of both entry points; it must be
    ''' set before they are called.
    ''' </summary>
    Friend VENTAOT As Boolean
    ''' <summary>
    ''' Written into id_empleado of every inserted row, so it must already hold the current
    ''' employee.
    ''' </summary>
    Friend ID_EMPLEADO_ACTUAL As Long
    ''' <summary>
    ''' Shared by later calls: once a caller passes permissions, they stay in place until another
    ''' caller replaces them.
    ''' </summary>
    Friend empleado_permisos_global As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Format pattern for fecha_factura; fecha_modificacion uses its own fixed pattern instead.
    ''' </summary>
    Friend FORMATO_FECHA_BD As String

#Region "Conversiones a OrdenTrabajo"


    ''' <summary>
    ''' Returns all_bien even when no source row matches, because nothing is inserted in that case;
    ''' only an exception turns the result into all_mal.
    ''' </summary>
    Private Function guardarConversionPresupuestoOrdenTrabajo(ByVal tipoVenta As String, ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long, ByVal fechaFactura As Date) As Boolean
        Dim resultadoOperacion As Boolean = all_bien

        Dim tablaOrigen As String = tabla_PRESUPUESTOS_TOTALES_DETALLES
        ' Distribution sales read from the same work-order table the row is inserted into.
        If tipoVenta = patron_DISTRIBUCION Then
            tablaOrigen = tabla_ORDENES_TRABAJO_TOTALES_DETALLES
        End If

        Try
            Dim reader As DataTableReader
            Dim strSelect As String = "SELECT * FROM " & tablaOrigen & " WHERE num_presupuesto=" & CStr(numPresupuesto)
            ' The store filter is added only when a client id is set, so a store with no client id
            ' never narrows the query.
            If bd.IdCliente > 0 Then
                strSelect += " AND id_cliente=" & CStr(bd.IdCliente)
                If bd.Tienda > 0 Then strSelect += " AND tienda=" & CStr(bd.Tienda)
            End If
            reader = bd.ConsultaBD_DataTableReader(strSelect)
            ' Only the first matching row is used; any further rows are ignored.
            If reader.Read Then
                Dim camposTablaOrdenTrabajo As String = "num_factura='" & CStr(numFactura) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", fecha_factura='" & fechaFactura.ToString(FORMATO_FECHA_BD) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", contacto='" & literalSQL(reader("contacto")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", matricula='" & literalSQL(reader("matricula")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", bastidor='" & literalSQL(reader("bastidor")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", email='" & literalSQL(reader("email")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", telefono='" & literalSQL(reader("telefono")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", hora_entrada='" & literalSQL(reader("hora_entrada")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", hora_salida='" & literalSQL(reader("hora_salida")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", telefono2='" & literalSQL(reader("telefono2")) & "'"
                ' The new order starts with no entry or exit date, whatever the source row held.
                camposTablaOrdenTrabajo += ", fecha_entrada=NULL, fecha_salida=NULL"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", kms='" & literalSQL(reader("kms")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", id_cliente='" & literalSQL(reader("id_cliente")) & "'"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", direccion='" & literalSQL(reader("direccion")) & "'"
                ' Marks the new row as not corrective, even if the source row was.
                camposTablaOrdenTrabajo += ", rectificativa=0, num_rectificativa=NULL"
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", id_empleado='" & CStr(ID_EMPLEADO_ACTUAL) & "'"
                ' A null source modification date is replaced by the current time, for example
                ' 05/03/2024 14:07:09.
                camposTablaOrdenTrabajo = camposTablaOrdenTrabajo & ", fecha_modificacion='" & literalSQL(IIf(IsDBNull(reader("fecha_modificacion")), DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), reader("fecha_modificacion"))) & "'"
                Dim resultadoInsercion As Integer = bd.Insert_BD_Local(tabla_ORDENES_TRABAJO_TOTALES_DETALLES, camposTablaOrdenTrabajo, "")
                ' The movement uses the source row's state, client and store, so those columns
                ' must be present and non-null or the conversions to Long and Double raise and the
                ' method returns all_mal.
                If tipoVenta = patron_ORDENES_TRABAJO Then
                    GuardarMovimientoVenta(bd, simbolo_SUMA, numFactura, CStr(reader("estado")), tipoMovVentaCONVERSION, descripcionMovVentaCONVERSION_OT, CLng(reader("id_cliente")), CDbl(reader("tienda")), importeMovVentaCONVERSION, motivoMovVentaCONVERSION_A_TIPO_VENTA)
                Else
                    introducirConversionPresupuestoOrdenTrabajo(bd, numFactura, numPresupuesto)
                End If
            End If
        Catch ex As Exception
            resultadoOperacion = all_mal
        End Try

        Return resultadoOperacion
    End Function

    ''' <summary>
    ''' Null or DBNull becomes an empty string; each single quote is doubled, so it's becomes it''s
    ''' and stays inside the quoted literal.
    ''' </summary>
    Private Function literalSQL(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function



    ''' <summary>
    ''' Each step runs only if the previous one succeeded, and any failure returns all_mal without
    ''' calling the writer.
    ''' </summary>
    Public Function convertirPresupuesto_OrdenTrabajo(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long, ByVal tipoVenta As String, Optional ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing, Optional ByVal fechaFactura As Date = #1/1/1900#) As Boolean
        If Not IsNothing(_empAcceso) Then
            empleado_permisos_global = _empAcceso
        End If

        Dim resultadoOperacion As Boolean = all_bien

        'Revisamos si fechaFactura es vacío y lo sustituimos por la fecha del último estado del presupuesto
        If fechaFactura = #1/1/1900# Then
            ' The 1/1/1900 default acts as the marker for an omitted invoice date.
            fechaFactura = obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)
        End If

        If verificarEntregaPresente(tipoVenta, bd, numPresupuesto, numFactura, obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)) Then
            If guardarEntreCamposExtras(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then
                'Si VENTA_OT es == 'true' o Se convierte también a Orden de Trabajo la recepción.
                '(PROVISIONAL - PEDIR CONFIRMACION)
                If tipoVenta = patron_DISTRIBUCION And VENTAOT And bd.IdCliente = PROVISIONAL_DALVERIA_CANARIAS Then
                    ' For the provisional client with VENTAOT set, a distribution sale is written
                    ' as a work order, which reads from the work-order table and records a sale
                    ' movement.
                    resultadoOperacion = guardarConversionPresupuestoOrdenTrabajo(patron_ORDENES_TRABAJO, bd, numPresupuesto, numFactura, fechaFactura)
                Else
                    resultadoOperacion = guardarConversionPresupuestoOrdenTrabajo(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura)
                End If
            Else
                resultadoOperacion = all_mal
            End If
        Else
            resultadoOperacion = all_mal
        End If

        Return resultadoOperacion
    End Function

    'Funcion que tambien convierte los el servicio o la recepcion a  una Orden de Trabajo.
    Public Function convertirPresupuesto_OrdenTrabajo_Distribucion(ByVal bd As ConexionBD.ConexionBD, ByVal numPresupuesto As Long, ByVal numFactura As Long, ByVal tipoVenta As String, Optional ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing, Optional ByVal fechaFactura As Date = #1/1/1900#) As Boolean
        ' Same sequence as convertirPresupuesto_OrdenTrabajo, but outside the provisional branch
        ' it converts only when both a service table and order receptions exist, and always as a
        ' work order.
        If Not IsNothing(_empAcceso) Then
            empleado_permisos_global = _empAcceso
        End If

        Dim resultadoOperacion As Boolean = all_bien

        'Revisamos si fechaFactura es vacío y lo sustituimos por la fecha del último estado del presupuesto
        If fechaFactura = #1/1/1900# Then
            fechaFactura = obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)
        End If

        If verificarEntregaPresente(tipoVenta, bd, numPresupuesto, numFactura, obtenerFecha_PresupuestoFactura(bd, numPresupuesto, tipoVenta)) Then
            If guardarEntreCamposExtras(tipoVenta, bd, numPresupuesto, numFactura, fechaFactura) Then

                'Si VENTA_OT es == 'true' o Se convierte también a Orden de Trabajo la recepción.
                '(PROVISIONAL - PEDIR CONFIRMACION)
                If tipoVenta = patron_DISTRIBUCION And VENTAOT And bd.IdCliente = PROVISIONAL_DALVERIA_CANARIAS Then
                    resultadoOperacion = guardarConversionPresupuestoOrdenTrabajo(patron_ORDENES_TRABAJO, bd, numPresupuesto, numFactura, fechaFactura)
                Else
                    ' When either check fails nothing is written and the result stays at all_bien.
                    If existeTablaServicio(bd, numPresupuesto, tipoVenta) AndAlso existenRecepcionesPedido(bd, numPresupuesto, tipoVenta) Then
                        resultadoOperacion = guardarConversionPresupuestoOrdenTrabajo(patron_ORDENES_TRABAJO, bd, numPresupuesto, numFactura, fechaFactura)
                    End If
                End If
            Else
                resultadoOperacion = all_mal
            End If
        Else
            resultadoOperacion = all_mal
        End If

        Return resultadoOperacion
    End Function


#End Region

End Module
