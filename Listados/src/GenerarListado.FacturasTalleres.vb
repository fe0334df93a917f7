' Builds the rows of a workshop-document listing for the range desde to hasta and stores them in
' Me.listaResultado. A header query selects the documents of the table chosen by tipoVenta. For
' each header, calcularIva runs, then a line query joined to tmpIvas yields one DatosListados per
' line, while four running totals collect line amounts by tmpIvas impo1 code. A separate query
' sums importeOrden into n. For facturasTaller both passes repeat over the payroll tables, and a
' final loop stamps company data, title, dates and all totals onto every row.
Imports System.Data.SqlClient
Imports System.IO.TextWriter
Imports System.IO.File
Imports Utilidades.Varios
Imports Utilidades.TratarImagenes
Imports ConexionBD.ConexionBD

Partial Public Class GenerarListado


    ''' <summary>
    ''' Reads shared state (tipoVenta, TituloListado, desde, hasta, formatoFecha, ckTicket,
    ''' idImpresora, company fields) and returns nothing; its only output is the list assigned to
    ''' Me.listaResultado at the end.
    ''' </summary>
    Public Sub CrearListadoFacturasTalleres()

        ' This local list shadows the field of the same name and is only published once every row
        ' carries its totals.
        Dim listaResultado As New List(Of DatosListados)
        ' These running totals start at zero and grow only inside the line loops, from each line's
        ' Numerico4.
        Dim imponibleTGeneral As Double = 0
        Dim ivaTGeneral As Double = 0
        Dim consulta As String

        ' These are the default tables and title. TituloListado replaces the title only when
        ' non-empty, and the Select Case below overwrites it for the three listed types, so a
        ' custom title survives only for other tipoVenta values.
        Dim tabla As String = TABLA_TALLERES
        Dim tablaL As String = TABLA_LINEAS_TALLERES
        Dim orden As String = "Fichas de Taller"
        If TituloListado.Length > 0 Then
            orden = TituloListado
        End If

        Select Case tipoVenta
            Case TiposTicket.facturasRectificativas
                tabla = TABLA_TICKETS
                tablaL = TABLA_LINEAS_TICKETS
                orden = "Facturas Rectificativas"
            Case TiposTicket.alternativo
                tabla = TABLA_ALTERNATIVO
                tablaL = TABLA_LINEAS_ALTERNATIVO
                orden = "Alternativos"
            Case TiposTicket.facturasTaller
                tabla = TABLA_FACTURAS_TALLERES
                tablaL = TABLA_LINEAS_TALLERES
                orden = "Fichas de Taller"
        End Select

        ' The header query keeps rows with calculado = 1 and eliminado = 0 whose fecha3 lies in
        ' the inclusive BETWEEN range, with quoted dates formatted by formatoFecha. The LEFT JOIN
        ' keeps documents without a supplier, whose null rProveedor later becomes an empty string.
        consulta = "SELECT 0 as marca, " & tabla & ".idTrabajoTaller, " & tabla & ".fecha3 as rFecha, " & tabla & ".modeloVehiculo as rVehiculo, " & tabla & ".Texto1 as rNombreCliente, " &
        tabla & ".matricula as rMatricula, " & tabla & ".numBastidor, " & tabla & ".fecha as rEntrada, " & tabla & ".campoBool8 as facturada, " & tabla & ".fechaSalida as rSalida, " & tabla & ".numero1 as rKM, " &
         tabla & ".importeOrden as rImporteTotal, fechaIva as rFechaIva, " & TABLA_PROVEEDORES & ".nombreComercial as rProveedor, " & tabla & ".numero2, " &
        tabla & ".pvpDescuento FROM " & tabla & " LEFT JOIN " & TABLA_PROVEEDORES & " on " & tabla & ".idProveedor = " & TABLA_PROVEEDORES & ".idProveedor WHERE " &
        tabla & ".calculado = 1 AND " & tabla & ".eliminado = 0 AND fecha3 BETWEEN '" & Format(desde, formatoFecha) & "' AND '" & Format(hasta, formatoFecha) & "'"

        Dim imponibleT As Double = 0
        Dim imponibleA As Double = 0


        Dim dr As DataTableReader
        ' This holds the total of importeOrden across the filtered documents and is filled only by
        ' the separate sum queries.
        Dim n As Long = 0


        ' Splices campoBool7 = 1 in just before the eliminado test. This relies on that exact text
        ' being in the query, and every later query gets the same splice so all passes filter
        ' alike.
        If ckTicket Then consulta = consulta.Replace(tabla & ".eliminado = 0", "campoBool7 = 1 AND " & tabla & ".eliminado = 0")

        ' A value of -1 or lower means no filter; otherwise only documents whose Numero13 equals
        ' idImpresora are kept. Later queries repeat the test so the sums cover the same rows as
        ' the detail.
        If idImpresora > -1 Then
            consulta = consulta & " AND " & tabla & ".Numero13 = " & idImpresora

        End If

        dr = conexion.ConsultaBD_DataTableReader(consulta)
        While dr.Read()
            ' calcularIva runs for this document before the line query that joins tmpIvas, and its
            ' string is copied to Texto23 of each of the document's lines.
            Dim tiposIva As String = calcularIva(tipoVenta, dr("idTrabajoTaller"))


            ' The line query joins each line with calculado = 1 to tmpIvas on its tax type, so a
            ' line whose tipoIva has no tmpIvas row is not listed. The CROSS JOIN repeats each
            ' line once per row of TABLA_EMPRESA.
            consulta = "SELECT tmpIvas.impo1 as baseImponible, tmpIvas.iva1 as tipoIva, " & tablaL & ".codigoArticulo, codigo, tmpIvas.cuota1 as iValor, " &
                                "descuentoLinea , dtoPpago , importeDtoPpago, " & tablaL & ".cantidad as cantidad, " & tablaL & ".importeLinea as total from " & tablaL &
                                    " JOIN tmpIvas ON " & tablaL & ".tipoIva = tmpIvas.iva1 CROSS JOIN " & TABLA_EMPRESA &
                                    " WHERE " & tablaL & ".calculado = 1 AND " & tablaL & ".idTrabajoTaller = " & dr("idTrabajoTaller")

            Dim drL As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)

            While drL.Read()
                Dim d As New DatosListados
                d.Fecha3 = dr("rFecha")
                d.Texto15 = dr("idTrabajoTaller")
                d.Texto2 = IIf(IsDBNull(dr("rVehiculo")), "", dr("rVehiculo"))
                ' An empty client name shows as SIN NOMBRE. Mid below keeps at most the first 120
                ' characters of the article code.
                d.Texto4 = IIf(dr("rNombreCliente") = "", "SIN NOMBRE", dr("rNombreCliente"))
                d.Texto3 = Mid(drL("codigoArticulo"), 1, 120)


                ' For an invoiced document, total already includes tax: total 121 and iValor 21
                ' give base 100, tax 21, total 121. Otherwise total is taken as the base, so the
                ' same numbers give 121, 21 and 142.
                d.Numerico2 = drL("total") - drL("iValor")
                d.Numerico3 = drL("iValor")
                d.Numerico4 = drL("total")
                If dr("facturada") = False Then
                    d.Numerico2 = drL("total")
                    d.Numerico4 = drL("total") + drL("iValor")
                End If
                d.Texto5 = IIf(IsDBNull(dr("rProveedor")), "", dr("rProveedor"))
                d.Numerico20 = dr("pvpDescuento")
                d.Numerico21 = dr("numero2")
                d.Texto6 = dr("rMatricula")
                If Not IsDBNull(dr("numBastidor")) Then
                    ' nombreVehiculo is only reloaded when numBastidor is present. Otherwise
                    ' Texto11 is left blank.
                    CargarDatosVehiculo(dr("numBastidor"))
                    d.Texto11 = nombreVehiculo
                Else
                    d.Texto11 = ""
                End If

                d.Texto20 = IIf(IsDBNull(drL("descuentoLinea")), "", drL("descuentoLinea"))
                d.Texto21 = IIf(IsDBNull(drL("dtoPpago")), "", drL("dtoPpago"))
                d.Texto22 = IIf(IsDBNull(drL("importeDtoPpago")), "", drL("importeDtoPpago"))
                d.Numerico22 = CDbl(IIf(IsDBNull(drL("codigo")), 0, drL("codigo")))


                d.Texto23 = tiposIva
                ' Document lines carry tipoVenta here; payroll lines get an empty string instead.
                d.Texto24 = tipoVenta
                listaResultado.Add(d)

                ' Adds the shown total to one bucket by impo1 code: 1 goes to ivaTGeneral, 2 to
                ' imponibleTGeneral, 3 to imponibleT and 4 to imponibleA. Any other code adds to
                ' no total, though the row is still listed.
                Select Case drL("baseImponible")
                    Case "1"
                        ivaTGeneral += d.Numerico4
                    Case "2"
                        imponibleTGeneral += d.Numerico4
                    Case "3"
                        imponibleT += d.Numerico4
                    Case "4"
                        imponibleA += d.Numerico4
                End Select

            End While

            drL.Close()

            ' A non-zero numTalleres adds a summary row after the lines, labelled with
            ' numFacturaTaller, with that amount as both tax and total and a zero base. It keeps
            ' the id in Numerico10 rather than Texto15 and adds to none of the four totals.
            If Not IsDBNull(dr("numTalleres")) Then
                If dr("numTalleres") <> 0 Then
                    Dim d2 As New DatosListados
                    d2.Fecha3 = dr("rFecha")
                    d2.Numerico10 = dr("idTrabajoTaller")
                    d2.Texto2 = dr("rVehiculo")
                    d2.Texto4 = dr("rNombreCliente")
                    d2.Texto3 = "FICHAS DE TALLER: " & dr("numFacturaTaller") & "-"
                    d2.Numerico2 = 0
                    d2.Numerico3 = dr("numTalleres")
                    d2.Numerico4 = dr("numTalleres")
                    d2.Texto5 = dr("rProveedor")
                    d2.Numerico20 = dr("pvpDescuento")
                    d2.Numerico21 = dr("numero2")
                    d2.Texto6 = dr("rMatricula")
                    listaResultado.Add(d2)
                End If

            End If


            ' A non-zero numPresupuesto adds the same kind of summary row, labelled with
            ' numFacturaPresupuesto, which also stays out of the four totals.
            If Not IsDBNull(dr("numPresupuesto")) Then
                If dr("numPresupuesto") <> 0 Then
                    Dim d2 As New DatosListados
                    d2.Fecha3 = dr("rFecha")
                    d2.Numerico10 = dr("idTrabajoTaller")
                    d2.Texto2 = dr("rVehiculo")
                    d2.Texto4 = dr("rNombreCliente")
                    d2.Texto3 = "PRESUPUESTO: " & dr("numFacturaPresupuesto") & "-"
                    d2.Numerico2 = 0
                    d2.Numerico3 = dr("numPresupuesto")
                    d2.Numerico4 = dr("numPresupuesto")
                    d2.Texto5 = dr("rProveedor")
                    d2.Numerico20 = dr("pvpDescuento")
                    d2.Numerico21 = dr("numero2")
                    d2.Texto6 = dr("rMatricula")
                    listaResultado.Add(d2)
                End If
            End If
        End While


        ' The second query uses the same filters without the supplier join and only sums
        ' importeOrden into n, independent of line amounts and summary rows.
        consulta = "SELECT importeOrden as rImporteTotal, fechaIva FROM " & tabla &
        " WHERE " & tabla & ".calculado = 1 AND " & tabla & ".eliminado = 0 AND fecha3 BETWEEN '" & Format(desde, formatoFecha) & "' AND '" & Format(hasta, formatoFecha) & "'"

        If ckTicket Then consulta = consulta.Replace(tabla & ".eliminado = 0", "campoBool7 = 1 AND " & tabla & ".eliminado = 0")

        If idImpresora > -1 Then
            consulta = consulta & " AND " & tabla & ".Numero13 = " & idImpresora
        End If

        dr = conexion.ConsultaBD_DataTableReader(consulta)
        ' Every row is added up. n is Long, so importeOrden is rounded to whole units.
        While dr.Read
            n = n + IIf(IsDBNull(dr("rImporteTotal")), 0, dr("rImporteTotal"))
        End While


        ' Only workshop invoices also list payroll documents; from here on, tabla and tablaL name
        ' the payroll tables in every query built.
        If tipoVenta = TiposTicket.facturasTaller Then
            tabla = TABLA_NOMINAS_TALLERES
            tablaL = TABLA_LINEAS_NOMINAS_TALLERES


            ' This query has the same shape as the first header query but also returns
            ' idNominaTaller, which keys calcularIva and the line query.
            consulta = "SELECT 0 as marca, " & tabla & ".idTrabajoTaller, " & tabla & ".idNominaTaller, " & tabla & ".campoBool8 as facturada, " & tabla & ".fecha3 as rFecha, " & tabla & ".modeloVehiculo as rVehiculo, " & tabla & ".Texto1 as rNombreCliente, " &
            tabla & ".matricula as rMatricula, " & tabla & ".numBastidor, " & tabla & ".fecha as rEntrada, " & tabla & ".fechaSalida as rSalida, " & tabla & ".numero1 as rKM, " &
             tabla & ".importeOrden as rImporteTotal, fechaIva as rFechaIva, " & TABLA_PROVEEDORES & ".nombreComercial as rProveedor, " & tabla & ".numero2, " &
            tabla & ".pvpDescuento FROM " & tabla & " LEFT JOIN " & TABLA_PROVEEDORES & " on " & tabla & ".idProveedor = " & TABLA_PROVEEDORES & ".idProveedor WHERE " &
            tabla & ".calculado = 1 AND " & tabla & ".eliminado = 0 AND fecha3 BETWEEN '" & Format(desde, formatoFecha) & "' AND '" & Format(hasta, formatoFecha) & "'"


            If ckTicket Then consulta = consulta.Replace(tabla & ".eliminado = 0", "campoBool7 = 1 AND " & tabla & ".eliminado = 0")

            If idImpresora > -1 Then
                consulta = consulta & " AND " & tabla & ".Numero13 = " & idImpresora
            End If

            dr = conexion.ConsultaBD_DataTableReader(consulta)
            While dr.Read()
                Dim tiposIva As String = calcularIva(tipoVenta, dr("idNominaTaller"))

                consulta = "SELECT tmpIvas.impo1 as baseImponible, tmpIvas.iva1 as tipoIva, " & tablaL & ".codigoArticulo, codigo, tmpIvas.cuota1 as iValor, " &
                                    "descuentoLinea , dtoPpago , importeDtoPpago, " & tablaL & ".cantidad as cantidad, " & tablaL & ".importeLinea as total from " & tablaL &
                                        " JOIN tmpIvas ON " & tablaL & ".tipoIva = tmpIvas.iva1 CROSS JOIN " & TABLA_EMPRESA &
                                        " WHERE " & tablaL & ".calculado = 1 AND " & tablaL & ".idNominaTaller = " & dr("idNominaTaller")

                Dim drL As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)

                While drL.Read()
                    Dim d As New DatosListados
                    ' baseI is INCLUIDO only when iValor is null; otherwise it holds the tax
                    ' amount as text, and that choice sets the sign of the amounts below.
                    Dim baseI As String = IIf(IsDBNull(drL("iValor")), "INCLUIDO", drL("iValor"))

                    d.Fecha3 = dr("rFecha")
                    ' The key joins job and payroll ids, so 15 and 3 show as 15/3.
                    d.Texto15 = dr("idTrabajoTaller") & "/" & dr("idNominaTaller")
                    d.Texto2 = IIf(IsDBNull(dr("rVehiculo")), "", dr("rVehiculo"))
                    d.Texto4 = IIf(dr("rNombreCliente") = "", "SIN NOMBRE", dr("rNombreCliente"))
                    d.Texto3 = Mid(drL("codigoArticulo"), 1, 120)


                    If (baseI = "INCLUIDO") Then
                        d.Numerico2 = drL("total") - drL("iValor")
                        d.Numerico3 = drL("iValor")
                        d.Numerico4 = drL("total")
                        If dr("facturada") = False Then
                            d.Numerico2 = drL("total")
                            d.Numerico4 = drL("total") + drL("iValor")
                        End If
                    Else
                        ' Payroll lines with a tax amount enter negated: total 121 and iValor 21
                        ' give -100, -21, -121 when invoiced, or -121, -21, -142 when not. Because
                        ' Numerico4 feeds the buckets, these lines reduce whichever total their
                        ' impo1 code selects.
                        d.Numerico2 = -(drL("total") - drL("iValor"))
                        d.Numerico3 = -(drL("iValor"))
                        d.Numerico4 = -(drL("total"))
                        If dr("facturada") = False Then
                            d.Numerico2 = -(drL("total"))
                            d.Numerico4 = -(drL("total") + drL("iValor"))
                        End If
                    End If
                    d.Texto5 = IIf(IsDBNull(dr("rProveedor")), "", dr("rProveedor"))
                    d.Numerico20 = dr("pvpDescuento")
                    d.Numerico21 = dr("numero2")
                    d.Texto6 = dr("rMatricula")
                    d.Texto20 = IIf(IsDBNull(drL("descuentoLinea")), "", drL("descuentoLinea"))
                    d.Texto21 = IIf(IsDBNull(drL("dtoPpago")), "", drL("dtoPpago"))
                    d.Texto22 = IIf(IsDBNull(drL("importeDtoPpago")), "", drL("importeDtoPpago"))
                    d.Numerico22 = CDbl(IIf(IsDBNull(drL("codigo")), 0, drL("codigo")))
                    d.Texto23 = tiposIva
                    d.Texto24 = ""
                    listaResultado.Add(d)

                    Select Case drL("baseImponible")
                        Case "1"
                            ivaTGeneral += d.Numerico4
                        Case "2"
                            imponibleTGeneral += d.Numerico4
                        Case "3"
                            imponibleT += d.Numerico4
                        Case "4"
                            imponibleA += d.Numerico4
                    End Select
                End While

                drL.Close()

                ' The summary rows for numTalleres and numPresupuesto are built as in the first
                ' pass and also stay out of the four totals.
                If Not IsDBNull(dr("numTalleres")) Then
                    If dr("numTalleres") <> 0 Then
                        Dim d2 As New DatosListados
                        d2.Fecha3 = dr("rFecha")
                        d2.Numerico10 = dr("idTrabajoTaller")
                        d2.Texto2 = dr("rVehiculo")
                        d2.Texto4 = dr("rNombreCliente")
                        d2.Texto3 = "FICHAS DE TALLER: " & dr("numFacturaTaller") & "-"
                        d2.Numerico2 = 0
                        d2.Numerico3 = dr("numTalleres")
                        d2.Numerico4 = dr("numTalleres")
                        d2.Texto5 = dr("rProveedor")
                        d2.Numerico20 = dr("pvpDescuento")
                        d2.Numerico21 = dr("numero2")
                        d2.Texto6 = dr("rMatricula")
                        listaResultado.Add(d2)
                    End If
                End If

                If Not IsDBNull(dr("numPresupuesto")) Then
                    If dr("numPresupuesto") <> 0 Then
                        Dim d2 As New DatosListados
                        d2.Fecha3 = dr("rFecha")
                        d2.Numerico10 = dr("idTrabajoTaller")
                        d2.Texto2 = dr("rVehiculo")
                        d2.Texto4 = dr("rNombreCliente")
                        d2.Texto3 = "PRESUPUESTO: " & dr("numFacturaPresupuesto") & "-"
                        d2.Numerico2 = 0
                        d2.Numerico3 = dr("numPresupuesto")
                        d2.Numerico4 = dr("numPresupuesto")
                        d2.Texto5 = dr("rProveedor")
                        d2.Numerico20 = dr("pvpDescuento")
                        d2.Numerico21 = dr("numero2")
                        d2.Texto6 = dr("rMatricula")
                        listaResultado.Add(d2)
                    End If
                End If
            End While


            ' Payroll importeOrden is added to the same n under the same filters, so for
            ' facturasTaller it covers both document and payroll tables.
            consulta = "SELECT importeOrden as rImporteTotal, fechaIva FROM " & tabla &
            " WHERE " & tabla & ".calculado = 1 AND " & tabla & ".eliminado = 0 AND fecha3 BETWEEN '" & Format(desde, formatoFecha) & "' AND '" & Format(hasta, formatoFecha) & "'"

            If ckTicket Then consulta = consulta.Replace(tabla & ".eliminado = 0", "campoBool7 = 1 AND " & tabla & ".eliminado = 0")

            If idImpresora > -1 Then
                consulta = consulta & " AND " & tabla & ".Numero13 = " & idImpresora
            End If

            dr = conexion.ConsultaBD_DataTableReader(consulta)
            While dr.Read
                ' Adds each payroll row's importeOrden to the figure taken from the document
                ' table.
                n = n + IIf(IsDBNull(dr("rImporteTotal")), 0, dr("rImporteTotal"))
            End While

        End If

        ' Totals are final only after both passes, so header data and every total are copied onto
        ' each row here, all rows carrying identical values.
        For Each dato As DatosListados In listaResultado
            dato.Texto35 = nombreEmpresa
            dato.Texto34 = direccionEmpresa
            dato.Texto33 = poblacionEmpresa
            dato.Texto30 = orden
            dato.Texto31 = provinciaEmpresa
            dato.Texto36 = desde.ToShortDateString
            dato.Texto37 = hasta.ToShortDateString
            dato.Numerico13 = imponibleTGeneral
            dato.Numerico14 = ivaTGeneral
            dato.Numerico9 = imponibleT
            dato.Numerico19 = imponibleA
            dato.Numerico17 = n
        Next

        ' Publishes the finished list; a range with no matching rows yields an empty list, not
        ' Nothing.
        Me.listaResultado = listaResultado


    End Sub

End Class
