' Builds the invoices-by-section listing. Three grouped queries over supplier invoices and
' internal invoices fill rows of a temporary table, and two ungrouped queries add up an overall
' invoiced total. The rows reach the temporary table through an OleDbDataAdapter whose insert
' command comes from an OleDbCommandBuilder. An INSERT ... SELECT then copies that table into the
' final control table, together with the city, company, date range, generation time and the
' accumulated total. The desde, hasta, codFiltroSeccion, rectificada and c_DB values choose the
' period and filters, so they must be set before the call.
Imports System.Data.OleDb
Imports ConexionBD.ObtenerConexion

Imports Utilidades.Arrays
Imports Utilidades.BaseDeDatos
Imports Utilidades.FuncionesExcelYWord
Imports Utilidades.FuncionesWord
Imports Comprobaciones

Partial Public Class GenerarListado


    Public Sub CrearListadoFacturasXSecciones()
        ' Ahora estamos contando las cantidades como negativas
        ' y el margen lo estamos restando como si fueran positivos
        Dim seccion As String = ""
        Dim margenPorc As Double = 0.0
        Dim totalVentas As Double = 0.0
        Dim totalCostes As Double = 0.0
        Dim totalMargen As Double = 0.0
        Dim totalCostesSinIva As Long = 0

        Dim sql As String
        Dim comando As OleDbCommand

        ' This connection serves the adapter and the final INSERT, while every reading query goes
        ' through c_DB.ConsultaBD_DataTableReader instead.
        Dim miConexion As OleDbConnection = ObtenerConexionBD()
        AbrirConexionBD(miConexion)

        'Creamos una tabla temporal
        Dim tablaTemporal As DataTable = New DataTable
        ' Fill loads the rows already in the temporary table as unchanged, so the later Update
        ' sends only the rows added in this method. The True argument makes the builder use column
        ' names as parameter names.
        Dim adTemp = New OleDbDataAdapter(TABLA_PRODUCTOS_TEMP, miConexion)
        Dim scbTemp = New OleDbCommandBuilder(adTemp)
        adTemp.InsertCommand = scbTemp.GetInsertCommand(True)
        adTemp.Fill(tablaTemporal)

        'Totales por seccion/familia y proveedor
        sql = "SELECT FacturaProveedor.seccion, " +
            "Sum(FacturaProveedor.coste_uni*FacturaProveedor.uds) AS SumaDeimporte_iva , " +
            "Sum(FacturaProveedor.coste_uni*FacturaProveedor.uds/(1+FacturaProveedor.iva/100) ) AS SumaDeCoste_uni, " +
            "FacturaProveedor.codigo_familia, FacturaProveedor.proveedor " +
            "FROM FacturaProveedor " +
            "WHERE fecha>=#" + Format(desde, FORMATO_FECHA) + "# AND fecha<=#" + Format(hasta, FORMATO_FECHA) + "#"
        ' The section filter applies only when codFiltroSeccion is positive. The store filter is
        ' nested, so it applies only together with a client filter: idCliente -1 with tienda 3
        ' filters nothing.
        If codFiltroSeccion > 0 Then sql = sql + " AND seccion=" & codFiltroSeccion
        If c_DB.idCliente > -1 Then
            sql = sql + " AND FacturaProveedor.idCliente=" & c_DB.idCliente
            If c_DB.tienda > -1 Then
                sql = sql + " AND FacturaProveedor.codTienda=" & c_DB.tienda
            End If
        End If

        ' Grouping by family, section and supplier gives one row per combination.
        ' SumaDeimporte_iva keeps VAT, and SumaDeCoste_uni removes it line by line by dividing by
        ' 1+iva/100, so 121 at iva 21 gives 100.
        sql = sql + " GROUP BY FacturaProveedor.codigo_familia,FacturaProveedor.seccion, FacturaProveedor.proveedor" +
            " ORDER BY FacturaProveedor.seccion"
        Dim dataReader As DataTableReader
        dataReader = c_DB.ConsultaBD_DataTableReader(sql)

        ' With Resume Next a failing statement is skipped and the loop carries on, so a row whose
        ' conversion fails can still be added with that column left empty.
        On Error Resume Next
        While dataReader.Read
            Dim filaDR As DataRow = tablaTemporal.NewRow()
            ' Insertamos los datos obtenidos del data reader en el temporal
            filaDR(NOMBRE_CAMPO_TIPO) = "Pr"
            filaDR(NOMBRE_CAMPO_SECCION) = dataReader("proveedor")
            filaDR(NOMBRE_CAMPO_CODIGOS) = dataReader("seccion") & "-" & dataReader("codigo_familia")
            filaDR(NOMBRE_CAMPO_COSTE) = dataReader("SumaDeCoste_uni")
            filaDR(NOMBRE_CAMPO_PVP) = dataReader("SumaDeimporte_iva")
            filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("SumaDeimporte_iva") - dataReader("SumaDeCoste_uni")
            ' Comparing with False tests for a non-zero cost, since False converts to 0; a zero
            ' cost leaves the percentage column empty and avoids the division. The stored value is
            ' a ratio, not a percentage: 121 / 100 gives 1.21, with margin 21.
            If dataReader("SumaDeCoste_uni") <> False Then
                filaDR(NOMBRE_CAMPO_MARGENPORC) = dataReader("SumaDeimporte_iva") / dataReader("SumaDeCoste_uni")
                filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("SumaDeimporte_iva") - dataReader("SumaDeCoste_uni")
            End If
            ' A null section is passed as -1.
            seccion = ObtenerNombreSeccion(CLng(IIf(IsDBNull(dataReader("seccion")), -1, dataReader("seccion"))), CStr(dataReader("codigo_familia")))
            filaDR(NOMBRE_CAMPO_CLIENTE) = seccion
            tablaTemporal.Rows.Add(filaDR)
        End While
        dataReader.Close()
        On Error GoTo 0

        'Total de las facturas de proveedor del periodo
        sql = "SELECT Sum(FacturaProveedor.coste_uni*FacturaProveedor.uds) AS Total " +
            "FROM FacturaProveedor " +
            "WHERE fecha>=#" + Format(desde, FORMATO_FECHA) + "# AND fecha<=#" + Format(hasta, FORMATO_FECHA) + "#"
        If c_DB.idCliente > -1 Then
            sql = sql + " AND FacturaProveedor.idCliente=" & c_DB.idCliente
            If c_DB.tienda > -1 Then sql = sql + " AND FacturaProveedor.codTienda=" & c_DB.tienda
        End If
        dataReader = c_DB.ConsultaBD_DataTableReader(sql)
        If dataReader.Read Then
            totalMargen = IIf(IsDBNull(dataReader("Total")), 0, dataReader("Total"))
        End If

        'Totales por seccion/familia y proveedor según facturas internas
        sql = "SELECT FacturasInternas.seccion, " +
            "Sum(FacturasInternas.coste_uni*FacturasInternas.uds) AS SumaDeimporte_iva , " +
            "Sum(FacturasInternas.coste_uni*FacturasInternas.uds/(1+FacturasInternas.iva/100) ) AS SumaDeCoste_uni, " +
            "FacturasInternas.codigo_familia, FacturasInternas.proveedor " +
            "FROM FacturasInternas " +
            "WHERE FacturasInternas.fecha>=#" + Format(desde, FORMATO_FECHA) + "# AND fecha<=#" + Format(hasta, FORMATO_FECHA) + "#"
        If codFiltroSeccion > 0 Then sql = sql + " AND seccion=" & codFiltroSeccion
        If c_DB.idCliente > -1 Then
            sql = sql + " AND FacturasInternas.idCliente=" & c_DB.idCliente
            If c_DB.tienda > -1 Then
                sql = sql + " AND FacturasInternas.codTienda=" & c_DB.tienda
            End If
        End If

        sql = sql + " GROUP BY FacturasInternas.codigo_familia,FacturasInternas.seccion, FacturasInternas.proveedor" +
            " ORDER BY FacturasInternas.seccion"
        dataReader = c_DB.ConsultaBD_DataTableReader(sql)

        ' Insertar los valores en la tabla temporal
        On Error Resume Next
        While dataReader.Read
            Dim filaDR As DataRow = tablaTemporal.NewRow()
            ' Insertamos los datos obtenidos del data reader en el temporal
            If LCase(rectificada) = "par" Or
               LCase(rectificada) = "impar" Then 'Para las facturas internas antiguas
                filaDR(NOMBRE_CAMPO_TIPO) = FICHERO_DATOS_FACTURAS_INTERNAS
            Else
                filaDR(NOMBRE_CAMPO_TIPO) = "FI"
            End If
            filaDR(NOMBRE_CAMPO_SECCION) = dataReader("proveedor")
            filaDR(NOMBRE_CAMPO_CODIGOS) = dataReader("seccion") & "-" & dataReader("codigo_familia")
            filaDR(NOMBRE_CAMPO_COSTE) = dataReader("SumaDeCoste_uni")
            filaDR(NOMBRE_CAMPO_PVP) = dataReader("SumaDeimporte_iva")
            filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("SumaDeimporte_iva") - dataReader("SumaDeCoste_uni")
            If dataReader("SumaDeCoste_uni") <> False Then
                filaDR(NOMBRE_CAMPO_MARGENPORC) = dataReader("SumaDeimporte_iva") / dataReader("SumaDeCoste_uni")
                filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("SumaDeimporte_iva") - dataReader("SumaDeCoste_uni")
            End If
            seccion = ObtenerNombreSeccion(CLng(IIf(IsDBNull(dataReader("seccion")), -1, dataReader("seccion"))), CStr(dataReader("codigo_familia")))
            filaDR(NOMBRE_CAMPO_CLIENTE) = seccion
            tablaTemporal.Rows.Add(filaDR)

        End While
        On Error GoTo 0

        'Total de las facturas internas del periodo
        sql = "SELECT Sum(FacturasInternas.coste_uni*FacturasInternas.uds) AS Total " +
            "FROM FacturasInternas " +
            "WHERE fecha>=#" + Format(desde, FORMATO_FECHA) + "# AND fecha<=#" + Format(hasta, FORMATO_FECHA) + "#"
        If c_DB.idCliente > -1 Then
            sql = sql + " AND FacturasInternas.idCliente=" & c_DB.idCliente
            If c_DB.tienda > -1 Then sql = sql + " AND FacturasInternas.codTienda=" & c_DB.tienda
        End If
        dataReader = c_DB.ConsultaBD_DataTableReader(sql)
        If dataReader.Read Then
            ' totalMargen ends as the supplier total plus the internal total, both with VAT, e.g.
            ' 1000 plus 500 gives 1500.
            totalMargen = totalMargen + IIf(IsDBNull(dataReader("Total")), 0, dataReader("Total"))
        End If

        'Totales por sección y vendedor según factura de compra interna, restando las de rectificación
        sql = "SELect proveedor, FacturasInternas.seccion, FacturasInternas.rectificada, " +
            "SUM (IIf(rectificada=-10, (coste_uni*uds/(1+iva/100)),-coste_uni*uds/(1+iva/100))) AS Ventas, " +
            "SUM (IIf(rectificada=-10, (coste_uni*uds),-(coste_uni*uds))) AS VentasIva, " +
            "FacturasInternas.codigo_familia " +
            "FROM FacturasInternas LEFT JOIN Agente ON FacturasInternas.proveedor = Agente.[Código Agente] " +
            "WHERE FacturasInternas.fecha>=#" + Format(desde, FORMATO_FECHA) + "# AND fecha<=#" + Format(hasta, FORMATO_FECHA) + "#"
        If codFiltroSeccion > 0 Then sql = sql + " AND seccion=" & codFiltroSeccion
        If c_DB.idCliente > -1 Then
            sql = sql + " AND FacturasInternas.idCliente=" & c_DB.idCliente & " AND Agente.idCliente=" & c_DB.idCliente
            If c_DB.tienda > -1 Then
                sql = sql + " AND FacturasInternas.codTienda=" & c_DB.tienda & " AND Agente.idTienda=" & c_DB.tienda
            End If
        End If

        sql = sql + " GROUP BY FacturasInternas.codigo_familia, proveedor,FacturasInternas.seccion, FacturasInternas.rectificada" +
            " ORDER BY FacturasInternas.seccion"
        dataReader = c_DB.ConsultaBD_DataTableReader(sql)

        On Error Resume Next
        While dataReader.Read
            Dim filaDR As DataRow = tablaTemporal.NewRow()
            ' Insertamos los datos obtenidos del data reader en el temporal
            filaDR(NOMBRE_CAMPO_TIPO) = "FV"
            filaDR(NOMBRE_CAMPO_SECCION) = dataReader("proveedor")
            filaDR(NOMBRE_CAMPO_CODIGOS) = dataReader("seccion") & "-" & dataReader("codigo_familia")
            ' A null rectificada is read as 0 and takes the negated branch, matching the SQL,
            ' where a null fails rectificada=-10.
            Dim rectificadaFila As String = IIf(IsDBNull(dataReader("rectificada")), "0", dataReader("rectificada"))
            If rectificadaFila = "-10" Then
                filaDR(NOMBRE_CAMPO_COSTE) = dataReader("Ventas")
                filaDR(NOMBRE_CAMPO_PVP) = dataReader("VentasIva")
                filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("VentasIva") - dataReader("Ventas")
                If dataReader("Ventas") <> False Then
                    filaDR(NOMBRE_CAMPO_MARGENPORC) = dataReader("VentasIva") / dataReader("Ventas")
                    filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("VentasIva") - dataReader("Ventas")
                End If
            Else 'Para las que pueden ser negativas
                ' The SQL already made these sums negative, so they are stored as they come.
                ' For example, a VentasIva of -20 is stored as -20.
                filaDR(NOMBRE_CAMPO_COSTE) = dataReader("Ventas")
                filaDR(NOMBRE_CAMPO_PVP) = dataReader("VentasIva")
                filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("VentasIva") - dataReader("Ventas")
                If dataReader("Ventas") <> False Then
                    ' Both sums are negative here, so their ratio is positive and is negated to
                    ' mark the row: Ventas -100 and VentasIva -121 give margin -21 and a stored
                    ' ratio of -1.21.
                    filaDR(NOMBRE_CAMPO_MARGENPORC) = -(dataReader("VentasIva") / dataReader("Ventas"))
                    filaDR(NOMBRE_CAMPO_MARGEN) = dataReader("VentasIva") - dataReader("Ventas")
                End If
            End If
            seccion = ObtenerNombreSeccion(CLng(IIf(IsDBNull(dataReader("seccion")), -1, dataReader("seccion"))), CStr(dataReader("codigo_familia")))
            filaDR(NOMBRE_CAMPO_CLIENTE) = seccion
            tablaTemporal.Rows.Add(filaDR)
        End While
        dataReader.Close()

        ' Update sends the added rows through the builder's insert command. The table, builder and
        ' adapter are then disposed because the rest of the work is done in SQL.
        adTemp.Update(tablaTemporal)
        tablaTemporal.Dispose()
        scbTemp.Dispose()
        adTemp.Dispose()

        'Ahora a sacar los datos de la tabla temporal a una tabla definitiva
        sql = "INSERT INTO " + TABLA_CONTROL_MELDETEC +
            " (" + NOMBRE_CAMPO_TIPO + "," +
             NOMBRE_CAMPO_SECCION + "," +
             NOMBRE_CAMPO_CODIGOS + "," +
             NOMBRE_CAMPO_COSTE + "," +
             NOMBRE_CAMPO_PVP + "," +
             NOMBRE_CAMPO_MARGEN + "," +
             NOMBRE_CAMPO_MARGENPORC + "," +
             NOMBRE_CAMPO_CODCIA + "," +
             NOMBRE_CAMPO_EMPRESA + "," +
             NOMBRE_CAMPO_DESDE + "," +
             NOMBRE_CAMPO_HASTA + "," +
             NOMBRE_CAMPO_FECHAGENERACION + "," +
             NOMBRE_CAMPO_MARGENRENTABILIDAD + "," +
             NOMBRE_CAMPO_MARGENRIESGO + ")" +
             " SELECT " + NOMBRE_CAMPO_TIPO + "," +
             NOMBRE_CAMPO_SECCION + "," +
             NOMBRE_CAMPO_CODIGOS + "," +
             NOMBRE_CAMPO_COSTE + "," +
             NOMBRE_CAMPO_PVP + "," +
             NOMBRE_CAMPO_MARGEN + "," +
             NOMBRE_CAMPO_MARGENPORC + ", '" & Replace(cCiudadActual, "'", "''") & "'," &
             " '" & Replace(cEmpresaActual, "'", "''") & "'," &
             " '" & desde.ToShortDateString & "'," &
             " '" & hasta.ToShortDateString & "'," &
             " now()," & totalMargen.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
             " -1 FROM ProductosTemp"

        ' The INSERT runs on the connection opened at the start, which is closed only after it
        ' succeeds.
        comando = New OleDbCommand(sql, miConexion)
        comando.ExecuteNonQuery()
        miConexion.Close()
    End Sub
End Class
