' Keeps module-wide state and runs database steps for bike rentals and repairs, stock checks,
' produced items and work orders built from budgets. Each query is built by joining values into an
' SQL string and sent through the ConexionBD object passed in. The order-creation path looks up
' the matching budget rows and then, for each row, creates a work order before its credit note.
' Option Compare Text makes every string comparison here ignore case, so "minorista" matches
' "Minorista".
Option Compare Text

Imports Ventas
Namespace Global.Fenviria
Partial Public Module Principal

    ''' <summary>
    ''' Read in the order-creation loop: together with a Minorista sale and a connection idCliente
    ''' of 0, it marks the multiproduct case.
    ''' </summary>
    Friend usarArticulosPaquete As Boolean
    Friend idClienteActivo As Long
    ''' <summary>
    ''' Replaced only when crear_OrdenTrabajo_Distribucion receives a non-Nothing permissions
    ''' object, so the last one passed stays in effect for later calls.
    ''' </summary>
    Friend empAcceso As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Date format used for every date written into the insert SQL, so it has to suit the database.
    ''' </summary>
    Friend formatoFecha As String

    Private Function registrarAlquilerReparacion(tipo As String, bd As ConexionBD.ConexionBD, numBici As Long, numero As Long, fecha As Date) As Boolean
        Dim ocurrioError As Boolean = False
        Dim tipoRegistro As String = "Registro"
        If tipo = "Registro" Then
            tipoRegistro = "Iniciar"
        End If

        Try
            Dim datos As DataTableReader

            Dim consultaSql = "SELECT * FROM Fenviria_Bicis_Alquiler_Reparaciones WHERE numBici=" & numBici
            ' The tienda filter is added only when a client filter is present. A connection with
            ' idCliente 0 matches the bike across all clients.
            If bd.idCliente > 0 Then
                consultaSql += " AND cliente=" & bd.idCliente
                If bd.tienda > 0 Then
                    consultaSql += " AND tienda=" & bd.tienda
                End If
            End If
            datos = bd.ConsultaBD_DataTableReader(consultaSql)

            ' Only the first matching row is copied. With no match nothing is inserted and the
            ' function returns False.
            If (datos.Read) Then
                Dim insertSql As String = "Insert Into Fenviria_Bicis_Alquiler_Reparaciones (numBici,Inicio,numFactura,iniFecha,iniFechaHora,"
                insertSql += "fin,finFecha,finFechaHora,importe,idCliente,Distribuidor,Empresa,cliente,tienda,modificado)"
                insertSql += " VALUES(" & numBici
                ' Inicio takes the date passed in, while iniFecha and finFecha both take today's
                ' date.
                insertSql += ",'" & fecha.ToString(formatoFecha) & "',0,'" & Today.ToString(formatoFecha) & "',0,"
                insertSql &= datos("proximaRevision")
                insertSql += ",'" & Today.ToString(formatoFecha) & "',0,0"
                insertSql += "," & idClienteActivo
                ' Null Distribuidor, Empresa, cliente or tienda values are written as 0.
                insertSql += "," & IIf(IsDBNull(datos("Distribuidor")), 0, datos("Distribuidor"))
                insertSql += "," & IIf(IsDBNull(datos("Empresa")), 0, datos("Empresa"))
                insertSql += "," & IIf(IsDBNull(datos("cliente")), 0, datos("cliente"))
                insertSql += "," & IIf(IsDBNull(datos("tienda")), 0, datos("tienda"))
                insertSql += ",0)"
                Dim resultado As Integer = bd.Insert_BD_Local("Bicis_Alquiler_Reparaciones", insertSql, "")
            End If
        Catch ex As Exception
            ' Returns True on failure and False on success or when nothing matched.
            ocurrioError = True
        End Try
        Return ocurrioError
    End Function
    Friend Function comprobarStockFactura(bd As ConexionBD.ConexionBD, tipoDocumento As String, codigo As Long, tipoFactura As String) As Boolean
        Dim sinStock As Boolean = False
        ' Example: an Albaran on a Factura with stock 0 returns True, and with stock 3 returns
        ' False. Other document types always return False.
        If (tipoDocumento = "Registro") Or (tipoDocumento = "Pedido") Or (tipoDocumento = "Albaran") Then
            If tipoFactura = "Factura" Then
                Dim stock = ObtenerStock(bd, codigo)
                If stock <= 0 Then
                    Return True
                End If

            End If
        End If

        Return sinStock
    End Function

    Public Function esProductoElaborado(bd As ConexionBD.ConexionBD, codigo As Long) As Boolean
        Dim resul As Boolean = False
        Dim consultaSql As String = "Select elaboracion From Productos Where codigo=" & codigo
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSql)
        ' A missing product or a null elaboracion gives False. Only a value of 1 gives True.
        If dt.Read Then
            If Not IsDBNull(dt("elaboracion")) Then
                If dt("elaboracion") = 1 Then
                    resul = True
                End If
            End If
        End If
        dt.Close()
        Return resul
    End Function

    Public Function crear_OrdenTrabajo_Distribucion(bd As ConexionBD.ConexionBD, numPresupuesto As Long, numFactura As Long,
                                                    tipoVenta As String, Optional _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing,
                                                    Optional fechaFactura As Date = #12/31/1899#) As Boolean
        If Not IsNothing(_empAcceso) Then
            empAcceso = _empAcceso
        End If

        Dim ocurrioError As Boolean = False
        ' The default date acts as "not given", and the billing date is then read from the budget.
        If fechaFactura = #12/31/1899# Then
            fechaFactura = obtenerFechaFacturacion_Presupuesto(bd, numPresupuesto, tipoVenta)
        End If

        Dim tabla As String = "Fenviria_Presupuestos"
        Dim IDtabla As String = "Fenviria_Presupuestos"
        Dim campoFactura As String = "numPresupuesto"

        If tipoVenta = "Minorista" Then
            tabla = "Fenviria_PresupuestosTienda"
            IDtabla = "Fenviria_PresupuestosTienda"
            campoFactura = "numPresupuestoTienda"
        End If

        ' The key column is "ID" plus the table name, for example IDFenviria_PresupuestosTienda.
        Dim consultaFenviria As String = "Select ID" & IDtabla & ", numPresupuesto from " & tabla & " WHERE " & campoFactura & "=" & numPresupuesto
        Dim DataFenviria As DataTableReader = bd.ConsultaBD_DataTableReader(consultaFenviria)
        While DataFenviria.Read
            Dim idfactura = obtenerIDfactura(bd, tipoVenta, numFactura)
            ' For each budget row, the credit note is tried only after the work order is created.
            If CrearOrdenTrabajo_DesdeAlbaran(tipoVenta, bd, numPresupuesto, numFactura, obtenerFechaFacturacion_Presupuesto(bd, numPresupuesto, tipoVenta), idfactura, DataFenviria("ID" & IDtabla)) Then
                If CrearAbonoOrdenTrabajo_DesdeFacturas_Trans(tipoVenta, bd, numPresupuesto, idfactura, numFactura, fechaFactura) Then
                    ' ocurrioError is set only when both steps succeed. Its value then depends on
                    ' the multiproduct case, and the last such row decides the result.
                    If tipoVenta = "Minorista" And usarArticulosPaquete And bd.idCliente = 0 Then
                        'es multiproducto
                        ocurrioError = False
                    Else
                        ocurrioError = True
                    End If
                End If
            End If
        End While

        Return ocurrioError
    End Function


End Module
End Namespace
