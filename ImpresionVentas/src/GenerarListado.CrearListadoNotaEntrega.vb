' Builds the data for a sales document report from one sale, NumeroVentaImprimir. A detail query
' turns each line into a DatosListados row and sums the running totals. A single header row then
' copies the totals, shipping, company and formatting values into every one of those rows. A
' second query fills a separate list for the subreport, and translated labels are added at the
' end. Both lists are published through listaResultado and listaSubInforme. The header, shipping
' and label steps only loop over rows the detail query already produced, so an empty detail result
' leaves them nothing to fill.
Imports Microsoft.VisualBasic.CompilerServices
Imports Lookups

Partial Public Class GenerarListado

    Sub CrearListadoNotaEntrega()

        ' Starts as the company name. It can be replaced further down for one specific idCliente
        ' and ends up in Texto1 of every row.
        Dim NombreTituloInforme As String = NomEmpresa
        ' Both flags start from table constants. Each may change once while detail rows are read,
        ' and together they pick the logo and title for that specific idCliente.
        Dim CAntiguoNumFacturaAbonos As Boolean = NumericConstants.GetInt32(60704) <> 0
        Dim MostrarPedidos As Boolean = NumericConstants.GetInt32(60708) <> 0

        ' Holds one entry per detail row. The header loop and the translation loop both go back
        ' over this same list, so rows must be added before those loops run.
        Dim resultados As New List(Of DatosListados)
        Dim nomCampoVto As String = ""
        ' ImporteVto and nomCampoVto change only when the header row has the matching columns set.
        ' Otherwise they keep these starting values, and the final TieneIRPF check reads
        ' ImporteVto.
        Dim ImporteVto As Double = NumericConstants.GetDouble(60712)

        ' Running totals that begin at table constants. Each detail row adds to them, and the
        ' header loop then copies them into every row.
        Dim ImporteTotal As Double = NumericConstants.GetDouble(60720)
        Dim ImporteTotalTra As Double = NumericConstants.GetDouble(60728)
        Dim ImpuestoTotal As Double = NumericConstants.GetDouble(60736)

        Dim textoVentasPorVencimiento As String = ""
        Dim condicionesPago As String = ""

        Dim CUsarDatosEnvio As Boolean = NumericConstants.GetInt32(60744) <> 0

        ' Every later query uses these two table names. Swapping them here keeps the detail,
        ' header and subreport queries on the same pair of tables.
        Dim nomTablaVenta As String = StringTable.GetString(108822)
        Dim nomTablaDetalle As String = StringTable.GetString(108863)
        Dim tienepais As String
        Dim consulta As String
        Dim readerResultado As DataTableReader
        Dim RutaLogo As String
        Dim ListaDatosSubInforme As List(Of DatosListados)
        Dim listadoGenerado As Boolean

        ' Depending on how esPresupuesto compares with the constant, both table names switch to an
        ' alternative pair taken from the string table.
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(60748) Then
            nomTablaVenta = StringTable.GetString(44718)
            nomTablaDetalle = StringTable.GetString(10627)
        End If

        ' The constant assigned above is never used. This call's result is what chooses between
        ' the two sets of shipping columns in the header loop.
        CUsarDatosEnvio = UsarDatosEnvio()

        ' tienepais gets one of two string-table values, depending on the upper-cased company
        ' country. It is copied unchanged into Texto36 of each row.
        tienepais = StringTable.GetString(95767)
        If UCase(pais_emp) = StringTable.GetString(57290) Then
            tienepais = StringTable.GetString(57305)
        End If

        ' The class field impuestoIncluido is read from the sale table. It later decides how
        ' Numerico6 is computed, whether the total is reduced and rounded, and which subreport
        ' query runs.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(nomTablaVenta, NumeroVentaImprimir)

        ' The detail query is joined together from string-table fragments, with the detail table
        ' name inserted between them. The sale number is concatenated directly as the last filter
        ' value.
        consulta = StringTable.GetString(50815) & nomTablaDetalle & StringTable.GetString(95776) & nomTablaDetalle &
            StringTable.GetString(95815) & nomTablaDetalle & StringTable.GetString(95858) & nomTablaDetalle &
            StringTable.GetString(95895) & nomTablaDetalle & StringTable.GetString(95944) & nomTablaDetalle &
            StringTable.GetString(95983) & nomTablaDetalle & StringTable.GetString(96028) & nomTablaDetalle &
            StringTable.GetString(96194)
        ' One extra fragment is inserted before the sale filter, but only on one side of the
        ' esPresupuesto comparison.
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(60832) Then
            consulta = consulta & StringTable.GetString(96211)
        End If
        consulta = consulta & StringTable.GetString(96469) & nomTablaDetalle & StringTable.GetString(67266) & nomTablaDetalle & StringTable.GetString(96484) & NumeroVentaImprimir

        ' The store filter is nested inside the client filter, so the query can never filter by
        ' store without also filtering by client.
        If _connection.idCliente > NumericConstants.GetInt32(60868) Then
            consulta = consulta & StringTable.GetString(109094) & nomTablaDetalle & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(60896) Then
                consulta = consulta & StringTable.GetString(109094) & nomTablaDetalle & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        readerResultado = _connection.ConsultaBD_DataTableReader(consulta)

        ' Each detail row becomes one DatosListados, and every one of them carries the sale number
        ' in Numerico1.
        Do While readerResultado.Read
            Dim DA As New DatosListados
            DA.Numerico1 = NumeroVentaImprimir
            DA.Texto18 = readerResultado(StringTable.GetString(96603))
            DA.Texto19 = readerResultado(StringTable.GetString(37399))

            ' This check runs on every row. Only this line assigns the flag inside the loop, so
            ' once a row's column contains the marker text the new value stays for the rest of the
            ' loop.
            If If(CAntiguoNumFacturaAbonos, 1, 0) = NumericConstants.GetInt32(60924) Then
                If readerResultado(StringTable.GetString(37399)).ToString.Contains(StringTable.GetString(98992)) Then
                    CAntiguoNumFacturaAbonos = NumericConstants.GetInt32(60928) <> 0
                End If
            End If

            If If(MostrarPedidos, 1, 0) = NumericConstants.GetInt32(60932) Then
                ' A shared method on the type from ReportTypeHandles is called by name through
                ' late binding, with the same column value as its argument. Its text result is
                ' then searched for a marker that can change MostrarPedidos.
                If NewLateBinding.LateGet(Nothing, System.Type.GetTypeFromHandle(ReportTypeHandles.GetHandle()), StringTable.GetString(89520), New Object() {readerResultado(StringTable.GetString(37399))}, Nothing, Nothing, BoolArrayHolder.Flags).ToString.Contains(StringTable.GetString(109105)) Then
                    MostrarPedidos = NumericConstants.GetInt32(60944) <> 0
                End If
            End If

            DA.Numerico2 = readerResultado(StringTable.GetString(11044))
            DA.Numerico3 = readerResultado(StringTable.GetString(98999))
            DA.Numerico4 = readerResultado(StringTable.GetString(11774))
            DA.Numerico5 = readerResultado(StringTable.GetString(99028))
            DA.Numerico6 = readerResultado(StringTable.GetString(11074))

            ' When impuestoIncluido matches the constant, Numerico6 becomes the sum of two columns
            ' instead of the single one assigned just above.
            If If(impuestoIncluido, 1, 0) = NumericConstants.GetInt32(60948) Then
                DA.Numerico6 = readerResultado(StringTable.GetString(11074)) + readerResultado(StringTable.GetString(12632))
            End If
            DA.Texto30 = ""

            ' Texto30 is built only on one side of the esPresupuesto comparison. If both outer
            ' columns qualify, the second block assigns rather than appends, so its text replaces
            ' the first block's.
            If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(60952) Then

                If If(IsDBNull(readerResultado(StringTable.GetString(99053))), 1, 0) = NumericConstants.GetInt32(60956) Then
                    DA.Texto30 = StringTable.GetString(99076) & readerResultado(StringTable.GetString(99121))

                    If If(IsDBNull(readerResultado(StringTable.GetString(99144))), 1, 0) = NumericConstants.GetInt32(60960) Then
                        DA.Texto30 = DA.Texto30 & StringTable.GetString(99171) & readerResultado(StringTable.GetString(99198))
                    End If
                End If

                If If(IsDBNull(readerResultado(StringTable.GetString(99225))), 1, 0) = NumericConstants.GetInt32(60964) Then
                    DA.Texto30 = StringTable.GetString(99256) & readerResultado(StringTable.GetString(99225))

                    If If(IsDBNull(readerResultado(StringTable.GetString(99299))), 1, 0) = NumericConstants.GetInt32(60968) Then
                        DA.Texto30 = DA.Texto30 & StringTable.GetString(99171) & readerResultado(StringTable.GetString(99334))
                    End If
                End If

            End If

            ' Three columns feed the totals. ImporteTotal adds the base, ImpuestoTotal adds the
            ' tax, and ImporteTotalTra adds both. For example, rows of 100/21 and 50/10.5 add 150,
            ' 31.5 and 181.5 respectively.
            ImporteTotal = ImporteTotal + readerResultado(StringTable.GetString(11074))
            ImporteTotalTra = ImporteTotalTra + (readerResultado(StringTable.GetString(11074)) + readerResultado(StringTable.GetString(11774)))
            ImpuestoTotal = ImpuestoTotal + readerResultado(StringTable.GetString(11774))

            resultados.Add(DA)
        Loop
        readerResultado.Close()

        ' The logo path has three levels. It starts with a default file, is replaced by the
        ' company logo only when logo_emp is non-empty and the file exists, and is finally
        ' overridden for one specific idCliente.
        RutaLogo = Application.StartupPath & StringTable.GetString(104034)
        If Not IsDBNull(logo_emp) AndAlso Len(logo_emp) > NumericConstants.GetInt32(60972) Then
            If System.IO.File.Exists(Application.StartupPath & StringTable.GetString(34518) & logo_emp) Then
                RutaLogo = Application.StartupPath & StringTable.GetString(34518) & logo_emp
            End If
        End If

        If _connection.idCliente = NumericConstants.GetInt32(60980) Then
            ' CAntiguoNumFacturaAbonos is checked before MostrarPedidos, so if both are set, the
            ' first one's logo and title win.
            If CAntiguoNumFacturaAbonos Then
                RutaLogo = Application.StartupPath & StringTable.GetString(109131)
                NombreTituloInforme = StringTable.GetString(109176)
            ElseIf MostrarPedidos Then
                RutaLogo = Application.StartupPath & StringTable.GetString(109195)
                NombreTituloInforme = StringTable.GetString(109252)
            Else
                RutaLogo = Application.StartupPath & StringTable.GetString(109271)
            End If
        End If

        ' The header query uses the sale table the same way the detail query uses the detail
        ' table. IIf evaluates both of its branches, which is harmless here because both are plain
        ' strings.
        consulta = StringTable.GetString(45248) & nomTablaVenta & StringTable.GetString(45263) & nomTablaVenta &
            StringTable.GetString(45296) & nomTablaVenta & StringTable.GetString(99369) & nomTablaVenta &
            StringTable.GetString(99408) & nomTablaVenta & StringTable.GetString(99437) & nomTablaVenta &
            StringTable.GetString(99498) & nomTablaVenta & StringTable.GetString(99549) & nomTablaVenta &
            StringTable.GetString(109322) &
            IIf(esPresupuesto, nomTablaVenta & StringTable.GetString(99736), "") &
            IIf(If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(61056), StringTable.GetString(99771), "") &
            StringTable.GetString(99842) & nomTablaVenta & StringTable.GetString(99857) &
            StringTable.GetString(99906) & StringTable.GetString(99955) & StringTable.GetString(99998) &
            StringTable.GetString(100063) & StringTable.GetString(100116) & StringTable.GetString(100171) &
            StringTable.GetString(100218) & StringTable.GetString(100269) & StringTable.GetString(100334) &
            StringTable.GetString(123066) & StringTable.GetString(123131) & StringTable.GetString(123186) &
            StringTable.GetString(109419) & StringTable.GetString(109482) & StringTable.GetString(109535) &
            StringTable.GetString(109584) & StringTable.GetString(109647) & StringTable.GetString(123243) &
            StringTable.GetString(123306) & StringTable.GetString(123359) & StringTable.GetString(123414) &
            StringTable.GetString(123475) & StringTable.GetString(100399) & StringTable.GetString(100468) &
            StringTable.GetString(100537) & StringTable.GetString(100606) & StringTable.GetString(96469) &
            nomTablaVenta & StringTable.GetString(100665) & nomTablaVenta & StringTable.GetString(100712) &
            StringTable.GetString(67266) & nomTablaVenta & StringTable.GetString(97054) & NumeroVentaImprimir

        ' Unlike the detail query, each filter here repeats the id value in two conditions. As
        ' before, the store filter can only appear together with the client filter.
        If _connection.idCliente > NumericConstants.GetInt32(61060) Then
            consulta = consulta & StringTable.GetString(90280) & nomTablaVenta & StringTable.GetString(90202) & _connection.idCliente & StringTable.GetString(90227) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(61096) Then
                consulta = consulta & StringTable.GetString(90280) & nomTablaVenta & StringTable.GetString(90291) & _connection.tienda & StringTable.GetString(90310) & _connection.tienda
            End If
        End If

        readerResultado = _connection.ConsultaBD_DataTableReader(consulta)

        ' Only the first header row is read. If no row comes back, the detail rows keep no totals,
        ' shipping, company or label data from this section.
        If readerResultado.Read Then
            ' The two due-amount columns are checked in order. When both qualify, the second one's
            ' field name and amount overwrite the first.
            If If(IsDBNull(readerResultado(StringTable.GetString(57355))), 1, 0) = NumericConstants.GetInt32(61132) Then
                If readerResultado(StringTable.GetString(57355)) <> NumericConstants.GetInt32(61136) Then
                    nomCampoVto = StringTable.GetString(100765)
                    ImporteVto = readerResultado(StringTable.GetString(57355))
                End If
            End If

            If If(IsDBNull(readerResultado(StringTable.GetString(57394))), 1, 0) = NumericConstants.GetInt32(61144) Then
                If readerResultado(StringTable.GetString(57394)) <> NumericConstants.GetInt32(61148) Then
                    nomCampoVto = StringTable.GetString(100774)
                    ImporteVto = readerResultado(StringTable.GetString(57394))
                End If
            End If

            ' When tax is included, a header column is subtracted from ImporteTotalTra and from
            ' ImporteTotal. ImporteTotal is then rounded to numDecimales.
            If impuestoIncluido Then
                ImporteTotalTra = ImporteTotalTra - readerResultado(StringTable.GetString(12632))
                ' The argument array holds the reduced total, numDecimales and a MidpointRounding
                ' value. The late-bound shared method on the TypeHandles2 type receives these and
                ' returns the new ImporteTotal.
                Dim argumentosRedondeo As Object() = {ImporteTotal - readerResultado(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(61172), MidpointRounding)}
                Dim copiarArgumentos As Boolean() = {False, NumericConstants.GetInt32(61184) <> 0, False}
                Dim resultadoRedondeo As Object = NewLateBinding.LateGet(Nothing, System.Type.GetTypeFromHandle(TypeHandles2.GetHandle()), StringTable.GetString(100797), argumentosRedondeo, Nothing, Nothing, copiarArgumentos)
                ' The late binder marks copiarArgumentos(1) only when the second argument came
                ' back by reference. Only then is numDecimales refreshed from the array.
                If copiarArgumentos(1) Then
                    numDecimales = CInt(Conversions.ChangeType(argumentosRedondeo(1), GetType(Integer)))
                End If
                ImporteTotal = CDbl(resultadoRedondeo)
            End If

            ' Every detail row gets the same header values. After this loop the rows differ only
            ' in the per-line fields set while reading the detail query.
            For Each DR1 As DatosListados In resultados
                DR1.Texto31 = IIf(impuestoIncluido, StringTable.GetString(25329), StringTable.GetString(27075))
                DR1.Numerico30 = numDecimales
                DR1.Numerico7 = ImporteTotalTra
                DR1.Numerico8 = ImpuestoTotal
                DR1.Numerico9 = ImporteTotal
                DR1.Numerico10 = readerResultado(StringTable.GetString(12632))
                DR1.Numerico11 = readerResultado(StringTable.GetString(37441))
                DR1.Texto21 = nomCampoVto
                DR1.Numerico20 = ImporteVto
                DR1.Fecha1 = readerResultado(StringTable.GetString(46102))
                DR1.Texto20 = nomIdFiscal

                ' Shipping fields are filled only when this header column is greater than the
                ' constant. Otherwise Texto8 gets a fixed text and Texto9 through Texto15 are
                ' cleared.
                If readerResultado(StringTable.GetString(100860)) > NumericConstants.GetInt32(61196) Then
                    Dim envioTexto8 As String = ""
                    Dim envioTexto10 As String = ""
                    Dim envioTexto14 As String = ""
                    Dim envioTexto15 As String = ""
                    Dim envioTexto9 As String = ""
                    Dim envioTexto11 As String = ""
                    Dim envioTexto13 As String = ""
                    Dim envioTexto12 As String = ""
                    Dim envioTexto45 As String = ""
                    ' datosEnvioLeidos is reassigned only after the separate shipping query has
                    ' returned a row. That decides whether its values or the header row's own
                    ' columns are used below.
                    Dim datosEnvioLeidos As Boolean = NumericConstants.GetInt32(61204) <> 0

                    ' This query sits inside the row loop, so it runs once for each detail row,
                    ' each time with the same sale number. Null columns are turned into empty
                    ' strings.
                    If bdAzure Then
                        Dim consultaEnvio As String = StringTable.GetString(111721) & NumeroVentaImprimir & StringTable.GetString(112107)
                        Dim readerEnvio As DataTableReader = _connection.ConsultaBD_DataTableReader(consultaEnvio)
                        If readerEnvio.Read Then
                            envioTexto8 = IIf(IsDBNull(readerEnvio(StringTable.GetString(10570))), "", readerEnvio(StringTable.GetString(10570)))
                            envioTexto10 = IIf(IsDBNull(readerEnvio(StringTable.GetString(112132))), "", readerEnvio(StringTable.GetString(112132)))
                            envioTexto14 = IIf(IsDBNull(readerEnvio(StringTable.GetString(112161))), "", readerEnvio(StringTable.GetString(112161)))
                            envioTexto15 = IIf(IsDBNull(readerEnvio(StringTable.GetString(112190))), "", readerEnvio(StringTable.GetString(112190)))
                            envioTexto9 = IIf(IsDBNull(readerEnvio(StringTable.GetString(25108))), "", readerEnvio(StringTable.GetString(25108)))
                            envioTexto11 = IIf(IsDBNull(readerEnvio(StringTable.GetString(25122))), "", readerEnvio(StringTable.GetString(25122)))
                            envioTexto13 = IIf(IsDBNull(readerEnvio(StringTable.GetString(112219))), "", readerEnvio(StringTable.GetString(112219)))
                            envioTexto12 = IIf(IsDBNull(readerEnvio(StringTable.GetString(100910))), "", readerEnvio(StringTable.GetString(100910)))
                            envioTexto45 = IIf(IsDBNull(readerEnvio(StringTable.GetString(101002))), "", readerEnvio(StringTable.GetString(101002)))
                            datosEnvioLeidos = NumericConstants.GetInt32(61208) <> 0
                        End If
                        readerEnvio.Close()
                    End If

                    ' The separately read shipping values fill Texto8 to Texto15 and Texto45 as
                    ' one set. The header row's columns are used only in the Else branch.
                    If datosEnvioLeidos Then
                        DR1.Texto8 = envioTexto8
                        DR1.Texto9 = envioTexto9
                        DR1.Texto10 = envioTexto10
                        DR1.Texto11 = envioTexto11
                        DR1.Texto12 = envioTexto12
                        DR1.Texto13 = envioTexto13
                        DR1.Texto14 = envioTexto14
                        DR1.Texto15 = envioTexto15
                        DR1.Texto45 = envioTexto45
                    Else
                        DR1.Texto8 = IIf(IsDBNull(readerResultado(StringTable.GetString(10570))), "", readerResultado(StringTable.GetString(10570)))
                        DR1.Texto9 = IIf(IsDBNull(readerResultado(StringTable.GetString(25108))), "", readerResultado(StringTable.GetString(25108)))
                        DR1.Texto11 = IIf(IsDBNull(readerResultado(StringTable.GetString(25122))), "", readerResultado(StringTable.GetString(25122)))

                        ' CUsarDatosEnvio chooses between two column sets for the address-related
                        ' fields. Texto8, Texto9 and Texto11 come from the same columns either
                        ' way.
                        If CUsarDatosEnvio Then
                            DR1.Texto10 = IIf(IsDBNull(readerResultado(StringTable.GetString(109710))), "", readerResultado(StringTable.GetString(109710)))
                            DR1.Texto12 = IIf(IsDBNull(readerResultado(StringTable.GetString(109737))), "", readerResultado(StringTable.GetString(109737)))
                            DR1.Texto13 = IIf(IsDBNull(readerResultado(StringTable.GetString(109754))), "", readerResultado(StringTable.GetString(109754)))
                            DR1.Texto14 = IIf(IsDBNull(readerResultado(StringTable.GetString(109767))), "", readerResultado(StringTable.GetString(109767)))
                            DR1.Texto15 = IIf(IsDBNull(readerResultado(StringTable.GetString(109794))), "", readerResultado(StringTable.GetString(109794)))
                            DR1.Texto40 = IIf(IsDBNull(readerResultado(StringTable.GetString(123534))), "", readerResultado(StringTable.GetString(123561)))
                            DR1.Texto41 = IIf(IsDBNull(readerResultado(StringTable.GetString(123588))), "", readerResultado(StringTable.GetString(123588)))
                            DR1.Texto42 = IIf(IsDBNull(readerResultado(StringTable.GetString(123605))), "", readerResultado(StringTable.GetString(123605)))
                            Dim nombreEnvio As String = IIf(IsDBNull(readerResultado(StringTable.GetString(123626))), "", readerResultado(StringTable.GetString(123626)))
                            Dim texto11Envio As String = IIf(IsDBNull(readerResultado(StringTable.GetString(123651))), "", readerResultado(StringTable.GetString(123651)))
                            ' The alternative name and Texto11 value replace the defaults only
                            ' when they are longer than the constant length, so short or null
                            ' values leave the header defaults in place.
                            If nombreEnvio.Length > NumericConstants.GetInt32(61212) Then
                                DR1.Texto8 = nombreEnvio
                            End If
                            If texto11Envio.Length > NumericConstants.GetInt32(61216) Then
                                DR1.Texto11 = texto11Envio
                            End If
                        Else
                            DR1.Texto10 = IIf(IsDBNull(readerResultado(StringTable.GetString(100881))), "", readerResultado(StringTable.GetString(100881)))
                            DR1.Texto12 = IIf(IsDBNull(readerResultado(StringTable.GetString(100910))), "", readerResultado(StringTable.GetString(100910)))
                            DR1.Texto13 = IIf(IsDBNull(readerResultado(StringTable.GetString(100929))), "", readerResultado(StringTable.GetString(100929)))
                            DR1.Texto14 = IIf(IsDBNull(readerResultado(StringTable.GetString(100944))), "", readerResultado(StringTable.GetString(100944)))
                            DR1.Texto15 = IIf(IsDBNull(readerResultado(StringTable.GetString(100973))), "", readerResultado(StringTable.GetString(100973)))
                            DR1.Texto40 = IIf(IsDBNull(readerResultado(StringTable.GetString(123676))), "", readerResultado(StringTable.GetString(123705)))
                            DR1.Texto41 = IIf(IsDBNull(readerResultado(StringTable.GetString(123734))), "", readerResultado(StringTable.GetString(123734)))
                            DR1.Texto42 = IIf(IsDBNull(readerResultado(StringTable.GetString(123753))), "", readerResultado(StringTable.GetString(123753)))
                        End If
                        DR1.Texto45 = IIf(IsDBNull(readerResultado(StringTable.GetString(101002))), "", readerResultado(StringTable.GetString(101002)))
                    End If
                Else
                    DR1.Texto8 = StringTable.GetString(51195)
                    DR1.Texto9 = ""
                    DR1.Texto10 = ""
                    DR1.Texto11 = ""
                    DR1.Texto12 = ""
                    DR1.Texto13 = ""
                    DR1.Texto14 = ""
                    DR1.Texto15 = ""
                End If

                DR1.Texto16 = StringTable.GetString(123776)
                ' Each company value is replaced by a fixed string-table text when its length
                ' equals the constant it is compared with. Postcode, country, e-mail and web get
                ' an empty string instead.
                DR1.Texto1 = IIf(NombreTituloInforme.Length = NumericConstants.GetInt32(61220), StringTable.GetString(101237), NombreTituloInforme)
                DR1.Texto2 = IIf(DirEmpresa.Length = NumericConstants.GetInt32(61224), StringTable.GetString(101278), DirEmpresa)
                DR1.Texto7 = IIf(PobEmpresa.Length = NumericConstants.GetInt32(61228), StringTable.GetString(106526), PobEmpresa)
                DR1.Texto3 = IIf(ProvEmpresa.Length = NumericConstants.GetInt32(61232), StringTable.GetString(112234), ProvEmpresa)
                DR1.Texto6 = IIf(CifEmpresa.Length = NumericConstants.GetInt32(61236), StringTable.GetString(101325), CifEmpresa)
                DR1.Texto4 = IIf(cpEmpresa.Length = NumericConstants.GetInt32(61240), "", cpEmpresa)
                DR1.Texto5 = IIf(telefono_emp.Length = NumericConstants.GetInt32(61244), StringTable.GetString(101360), telefono_emp)
                DR1.Texto25 = IIf(pais_emp.Length = NumericConstants.GetInt32(61248), "", pais_emp)
                DR1.Texto26 = IIf(email_emp.Length = NumericConstants.GetInt32(61252), "", email_emp)
                DR1.Texto27 = IIf(web_emp.Length = NumericConstants.GetInt32(61256), "", web_emp)
                DR1.Texto34 = NomImpuesto
                DR1.Texto35 = RutaLogo
                DR1.Texto36 = tienepais
                ' When anyoNumFactura is set, Texto17 starts with the year of the header date
                ' followed by a separator.
                DR1.Texto17 = IIf(anyoNumFactura, Year(CDate(readerResultado(StringTable.GetString(46102)))) & StringTable.GetString(22191), "")

                ' For one esPresupuesto case, NumFacturaEspecial is appended. If the result is
                ' then longer than the constant, a separator is added and padding follows.
                If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(61260) Then
                    DR1.Texto17 = DR1.Texto17 & NumFacturaEspecial
                    If DR1.Texto17.Length > NumericConstants.GetInt32(61264) Then
                        DR1.Texto17 = DR1.Texto17 & StringTable.GetString(22191)
                        ' The padding count depends on the length of Str(NumeroVentaImprimir). Str
                        ' puts a leading space before non-negative numbers, so 123 gives " 123",
                        ' which has a length of 4. With a positive step, a limit below the start
                        ' adds no padding.
                        Dim limite As Integer = NumericConstants.GetInt32(61268) - Str(NumeroVentaImprimir).Length
                        For contador As Integer = NumericConstants.GetInt32(61272) To limite Step NumericConstants.GetInt32(61276)
                            DR1.Texto17 = DR1.Texto17 & StringTable.GetString(690)
                        Next
                    End If
                End If

                DR1.Texto22 = NumCuenta_Emp
                DR1.Texto28 = piePagina
                DR1.Numerico29 = MostrarDesglose
                DR1.Numerico28 = MostrarObsPago

                If If(IsDBNull(readerResultado(StringTable.GetString(101395))), 1, 0) = NumericConstants.GetInt32(61280) Then
                    If readerResultado(StringTable.GetString(101395)) = NumericConstants.GetInt32(61284) Then
                        textoVentasPorVencimiento = StringTable.GetString(101420)
                    End If
                End If

                If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(61292) Then
                    condicionesPago = StringTable.GetString(101435) & IIf(IsDBNull(readerResultado(StringTable.GetString(101444))), "", readerResultado(StringTable.GetString(101444)))
                    condicionesPago = condicionesPago & IIf(IsDBNull(readerResultado(StringTable.GetString(101477))), "", StringTable.GetString(101510) & readerResultado(StringTable.GetString(101477)))
                    condicionesPago = condicionesPago & IIf(IsDBNull(readerResultado(StringTable.GetString(101515))), "", StringTable.GetString(101510) & readerResultado(StringTable.GetString(101515)))
                    condicionesPago = condicionesPago & StringTable.GetString(101548)
                    condicionesPago = condicionesPago & IIf(IsDBNull(readerResultado(StringTable.GetString(101599))), readerResultado(StringTable.GetString(46102)), readerResultado(StringTable.GetString(101599)))
                End If

                ' The string-table separator and the header column are appended to Texto22, which
                ' was just set to the company account number, when esPresupuesto is set and the
                ' column passes the null check.
                If esPresupuesto AndAlso If(IsDBNull(readerResultado(StringTable.GetString(109836))), 1, 0) = NumericConstants.GetInt32(61296) Then
                    DR1.Texto22 = DR1.Texto22 & StringTable.GetString(109865) & readerResultado(StringTable.GetString(109836))
                End If

                ' Memo1 is set only when textoProteccionDatos is longer than the constant.
                ' Otherwise it keeps whatever value DatosListados starts with.
                If textoProteccionDatos.Length > NumericConstants.GetInt32(61304) Then
                    DR1.Memo1 = textoProteccionDatos
                End If
            Next
        End If

        ListaDatosSubInforme = New List(Of DatosListados)
        ' impuestoIncluido chooses between two subreport query prefixes, and both filter on the
        ' same detail table and sale number.
        If If(impuestoIncluido, 1, 0) = NumericConstants.GetInt32(61308) Then
            consulta = StringTable.GetString(101632) & nomTablaDetalle & StringTable.GetString(101900) & NumeroVentaImprimir
        Else
            consulta = StringTable.GetString(101943) & nomTablaDetalle & StringTable.GetString(101900) & NumeroVentaImprimir
        End If

        If _connection.idCliente > NumericConstants.GetInt32(61312) Then
            consulta = consulta & StringTable.GetString(90280) & nomTablaDetalle & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(61340) Then
                consulta = consulta & StringTable.GetString(90280) & nomTablaDetalle & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        ' This closing fragment is appended after the client and store filters, so any new
        ' condition must be added before this line.
        consulta = consulta & StringTable.GetString(102211)

        readerResultado = _connection.ConsultaBD_DataTableReader(consulta)

        ' Each subreport row takes four numeric columns plus the tax name and the decimal count
        ' that may have been updated by the rounding call.
        Do While readerResultado.Read
            Dim DA2 As New DatosListados
            DA2.Numerico1 = readerResultado(StringTable.GetString(102258))
            DA2.Numerico2 = readerResultado(StringTable.GetString(12806))
            DA2.Numerico3 = readerResultado(StringTable.GetString(102273))
            DA2.Numerico4 = readerResultado(StringTable.GetString(102290))
            DA2.Texto34 = NomImpuesto
            DA2.Numerico30 = numDecimales

            ListaDatosSubInforme.Add(DA2)
        Loop

        ' Called only after both lists are built, and before the label translation and publishing
        ' steps.
        GuardarObsVentaNotaEntregaInforme()
        listadoGenerado = NumericConstants.GetInt32(61368) <> 0

        ' Texto31, Texto40, Texto41, Texto42 and Texto45 were already set in the header loop.
        ' Because this loop runs later, the translated labels are the values that reach the
        ' report.
        For Each DR1 As DatosListados In resultados
            DR1.Texto48 = traducirTexto(_connection, StringTable.GetString(111171))
            DR1.Texto51 = traducirTexto(_connection, StringTable.GetString(111184))
            DR1.Texto29 = traducirTexto(_connection, StringTable.GetString(11971))
            DR1.Texto31 = traducirTexto(_connection, StringTable.GetString(111207))
            DR1.Texto52 = traducirTexto(_connection, StringTable.GetString(111222))
            DR1.Texto53 = traducirTexto(_connection, StringTable.GetString(12035))
            DR1.Texto45 = traducirTexto(_connection, StringTable.GetString(47558))
            DR1.Texto44 = traducirTexto(_connection, StringTable.GetString(111233))
            DR1.Texto47 = traducirTexto(_connection, StringTable.GetString(103964))
            DR1.Texto46 = traducirTexto(_connection, StringTable.GetString(111256))
            DR1.Texto37 = traducirTexto(_connection, StringTable.GetString(31868))
            DR1.Texto38 = traducirTexto(_connection, StringTable.GetString(31663))
            DR1.Texto39 = traducirTexto(_connection, StringTable.GetString(103945))
            DR1.Texto40 = traducirTexto(_connection, StringTable.GetString(111283))
            DR1.Texto43 = traducirTexto(_connection, StringTable.GetString(111290))
            DR1.Texto41 = traducirTexto(_connection, StringTable.GetString(31544))
            DR1.Texto42 = traducirTexto(_connection, StringTable.GetString(108126))
            DR1.Texto50 = traducirTexto(_connection, StringTable.GetString(112800))
        Next

        ' The class fields receive the new lists only here. Any code that reads them before this
        ' point sees the previous contents.
        listaResultado = resultados
        listaSubInforme = ListaDatosSubInforme

        ' TieneIRPF is only ever assigned here, never cleared. Whether it changes depends on
        ' ImporteVto compared with a table constant, and ImporteVto changes only through the
        ' header row's due-amount columns.
        If If(ImporteVto = NumericConstants.GetDouble(61372), 1, 0) = NumericConstants.GetInt32(61380) Then
            TieneIRPF = NumericConstants.GetInt32(61384) <> 0
        End If

    End Sub

End Class
