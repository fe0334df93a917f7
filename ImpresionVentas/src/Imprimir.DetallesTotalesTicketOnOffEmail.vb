' Builds the totals and details part of a sale ticket as one text for email, by reading print
' settings from a configuration query, then the sale lines and sale totals, and appending each
' piece as it is formatted. The `tabla` argument picks three names (`almacen`, `numAlmacen`,
' `numArticulo`) that are spliced into every later query, so it steers all the data read. Layout
' is delegated to `LineaDetallesEmail`, `LineaExtremos`, `AddTextoOnOff`, `LineaTotales`,
' `LineaDesgloseEmail`, `EnLetras` and `CortarTextoLargo`. The sections are appended in a fixed
' order: configured header row, detail lines, subtotals, totals, amount in words, tax breakdown,
' footer, barcode and trailing lines. Besides the returned text, the only state touched is the
' class field `PrecioUnit`, which is reset on each call and read by the line builders.
Imports System.Windows.Forms
Imports Lookups

Partial Public Class Imprimir

    ''' <summary>
    ''' `numCaracteres` is the line width used by every layout helper. `numDecimales` drives each
    ''' `FormatNumber`. `entrega` and `cambio` arrive already formatted and are printed as given.
    ''' When `numVenta` does not pass the threshold test below, no sale query runs and a single
    ''' placeholder line takes the place of the detail lines.
    ''' </summary>
    Private Function CrearDetallesTotalesTicketOnOffemail(numCaracteres As Integer, numVenta As Integer, numDecimales As Integer, tabla As String, entrega As String, cambio As String) As String
        ' These defaults stand when `tabla` matches none of the four branches, and they still feed
        ' the queries, so an unknown `tabla` reads from the default names.
        Dim almacen As String = StringTable.GetString(44718)
        Dim numAlmacen As String = StringTable.GetString(10627)
        Dim numArticulo As String = StringTable.GetString(46528)
        ' The branches are tested in order and the first match wins. Each comparison uses Text or
        ' Binary mode according to a stored flag. Three of the four branches give `numArticulo`
        ' the same value, so they differ only in `almacen` and `numAlmacen`.
        If StrComp(tabla, StringTable.GetString(44751), If(NumericConstants.GetInt32(35704) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(35708) Then
            almacen = StringTable.GetString(44751)
            numAlmacen = StringTable.GetString(46551)
            numArticulo = StringTable.GetString(46578)

        ElseIf StrComp(tabla, StringTable.GetString(44780), If(NumericConstants.GetInt32(35716) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(35720) Then
            almacen = StringTable.GetString(44780)
            numAlmacen = StringTable.GetString(46597)
            numArticulo = StringTable.GetString(11087)

        ElseIf StrComp(tabla, StringTable.GetString(44813), If(NumericConstants.GetInt32(35724) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(35728) Then
            almacen = StringTable.GetString(44813)
            numAlmacen = StringTable.GetString(10658)
            numArticulo = StringTable.GetString(11087)

        ElseIf StrComp(tabla, StringTable.GetString(63198), If(NumericConstants.GetInt32(35732) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(35736) Then
            almacen = StringTable.GetString(63198)
            numAlmacen = StringTable.GetString(10586)
            numArticulo = StringTable.GetString(11087)
        End If

        ' `emailDocumento` accumulates the whole result. It starts with the same piece that is
        ' appended again after the tax breakdown and after the footer texts.
        Dim emailDocumento As String = StringTable.GetString(46628)
        ' These defaults apply only if the configuration query returns no row. In that case every
        ' text label stays empty and `lineasFinales` keeps its constant value.
        Dim negritaTotales As Boolean = NumericConstants.GetInt32(35740) <> 0
        Dim mostrarSubtotales As Boolean = NumericConstants.GetInt32(35744) <> 0
        Dim txtIva As String = ""
        Dim txtTotal As String = ""
        Dim txtEntrega As String = ""
        Dim txtCambio As String = ""
        Dim imprimirEnLetras As Boolean = NumericConstants.GetInt32(35748) <> 0
        Dim desglosarIva As Boolean = NumericConstants.GetInt32(35752) <> 0
        Dim txtTipoIva As String = ""
        Dim txtBaseImponible As String = ""
        Dim txtFormaPago As String = ""
        Dim txtPie1 As String = ""
        Dim txtPie2 As String = ""
        Dim txtMensajeFinal As String = ""
        Dim lineasFinales As Integer = NumericConstants.GetInt32(35756)
        Dim textoSinVentaAlternativo As Boolean = NumericConstants.GetInt32(35760) <> 0
        Dim ImprimirPrecioUnitario As Boolean = NumericConstants.GetInt32(35764) <> 0
        ' `PrecioUnit` is a class field, not a local, so it is reset here on every call and may be
        ' changed by the configuration row. Every detail line built below receives whatever value
        ' it ends up with.
        PrecioUnit = NumericConstants.GetInt32(35768) <> 0

        ' Only the first configuration row is read. Each column is converted with `CBool`, `CStr`
        ' or `CInt`, and these conversions throw on a database null, so every column read must
        ' hold a value.
        Dim readerConfig As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(38858))
        If readerConfig.Read() Then
            negritaTotales = CBool(readerConfig(StringTable.GetString(46635)))
            mostrarSubtotales = CBool(readerConfig(StringTable.GetString(46654)))
            txtIva = CStr(readerConfig(StringTable.GetString(37533)))
            txtTotal = CStr(readerConfig(StringTable.GetString(46685)))
            txtEntrega = CStr(readerConfig(StringTable.GetString(31097)))
            txtCambio = CStr(readerConfig(StringTable.GetString(37488)))
            imprimirEnLetras = CBool(readerConfig(StringTable.GetString(46706)))
            ' Both operands of `And` are evaluated: a configuration column compared with a
            ' constant, and the width test turned into 1 or 0 and compared with another constant.
            ' `PrecioUnit` is overwritten only when both hold, so the narrow-width case can switch
            ' the unit-price column independently of the column's own setting.
            If CBool(readerConfig(StringTable.GetString(37235)) = NumericConstants.GetInt32(35776) And (If(numCaracteres < NumericConstants.GetInt32(35784), 1, 0) = NumericConstants.GetInt32(35788))) Then PrecioUnit = NumericConstants.GetInt32(35792) <> 0
            desglosarIva = CBool(readerConfig(StringTable.GetString(46743)))
            txtTipoIva = CStr(readerConfig(StringTable.GetString(37501)))
            txtBaseImponible = CStr(readerConfig(StringTable.GetString(37524)))
            txtFormaPago = CStr(readerConfig(StringTable.GetString(46778)))
            txtPie2 = CStr(readerConfig(StringTable.GetString(46797)))
            txtPie1 = CStr(readerConfig(StringTable.GetString(46812)))
            txtMensajeFinal = CStr(readerConfig(StringTable.GetString(46849)))
            lineasFinales = CInt(readerConfig(StringTable.GetString(46880)))
            textoSinVentaAlternativo = CBool(readerConfig(StringTable.GetString(37013)))
            ImprimirPrecioUnitario = CBool(readerConfig(StringTable.GetString(37058)))
            ' The header row of the detail table is also built from configuration columns. Its
            ' description cell is prefixed with the same piece that pads the time in the date
            ' footer, so it lines up with the `LineaDetallesEmail` layout used for the real lines.
            emailDocumento = emailDocumento & StringTable.GetString(63645) & LineaDetallesEmail(ImprimirPrecioUnitario,
                                                                numCaracteres,
                                                                CStr(readerConfig(StringTable.GetString(11954))),
                                                                CStr(StringTable.GetString(4697) & readerConfig(StringTable.GetString(37399))),
                                                                CStr(readerConfig(StringTable.GetString(46911))),
                                                                CStr(readerConfig(StringTable.GetString(37441))),
                                                                PrecioUnit,
                                                                NumericConstants.GetInt32(35796) <> 0) & StringTable.GetString(63654)
            readerConfig.Close()
        End If

        ' This separator piece marks section boundaries throughout: after the header row, after
        ' the detail lines, before the adjustment, around the tax breakdown and before the
        ' barcode.
        emailDocumento = emailDocumento & StringTable.GetString(63669)

        ' `baseImponible` and `totalVenta` share one default text. They keep it when no sale is
        ' looked up or when the totals query returns no row. `ajuste` starts empty so that the
        ' adjustment block is skipped unless the totals row fills it.
        Dim baseImponible As String = StringTable.GetString(46930)
        Dim importeIva As String = StringTable.GetString(46949)
        Dim ajuste As String = ""
        Dim totalVenta As String = StringTable.GetString(46930)
        Dim formaPago As String = StringTable.GetString(46962)
        Dim desgloseIva As String = ""
        Dim textoLinea As String
        Dim numLineasFinales As Integer
        Dim consultaLineas As String
        Dim readerLineas As DataTableReader
        Dim readerVenta As DataTableReader
        Dim importeLinea As Double
        Dim precioUnitario As Double
        Dim descripcionLinea As String
        Dim textoSinVenta As String

        ' Only sale numbers above this constant are looked up. The `Else` branch prints one
        ' placeholder line and leaves the totals at their defaults, so the rest of the layout is
        ' still produced.
        If numVenta > NumericConstants.GetInt32(35804) Then
            ' `formaPago` is replaced by the looked-up payment text only here. Otherwise the
            ' default stays for the footer.
            formaPago = obtenerFormaPago(numVenta)

            ' The query is stitched from eighteen pieces, with fixed fragments alternating with
            ' the selected names and `numVenta` last as plain `CStr` text. The array created must
            ' be large enough for every constant index assigned.
            Dim partesConsulta As String() = StringArrayFactory.Create(NumericConstants.GetInt32(35808))
            partesConsulta(NumericConstants.GetInt32(35812)) = StringTable.GetString(46977)
            partesConsulta(NumericConstants.GetInt32(35816)) = numAlmacen
            partesConsulta(NumericConstants.GetInt32(35820)) = StringTable.GetString(47006)
            partesConsulta(NumericConstants.GetInt32(35824)) = numAlmacen
            partesConsulta(NumericConstants.GetInt32(35828)) = StringTable.GetString(49802)
            partesConsulta(NumericConstants.GetInt32(35832)) = numAlmacen
            partesConsulta(NumericConstants.GetInt32(35836)) = StringTable.GetString(47239)
            partesConsulta(NumericConstants.GetInt32(35840)) = almacen
            partesConsulta(NumericConstants.GetInt32(35844)) = StringTable.GetString(47264)
            partesConsulta(NumericConstants.GetInt32(35848)) = numAlmacen
            partesConsulta(NumericConstants.GetInt32(35852)) = StringTable.GetString(10583)
            partesConsulta(NumericConstants.GetInt32(35856)) = numArticulo
            partesConsulta(NumericConstants.GetInt32(35860)) = StringTable.GetString(47273)
            partesConsulta(NumericConstants.GetInt32(35864)) = almacen
            partesConsulta(NumericConstants.GetInt32(35868)) = StringTable.GetString(47280)
            partesConsulta(NumericConstants.GetInt32(35872)) = numArticulo
            partesConsulta(NumericConstants.GetInt32(35876)) = StringTable.GetString(47273)
            partesConsulta(NumericConstants.GetInt32(35880)) = CStr(numVenta)
            consultaLineas = String.Concat(partesConsulta)

            readerLineas = _database.ConsultaBD_DataTableReader(consultaLineas)
            ' Each row adds one detail line. The price and amount are read with `CDbl` and
            ' reformatted to `numDecimales`, so a database null in either column throws rather
            ' than printing blank.
            While readerLineas.Read()
                importeLinea = CDbl(readerLineas(StringTable.GetString(11074)))
                precioUnitario = CDbl(readerLineas(StringTable.GetString(47311)))
                descripcionLinea = CStr(readerLineas(StringTable.GetString(37399)))
                emailDocumento = emailDocumento & StringTable.GetString(63645) & LineaDetallesEmail(ImprimirPrecioUnitario,
                                                                numCaracteres,
                                                                CStr(readerLineas(StringTable.GetString(11044))),
                                                                descripcionLinea,
                                                                FormatNumber(precioUnitario, numDecimales, CType(NumericConstants.GetInt32(35884), TriState), CType(NumericConstants.GetInt32(35888), TriState), CType(NumericConstants.GetInt32(35892), TriState)),
                                                                FormatNumber(importeLinea, numDecimales, CType(NumericConstants.GetInt32(35896), TriState), CType(NumericConstants.GetInt32(35900), TriState), CType(NumericConstants.GetInt32(35904), TriState)),
                                                                PrecioUnit,
                                                                NumericConstants.GetInt32(35908) <> 0) & StringTable.GetString(63654)
            End While

            ' The totals come from a separate query on `almacen` keyed by `numVenta`, and only its
            ' first row is used.
            readerVenta = _database.ConsultaBD_DataTableReader(StringTable.GetString(47435) & almacen & StringTable.GetString(47464) & CStr(numVenta))
            If readerVenta.Read() Then
                totalVenta = FormatNumber(readerVenta(StringTable.GetString(37441)), numDecimales, CType(NumericConstants.GetInt32(35912), TriState), CType(NumericConstants.GetInt32(35916), TriState), CType(NumericConstants.GetInt32(35920), TriState))
                ' The base is the total minus the tax column. For example, a total of 121 with a
                ' tax of 21 prints a base of 100.
                baseImponible = FormatNumber(readerVenta(StringTable.GetString(37441)) - readerVenta(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(35924), TriState), CType(NumericConstants.GetInt32(35928), TriState), CType(NumericConstants.GetInt32(35932), TriState))
                ' Here `almacen` is lowercased before the comparison. For the matching name, the
                ' base becomes total plus tax and the total's sign is flipped: a total of 121 with
                ' a tax of 21 gives a base of 142 and a total of -121.
                If StrComp(LCase(almacen), StringTable.GetString(44751), If(NumericConstants.GetInt32(35936) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(35940) Then
                    baseImponible = FormatNumber(readerVenta(StringTable.GetString(37441)) + readerVenta(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(35944), TriState), CType(NumericConstants.GetInt32(35948), TriState), CType(NumericConstants.GetInt32(35952), TriState))
                    ' The total is negated by parsing the already formatted text back with
                    ' CDbl, and formatted again as it was read: 12.50 becomes -12.50.
                    totalVenta = FormatNumber(-CDbl(totalVenta), numDecimales, CType(NumericConstants.GetInt32(35912), TriState), CType(NumericConstants.GetInt32(35916), TriState), CType(NumericConstants.GetInt32(35920), TriState))
                End If
                importeIva = FormatNumber(readerVenta(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(35956), TriState), CType(NumericConstants.GetInt32(35960), TriState), CType(NumericConstants.GetInt32(35964), TriState))
                ' `ajuste` is filled only when the adjustment column differs from the constant.
                ' Staying empty is what suppresses the adjustment lines further down.
                If readerVenta(StringTable.GetString(11774)) <> NumericConstants.GetInt32(35968) Then ajuste = FormatNumber(readerVenta(StringTable.GetString(11774)), numDecimales, CType(NumericConstants.GetInt32(35976), TriState), CType(NumericConstants.GetInt32(35980), TriState), CType(NumericConstants.GetInt32(35984), TriState))
            End If
        Else
            ' The placeholder text is chosen by the configuration flag. This line uses
            ' `LineaDetalles` and a plain line ending instead of the email row wrapping used for
            ' the real lines.
            textoSinVenta = StringTable.GetString(31127)
            If textoSinVentaAlternativo Then textoSinVenta = StringTable.GetString(39487)
            emailDocumento = emailDocumento & LineaDetalles(ImprimirPrecioUnitario, numCaracteres, StringTable.GetString(47497), textoSinVenta, StringTable.GetString(47502), StringTable.GetString(63738), PrecioUnit) & StringTable.GetString(27338)
        End If

        emailDocumento = emailDocumento & StringTable.GetString(63669)

        textoLinea = ""
        ' The base line uses a fixed label while the tax line uses the configured `txtIva`. Both
        ' are laid out by `LineaExtremos` across `numCaracteres` and then passed through
        ' `AddTextoOnOff` with the `negritaTotales` flag.
        If mostrarSubtotales Then
            textoLinea = LineaExtremos(numCaracteres, StringTable.GetString(30742), baseImponible)
            emailDocumento = emailDocumento & StringTable.GetString(63765) & AddTextoOnOff(textoLinea, numCaracteres, negritaTotales, CType(NumericConstants.GetInt32(35988), HorizontalAlignment)) & StringTable.GetString(63447)
            textoLinea = LineaExtremos(numCaracteres, txtIva, importeIva)
            emailDocumento = emailDocumento & StringTable.GetString(63765) & AddTextoOnOff(textoLinea, numCaracteres, negritaTotales, CType(NumericConstants.GetInt32(35992), HorizontalAlignment)) & StringTable.GetString(63447)
        End If

        ' The total line is always emitted, even with the default total text.
        textoLinea = CStr(LineaTotales(totalVenta, txtTotal))
        emailDocumento = emailDocumento & StringTable.GetString(63834) & AddTextoOnOff(textoLinea, numCaracteres, negritaTotales, CType(NumericConstants.GetInt32(35996), HorizontalAlignment)) & StringTable.GetString(63909)

        ' `entrega` is printed only when its `StrComp` result against the stored piece differs
        ' from the constant. The `cambio` test below follows the same pattern with its own stored
        ' piece.
        If StrComp(entrega, StringTable.GetString(690), If(NumericConstants.GetInt32(36000) <> 0, CompareMethod.Text, CompareMethod.Binary)) <> NumericConstants.GetInt32(36004) Then
            textoLinea = CStr(LineaTotales(entrega, txtEntrega))
            emailDocumento = emailDocumento & StringTable.GetString(63834) & AddTextoOnOff(textoLinea, numCaracteres, negritaTotales, CType(NumericConstants.GetInt32(36008), HorizontalAlignment)) & StringTable.GetString(63909)
        End If

        If StrComp(cambio, StringTable.GetString(27066), If(NumericConstants.GetInt32(36012) <> 0, CompareMethod.Text, CompareMethod.Binary)) <> NumericConstants.GetInt32(36016) Then
            textoLinea = CStr(LineaTotales(cambio, txtCambio))
            emailDocumento = emailDocumento & StringTable.GetString(63834) & AddTextoOnOff(textoLinea, numCaracteres, negritaTotales, CType(NumericConstants.GetInt32(36020), HorizontalAlignment)) & StringTable.GetString(63909)
        End If

        ' `ajuste` has text only when the totals row held an adjustment different from the
        ' constant, so sales that are not looked up never print this block.
        If ajuste.Length > NumericConstants.GetInt32(36024) Then
            emailDocumento = emailDocumento & StringTable.GetString(63669)
            textoLinea = LineaExtremos(numCaracteres, StringTable.GetString(62104), StringTable.GetString(22191) & ajuste)
            emailDocumento = emailDocumento & StringTable.GetString(63834) & AddTextoOnOff(textoLinea, numCaracteres, negritaTotales, CType(NumericConstants.GetInt32(36028), HorizontalAlignment)) & StringTable.GetString(63909)
        End If

        Dim importeEnLetras As String
        If imprimirEnLetras Then
            emailDocumento = emailDocumento & StringTable.GetString(63938)
            ' `totalVenta` may already be negated at this point. The order of the two `Replace`
            ' calls matters: the removal must run before the substitution, or the characters just
            ' substituted in would be removed as well.
            importeEnLetras = FormatNumber(totalVenta, numDecimales, CType(NumericConstants.GetInt32(36032), TriState), CType(NumericConstants.GetInt32(36036), TriState), CType(NumericConstants.GetInt32(36040), TriState))
            importeEnLetras = Replace(importeEnLetras, StringTable.GetString(10583), "", NumericConstants.GetInt32(36044), NumericConstants.GetInt32(36048), CType(NumericConstants.GetInt32(36052), CompareMethod))
            importeEnLetras = Replace(importeEnLetras, StringTable.GetString(22220), StringTable.GetString(10583), NumericConstants.GetInt32(36056), NumericConstants.GetInt32(36060), CType(NumericConstants.GetInt32(36064), CompareMethod))
            ' `EnLetras` turns the cleaned amount into words using the class member `nomMoneda`.
            ' `CortarTextoLargo` then breaks the result to fit the line width.
            textoLinea = EnLetras(importeEnLetras, nomMoneda)
            textoLinea = CortarTextoLargo(numCaracteres, textoLinea)
            emailDocumento = emailDocumento & StringTable.GetString(63406) & AddTextoOnOff(textoLinea, numCaracteres, NumericConstants.GetInt32(36068) <> 0, CType(NumericConstants.GetInt32(36072), HorizontalAlignment)) & StringTable.GetString(63447)
        End If

        Dim consultaDesglose As String
        Dim readerDesglose As DataTableReader
        Dim cuotaIva As Double
        Dim baseIva As Double
        ' The breakdown header uses the three configured labels. The rows are then either one
        ' fixed row, when `numVenta` equals the constant, or one row per record of a
        ' twenty-one-piece query built like the detail query and ending in a trailing fragment.
        If desglosarIva Then
            emailDocumento = emailDocumento & StringTable.GetString(63669)
            emailDocumento = emailDocumento & StringTable.GetString(63645) & LineaDesgloseEmail(numCaracteres, txtTipoIva, txtBaseImponible, txtIva) & StringTable.GetString(63654)
            If numVenta = NumericConstants.GetInt32(36076) Then
                desgloseIva = LineaDesgloseEmail(numCaracteres, StringTable.GetString(31463), StringTable.GetString(31446), StringTable.GetString(47607)) & StringTable.GetString(27338)
            Else
                Dim partesDesglose As String() = StringArrayFactory.Create(NumericConstants.GetInt32(36080))
                partesDesglose(NumericConstants.GetInt32(36084)) = StringTable.GetString(47618)
                partesDesglose(NumericConstants.GetInt32(36088)) = numAlmacen
                partesDesglose(NumericConstants.GetInt32(36092)) = StringTable.GetString(47669)
                partesDesglose(NumericConstants.GetInt32(36096)) = numAlmacen
                partesDesglose(NumericConstants.GetInt32(36100)) = StringTable.GetString(47778)
                partesDesglose(NumericConstants.GetInt32(36104)) = numAlmacen
                partesDesglose(NumericConstants.GetInt32(36108)) = StringTable.GetString(47239)
                partesDesglose(NumericConstants.GetInt32(36112)) = almacen
                partesDesglose(NumericConstants.GetInt32(36116)) = StringTable.GetString(47264)
                partesDesglose(NumericConstants.GetInt32(36120)) = numAlmacen
                partesDesglose(NumericConstants.GetInt32(36124)) = StringTable.GetString(10583)
                partesDesglose(NumericConstants.GetInt32(36128)) = numArticulo
                partesDesglose(NumericConstants.GetInt32(36132)) = StringTable.GetString(47889)
                partesDesglose(NumericConstants.GetInt32(36136)) = almacen
                partesDesglose(NumericConstants.GetInt32(36140)) = StringTable.GetString(47892)
                partesDesglose(NumericConstants.GetInt32(36144)) = numAlmacen
                partesDesglose(NumericConstants.GetInt32(36148)) = StringTable.GetString(10583)
                partesDesglose(NumericConstants.GetInt32(36152)) = numArticulo
                partesDesglose(NumericConstants.GetInt32(36156)) = StringTable.GetString(47273)
                partesDesglose(NumericConstants.GetInt32(36160)) = CStr(numVenta)
                partesDesglose(NumericConstants.GetInt32(36164)) = StringTable.GetString(47921)
                consultaDesglose = String.Concat(partesDesglose)

                readerDesglose = _database.ConsultaBD_DataTableReader(consultaDesglose)
                While readerDesglose.Read()
                    cuotaIva = CDbl(readerDesglose(StringTable.GetString(48044)))
                    ' When the flag column equals the constant, the amount column is taken as the
                    ' base. Otherwise the tax amount is subtracted first: an amount of 121 with a
                    ' tax of 21 gives a base of 100.
                    If readerDesglose(StringTable.GetString(48069)) = NumericConstants.GetInt32(36168) Then
                        baseIva = CDbl(readerDesglose(StringTable.GetString(37441)))
                    Else
                        baseIva = CDbl(readerDesglose(StringTable.GetString(37441)) - cuotaIva)
                    End If
                    ' The base is rounded by formatting it to a constant number of decimals and
                    ' parsing it back with `CDbl` in the current culture. As a result, the filter
                    ' below sees the rounded value, not the raw difference.
                    baseIva = CDbl(FormatNumber(baseIva, NumericConstants.GetInt32(36176), CType(NumericConstants.GetInt32(36180), TriState), CType(NumericConstants.GetInt32(36184), TriState), CType(NumericConstants.GetInt32(36188), TriState)))
                    ' The equality test is turned into 1 or 0 and compared with a constant, so
                    ' whether a row is printed depends on its rounded base. The row label is the
                    ' rate column followed by a fixed suffix.
                    If If(baseIva = NumericConstants.GetDouble(36192), 1, 0) = NumericConstants.GetInt32(36200) Then
                        desgloseIva = desgloseIva & StringTable.GetString(63645) & LineaDesgloseEmail(numCaracteres,
                                                                CStr(readerDesglose(StringTable.GetString(12806)) & StringTable.GetString(48102)),
                                                                FormatNumber(baseIva, numDecimales, CType(NumericConstants.GetInt32(36204), TriState), CType(NumericConstants.GetInt32(36208), TriState), CType(NumericConstants.GetInt32(36212), TriState)),
                                                                FormatNumber(cuotaIva, numDecimales, CType(NumericConstants.GetInt32(36216), TriState), CType(NumericConstants.GetInt32(36220), TriState), CType(NumericConstants.GetInt32(36224), TriState))) & StringTable.GetString(63654)
                    End If
                End While
            End If
            ' `desgloseIva` is empty when no query row passes the filter, which leaves just the
            ' header between the separators.
            emailDocumento = emailDocumento & desgloseIva
            emailDocumento = emailDocumento & StringTable.GetString(63669)
        End If

        emailDocumento = emailDocumento & StringTable.GetString(46628)

        Dim strFecha As String
        Dim strHora As String
        Dim consultaObservaciones As String
        Dim readerObservaciones As DataTableReader
        Dim posicion As Integer
        ' `tabla` is lowercased here and compared with the same name as the second branch at the
        ' top. For that name, the payment and footer texts, the final message and the observations
        ' are all replaced by blank lines, a fixed text, a dash line and a date and time line.
        If StrComp(LCase(tabla), StringTable.GetString(44780), If(NumericConstants.GetInt32(36228) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(36232) Then
            emailDocumento = emailDocumento & StringTable.GetString(27338)
            emailDocumento = emailDocumento & StringTable.GetString(27338)
            emailDocumento = emailDocumento & StringTable.GetString(27338)
            emailDocumento = emailDocumento & StringTable.GetString(48105)
            emailDocumento = emailDocumento & CrearGuiones(numCaracteres) & StringTable.GetString(27338)
            strFecha = DateTime.Now.ToShortDateString()
            strHora = Format(DateTime.Now, StringTable.GetString(46130))
            ' The time is left-padded until date plus time fill `numCaracteres`. For example, a
            ' width of 32 with a 10-character date pads the time up to 22 characters. If the date
            ' alone is as wide as the line, no padding is added and the line simply runs longer.
            Do While strHora.Length < numCaracteres - strFecha.Length
                strHora = StringTable.GetString(4697) & strHora
            Loop
            emailDocumento = emailDocumento & strFecha & strHora & StringTable.GetString(27338)
        Else
            ' The payment line joins the configured label with `formaPago`, which is still the
            ' default unless the sale was looked up.
            emailDocumento = emailDocumento & StringTable.GetString(64005) & AddTextoOnOff(txtFormaPago & formaPago, numCaracteres, NumericConstants.GetInt32(36236) <> 0, CType(NumericConstants.GetInt32(36240), HorizontalAlignment)) & StringTable.GetString(63447)
            emailDocumento = emailDocumento & StringTable.GetString(64005) & AddTextoOnOff(txtPie1, numCaracteres, NumericConstants.GetInt32(36244) <> 0, CType(NumericConstants.GetInt32(36248), HorizontalAlignment)) & StringTable.GetString(63447)
            emailDocumento = emailDocumento & StringTable.GetString(64005) & AddTextoOnOff(txtPie2, numCaracteres, NumericConstants.GetInt32(36252) <> 0, CType(NumericConstants.GetInt32(36256), HorizontalAlignment)) & StringTable.GetString(63447)
            emailDocumento = emailDocumento & StringTable.GetString(64076)
            textoLinea = CortarTextoLargo(numCaracteres, txtMensajeFinal)
            emailDocumento = emailDocumento & StringTable.GetString(63406) & AddTextoOnOff(textoLinea, numCaracteres, NumericConstants.GetInt32(36260) <> 0, CType(NumericConstants.GetInt32(36264), HorizontalAlignment)) & StringTable.GetString(63447)
            emailDocumento = emailDocumento & StringTable.GetString(46628)

            ' The observations query is keyed only by `numVenta` and is run even when the sale was
            ' not looked up above. Only its first row is used.
            consultaObservaciones = StringTable.GetString(48157) & CStr(numVenta)
            readerObservaciones = _database.ConsultaBD_DataTableReader(consultaObservaciones)
            If readerObservaciones.Read() Then
                ' A database null becomes an empty text, and empty observations add nothing.
                textoLinea = CStr(IIf(IsDBNull(readerObservaciones(StringTable.GetString(48278))), "", readerObservaciones(StringTable.GetString(48278))))
                If textoLinea.Length > NumericConstants.GetInt32(36268) Then
                    ' Long text is cut into chunks of `numCaracteres` with `Mid`, advancing by the
                    ' width each pass, and the last chunk is shorter. For example, 70 characters
                    ' at a width of 32, starting at position 1, give pieces of 32, 32 and 6
                    ' characters.
                    If textoLinea.Length > numCaracteres Then
                        posicion = NumericConstants.GetInt32(36272)
                        Do While posicion <= textoLinea.Length
                            emailDocumento = emailDocumento & StringTable.GetString(63645) & Mid(textoLinea, posicion, numCaracteres) & StringTable.GetString(63654)
                            posicion = posicion + numCaracteres
                        Loop
                    Else
                        emailDocumento = emailDocumento & StringTable.GetString(63645) & textoLinea & StringTable.GetString(63654)
                    End If
                End If
            End If
        End If

        emailDocumento = emailDocumento & StringTable.GetString(63669)
        ' The barcode block appears on both footer paths. It is built from `numVenta` as passed
        ' through `AñadirCerosAcodBarras`, even when no sale was looked up.
        emailDocumento = emailDocumento & StringTable.GetString(64143) & AñadirCerosAcodBarras(numVenta.ToString()) & StringTable.GetString(64299)

        numLineasFinales = lineasFinales
        ' The number of trailing pieces depends on `lineasFinales` from the configuration row, or
        ' its constant default when no row was read, together with the constant start and step.
        For indice As Integer = NumericConstants.GetInt32(36276) To numLineasFinales Step NumericConstants.GetInt32(36280)
            emailDocumento = emailDocumento & StringTable.GetString(64344)
        Next
        emailDocumento = emailDocumento & StringTable.GetString(64409)

        ' The caller gets the whole accumulated text. Apart from it, the only lasting effect of
        ' the call is the value left in `PrecioUnit`.
        Return emailDocumento
    End Function

End Class
