' Builds the rows of a distribution-forecast listing for one sale or quotation. It reads the
' sale's non-cancelled lines for inventoriable articles and emits one row per supplier cost found
' for each line. It then reads the header for the component date and stamps that date, the grand
' cost total and the company name onto every row. The inputs come from class state set beforehand:
' NumeroVentaImprimir, esPresupuesto, codPadre and _connection. The rows are handed back through
' listaResultado.
Imports ConexionBD
Imports Utilidades

Partial Public Class GenerarListado

    Public Sub CrearListadoPrevisionDistribucion()
        esOrdenTrabajo = 1

        Dim listaDatosPrevisionDistribucion As New List(Of DatosListados)

        Dim TotalCompra_Coste As Double = 0
        Dim Cantidad As Double = 0
        Dim CodArticulo As String = ""
        Dim Textonumventapresu As String = ""
        Dim numide1 As Long = 0
        Dim codproveedor As Long = 0
        Dim Fecha_ticket As Date
        Dim fechaPrevTRA As Date
        ' The sales tables are the default, and esPresupuesto switches both the header and the
        ' line queries to the quotation tables.
        Dim tablaCabecera As String = "historial_Ventas_cabecera"
        Dim tablaLineas As String = "tiendas_historial_Ventas"
        If esPresupuesto Then
            tablaCabecera = "historial_Presupuestos_cabecera"
            tablaLineas = "tiendas_historial_Presupuestos"
        End If
        Dim tipovar As String = "5200"
        If UCase(pais_emp) = "CO" Then tipovar = "5200"

        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(tablaCabecera, NumeroVentaImprimir)

        ' Only lines with a non-zero quantity, a positive article code and a company id are kept,
        ' and the join to articulos restricts them to inventoriable articles.
        Dim SQL As String = " SELECT " & tablaLineas & ".Codigo, " & tablaLineas & ".CodArticulo, " &
            tablaLineas & ".Descrip_articulo, " & tablaLineas & ".Cantidad, " &
            tablaLineas & ".numidE1, " & tablaLineas & ".codproveedor FROM " &
            tablaLineas & " INNER JOIN articulos ON " &
            tablaLineas & ".Codigo = articulos.codigo WHERE articulos.inventariable = 1 AND " &
            tablaLineas & ".Cantidad <> 0 AND " &
            tablaLineas & ".Codigo > 0 AND " &
            tablaLineas & ".id_Empresa > 0"
        If (esPresupuesto) Then SQL += " and " & tablaLineas & ".presupuesto=1 "
        SQL = SQL & " AND (" & tablaLineas & ".Anulado = 0) AND " & tablaLineas & ".venta_numero=" & NumeroVentaImprimir
        ' The store filter is nested, so it applies only when a client is also set.
        If _connection.idCliente > 0 Then
            SQL = SQL & " and " & tablaLineas & ".[relQuer-CliCab]=" & _connection.idCliente
            If _connection.tienda > 0 Then
                SQL = SQL & " and " & tablaLineas & ".[relQuer-TiendaHisto]=" & _connection.tienda
            End If
        End If
        ' A positive codPadre narrows the listing to a single article group.
        If codPadre > 0 Then
            SQL = SQL & " and " & tablaLineas & ".id_grupo_articulo=" & codPadre
        End If

        Dim consultaLineas2 As DataTableReader = _connection.ConsultaBD_DataTableReader(SQL)

        While consultaLineas2.Read()

            Cantidad = consultaLineas2("Cantidad")
            CodArticulo = consultaLineas2("CodArticulo")

            numide1 = IIf(IsDBNull(consultaLineas2("numidE1")), 0, consultaLineas2("numidE1"))
            codproveedor = IIf(IsDBNull(consultaLineas2("codproveedor")), 0, consultaLineas2("codproveedor"))
            Dim dictCosteProvVenta As Dictionary(Of String, Double) = ObtenerCosteProveedores(consultaLineas2("Codigo"))

            ' The large starting value ensures that the first supplier cost is always lower, so
            ' the loop keeps the cheapest cost seen for this line.
            Dim precioCosteMenor As Double = 9999999999

            For Each kvpp As KeyValuePair(Of String, Double) In dictCosteProvVenta

                Dim proveedorCompra As String = kvpp.Key
                Dim precioCosteCompra As Double = kvpp.Value

                If precioCosteMenor > 9999999999 Then
                    precioCosteMenor = precioCosteCompra
                End If

                If precioCosteCompra < precioCosteMenor Then
                    precioCosteMenor = precioCosteCompra
                End If
                Dim regBD As New DatosListados()

                regBD.Texto1 = IIf(IsDBNull(consultaLineas2("Descrip_articulo")), "", consultaLineas2("Descrip_articulo"))

                regBD.Texto2 = CodArticulo

                regBD.Numerico4 = Cantidad
                regBD.Numerico1 = precioCosteCompra
                regBD.Texto3 = proveedorCompra
                ' Each supplier produces its own row. For example, a quantity of 10 with costs 4.5
                ' and 3.2 yields rows whose Numerico2 values are 45 and 32.
                regBD.Numerico2 = (Cantidad * precioCosteCompra)

                listaDatosPrevisionDistribucion.Add(regBD)
            Next

            ' Only the cheapest cost counts toward the total, so the example above adds 32, not
            ' 77. A line with no supplier costs adds nothing and produces no rows.
            If dictCosteProvVenta.Count > 0 Then TotalCompra_Coste = TotalCompra_Coste + (precioCosteMenor * Cantidad)
        End While

        consultaLineas2.Close()

        Dim fechacomponente As String = ""

        SQL = " SELECT " & tablaCabecera & ".numero_ticket, " & tablaCabecera & ".fechahora_venta, " &
            tablaCabecera & ".fecha_prevision, " & tablaCabecera & ".fecha_comp FROM " &
            tablaCabecera & " WHERE " &
            tablaCabecera & ".Anulado = 0 AND " &
            tablaCabecera & ".id_Empresa > 0 AND " &
            tablaCabecera & ".venta_numero = " & NumeroVentaImprimir
        consultaLineas2 = _connection.ConsultaBD_DataTableReader(SQL)

        ' Only the first matching header row is read. If there is none, the component date stays
        ' empty.
        If consultaLineas2.Read() Then
            Textonumventapresu = consultaLineas2.Item("numero_ticket")
            Fecha_ticket = consultaLineas2.Item("fechahora_venta")
            fechaPrevTRA = IIf(IsDBNull(consultaLineas2.Item("fecha_prevision")), Date.Now, consultaLineas2.Item("fecha_prevision"))
            fechacomponente = IIf(IsDBNull(consultaLineas2.Item("fecha_comp")), "", consultaLineas2.Item("fecha_comp"))
        End If

        consultaLineas2.Close()

        ' The same grand total and component date are copied onto every row, so report totals
        ' should read Numerico3 from a single row rather than summing it.
        For Each datosListado As DatosListados In listaDatosPrevisionDistribucion
            datosListado.Texto10 = "Fecha Componente:" & fechacomponente
            datosListado.Numerico3 = TotalCompra_Coste
            datosListado.Texto35 = NomEmpresa
        Next

        listaResultado = listaDatosPrevisionDistribucion
    End Sub
End Class
