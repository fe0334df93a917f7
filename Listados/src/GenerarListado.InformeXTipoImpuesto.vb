' Builds a tax-type summary listing for the period desde to hasta. It fills a DataTable from the
' listing database, then adds rows to it from a series of queries over Abonos, Fras and
' ServiciosOVentas, each grouped by codigoIva and FactorRE_Iva. Each query's loop gives its rows a
' group label and a text tag in ColTotalFDto, and adds into local running totals. The filters and
' flags idCliente, tienda, sustituirConsulta and conRE come from class members, and the loops also
' set the members RecEquiv and tieneRecEquiv. At the end the added rows are inserted through the
' adapter and one summary row with the net totals goes into TablaResumenImpuestos, all over one
' connection that the outer Finally closes.
Imports System.Data.OleDb
Imports Utilidades.Extensiones
Imports Comprobaciones.Conversiones

Partial Public Class GenerarListado

#Region "Informes Varios"

    ''' <summary>
    ''' Takes no parameters, so the date range, filters and flags must be set on the instance before
    ''' calling. It ends either by completing or by an exception, and in both cases the Finally
    ''' blocks still dispose the objects and close the connection.
    ''' </summary>
    Public Sub CrearListadoInformeXTipoImpuesto()

        ' TotalAbono and TotalFra hold the base cells of the credit-side and invoice-side rows.
        ' The summary row stores TotalAbono minus TotalFra.
        Dim TotalAbono As Double = 0
        Dim TotalFra As Double = 0
        ' TotalComAbono and TotalComFra hold dto amounts on each side, plus BI or importeRE in
        ' some sections. The summary row stores TotalComAbono minus TotalComFra.
        Dim TotalComAbono As Double = 0
        Dim TotalComFra As Double = 0
        ' TotalRE changes only in the four TotBI-guarded loops, where it rises or falls by BI.
        Dim TotalRE As Double = 0
        Dim sql As String
        Dim cmd As OleDbCommand

        ' Opened outside both Try blocks, so the outer Finally closes it even if building the
        ' adapter or the builder fails.
        Dim CDBListados = AbrirConexionBDListados()
        Try
        ComprobarFormatosDecimalesPuntoComa(CDBListados)

        'Creamos la tabla con la consulta para el informe
        Dim DataSetIvaFactura As New System.Data.DataTable
        ' Fill loads the table's columns and existing rows in the Unchanged state, so the later
        ' Update sends only the rows this method adds.
        Dim DataAdapter As New OleDbDataAdapter(RellenarInformeIva, CDBListados)
        ' The builder derives its insert command from the adapter's select, and
        ' GetInsertCommand(True) names the parameters after the columns. It must be assigned
        ' before the Update at the end, since new rows need an insert command.
        Dim cb As New OleDbCommandBuilder(DataAdapter)
        Try
        DataAdapter.InsertCommand = cb.GetInsertCommand(True)
        DataAdapter.Fill(DataSetIvaFactura)

        'Primero añadimos abonos positivos
        sql = _
            "select count(*) as NumRegistros, codigoIva, FactorRE_Iva from Abonos " &
            "INNER JOIN IvasAplicadosAbonos on abonos.idabono = IvasAplicadosAbonos.idAbono " &
            "where sustituidoPorFra = true and fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        ' A value of -1 or lower means no client filter. tienda is only checked inside this
        ' branch, so a shop filter is never added without a client filter.
        If idCliente > -1 Then
            sql = sql & " and Abonos.idCliente = " & idCliente & " or sustitutoVenta.idCliente = " & idCliente
            If tienda > -1 Then
                sql = sql + " and Abonos.tienda = " & tienda & " or sustitutoVenta.tienda = " & tienda
            End If
        End If
        ' Grouping makes each reader row one combination of codigoIva and FactorRE_Iva, so the
        ' listing gets one row per combination rather than one per document.
        sql = sql + " group by codigoIva, FactorRE_Iva"

        ' Each reader is closed before the variable is reused for the next query, so only one is
        ' open at a time.
        Dim drReader As DataTableReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            Dim fila As DataRow = DataSetIvaFactura.NewRow
            ' An empty group name keeps these rows in the first block, while later sections use
            ' "Abonos", "Facturas" and "Recargo".
            fila.Item(NombreColumnaGrupoListados) = ""
            fila.Item(ColFechaListados) = FechaInfoSimple
            fila.Item(ColFamiliaListados) = TextoImpuesto & " " & drReader.Item("codigoIva") & "%"
            fila.Item(ColNumFraListados) = drReader.Item("codigoIva")
            ' Writes the discounted base first and overwrites it when FactorRE_Iva is False. With
            ' baseImponible 100 and dto 10 the cell holds 90, or 100 when FactorRE_Iva is False.
            fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - drReader.Item("dto")
            If drReader.Item("FactorRE_Iva") = False Then fila.Item(ColTotalLinBI) = drReader.Item("baseImponible")
            fila.Item(ColTotalLinImpte) = drReader.Item("importeIva")
            ' ColTotalFDto tags the row's source; it is "-" here, and the next section uses "Abono
            ' (serv)".
            fila.Item(ColTotalFDto) = "-"

            DataSetIvaFactura.Rows.Add(fila)

            ' Adds the cell value just chosen, so the total follows the same 90-or-100 choice,
            ' while the full dto of 10 goes to TotalComAbono either way.
            TotalAbono += fila.Item(ColTotalLinBI)
            TotalComAbono += drReader.Item("dto")
        End While

        drReader.Close()

        ' Same query text as the first section; only the client condition and the tag differ.
        sql = _
            "select count(*) as NumRegistros, codigoIva, FactorRE_Iva from Abonos " &
            "INNER JOIN IvasAplicadosAbonos on abonos.idabono = IvasAplicadosAbonos.idAbono " &
            "where sustituidoPorFra = true and fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        If idCliente > -1 Then
            ' Adds IsNull(Abonos.idCliente) = true to the client condition, so Abonos rows with no
            ' client also count toward this section.
            sql = sql & " and IsNull(Abonos.idCliente) = true or Abonos.idCliente = " & idCliente & " or sustitutoVenta.idCliente = " & idCliente
            If tienda > -1 Then
                sql = sql + " and Abonos.tienda = " & tienda & " or sustitutoVenta.tienda = " & tienda
            End If
        End If

        sql = sql + " group by codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            Dim fila As DataRow = DataSetIvaFactura.NewRow
            fila.Item(NombreColumnaGrupoListados) = ""
            fila.Item(ColFechaListados) = FechaInfoSimple
            fila.Item(ColFamiliaListados) = TextoImpuesto & " " & drReader.Item("codigoIva") & "%"
            fila.Item(ColNumFraListados) = drReader.Item("codigoIva")
            fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - drReader.Item("dto")
            If drReader.Item("FactorRE_Iva") = False Then fila.Item(ColTotalLinBI) = drReader.Item("baseImponible")
            fila.Item(ColTotalLinImpte) = drReader.Item("importeIva")
            fila.Item(ColTotalFDto) = "Abono (serv)"

            DataSetIvaFactura.Rows.Add(fila)

            TotalAbono += fila.Item(ColTotalLinBI)
            TotalComAbono += drReader.Item("dto")
        End While

        drReader.Close()

        'Primero las rectificativas de servicios
        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = true and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        ' Replace changes every occurrence, so the FROM table, the join and the column prefixes
        ' all switch to ServiciosOVentasHist together.
        If sustituirConsulta Then sql = sql.Replace("ServiciosOVentas", "ServiciosOVentasHist")

        If idCliente > -1 Then
            sql = sql & " and Fras.idCliente = " & idCliente & " or Fras.idClienteFactura = " & idCliente
            If tienda > -1 Then
                sql = sql + " and Fras.tienda = " & tienda & " or Fras.tiendaFra = " & tienda
            End If
        End If

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            Dim fila As DataRow = DataSetIvaFactura.NewRow
            ' IIf evaluates both branches before choosing. A null tipo counts as "F", and any
            ' other value takes the negated branch below.
            Dim tipo As String = IIf(IsDBNull(drReader.Item("tipo")), "F", drReader.Item("tipo"))
            fila.Item(NombreColumnaGrupoListados) = ""
            fila.Item(ColFechaListados) = FechaInfoSimple
            fila.Item(ColFamiliaListados) = TextoImpuesto & " " & drReader.Item("codigoIva")
            fila.Item(ColNumFraListados) = drReader.Item("codigoIva")
            ' "F" amounts are added as they are. For any other tipo each amount is negated:
            ' baseImponible 100 and dto 10 with FactorRE_Iva True give a cell of -90 and lower
            ' TotalComAbono by 10.
            If tipo = "F" Then
                fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - drReader.Item("dto")
                If drReader.Item("FactorRE_Iva") = False Then fila.Item(ColTotalLinBI) = drReader.Item("baseImponible")
                fila.Item(ColTotalLinImpte) = drReader.Item("importeIva")
                TotalComAbono += drReader.Item("dto")
            Else
                fila.Item(ColTotalLinBI) = -(drReader.Item("baseImponible") - drReader.Item("dto"))
                If drReader.Item("FactorRE_Iva") = False Then fila.Item(ColTotalLinBI) = -drReader.Item("baseImponible")
                fila.Item(ColTotalLinImpte) = -drReader.Item("importeIva")
                TotalComAbono -= drReader.Item("dto")
            End If
            fila.Item(ColTotalFDto) = "Rectif. lecturas"

            DataSetIvaFactura.Rows.Add(fila)

            ' Adds the signed cell, so rows whose tipo is not "F" lower TotalAbono.
            TotalAbono += fila.Item(ColTotalLinBI)
        End While

        drReader.Close()

        'Después las rectificativas de productos 
        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = true and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        ' With sustituirConsulta this section reads Fras rows whose flag is false instead of true.
        ' Unlike the previous section, the table name is left as it is.
        If sustituirConsulta Then sql = sql.Replace("Fras.abonoRectificativoEnRemesa = true", "Fras.abonoRectificativoEnRemesa = false")

        If idCliente > -1 Then
            ' Filters on facturaraCliente here, not on Fras.idCliente.
            sql = sql & " and facturaraCliente = " & idCliente & " or Fras.idClienteFactura = " & idCliente
            If tienda > -1 Then
                sql = sql + " and Fras.tienda = " & tienda & " or Fras.tiendaFra = " & tienda
            End If
        End If

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            Dim fila As DataRow = DataSetIvaFactura.NewRow
            Dim tipo As String = IIf(IsDBNull(drReader.Item("tipo")), "F", drReader.Item("tipo"))
            fila.Item(NombreColumnaGrupoListados) = ""
            fila.Item(ColFechaListados) = FechaInfoSimple
            fila.Item(ColFamiliaListados) = TextoImpuesto & " " & drReader.Item("codigoIva")
            fila.Item(ColNumFraListados) = drReader.Item("codigoIva")
            If tipo = "F" Then
                fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - drReader.Item("dto")
                If drReader.Item("FactorRE_Iva") = False Then fila.Item(ColTotalLinBI) = drReader.Item("baseImponible")
                fila.Item(ColTotalLinImpte) = drReader.Item("importeIva")
                TotalComAbono += drReader.Item("dto")
            Else
                fila.Item(ColTotalLinBI) = -(drReader.Item("baseImponible") - drReader.Item("dto"))
                If drReader.Item("FactorRE_Iva") = False Then fila.Item(ColTotalLinBI) = -drReader.Item("baseImponible")
                fila.Item(ColTotalLinImpte) = -drReader.Item("importeIva")
                TotalComAbono -= drReader.Item("dto")
            End If
            fila.Item(ColTotalFDto) = "Rectif. productos"

            DataSetIvaFactura.Rows.Add(fila)

            TotalAbono += fila.Item(ColTotalLinBI)
        End While

        drReader.Close()

        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = false and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        If idCliente > -1 Then
            ' Each OR pair is wrapped in parentheses so it joins the date range as a single
            ' condition under AND.
            sql = sql & " and (Fras.idCliente = " & idCliente & " or Fras.idClienteFactura = " & idCliente & ")"
            If tienda > -1 Then
                sql = sql + " and (Fras.tienda = " & tienda & " or Fras.tiendaFra = " & tienda & ")"
            End If
        End If

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            ' Groups whose TotBI is null, zero or negative add no row and leave RecEquiv and all
            ' totals unchanged.
            If Not IsDBNull(drReader.Item("TotBI")) Then
                If drReader.Item("TotBI") > 0 Then
                    RecEquiv = True
                    Dim fila As DataRow = DataSetIvaFactura.NewRow
                    ' Tot starts from Total, and with conRE it drops by one per grouped record.
                    ' Total 121 with NumRegistros 1 gives Tot 120; without conRE Tot stays 121.
                    Dim Tot As Double = drReader.Item("Total")
                    If conRE Then
                        Tot -= drReader.Item("NumRegistros")
                    End If
                    ' Passes Total (0 when it is null) and Tot to PrecioSinIva. The result BI
                    ' fills the amount cell and moves both TotalComAbono and TotalRE.
                    Dim BI As Double = PrecioSinIva(IIf(IsDBNull(drReader.Item("Total")), 0, drReader.Item("Total")), Tot)
                    fila.Item(NombreColumnaGrupoListados) = ""
                    fila.Item(ColFechaListados) = FechaInfoSimple
                    ' ColNumFraListados is 0 here, whereas the other sections store codigoIva in
                    ' it; the rate goes in ColTotalLinPIva instead.
                    fila.Item(ColNumFraListados) = 0
                    fila.Item(ColFamiliaListados) = "IVA " & codigoIva(drReader.Item("codigoIva")) & "%"
                    fila.Item(ColTotalLinPIva) = codigoIva(drReader.Item("codigoIva"))
                    ' With conRE the base cell is baseImponible minus BI; without conRE it is
                    ' baseImponible as it is.
                    fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - BI
                    If Not conRE Then fila.Item(ColTotalLinBI) = drReader.Item("baseImponible")
                    fila.Item(ColTotalLinImpte) = BI
                    fila.Item(ColTotalFDto) = "-"

                    DataSetIvaFactura.Rows.Add(fila)

                    TotalComAbono += BI
                    TotalRE += BI
                End If
            End If
        End While

        drReader.Close()

        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = false and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        ' Same query as the section above, but this loop files its rows under "Abonos" and negates
        ' them.
        If idCliente > -1 Then
            sql = sql & " and Fras.idCliente = " & idCliente & " or Fras.idClienteFactura = " & idCliente
            If tienda > -1 Then
                sql = sql + " and Fras.tienda = " & tienda & " or Fras.tiendaFra = " & tienda
            End If
        End If

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            If Not IsDBNull(drReader.Item("TotBI")) Then
                If drReader.Item("TotBI") > 0 Then
                    RecEquiv = True
                    Dim fila As DataRow = DataSetIvaFactura.NewRow
                    Dim Tot As Double = drReader.Item("Total")
                    If conRE Then
                        Tot -= drReader.Item("NumRegistros")
                    End If
                    Dim BI As Double = PrecioSinIva(IIf(IsDBNull(drReader.Item("Total")), 0, drReader.Item("Total")), Tot)
                    fila.Item(NombreColumnaGrupoListados) = "Abonos"
                    fila.Item(ColFechaListados) = FechaInfoSimple
                    fila.Item(ColNumFraListados) = 0
                    fila.Item(ColFamiliaListados) = "IVA " & codigoIva(drReader.Item("codigoIva")) & "%"
                    fila.Item(ColTotalLinPIva) = codigoIva(drReader.Item("codigoIva"))
                    ' Everything is negated here: baseImponible 100 and BI 21 with conRE give a
                    ' base cell of -79 and an amount of -21, and both totals drop by 21.
                    fila.Item(ColTotalLinBI) = -(drReader.Item("baseImponible") - BI)
                    If Not conRE Then fila.Item(ColTotalLinBI) = -drReader.Item("baseImponible")
                    fila.Item(ColTotalLinImpte) = -BI
                    fila.Item(ColTotalFDto) = "Facturación serv negs"

                    DataSetIvaFactura.Rows.Add(fila)

                    TotalComAbono -= BI
                    TotalRE -= BI
                End If
            End If
        End While

        drReader.Close()

        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = false and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        If idCliente > -1 Then
            ' Filters on facturaraCliente, as the section at 163 does, and otherwise repeats the
            ' negating loop above.
            sql = sql & " and facturaraCliente = " & idCliente & " or Fras.idClienteFactura = " & idCliente
            If tienda > -1 Then
                sql = sql + " and Fras.tienda = " & tienda & " or Fras.tiendaFra = " & tienda
            End If
        End If

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            If Not IsDBNull(drReader.Item("TotBI")) Then
                If drReader.Item("TotBI") > 0 Then
                    RecEquiv = True
                    Dim fila As DataRow = DataSetIvaFactura.NewRow
                    Dim Tot As Double = drReader.Item("Total")
                    If conRE Then
                        Tot -= drReader.Item("NumRegistros")
                    End If
                    Dim BI As Double = PrecioSinIva(IIf(IsDBNull(drReader.Item("Total")), 0, drReader.Item("Total")), Tot)
                    fila.Item(NombreColumnaGrupoListados) = "Abonos"
                    fila.Item(ColFechaListados) = FechaInfoSimple
                    fila.Item(ColNumFraListados) = 0
                    fila.Item(ColFamiliaListados) = "IVA " & codigoIva(drReader.Item("codigoIva")) & "%"
                    fila.Item(ColTotalLinPIva) = codigoIva(drReader.Item("codigoIva"))
                    fila.Item(ColTotalLinBI) = -(drReader.Item("baseImponible") - BI)
                    If Not conRE Then fila.Item(ColTotalLinBI) = -drReader.Item("baseImponible")
                    fila.Item(ColTotalLinImpte) = -BI
                    fila.Item(ColTotalFDto) = "Facturación serv negs"

                    DataSetIvaFactura.Rows.Add(fila)

                    TotalComAbono -= BI
                    TotalRE -= BI
                End If
            End If
        End While

        drReader.Close()

        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = false and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        ' Same query and filter as the section at 208, but these rows go under "Abonos" tagged
        ' "Abono (serv)", with BI added as a positive amount.
        If idCliente > -1 Then
            sql = sql & " and (Fras.idCliente = " & idCliente & " or Fras.idClienteFactura = " & idCliente & ")"
            If tienda > -1 Then
                sql = sql + " and (Fras.tienda = " & tienda & " or Fras.tiendaFra = " & tienda & ")"
            End If
        End If

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            If Not IsDBNull(drReader.Item("TotBI")) Then
                If drReader.Item("TotBI") > 0 Then
                    RecEquiv = True
                    Dim fila As DataRow = DataSetIvaFactura.NewRow
                    Dim Tot As Double = drReader.Item("Total")
                    If conRE Then
                        Tot -= drReader.Item("NumRegistros")
                    End If
                    Dim BI As Double = PrecioSinIva(IIf(IsDBNull(drReader.Item("Total")), 0, drReader.Item("Total")), Tot)
                    fila.Item(NombreColumnaGrupoListados) = "Abonos"
                    fila.Item(ColFechaListados) = FechaInfoSimple
                    fila.Item(ColNumFraListados) = 0
                    fila.Item(ColFamiliaListados) = "IVA " & codigoIva(drReader.Item("codigoIva")) & "%"
                    fila.Item(ColTotalLinPIva) = codigoIva(drReader.Item("codigoIva"))
                    fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - BI
                    If Not conRE Then fila.Item(ColTotalLinBI) = drReader.Item("baseImponible")
                    fila.Item(ColTotalLinImpte) = BI
                    fila.Item(ColTotalFDto) = "Abono (serv)"

                    DataSetIvaFactura.Rows.Add(fila)

                    TotalComAbono += BI
                    TotalRE += BI
                End If
            End If
        End While

        drReader.Close()

        'ahora las facturas
        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = false and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        ' Only facturaraCliente and Fras.tienda are checked here, with no OR alternatives.
        If idCliente > -1 Then
            sql += " and facturaraCliente = " & idCliente
            If tienda > -1 Then
                sql = sql + " and Fras.tienda = " & tienda
            End If
        End If

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            Dim fila As DataRow = DataSetIvaFactura.NewRow
            fila.Item(NombreColumnaGrupoListados) = "Facturas"
            fila.Item(ColFechaListados) = FechaInfoSimple
            fila.Item(ColFamiliaListados) = TextoImpuesto & " " & drReader.Item("codigoIva") & "%"
            fila.Item(ColNumFraListados) = drReader.Item("codigoIva")
            fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - drReader.Item("dto")
            fila.Item(ColTotalLinImpte) = drReader.Item("importeIva")
            fila.Item(ColTotalFDto) = "Factura servicios"

            DataSetIvaFactura.Rows.Add(fila)

            ' Invoice rows feed TotalFra and TotalComFra, which are later subtracted from the
            ' credit-side totals.
            TotalFra += fila.Item(ColTotalLinBI)
            TotalComFra += drReader.Item("dto")
        End While

        drReader.Close()

        ' This section and the next add no client or shop filter, so they cover every Fras row in
        ' the date range with the flag false.
        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = false and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            Dim fila As DataRow = DataSetIvaFactura.NewRow
            fila.Item(NombreColumnaGrupoListados) = "Facturas"
            fila.Item(ColFechaListados) = FechaInfoSimple
            fila.Item(ColFamiliaListados) = TextoImpuesto & " " & drReader.Item("codigoIva") & "%"
            fila.Item(ColNumFraListados) = drReader.Item("codigoIva")
            ' Also takes importeRE off the base: baseImponible 100, dto 10 and importeRE 5 give
            ' 85.
            fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - drReader.Item("dto") - drReader.Item("importeRE")
            fila.Item(ColTotalLinImpte) = drReader.Item("importeIva")
            fila.Item(ColTotalFDto) = "Factura servicios"

            DataSetIvaFactura.Rows.Add(fila)

            TotalFra += fila.Item(ColTotalLinBI)
            TotalComFra += drReader.Item("dto")
        End While

        drReader.Close()

        sql = "select count(*) as NumRegistros, Fras.codigoIva, " &
            "FactorRE_Iva, " &
            "sum(Fras.baseImponible - Fras.dto) AS TotBI, " &
            "Sum(ServiciosOVentas.cantidad * (Fras.baseImponible - Fras.dto)) as Total " &
            "from ServiciosOVentas " &
            "INNER JOIN Fras ON ServiciosOVentas.idFra = Fras.idFra " &
            "where Fras.abonoRectificativoEnRemesa = false and Fras.fecha >= {d '" & Format(desde, FormatFechaBD) & "'} and Fras.fecha <= {d '" & Format(hasta, FormatFechaBD) & "'}"

        sql = sql + " group by Fras.codigoIva, FactorRE_Iva"

        drReader = ConsultaBD_DataTableReader(sql)

        While drReader.Read
            ' Set to True as soon as this query returns any row, whatever the amounts.
            tieneRecEquiv = True
            Dim fila As DataRow = DataSetIvaFactura.NewRow
            fila.Item(NombreColumnaGrupoListados) = "Recargo"
            ' These rows carry "-" in the date column instead of FechaInfoSimple, and the RE
            ' percentage goes in the family text and the number column.
            fila.Item(ColFechaListados) = "-"
            fila.Item(ColFamiliaListados) = "RE " & drReader.Item("porcentajeRE") & "%"
            fila.Item(ColNumFraListados) = drReader.Item("porcentajeRE")
            fila.Item(ColTotalLinBI) = drReader.Item("baseImponible") - drReader.Item("dto") - drReader.Item("importeRE")
            fila.Item(ColTotalLinImpte) = drReader.Item("importeRE")
            fila.Item(ColTotalFDto) = "Factura"

            DataSetIvaFactura.Rows.Add(fila)

            TotalFra += fila.Item(ColTotalLinBI)
            ' Adds importeRE, not dto, to TotalComFra, so it lowers the summary's last value.
            TotalComFra += drReader.Item("importeRE")
        End While

        drReader.Close()

        ' Runs once after every section, sending through the insert command all rows added since
        ' Fill.
        DataAdapter.Update(DataSetIvaFactura)

        ' The dates are written as short date strings, and the numbers are joined into the text.
        ' TotalAbono 90 and TotalFra 300 store -210; TotalComAbono 10 and TotalComFra 25 store
        ' -15.
        sql = "INSERT into " & TablaResumenImpuestos & " (" & CamposResumenImpuestos & ") values ('" &
            TipoResumenImpuestos & "', '" & desde.ToShortDateString() & "', '" & hasta.ToShortDateString() &
            "', " & (TotalAbono - TotalFra) & ", " & TotalRE & ", " & (TotalComAbono - TotalComFra) & ")"

        ' Runs on the same connection as the adapter, before either Finally releases anything.
        cmd = New OleDbCommand(sql, CDBListados)
        cmd.ExecuteNonQuery()

        Finally
        ' The inner Finally frees the table, the builder and the adapter first, and then the outer
        ' Finally closes the connection they used.
        DataSetIvaFactura.Dispose()
        cb.Dispose()
        DataAdapter.Dispose()
        End Try
        Finally
        CDBListados.Close()
        End Try

    End Sub

#End Region

End Class
