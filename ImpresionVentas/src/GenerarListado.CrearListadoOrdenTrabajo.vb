' Builds the rows for one sale's printed report. It first reads that sale's detail lines and keeps
' running base, tax and total sums, then reads the sale's header row and copies header, customer,
' vehicle, company and numbering data onto every collected line. A second list is filled from a
' separate tax-breakdown query, and in one esPresupuesto state a delivery query can append entries
' with a running balance to listaObservaciones. Every query is narrowed by _connection.idCliente
' and _connection.tienda, and the table pair it reads depends on esPresupuesto. The results reach
' the rest of the partial class through listaResultado, listaSubInforme, esOrdenTrabajo and
' impuestoIncluido.
Imports System.IO
Imports Lookups


Partial Public Class GenerarListado

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its results are the two lists assigned at the end,
    ''' the entries added to listaObservaciones, and the class fields esOrdenTrabajo and
    ''' impuestoIncluido, which it overwrites on every call.
    ''' </summary>
    Public Sub CrearListadoOrdenTrabajo()


        ' This class field is set from a lookup flag before any query runs, so other members of
        ' the partial class can read it once this call has finished.
        esOrdenTrabajo = CBool(NumericConstants.GetInt32(52100))


        Dim nombreEmpresa As String = NomEmpresa
        ' This local flag starts from a lookup constant and can only change once, inside the
        ' detail loop.
        Dim mostrarCabecera As Boolean = CBool(NumericConstants.GetInt32(52104))


        Dim datosListado As New List(Of DatosListados)
        Dim tipoIVA As String = ""
        ' These running totals start from lookup constants, not from literal zero, and each detail
        ' row adds its amounts to whatever starting value they hold.
        Dim importeTipo As Double = NumericConstants.GetDouble(52108)
        Dim sumaBase As Double = NumericConstants.GetDouble(52116)
        Dim sumaTotalFactura As Double = NumericConstants.GetDouble(52124)
        Dim sumaIva As Double = NumericConstants.GetDouble(52132)
        Dim estadoDocumento As String = ""
        Dim datosPresupuesto As String = ""
        ' These are the default header and detail table names. Every query below is built around
        ' this pair, so the swap in the next block must happen before the first query is built.
        Dim nomTablaPrincipal As String = StringTable.GetString(97131)
        Dim nomTablaDetalle As String = StringTable.GetString(97174)
        Dim tituloEmpresa As String
        Dim sql As String
        Dim reader As System.Data.DataTableReader
        Dim datosSubInforme As List(Of DatosListados)
        Dim conEntregas As Boolean


        If esPresupuesto = CBool(NumericConstants.GetInt32(52140)) Then
            nomTablaPrincipal = StringTable.GetString(44718)
            nomTablaDetalle = StringTable.GetString(10627)
        End If

        ' The report title defaults to one text. UCase makes the country comparison ignore the
        ' case of pais_emp.
        tituloEmpresa = StringTable.GetString(95767)

        If UCase(pais_emp) = StringTable.GetString(57290) Then
            tituloEmpresa = StringTable.GetString(57305)
        End If


        ' impuestoIncluido is read from the header table for this sale number. It then changes
        ' Numerico6 in the detail loop, the header-level correction of the totals, and which
        ' tax-breakdown query is used, so it must be known before all of them.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(nomTablaPrincipal, NumeroVentaImprimir)
        ' The detail query is assembled by placing the detail table name between fixed fragments,
        ' so the same fragments work for either table pair chosen above.
        sql = StringTable.GetString(45248) & nomTablaDetalle & StringTable.GetString(95776) & nomTablaDetalle &
            StringTable.GetString(95815) & nomTablaDetalle & StringTable.GetString(95858) & nomTablaDetalle &
            StringTable.GetString(95895) & nomTablaDetalle & StringTable.GetString(95944) & nomTablaDetalle &
            StringTable.GetString(95983) & nomTablaDetalle & StringTable.GetString(98850) & nomTablaDetalle &
            StringTable.GetString(96028) & nomTablaDetalle & StringTable.GetString(96065) & nomTablaDetalle &
            StringTable.GetString(98887) & nomTablaDetalle & StringTable.GetString(96194)

        ' This extra fragment is inserted before the filter tail that follows, and only in one
        ' esPresupuesto state.
        If esPresupuesto = CBool(NumericConstants.GetInt32(52248)) Then
            sql = sql & StringTable.GetString(96211)
        End If

        ' The sale number is concatenated straight into the query text as a number.
        sql = sql & StringTable.GetString(96469) & nomTablaDetalle & StringTable.GetString(67266) & nomTablaDetalle & StringTable.GetString(96484) & NumeroVentaImprimir

        ' The client filter is added only when idCliente is above a threshold constant. The store
        ' filter is nested inside it, so a store id without a client id adds no filter.
        If _connection.idCliente > NumericConstants.GetInt32(52284) Then
            sql = sql & StringTable.GetString(90280) & nomTablaDetalle & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(52312) Then
                sql = sql & StringTable.GetString(90280) & nomTablaDetalle & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        ' The section filter is independent of the client and store filters and follows the same
        ' threshold pattern.
        If seccion > NumericConstants.GetInt32(52340) Then
            sql = sql & StringTable.GetString(90280) & nomTablaDetalle & StringTable.GetString(98938) & seccion
        End If

        reader = _connection.ConsultaBD_DataTableReader(sql)


        ' Each detail row becomes one DatosListados, in the order the query returns them. Later
        ' steps fill header data into these same objects.
        While reader.Read()

            Dim dato As New DatosListados


            dato.Numerico1 = NumeroVentaImprimir
            dato.Texto18 = reader(StringTable.GetString(96603))
            dato.Texto19 = reader(StringTable.GetString(37399))


            ' The section name is resolved from two columns. The second column is also stored raw
            ' in Texto48.
            dato.Texto40 = obtenerNombreSeccion(reader(StringTable.GetString(96588)), reader(StringTable.GetString(11141)))
            dato.Texto46 = ObtenerNomEmpleados(_connection, reader(StringTable.GetString(98961)))
            dato.Texto48 = reader(StringTable.GetString(11141))


            ' This change is one-way. Once a row's text contains the given substring,
            ' mostrarCabecera keeps its new value for the rest of the loop.
            If mostrarCabecera = CBool(NumericConstants.GetInt32(52368)) Then
                If reader(StringTable.GetString(37399)).ToString.Contains(StringTable.GetString(98992)) Then
                    mostrarCabecera = CBool(NumericConstants.GetInt32(52372))
                End If
            End If

            dato.Numerico2 = reader(StringTable.GetString(11044))
            dato.Numerico3 = reader(StringTable.GetString(98999))
            dato.Numerico4 = reader(StringTable.GetString(11774))

            dato.Numerico5 = reader(StringTable.GetString(99028))

            ' Numerico6 holds one amount column. When impuestoIncluido matches the flag, a second
            ' column is added to it; for example, 100 and 21 give 121.
            dato.Numerico6 = reader(StringTable.GetString(11074))
            If impuestoIncluido = CBool(NumericConstants.GetInt32(52376)) Then
                dato.Numerico6 = reader(StringTable.GetString(11074)) + reader(StringTable.GetString(12632))
            End If

            dato.Texto30 = ""

            ' Texto30 is built only in one esPresupuesto state, from columns guarded by IsDBNull
            ' tests that are compared against lookup flags. The second block assigns rather than
            ' appends, so when both blocks apply, the later text replaces the earlier one.
            If esPresupuesto = CBool(NumericConstants.GetInt32(52380)) Then
                If IsDBNull(reader(StringTable.GetString(99053))) = CBool(NumericConstants.GetInt32(52384)) Then
                    dato.Texto30 = StringTable.GetString(99076) & reader(StringTable.GetString(99121))
                    If IsDBNull(reader(StringTable.GetString(99144))) = CBool(NumericConstants.GetInt32(52388)) Then
                        dato.Texto30 = dato.Texto30 & StringTable.GetString(99171) & reader(StringTable.GetString(99198))
                    End If
                End If
                If IsDBNull(reader(StringTable.GetString(99225))) = CBool(NumericConstants.GetInt32(52392)) Then
                    dato.Texto30 = StringTable.GetString(99256) & reader(StringTable.GetString(99225))
                    If IsDBNull(reader(StringTable.GetString(99299))) = CBool(NumericConstants.GetInt32(52396)) Then
                        dato.Texto30 = dato.Texto30 & StringTable.GetString(99171) & reader(StringTable.GetString(99334))
                    End If
                End If
            End If

            ' The totals use raw columns, not Numerico6. For example, rows with amounts (100, 21)
            ' and (50, 10.5) add 150 to sumaBase, 31.5 to sumaIva and 181.5 to sumaTotalFactura.
            sumaBase = sumaBase + reader(StringTable.GetString(11074))
            sumaTotalFactura = sumaTotalFactura + (reader(StringTable.GetString(11074)) + reader(StringTable.GetString(11774)))
            sumaIva = sumaIva + reader(StringTable.GetString(11774))

            datosListado.Add(dato)
        End While
        ' The reader is closed here because the same variable is reused for the header query.
        reader.Close()


        ' The header query wraps nomTablaPrincipal between fixed fragments. The first optional
        ' part is added when esPresupuesto is True, and the second when it equals a lookup flag.
        ' IIf evaluates both arms, but both arms here are plain strings.
        sql = StringTable.GetString(45248) & nomTablaPrincipal & StringTable.GetString(45263) & nomTablaPrincipal &
            StringTable.GetString(45296) & nomTablaPrincipal & StringTable.GetString(99369) & nomTablaPrincipal &
            StringTable.GetString(99408) & nomTablaPrincipal & StringTable.GetString(99437) & nomTablaPrincipal &
            StringTable.GetString(99498) & nomTablaPrincipal & StringTable.GetString(99549) & nomTablaPrincipal &
            StringTable.GetString(96028) & nomTablaPrincipal & StringTable.GetString(99580) & nomTablaPrincipal &
            StringTable.GetString(99617) & nomTablaPrincipal & StringTable.GetString(99658) & nomTablaPrincipal &
            StringTable.GetString(99707) &
            IIf(esPresupuesto, nomTablaPrincipal & StringTable.GetString(99736), "") &
            IIf(esPresupuesto = CBool(NumericConstants.GetInt32(52504)), StringTable.GetString(99771), "") &
            StringTable.GetString(99842) & nomTablaPrincipal &
            StringTable.GetString(99857) & StringTable.GetString(99906) & StringTable.GetString(99955) &
            StringTable.GetString(99998) & StringTable.GetString(100063) & StringTable.GetString(100116) &
            StringTable.GetString(100171) & StringTable.GetString(100218) & StringTable.GetString(100269) &
            StringTable.GetString(100334) & StringTable.GetString(100399) & StringTable.GetString(100468) &
            StringTable.GetString(100537) & StringTable.GetString(100606) & StringTable.GetString(96469) & nomTablaPrincipal &
            StringTable.GetString(100665) & nomTablaPrincipal & StringTable.GetString(100712) &
            StringTable.GetString(67266) & nomTablaPrincipal & StringTable.GetString(97054) & NumeroVentaImprimir

        ' Unlike the detail query, the header filter inserts each id twice between fragments, and
        ' again only when the threshold is passed.
        If _connection.idCliente > NumericConstants.GetInt32(52508) Then
            sql = sql & StringTable.GetString(90280) & nomTablaPrincipal & StringTable.GetString(90202) & _connection.idCliente & StringTable.GetString(90227) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(52544) Then
                sql = sql & StringTable.GetString(90280) & nomTablaPrincipal & StringTable.GetString(90291) & _connection.tienda & StringTable.GetString(90310) & _connection.tienda
            End If
        End If

        reader = _connection.ConsultaBD_DataTableReader(sql)

        ' Only the first header row is used. If the query returns nothing, the lines keep only
        ' their detail data, and the totals skip the impuestoIncluido correction.
        If reader.Read() Then

            ' Two columns are checked in turn. Each one sets tipoIVA and importeTipo when it is
            ' present and differs from a constant, so if both qualify, the second one wins.
            If IsDBNull(reader(StringTable.GetString(57355))) = CBool(NumericConstants.GetInt32(52580)) Then
                If reader(StringTable.GetString(57355)) <> NumericConstants.GetInt32(52584) Then
                    tipoIVA = StringTable.GetString(100765)
                    importeTipo = reader(StringTable.GetString(57355))
                End If
            End If


            If IsDBNull(reader(StringTable.GetString(57394))) = CBool(NumericConstants.GetInt32(52592)) Then
                If reader(StringTable.GetString(57394)) <> NumericConstants.GetInt32(52596) Then
                    tipoIVA = StringTable.GetString(100774)
                    importeTipo = reader(StringTable.GetString(57394))
                End If
            End If


            ' With tax included, the header column that was also added into Numerico6 is
            ' subtracted from the total and the base. The base is then rounded to numDecimales
            ' using a rounding mode taken from a constant; for example, a base of 121 minus 21
            ' gives 100.
            If impuestoIncluido Then
                sumaTotalFactura = sumaTotalFactura - reader(StringTable.GetString(12632))
                sumaBase = Math.Round(sumaBase - reader(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(52620), MidpointRounding))
            End If

            ' When the column is DBNull, a lookup constant is passed in its place. The name is
            ' resolved once and reused for every line.
            Dim nombreAseguradora As String = obtnerNombreAseguradora(IIf(IsDBNull(reader(StringTable.GetString(100808))), NumericConstants.GetInt32(52644), reader(StringTable.GetString(100808))))

            ' The same header values and final totals are copied onto every detail line, so the
            ' report can read them from any row. Numerico11 on the first line is later used as the
            ' starting balance for deliveries.
            For Each linea As DatosListados In datosListado
                linea.Texto31 = IIf(impuestoIncluido, StringTable.GetString(25329), StringTable.GetString(27075))
                linea.Numerico30 = numDecimales
                linea.Numerico7 = sumaTotalFactura
                linea.Numerico8 = sumaIva
                linea.Numerico9 = sumaBase
                linea.Numerico10 = reader(StringTable.GetString(12632))
                linea.Numerico11 = reader(StringTable.GetString(37441))
                linea.Texto21 = tipoIVA
                linea.Numerico20 = importeTipo
                linea.Fecha1 = reader(StringTable.GetString(46102))
                linea.Texto20 = nomIdFiscal
                linea.Texto70 = nombreAseguradora
                linea.Texto71 = IIf(IsDBNull(reader(StringTable.GetString(100831))), "", reader(StringTable.GetString(100831)))

                ' Customer fields are copied only when this column is above a constant. Otherwise
                ' Texto8 gets a placeholder text and the other address fields are blanked.
                If reader(StringTable.GetString(100860)) > NumericConstants.GetInt32(52648) Then
                    linea.Texto8 = IIf(IsDBNull(reader(StringTable.GetString(10570))), "", reader(StringTable.GetString(10570)))
                    linea.Texto9 = IIf(IsDBNull(reader(StringTable.GetString(25108))), "", reader(StringTable.GetString(25108)))
                    linea.Texto10 = IIf(IsDBNull(reader(StringTable.GetString(100881))), "", reader(StringTable.GetString(100881)))
                    linea.Texto11 = IIf(IsDBNull(reader(StringTable.GetString(25122))), "", reader(StringTable.GetString(25122)))
                    linea.Texto12 = IIf(IsDBNull(reader(StringTable.GetString(100910))), "", reader(StringTable.GetString(100910)))
                    linea.Texto13 = IIf(IsDBNull(reader(StringTable.GetString(100929))), "", reader(StringTable.GetString(100929)))
                    linea.Texto14 = IIf(IsDBNull(reader(StringTable.GetString(100944))), "", reader(StringTable.GetString(100944)))
                    linea.Texto15 = IIf(IsDBNull(reader(StringTable.GetString(100973))), "", reader(StringTable.GetString(100973)))
                    linea.Texto45 = IIf(IsDBNull(reader(StringTable.GetString(101002))), "", reader(StringTable.GetString(101002)))
                Else
                    linea.Texto8 = StringTable.GetString(51195)
                    linea.Texto9 = ""
                    linea.Texto10 = ""
                    linea.Texto11 = ""
                    linea.Texto12 = ""
                    linea.Texto13 = ""
                    linea.Texto14 = ""
                    linea.Texto15 = ""
                End If

                ' CargarDatosVehiculo runs once per line, inside this loop. The fields matricula,
                ' Marca, Modelo, ColorVehiculo, TipoCombustible, NroChasis and FotoImpresion are
                ' read only after it returns True.
                If IsDBNull(reader(StringTable.GetString(101013))) = CBool(NumericConstants.GetInt32(52656)) Then
                    If reader(StringTable.GetString(101030)) > NumericConstants.GetInt32(52660) Then
                        If CargarDatosVehiculo(reader(StringTable.GetString(101030))) Then
                            ' Texto35 is set only when the photo file exists under the startup
                            ' path. Otherwise the line keeps no image path.
                            Dim rutaImagen As String = System.Windows.Forms.Application.StartupPath & StringTable.GetString(101047)
                            ' A field whose length matches a lookup constant is replaced by a
                            ' placeholder for plate, brand and model, and by an empty string for
                            ' colour, fuel and chassis.
                            linea.Texto2 = IIf(matricula.Length = NumericConstants.GetInt32(52668), StringTable.GetString(101086), matricula)
                            linea.Texto7 = IIf(IsDBNull(reader(StringTable.GetString(101123))), "", reader(StringTable.GetString(101123)))
                            linea.Texto3 = IIf(Marca.Length = NumericConstants.GetInt32(52672), StringTable.GetString(101144), Marca)
                            linea.Texto4 = IIf(Modelo.Length = NumericConstants.GetInt32(52676), StringTable.GetString(101173), Modelo)
                            linea.Texto25 = IIf(ColorVehiculo.Length = NumericConstants.GetInt32(52680), "", ColorVehiculo)
                            linea.Texto5 = IIf(TipoCombustible.Length = NumericConstants.GetInt32(52684), "", TipoCombustible)
                            linea.Texto27 = IIf(NroChasis.Length = NumericConstants.GetInt32(52688), "", NroChasis)
                            If FotoImpresion.Length > NumericConstants.GetInt32(52692) Then
                                If File.Exists(System.Windows.Forms.Application.StartupPath & StringTable.GetString(34518) & FotoImpresion) Then
                                    rutaImagen = System.Windows.Forms.Application.StartupPath & StringTable.GetString(34518) & FotoImpresion
                                    linea.Texto35 = rutaImagen
                                End If
                            End If
                        End If
                    End If
                End If

                linea.Texto16 = StringTable.GetString(101204)
                ' Each company field falls back to its own placeholder. Texto33 joins the tax id,
                ' the phone and the email with the same separator.
                linea.Texto1 = IIf(nombreEmpresa.Length = NumericConstants.GetInt32(52696), StringTable.GetString(101237), nombreEmpresa)
                linea.Texto32 = IIf(DirEmpresa.Length = NumericConstants.GetInt32(52700), StringTable.GetString(101278), DirEmpresa)
                linea.Texto33 = IIf(CifEmpresa.Length = NumericConstants.GetInt32(52704), StringTable.GetString(101325), CifEmpresa) & StringTable.GetString(10563) &
                    IIf(telefono_emp.Length = NumericConstants.GetInt32(52708), StringTable.GetString(101360), telefono_emp) & StringTable.GetString(10563) &
                    IIf(email_emp.Length = NumericConstants.GetInt32(52712), "", email_emp)
                linea.Texto34 = NomImpuesto
                linea.Texto36 = tituloEmpresa
                ' When anyoNumFactura is set, the document number starts with the year of the
                ' header date column followed by a separator.
                linea.Texto17 = IIf(anyoNumFactura, Year(reader(StringTable.GetString(46102))) & StringTable.GetString(22191), "")

                ' For one esPresupuesto state, the special number is appended. If the result is
                ' long enough, padding fragments are added whose count falls as the sale number
                ' grows. Str adds a leading sign space, so the subtracted length is the digit
                ' count plus one.
                If esPresupuesto = CBool(NumericConstants.GetInt32(52716)) Then
                    linea.Texto17 = linea.Texto17 & NumFacturaEspecial
                    If linea.Texto17.Length > NumericConstants.GetInt32(52720) Then
                        linea.Texto17 = linea.Texto17 & StringTable.GetString(22191)
                        For posicion As Integer = NumericConstants.GetInt32(52728) To NumericConstants.GetInt32(52724) - Str(NumeroVentaImprimir).Length
                            linea.Texto17 = linea.Texto17 & StringTable.GetString(690)
                        Next
                    End If
                End If

                ' estadoDocumento is set only when the column equals a constant, and it is never
                ' reset between lines.
                If IsDBNull(reader(StringTable.GetString(101395))) = CBool(NumericConstants.GetInt32(52736)) Then
                    If reader(StringTable.GetString(101395)) = NumericConstants.GetInt32(52740) Then
                        estadoDocumento = StringTable.GetString(101420)
                    End If
                End If

                ' This text is rebuilt on every pass from the same header row, so each pass gives
                ' the same result. When the second date column is DBNull, the date falls back to
                ' the header date column.
                If esPresupuesto = CBool(NumericConstants.GetInt32(52748)) Then
                    datosPresupuesto = StringTable.GetString(101435) & IIf(IsDBNull(reader(StringTable.GetString(101444))), "", reader(StringTable.GetString(101444)))
                    datosPresupuesto = datosPresupuesto & IIf(IsDBNull(reader(StringTable.GetString(101477))), "", StringTable.GetString(101510) & reader(StringTable.GetString(101477)))
                    datosPresupuesto = datosPresupuesto & IIf(IsDBNull(reader(StringTable.GetString(101515))), "", StringTable.GetString(101510) & reader(StringTable.GetString(101515)))
                    datosPresupuesto = datosPresupuesto & StringTable.GetString(101548)
                    datosPresupuesto = datosPresupuesto & IIf(IsDBNull(reader(StringTable.GetString(101599))), reader(StringTable.GetString(46102)), reader(StringTable.GetString(101599)))
                End If
            Next

        End If

        ' The tax-breakdown list is filled from its own query. Its fixed head depends on
        ' impuestoIncluido, and both versions share the same sale-number tail.
        datosSubInforme = New List(Of DatosListados)

        If impuestoIncluido = CBool(NumericConstants.GetInt32(52752)) Then
            sql = StringTable.GetString(101632) & nomTablaDetalle & StringTable.GetString(101900) & NumeroVentaImprimir
        Else
            sql = StringTable.GetString(101943) & nomTablaDetalle & StringTable.GetString(101900) & NumeroVentaImprimir
        End If

        If _connection.idCliente > NumericConstants.GetInt32(52756) Then
            sql = sql & StringTable.GetString(90280) & nomTablaDetalle & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(52784) Then
                sql = sql & StringTable.GetString(90280) & nomTablaDetalle & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        ' This closing fragment must come after the optional client and store filters.
        sql = sql & StringTable.GetString(102211)
        reader = _connection.ConsultaBD_DataTableReader(sql)

        ' Each result row becomes one breakdown entry. Each entry carries NomImpuesto and
        ' numDecimales so the breakdown can be formatted on its own.
        While reader.Read()
            Dim lineaImpuesto As New DatosListados
            lineaImpuesto.Numerico1 = reader(StringTable.GetString(102258))
            lineaImpuesto.Numerico2 = reader(StringTable.GetString(12806))
            lineaImpuesto.Numerico3 = reader(StringTable.GetString(102273))
            lineaImpuesto.Numerico4 = reader(StringTable.GetString(102290))
            lineaImpuesto.Texto34 = NomImpuesto
            lineaImpuesto.Numerico30 = numDecimales
            datosSubInforme.Add(lineaImpuesto)
        End While

        ' The observations are saved before the delivery section, so delivery entries appended to
        ' listaObservaciones below come after whatever this call leaves there.
        GuardarObsVentaInforme()
        conEntregas = CBool(NumericConstants.GetInt32(52812))

        If esPresupuesto = CBool(NumericConstants.GetInt32(52816)) Then
            ' The starting balance is the first line's Numerico11, or 0 when there are no lines.
            ' The Count check uses the same constant as the index, so the index is always below
            ' Count.
            Dim saldoPendiente As Double = If(datosListado.Count > NumericConstants.GetInt32(52820), datosListado(NumericConstants.GetInt32(52820)).Numerico11, 0)
            Dim mostrarEntregas As Boolean = CBool(NumericConstants.GetInt32(52824))

            sql = StringTable.GetString(102305) & NumeroVentaImprimir
            If _connection.idCliente > NumericConstants.GetInt32(52828) Then
                sql = sql & StringTable.GetString(102533) & _connection.idCliente
                If _connection.tienda > NumericConstants.GetInt32(52832) Then
                    sql = sql & StringTable.GetString(102616) & _connection.tienda
                End If
            End If

            ' Only the first row decides. If the column equals a constant, mostrarEntregas is
            ' changed; otherwise conEntregas is changed instead.
            reader = _connection.ConsultaBD_DataTableReader(sql)
            If reader.Read() Then
                If reader(StringTable.GetString(102693)) = NumericConstants.GetInt32(52836) Then
                    mostrarEntregas = CBool(NumericConstants.GetInt32(52844))
                Else
                    conEntregas = CBool(NumericConstants.GetInt32(52848))
                End If
            End If

            If mostrarEntregas Then
                Dim esTablaPresupuesto As Boolean = CBool(NumericConstants.GetInt32(52852))
                Dim tablaEntregas As DataTable

                ' This flag records whether the alternative header table chosen at the start is in
                ' use. It is concatenated into the query as the text True or False.
                If nomTablaPrincipal = StringTable.GetString(44718) Then
                    esTablaPresupuesto = CBool(NumericConstants.GetInt32(52864))
                Else
                    esTablaPresupuesto = CBool(NumericConstants.GetInt32(52868))
                End If

                sql = StringTable.GetString(102710) & NumeroVentaImprimir & StringTable.GetString(103322) & esTablaPresupuesto & StringTable.GetString(3497)

                If _connection.idCliente > NumericConstants.GetInt32(52896) Then
                    sql = sql & StringTable.GetString(102533) & _connection.idCliente & StringTable.GetString(103488) & _connection.idCliente
                    If _connection.tienda > NumericConstants.GetInt32(52924) Then
                        sql = sql & StringTable.GetString(102616) & _connection.tienda & StringTable.GetString(103543) & _connection.tienda
                    End If
                End If

                sql = sql & StringTable.GetString(103592)
                reader = _connection.ConsultaBD_DataTableReader(sql)
                ' The rows are iterated from this DataTable, which is filled from the same query
                ' text.
                tablaEntregas = _connection.ConsultaBD_DataTable(sql)

                If tablaEntregas.Rows.Count > NumericConstants.GetInt32(52952) Then
                    conEntregas = CBool(NumericConstants.GetInt32(52956))
                    For Each fila As DataRow In tablaEntregas.Rows
                        ' The balance drops by each delivery amount and is rounded each time. For
                        ' example, a start of 200 with deliveries of 50 and 30 writes observations
                        ' showing 150 and then 120.
                        saldoPendiente = Math.Round(saldoPendiente - fila(StringTable.GetString(103637)), numDecimales, CType(NumericConstants.GetInt32(52976), MidpointRounding))
                        Dim observacion As New DatosListados
                        observacion.Texto1 = fila(StringTable.GetString(46102)) & StringTable.GetString(103648) & fila(StringTable.GetString(103637)) &
                            StringTable.GetString(103673) & fila(StringTable.GetString(103678)) & StringTable.GetString(103695) & saldoPendiente
                        listaObservaciones.Add(observacion)
                    Next
                End If

                ' When MuestraPagos is set, this replaces the Texto16 value given to every line
                ' during the header step.
                If MuestraPagos Then
                    For Each lineaPago As DatosListados In datosListado
                        lineaPago.Texto16 = StringTable.GetString(103724)
                    Next
                End If
            End If
        End If

        ' These labels are translated once per line with about twenty lookups each. Because this
        ' loop runs last, its values replace any earlier assignment to the same fields.
        For Each lineaTexto As DatosListados In datosListado
            lineaTexto.Texto20 = traducirTexto(_connection, StringTable.GetString(103773))
            lineaTexto.Texto21 = traducirTexto(_connection, StringTable.GetString(103812))
            lineaTexto.Texto22 = traducirTexto(_connection, StringTable.GetString(103841))
            lineaTexto.Texto23 = traducirTexto(_connection, StringTable.GetString(103854))
            lineaTexto.Texto24 = traducirTexto(_connection, StringTable.GetString(103867))
            lineaTexto.Texto28 = traducirTexto(_connection, StringTable.GetString(103882))
            lineaTexto.Texto29 = traducirTexto(_connection, StringTable.GetString(103895))
            lineaTexto.Texto44 = traducirTexto(_connection, StringTable.GetString(103920))
            lineaTexto.Texto32 = traducirTexto(_connection, StringTable.GetString(31868))
            lineaTexto.Texto33 = traducirTexto(_connection, StringTable.GetString(31663))
            lineaTexto.Texto34 = traducirTexto(_connection, StringTable.GetString(103945))
            lineaTexto.Texto45 = traducirTexto(_connection, StringTable.GetString(103964))
            lineaTexto.Texto36 = traducirTexto(_connection, StringTable.GetString(103975))
            lineaTexto.Texto37 = traducirTexto(_connection, StringTable.GetString(11486))
            lineaTexto.Texto38 = traducirTexto(_connection, StringTable.GetString(104010))
            lineaTexto.Texto39 = traducirTexto(_connection, StringTable.GetString(10899))
            lineaTexto.Texto41 = traducirTexto(_connection, StringTable.GetString(11971))
            lineaTexto.Texto42 = traducirTexto(_connection, StringTable.GetString(11884))
            lineaTexto.Texto43 = traducirTexto(_connection, StringTable.GetString(104025))
            lineaTexto.Texto47 = traducirTexto(_connection, StringTable.GetString(11884))
        Next

        ' Both results are replaced outright, not appended to, so each call publishes only this
        ' sale's rows.
        listaResultado = datosListado
        listaSubInforme = datosSubInforme

    End Sub


End Class
