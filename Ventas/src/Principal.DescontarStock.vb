' These two functions write stock movements for a sale, reading rows from the preparations table,
' or from its "Ter" counterpart when the state is "Terminado". Each matching row becomes one
' dash-delimited "key=value" record string, which is passed to conexion.Insert_BD_Local.
' DescontarStockEtiquetas filters by sale and line, and optionally by client and store, and keeps
' only elaborated products that pass ComprobarMovimientosEtiquetas. DescontarStockPreparados
' selects rows by DxProducto. Both return True only when every row was handled, and on an
' exception they return False without undoing records already passed on.
Option Compare Text

Imports ConexionBD

Partial Public Module Principal


#Region "actualizar stocks BD"

    '---------------------------------------------------------------------------------------
    ' Procedimiento: DescontarStockEtiquetas
    ' Descripcion: registra los movimientos de stock de las etiquetas de una venta
    '---------------------------------------------------------------------------------------
    Private Function DescontarStockEtiquetas(ByVal estado As String, conexion As ConexionBD.ConexionBD, ByVal idVenta As Long, idOperacion As Long, fecha As Date, idPreparado As Long, idLinea As Long) As Boolean
        ' The result stays False unless the whole loop finishes.
        Dim Resultado As Boolean = False

        ' The table name and the two record keys switch together, so records always name the table
        ' variant they were read from.
        Dim tablaPreparados As String = "Preparados"
        Dim claveEtiquetas As String = "Etiquetas"
        Dim claveStock As String = "StockPrEtiqueta"
        ' Option Compare Text makes this comparison case-insensitive, so "terminado" also selects
        ' the Ter variants.
        If estado = "Terminado" Then
            tablaPreparados = "PreparadosTer"
            claveEtiquetas = "EtiquetasTer"
            claveStock = "StockPrEtiquetaTer"
        End If

        Try
            ''Descontar Etiquetas de los preparados
            Dim consulta As String = "SELECT * FROM " & tablaPreparados & " WHERE IdVenta=" & idVenta & " AND IdLinea=" & idLinea
            'si tiene un cliente definido solo se obtienen los registros de ese cliente (y de su tienda)
            If conexion.idCliente > 0 Then
                ' The store filter is nested inside the client filter, so a store number is
                ' ignored when no client is set.
                consulta = consulta & " and IdCliente=" & conexion.idCliente
                If (conexion.tienda > 0) Then consulta = consulta & " and IdTienda=" & conexion.tienda
            End If

            Dim lector As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)


            ' Each row yields at most one record, and rows that fail either check are skipped
            ' without any signal.
            While lector.Read
                If esProductoElaborado(conexion, lector.Item("IdEtiqueta")) = True Then
                    Dim Seguir As Boolean = ComprobarMovimientosEtiquetas(conexion, estado, lector.Item("IdEtiqueta"), lector.Item("TipoProducto"))
                    If Seguir = True Then
                        ' The record starts with the operation id between dashes. For example,
                        ' with idOperacion 7 and IdEtiqueta 12 it begins "-7-IdProducto=12-".
                        Dim registro = "-" & idOperacion & "-"

                        registro = registro & "IdProducto=" & lector.Item("IdEtiqueta") & "-"
                        registro = registro & "Descripcion=" & lector.Item("Descripcion") & "-"
                        registro = registro & "Precio=" & lector.Item("Precio") & "-"
                        registro = registro & "Iva=" & lector.Item("Iva") & "-"
                        registro = registro & "Descuento=" & lector.Item("Descuento") & "-"
                        registro = registro & "Total=" & lector.Item("Total") & "-"
                        registro = registro & "Cantidad=" & lector.Item("Cantidad") & "-"
                        registro = registro & "Unidades=" & lector.Item("Unidades") & "-"
                        registro = registro & "Observaciones=" & lector.Item("Observaciones") & "-"
                        registro = registro & "TipoProducto=" & lector.Item("TipoProducto") & "-"
                        registro = registro & "Regalo=" & lector.Item("Regalo") & "-"
                        registro = registro & "IdPreparado=" & idPreparado & "-"
                        ' The state-dependent keys carry the sale id and the movement date,
                        ' formatted with formatoFechaRegistro.
                        registro = registro & claveEtiquetas & "=" & idVenta & "-"
                        registro = registro & claveStock & "=" & fecha.ToString(formatoFechaRegistro) & "-"
                        registro = registro & "UnidadMedida=" & ObtenerUnidadMedida(conexion, lector.Item("TipoProducto"), lector.Item("IdEtiqueta")) & "-"

                        ' Records are inserted one at a time, with "Vacio" as the first argument
                        ' and an empty third argument.
                        conexion.Insert_BD_Local("Vacio", registro, "")
                    End If
                End If
            End While
            ' Reached only after every row is processed, because an exception in the query, the
            ' checks or an insert jumps to the Catch block.
            Resultado = True

        Catch ex As Exception
            Resultado = False
        End Try

        Return Resultado
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedimiento: DescontarStockPreparados
    ' Descripcion: registra los movimientos de stock de los preparados de un producto
    '---------------------------------------------------------------------------------------
    Private Function DescontarStockPreparados(ByVal conexion As ConexionBD.ConexionBD, ByVal idVenta As Long, idOperacion As Long, fecha As Date, idProducto As Long, estado As String) As Boolean
        Dim Resultado As Boolean = False
        Dim tablaPreparados As String = "Preparados"
        Dim claveEtiquetas As String = "Etiquetas"
        Dim claveStock As String = "StockPrEtiqueta"
        If estado = "Terminado" Then
            tablaPreparados = "PreparadosTer"
            claveEtiquetas = "EtiquetasTer"
            claveStock = "StockPrEtiquetaTer"
        End If

        Try
            ''Descontar Preparados
            Dim consulta = "SELECT * FROM " & tablaPreparados & " WHERE DxProducto=" & idProducto

            Dim lector As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)

            While lector.Read
                Dim registro As String
                registro = "-" & idOperacion & "-"
                ' In this record IdProducto holds IdPreparado, and Descripcion holds the
                ' DxProducto value rather than a text description.
                registro = registro & "IdProducto=" & lector.Item("IdPreparado") & "-"
                registro = registro & "Descripcion=" & lector.Item("DxProducto") & "-"
                registro = registro & "Precio=" & lector.Item("Precio") & "-"
                registro = registro & "Iva=" & lector.Item("Iva") & "-"
                registro = registro & "Descuento=" & lector.Item("Descuento") & "-"
                registro = registro & "Total=" & lector.Item("Total") & "-"
                ' Cantidad is fixed at 0 and the row's Cantidad goes into Unidades. Unlike label
                ' records, these have empty Observaciones, Regalo 0, and no TipoProducto or
                ' IdPreparado keys.
                registro = registro & "Cantidad=" & 0 & "-"
                registro = registro & "Unidades=" & lector.Item("Cantidad") & "-"
                registro &= "Observaciones=-"
                registro = registro & "Regalo=" & 0 & "-"
                registro = registro & claveEtiquetas & "=" & idVenta & "-"
                registro = registro & claveStock & "=" & fecha.ToString(formatoFechaRegistro) & "-"
                ' The unit of measure is looked up with the fixed type "Preparado".
                registro = registro & "UnidadMedida=" & ObtenerUnidadMedida(conexion, "Preparado", lector.Item("IdPreparado")) & "-"
                conexion.Insert_BD_Local("Vacio", registro, "")
            End While
            Resultado = True

        Catch ex As Exception
            ' Any failure reports False, and the caller cannot tell how many rows were already
            ' recorded.
            Resultado = False
        End Try

        Return Resultado
    End Function



#End Region

End Module
