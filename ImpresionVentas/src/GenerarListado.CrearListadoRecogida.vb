Imports ConexionBD.ConexionBD
Imports ConexionBD.Redondear
Imports ConexionBD.ConversionesTipos
Imports ConexionBD.Operaciones
Imports Configuracion.Empresa
Imports ConexionBD.Varios
Imports Lookups

Partial Public Class GenerarListado
    ''' <summary>
    ''' Builds the main list (one row per line from the first query plus one header row) and the
    ''' tax-line list, then hands both to the report only at the end. Because the lists are
    ''' published last, an exception partway through leaves listaResultado and listaSubInforme as
    ''' they were.
    ''' </summary>
    Sub CrearListadoRecogida()
        ' The shared esRecogida field is set from a constant before any query runs. The locals
        ' that follow also start from constants, table strings or empty text, and only the
        ' branches below change them.
        esRecogida = NumericConstants.GetInt32(53048) <> 0
        Dim regTaller As String = NomEmpresa
        Dim esconderFecha As Boolean = NumericConstants.GetInt32(53052) <> 0
        Dim lista As List(Of DatosListados) = New List(Of DatosListados)
        Dim textoImporte As String = ""
        ' valorImporte and the three running totals start from constants rather than literal
        ' zeros. Each line row then adds to them, so the starting constant is carried into every
        ' printed total.
        Dim valorImporte As Double = NumericConstants.GetDouble(53056)
        Dim Suma As Double = NumericConstants.GetDouble(53064)
        Dim sumaNeto As Double = NumericConstants.GetDouble(53072)
        Dim sumaImpuestos As Double = NumericConstants.GetDouble(53080)
        Dim Concepto As String = ""
        Dim vehiculo As String = ""
        ' NumeroOferta and CamposFactura are spliced between fixed fragments in every query below.
        ' Changing either one changes the text of all four queries together.
        Dim NumeroOferta As String = StringTable.GetString(105973)
        Dim CamposFactura As String = StringTable.GetString(106008)
        ' Flags throughout are turned into 1 or 0 and compared with a constant, so each branch
        ' depends on that constant as well as on the flag.
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(53088) Then
            ' NumeroOferta is compared against this same table entry when the payment query is
            ' built, so the choice of sinPagos there follows directly from whether this branch
            ' ran.
            NumeroOferta = StringTable.GetString(44718)
            CamposFactura = StringTable.GetString(10627)
        End If
        ' regCampoBase depends on the company country. UCase is applied only to pais_emp, so the
        ' table string must already be in upper case for the match to succeed.
        Dim regCampoBase As String = StringTable.GetString(95767)
        If UCase(pais_emp) = StringTable.GetString(57290) Then
            regCampoBase = StringTable.GetString(57305)
        End If
        ' The tax registration is read once here and reused in the company footer of every row.
        Dim regImpuesto As String = ObtenerRegTaller(_connection)
        ' impuestoIncluido is a shared field set here. It later decides three things: whether
        ' column 12632 is added to each line amount, whether it is taken back out of the totals,
        ' and which tax-line query text is used.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(NumeroOferta, NumeroVentaImprimir)
        Dim consultaCabecera As String
        ' The query is assembled by alternating fixed fragments with CamposFactura, so the
        ' fragment order must stay as written. Inserting or reordering a piece shifts every prefix
        ' that follows it.
        consultaCabecera = StringTable.GetString(45248) & CamposFactura & StringTable.GetString(95776) & CamposFactura & StringTable.GetString(95815) & CamposFactura & StringTable.GetString(95858) & CamposFactura &
         StringTable.GetString(95895) & CamposFactura & StringTable.GetString(95944) & CamposFactura & StringTable.GetString(95983) & CamposFactura & StringTable.GetString(96028) & CamposFactura & StringTable.GetString(96194)
        ' This fragment is appended only when esPresupuesto's 1 or 0 form equals the constant, and
        ' it comes before the filters that follow.
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(53172) Then
            consultaCabecera &= StringTable.GetString(96211)
        End If
        ' The sale number is concatenated straight into the query as the last base condition. The
        ' optional client, store and section filters are appended after it.
        consultaCabecera &= StringTable.GetString(96469) & CamposFactura & StringTable.GetString(67266) & CamposFactura & StringTable.GetString(96484) & NumeroVentaImprimir
        ' The store filter sits inside the client filter, so it is never applied unless the client
        ' filter is also applied.
        If _connection.idCliente > NumericConstants.GetInt32(53208) Then
            consultaCabecera &= StringTable.GetString(90280) & CamposFactura & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(53236) Then
                consultaCabecera &= StringTable.GetString(90280) & CamposFactura & StringTable.GetString(90291) & _connection.tienda
            End If
        End If
        ' The section filter is applied only to this line query. The header, tax-line and payment
        ' queries below never receive it.
        If seccion > NumericConstants.GetInt32(53264) Then
            consultaCabecera &= StringTable.GetString(90280) & CamposFactura & StringTable.GetString(98938) & seccion
        End If

        ' Each row gives one report row and adds to the running totals. For example, two rows with
        ' column 11074 of 100 and 50 and column 11774 of 21 and 10.5 give Suma 150, sumaNeto 181.5
        ' and sumaImpuestos 31.5.
        Dim dtr As DataTableReader = _connection.ConsultaBD_DataTableReader(consultaCabecera)
        While dtr.Read
            Dim reg As DatosListados = New DatosListados
            reg.Numerico1 = NumeroVentaImprimir
            reg.Texto18 = dtr(StringTable.GetString(96603))
            reg.Texto19 = dtr(StringTable.GetString(37399))
            ' The date-hiding flag is checked only while its 1 or 0 form matches the constant. The
            ' first row whose column 37399 contains the table string reassigns it, and that can
            ' switch the check off for all later rows.
            If If(esconderFecha, 1, 0) = NumericConstants.GetInt32(53292) Then
                If dtr(StringTable.GetString(37399)).ToString.Contains(StringTable.GetString(98992)) Then
                    esconderFecha = NumericConstants.GetInt32(53296) <> 0
                End If
            End If
            reg.Numerico2 = dtr(StringTable.GetString(11044))

            reg.Numerico3 = dtr(StringTable.GetString(98999))
            reg.Numerico4 = dtr(StringTable.GetString(11774))
            reg.Numerico5 = dtr(StringTable.GetString(99028))
            reg.Numerico6 = dtr(StringTable.GetString(11074))
            ' When tax is included, Numerico6 becomes the sum of columns 11074 and 12632. For
            ' example, 100 and 21 give 121. Suma still adds only 11074, so the printed line and
            ' the total use different bases.
            If If(impuestoIncluido, 1, 0) = NumericConstants.GetInt32(53300) Then
                reg.Numerico6 = CType(dtr(StringTable.GetString(11074)) + dtr(StringTable.GetString(12632)), Double)
            End If
            reg.Texto30 = ""
            ' Texto30 is built from two column groups. The second group assigns rather than
            ' appends, so when both groups apply, the text from the first group is replaced by the
            ' second.
            If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(53304) Then
                If If(IsDBNull(dtr(StringTable.GetString(99053))), 1, 0) = NumericConstants.GetInt32(53308) Then
                    reg.Texto30 = StringTable.GetString(99076) & dtr(StringTable.GetString(99121))
                    If If(IsDBNull(dtr(StringTable.GetString(99144))), 1, 0) = NumericConstants.GetInt32(53312) Then
                        reg.Texto30 = reg.Texto30 & StringTable.GetString(99171) & dtr(StringTable.GetString(99198))
                    End If
                End If
                If If(IsDBNull(dtr(StringTable.GetString(99225))), 1, 0) = NumericConstants.GetInt32(53316) Then
                    reg.Texto30 = StringTable.GetString(99256) & dtr(StringTable.GetString(99225))
                    If If(IsDBNull(dtr(StringTable.GetString(99299))), 1, 0) = NumericConstants.GetInt32(53320) Then
                        reg.Texto30 = reg.Texto30 & StringTable.GetString(99171) & dtr(StringTable.GetString(99334))
                    End If
                End If
            End If
            ' These sums add the raw column values with no DBNull check, so a null in column 11074
            ' or 11774 throws partway through the loop.
            Suma += dtr(StringTable.GetString(11074))
            sumaNeto += dtr(StringTable.GetString(11074)) + dtr(StringTable.GetString(11774))
            sumaImpuestos += dtr(StringTable.GetString(11774))
            lista.Add(reg)
        End While
        ' Closed before dtr is reassigned to the header query.
        dtr.Close()
        Dim consulta As String
        ' The header query alternates fixed fragments with NumeroOferta. IIf always evaluates both
        ' of its arguments, so both optional fragments are built even though only one is kept.
        consulta = StringTable.GetString(45248) & NumeroOferta & StringTable.GetString(45263) & NumeroOferta & StringTable.GetString(45296) & NumeroOferta & StringTable.GetString(99369) & NumeroOferta &
                    StringTable.GetString(99408) & NumeroOferta & StringTable.GetString(99437) & NumeroOferta & StringTable.GetString(99498) & NumeroOferta & StringTable.GetString(99549) & NumeroOferta &
                    StringTable.GetString(96028) & NumeroOferta & StringTable.GetString(99580) & NumeroOferta & StringTable.GetString(106041) & NumeroOferta & StringTable.GetString(106086) & NumeroOferta &
                    StringTable.GetString(99617) & NumeroOferta & StringTable.GetString(106129) & NumeroOferta & StringTable.GetString(106166) & NumeroOferta & StringTable.GetString(106195) & NumeroOferta &
                    StringTable.GetString(106250) & NumeroOferta & StringTable.GetString(106301) & NumeroOferta & StringTable.GetString(99658) & NumeroOferta & StringTable.GetString(99707) &
                    IIf(esPresupuesto, NumeroOferta & StringTable.GetString(99736), "") & IIf(If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(53484), StringTable.GetString(99771), "") &
                    StringTable.GetString(99842) & NumeroOferta & StringTable.GetString(99857) & StringTable.GetString(99906) & StringTable.GetString(99955) & StringTable.GetString(99998) &
                    StringTable.GetString(100063) & StringTable.GetString(100116) & StringTable.GetString(100171) & StringTable.GetString(100218) & StringTable.GetString(100269) &
                    StringTable.GetString(100334) & StringTable.GetString(100399) & StringTable.GetString(100468) & StringTable.GetString(100537) & StringTable.GetString(100606) &
                    StringTable.GetString(96469) & NumeroOferta & StringTable.GetString(100665) & NumeroOferta & StringTable.GetString(100712) & StringTable.GetString(67266) &
                    NumeroOferta & StringTable.GetString(97054) & NumeroVentaImprimir
        ' Each filter puts the client or store id into the query twice. This restricts both joined
        ' parts of the header query, unlike the line query, which uses the id once.
        If _connection.idCliente > NumericConstants.GetInt32(53488) Then
            consulta &= StringTable.GetString(90280) & NumeroOferta & StringTable.GetString(90202) & _connection.idCliente & StringTable.GetString(90227) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(53524) Then
                consulta &= StringTable.GetString(90280) & NumeroOferta & StringTable.GetString(90291) & _connection.tienda & StringTable.GetString(90310) & _connection.tienda
            End If
        End If
        ' The same variable now holds the header reader. The line reader was closed first.
        dtr = _connection.ConsultaBD_DataTableReader(consulta)
        ' At most one header row is read. If there is none, lista keeps only the line rows and
        ' none of the header fields below are filled.
        If dtr.Read Then
            Dim reg As DatosListados = New DatosListados
            ' The row is added to lista before its fields are filled. The copy loop below walks
            ' lista by reference, so this row receives the header values along with the line rows.
            lista.Add(reg)
            reg.Numerico1 = NumeroVentaImprimir

            ' Two amount columns are checked in turn, each when it is non-null and differs from
            ' its constant. If both qualify, the second overwrites the first's label and value.
            ' For example, 50 then 80 leaves valorImporte at 80 with label 100774.
            If If(IsDBNull(dtr(StringTable.GetString(57355))), 1, 0) = NumericConstants.GetInt32(53560) Then
                If dtr(StringTable.GetString(57355)) <> NumericConstants.GetInt32(53564) Then
                    textoImporte = StringTable.GetString(100765)
                    valorImporte = CDbl(dtr(StringTable.GetString(57355)))
                End If
            End If
            If If(IsDBNull(dtr(StringTable.GetString(57394))), 1, 0) = NumericConstants.GetInt32(53572) Then
                If dtr(StringTable.GetString(57394)) <> NumericConstants.GetInt32(53576) Then
                    textoImporte = StringTable.GetString(100774)
                    valorImporte = dtr(StringTable.GetString(57394))
                End If
            End If
            ' Takes column 12632 back out of both totals. For example, Suma 150 with 12632 at 10
            ' gives 140, rounded to numDecimales using the rounding mode taken from the constant.
            If impuestoIncluido Then
                ' sumaNeto has column 12632 subtracted but is not rounded, so unlike Suma it can
                ' keep extra decimals.
                sumaNeto -= dtr(StringTable.GetString(12632))
                Suma = Redondear(Suma - dtr(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(53600), MidpointRounding))
            End If
            ' A null insurer id is replaced by a constant before CLng, so the lookup always gets a
            ' number.
            Dim aseguradora As String = obtnerNombreAseguradora(CLng(IIf(IsDBNull(dtr(StringTable.GetString(100808))), NumericConstants.GetInt32(53624), dtr(StringTable.GetString(100808)))))
            ' A null flag column counts as False. Otherwise the value is converted from the
            ' column's object to Boolean.
            Dim ProcedeRE As Boolean = IIf(IsDBNull(dtr(StringTable.GetString(106340))), False, dtr(StringTable.GetString(106340)))
            Dim t1 As String
            ' CBool converts the table string at run time, so this branch depends on that string
            ' parsing as a Boolean; text that does not parse throws here.
            If ProcedeRE = CBool(StringTable.GetString(106349)) Then
                t1 = StringTable.GetString(25329)
            Else
                t1 = StringTable.GetString(27075)
            End If
            ' Each flag column maps to one of two table strings (25329 for True, 27075 for False),
            ' with null treated as False. The chosen strings are then copied onto every row.
            Dim Soporta_Spe As Boolean = IIf(IsDBNull(dtr(StringTable.GetString(106358))), False, dtr(StringTable.GetString(106358)))
            Dim t2 As String
            If Soporta_Spe Then
                t2 = StringTable.GetString(25329)
            Else
                t2 = StringTable.GetString(27075)
            End If
            Dim Procede_CER As Boolean = IIf(IsDBNull(dtr(StringTable.GetString(106393))), False, dtr(StringTable.GetString(106393)))
            Dim t3 As String
            If Procede_CER Then
                t3 = StringTable.GetString(25329)
            Else
                t3 = StringTable.GetString(27075)
            End If
            Dim procedeTp As Boolean = IIf(IsDBNull(dtr(StringTable.GetString(106393))), False, dtr(StringTable.GetString(106393)))
            Dim tp As String
            If procedeTp Then
                tp = StringTable.GetString(25329)
            Else
                tp = StringTable.GetString(27075)
            End If
            ' Header values are copied onto every row, both line rows and the header row.
            For Each dato In lista
                dato.Texto31 = IIf(impuestoIncluido, StringTable.GetString(25329), StringTable.GetString(27075))
                dato.Numerico30 = numDecimales
                dato.Numerico7 = sumaNeto
                dato.Numerico8 = sumaImpuestos
                dato.Numerico9 = Suma
                ' These columns have no DBNull check; CDbl and CDate throw if they are null.
                dato.Numerico10 = CDbl(dtr(StringTable.GetString(12632)))
                dato.Numerico11 = CDbl(dtr(StringTable.GetString(37441)))
                dato.Texto21 = textoImporte
                dato.Numerico20 = valorImporte
                dato.Fecha1 = CDate(dtr(StringTable.GetString(46102)))
                dato.Texto20 = nomIdFiscal
                dato.Texto6 = aseguradora
                ' Null text columns become empty strings. IIf reads the column in both arguments,
                ' and the DBNull object from the unused branch is discarded.
                dato.Memo3 = IIf(IsDBNull(dtr(StringTable.GetString(106424))), "", dtr(StringTable.GetString(106424)))
                dato.Memo2 = IIf(IsDBNull(dtr(StringTable.GetString(106449))), "", dtr(StringTable.GetString(106449)))
                dato.Texto7 = IIf(IsDBNull(dtr(StringTable.GetString(101123))), "", dtr(StringTable.GetString(101123)))
                dato.Texto5 = IIf(IsDBNull(dtr(StringTable.GetString(106472))), "", dtr(StringTable.GetString(106472)))
                ' These assignments replace the Texto18 and Texto19 values from the line loop.
                ' Texto21 is assigned twice in this loop, and tp, the later value, is what
                ' remains.
                dato.Texto23 = t1
                dato.Texto18 = t2
                dato.Texto19 = t3
                dato.Texto21 = tp
                dato.Texto70 = IIf(IsDBNull(dtr(StringTable.GetString(100831))), "", dtr(StringTable.GetString(100831)))
                ' Column 100860 is compared with no DBNull check. When it does not exceed the
                ' constant, Texto8 gets a fixed label and Texto9 to Texto15 are cleared, while
                ' Texto45 keeps whatever it already held.
                If dtr(StringTable.GetString(100860)) > NumericConstants.GetInt32(53628) Then
                    dato.Texto8 = IIf(IsDBNull(dtr(StringTable.GetString(10570))), "", dtr(StringTable.GetString(10570)))
                    dato.Texto9 = IIf(IsDBNull(dtr(StringTable.GetString(25108))), "", dtr(StringTable.GetString(25108)))
                    dato.Texto10 = IIf(IsDBNull(dtr(StringTable.GetString(100881))), "", dtr(StringTable.GetString(100881)))
                    dato.Texto11 = IIf(IsDBNull(dtr(StringTable.GetString(25122))), "", dtr(StringTable.GetString(25122)))
                    dato.Texto12 = IIf(IsDBNull(dtr(StringTable.GetString(100910))), "", dtr(StringTable.GetString(100910)))
                    dato.Texto13 = IIf(IsDBNull(dtr(StringTable.GetString(100929))), "", dtr(StringTable.GetString(100929)))
                    dato.Texto14 = IIf(IsDBNull(dtr(StringTable.GetString(100944))), "", dtr(StringTable.GetString(100944)))
                    dato.Texto15 = IIf(IsDBNull(dtr(StringTable.GetString(100973))), "", dtr(StringTable.GetString(100973)))
                    dato.Texto45 = IIf(IsDBNull(dtr(StringTable.GetString(101002))), "", dtr(StringTable.GetString(101002)))
                Else
                    dato.Texto8 = StringTable.GetString(51195)
                    dato.Texto9 = ""
                    dato.Texto10 = ""
                    dato.Texto11 = ""
                    dato.Texto12 = ""
                    dato.Texto13 = ""
                    dato.Texto14 = ""
                    dato.Texto15 = ""
                End If
                ' The vehicle is loaded only when column 101013's null state matches the constant
                ' and column 101030 is above the next constant. Both tests are needed before the
                ' id is passed on.
                If If(IsDBNull(dtr(StringTable.GetString(101013))), 1, 0) = NumericConstants.GetInt32(53636) Then
                    If dtr(StringTable.GetString(101030)) > NumericConstants.GetInt32(53640) Then
                        ' Runs once per row and fills the shared vehicle fields read below. When
                        ' it returns False, the vehicle fields on this row keep their previous
                        ' values.
                        If CargarDatosVehiculo(dtr(StringTable.GetString(101030))) Then
                            Dim Rutafot As String = Application.StartupPath & StringTable.GetString(101047)
                            ' Empty registration, make or model prints a fixed label; empty colour
                            ' or chassis prints nothing.
                            dato.Texto2 = IIf(matricula.Length = NumericConstants.GetInt32(53648), StringTable.GetString(101086), matricula)
                            ' Make and model follow the same pattern as registration: a length
                            ' equal to the constant swaps in a fixed table label.
                            dato.Texto3 = IIf(Marca.Length = NumericConstants.GetInt32(53652), StringTable.GetString(101144), Marca)
                            dato.Texto4 = IIf(Modelo.Length = NumericConstants.GetInt32(53656), StringTable.GetString(101173), Modelo)
                            dato.Texto61 = IIf(ColorVehiculo.Length = NumericConstants.GetInt32(53660), "", ColorVehiculo)
                            dato.Texto62 = IIf(NroChasis.Length = NumericConstants.GetInt32(53664), "", NroChasis)
                            ' The photo path is set only when the file exists under the startup
                            ' folder, so a missing file leaves Texto35 unset.
                            If FotoImpresion.Length > NumericConstants.GetInt32(53668) Then
                                If System.IO.File.Exists(Application.StartupPath & StringTable.GetString(34518) & FotoImpresion) Then
                                    Rutafot = Application.StartupPath & StringTable.GetString(34518) & FotoImpresion
                                    dato.Texto35 = Rutafot
                                End If
                            End If
                        End If
                    End If
                End If
                ' Texto16 is given a default here. It can be replaced later for every row when
                ' MuestraPagos is set.
                dato.Texto16 = StringTable.GetString(106489)
                ' Each company field prints a fixed label when its length equals the constant.
                ' Address and town are joined with table string 22191 as the separator.
                dato.Texto1 = IIf(regTaller.Length = NumericConstants.GetInt32(53672), StringTable.GetString(101237), regTaller)
                dato.Texto32 = IIf(DirEmpresa.Length = NumericConstants.GetInt32(53676), StringTable.GetString(101278), DirEmpresa) & StringTable.GetString(22191) & IIf(PobEmpresa.Length = NumericConstants.GetInt32(53680), StringTable.GetString(106526), PobEmpresa)
                dato.Texto33 = StringTable.GetString(106573) & IIf(CifEmpresa.Length = NumericConstants.GetInt32(53684), StringTable.GetString(101325), CifEmpresa) & StringTable.GetString(106582) & IIf(telefono_emp.Length = NumericConstants.GetInt32(53688), StringTable.GetString(101360), telefono_emp)
                ' Empty tax registration and email print as nothing, not as a label, so only the
                ' fixed prefixes 106597 and 106622 remain.
                dato.Texto63 = StringTable.GetString(106597) & IIf(regImpuesto.Length = NumericConstants.GetInt32(53692), "", regImpuesto) & StringTable.GetString(106622) & IIf(email_emp.Length = NumericConstants.GetInt32(53696), "", email_emp)
                dato.Texto34 = NomImpuesto
                ' This country-based value is overwritten later by the translation loop, which
                ' assigns Texto36 again for every row.
                dato.Texto36 = regCampoBase
                ' Year prefix is taken from column 46102, the same date used for Fecha1.
                dato.Texto17 = IIf(anyoNumFactura, Year(CDate(dtr(StringTable.GetString(46102)))) & StringTable.GetString(22191), "")
                If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(53700) Then
                    ' NumFacturaEspecial is appended to the optional year prefix. The separator
                    ' and padding are added only when the combined text is longer than the
                    ' constant.
                    dato.Texto17 = dato.Texto17 & NumFacturaEspecial
                    If dato.Texto17.Length > NumericConstants.GetInt32(53704) Then
                        dato.Texto17 = dato.Texto17 & StringTable.GetString(22191)
                        ' The padding count depends on Str, which reserves a leading space for the
                        ' sign of a positive number. For example, 123 gives " 123", length 4, so
                        ' the loop runs one step fewer than the digit count alone would suggest.
                        For i As Integer = NumericConstants.GetInt32(53712) To NumericConstants.GetInt32(53708) - Str(NumeroVentaImprimir).Length Step NumericConstants.GetInt32(53716)
                            dato.Texto17 = dato.Texto17 & StringTable.GetString(690)
                        Next
                    End If
                End If
                ' The account number is overwritten later by the translation loop, which also
                ' assigns Texto22.
                dato.Texto22 = NumCuenta_Emp
                If If(IsDBNull(dtr(StringTable.GetString(101395))), 1, 0) = NumericConstants.GetInt32(53720) Then
                    If dtr(StringTable.GetString(101395)) = NumericConstants.GetInt32(53724) Then
                        Concepto = StringTable.GetString(101420)
                    End If
                End If
                If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(53732) Then
                    vehiculo = StringTable.GetString(101435) & IIf(IsDBNull(dtr(StringTable.GetString(101444))), "", dtr(StringTable.GetString(101444)))
                    vehiculo = vehiculo & IIf(IsDBNull(dtr(StringTable.GetString(101477))), "", StringTable.GetString(101510) & dtr(StringTable.GetString(101477)))
                    vehiculo = vehiculo & IIf(IsDBNull(dtr(StringTable.GetString(101515))), "", StringTable.GetString(101510) & dtr(StringTable.GetString(101515)))
                    vehiculo = vehiculo & StringTable.GetString(101548)
                    ' Falls back to column 46102 when column 101599 is null.
                    vehiculo = vehiculo & IIf(IsDBNull(dtr(StringTable.GetString(101599))), dtr(StringTable.GetString(46102)), dtr(StringTable.GetString(101599)))
                End If
            Next
        End If
        ' The tax lines go into a separate list that is published as listaSubInforme, kept apart
        ' from the main rows.
        Dim listaLineas As List(Of DatosListados) = New List(Of DatosListados)
        ' The two query texts differ depending on whether tax is included; both take the same
        ' filters that follow.
        If If(impuestoIncluido, 1, 0) = NumericConstants.GetInt32(53736) Then
            ' The two query texts share CamposFactura and the sale number. Only the leading
            ' fragment differs with impuestoIncluido.
            consulta = StringTable.GetString(101632) & CamposFactura & StringTable.GetString(101900) & NumeroVentaImprimir
        Else
            consulta = StringTable.GetString(101943) & CamposFactura & StringTable.GetString(101900) & NumeroVentaImprimir
        End If
        If _connection.idCliente > NumericConstants.GetInt32(53740) Then
            consulta &= StringTable.GetString(90280) & CamposFactura & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(53768) Then
                consulta &= StringTable.GetString(90280) & CamposFactura & StringTable.GetString(90291) & _connection.tienda
            End If
        End If
        ' The closing fragment is appended after the optional filters, so any filter must come
        ' before it.
        consulta &= StringTable.GetString(102211)
        ' The header reader is replaced here by the tax-line reader.
        dtr = _connection.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            Dim reg As DatosListados = New DatosListados
            ' CDbl throws if any of these columns is null.
            reg.Numerico1 = CDbl(dtr(StringTable.GetString(102258)))
            reg.Numerico2 = CDbl(dtr(StringTable.GetString(12806)))
            reg.Numerico3 = CDbl(dtr(StringTable.GetString(102273)))
            reg.Numerico4 = CDbl(dtr(StringTable.GetString(102290)))
            ' Each tax line carries the tax name and decimal count so the sub-report can format it
            ' without reading the header.
            reg.Texto34 = NomImpuesto
            reg.Numerico30 = numDecimales
            listaLineas.Add(reg)
        End While
        ' This call runs after both lists are built and before any payment line is added to
        ' listaObservaciones below.
        GuardarObsVentaInforme()
        Dim mostrarPagos As Boolean = NumericConstants.GetInt32(53796) <> 0
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(53800) Then
            ' When a header row was read, every entry in lista carries the same column 37441
            ' value, so the constant index reads that value. If lista has no entry at that index,
            ' the indexer throws.
            Dim saldoPendiente As Double = lista(NumericConstants.GetInt32(53804)).Numerico11
            Dim consultarPagos As Boolean = NumericConstants.GetInt32(53808) <> 0
            ' This query reads the payment setting for the sale, with the same client and store
            ' filters written as separate fragments.
            consulta = StringTable.GetString(102305) & NumeroVentaImprimir
            If _connection.idCliente > NumericConstants.GetInt32(53812) Then
                consulta &= StringTable.GetString(102533) & _connection.idCliente
                If _connection.tienda > NumericConstants.GetInt32(53816) Then
                    consulta &= StringTable.GetString(102616) & _connection.tienda
                End If
            End If
            dtr = _connection.ConsultaBD_DataTableReader(consulta)
            If dtr.Read Then
                ' The flag decides between querying payments and only setting mostrarPagos; with
                ' no row, both keep their initial values.
                If dtr(StringTable.GetString(102693)) = NumericConstants.GetInt32(53820) Then
                    consultarPagos = NumericConstants.GetInt32(53828) <> 0
                Else
                    mostrarPagos = NumericConstants.GetInt32(53832) <> 0
                End If
            End If
            If consultarPagos Then
                Dim sinPagos As Boolean = NumericConstants.GetInt32(53836) <> 0
                ' sinPagos depends only on NumeroOferta, which was set by the esPresupuesto branch
                ' near the start of the method.
                If NumeroOferta = StringTable.GetString(44718) Then
                    sinPagos = NumericConstants.GetInt32(53848) <> 0
                Else
                    sinPagos = NumericConstants.GetInt32(53852) <> 0
                End If
                ' sinPagos is concatenated as a Boolean, so the query receives the text True or
                ' False.
                consulta = StringTable.GetString(102710) & NumeroVentaImprimir & StringTable.GetString(103322) & sinPagos & StringTable.GetString(3497)
                If _connection.idCliente > NumericConstants.GetInt32(53880) Then
                    consulta &= StringTable.GetString(102533) & _connection.idCliente & StringTable.GetString(103488) & _connection.idCliente
                    If _connection.tienda > NumericConstants.GetInt32(53908) Then
                        consulta &= StringTable.GetString(102616) & _connection.tienda & StringTable.GetString(103543) & _connection.tienda
                    End If
                End If
                ' The ordering fragment comes last, so payments are read in the query's order.
                ' That order is the order in which the running balance is reduced.
                consulta &= StringTable.GetString(103592)
                dtr = _connection.ConsultaBD_DataTableReader(consulta)
                ' The payment rows are iterated from this DataTable, built from the same query
                ' text as the reader above.
                Dim tablaPagos As DataTable = _connection.ConsultaBD_DataTable(consulta)
                ' Payment lines are added, and mostrarPagos is set, only when the table has more
                ' rows than the constant.
                If tablaPagos.Rows.Count > NumericConstants.GetInt32(53936) Then
                    mostrarPagos = NumericConstants.GetInt32(53940) <> 0
                    For Each lin As DataRow In tablaPagos.Rows
                        ' Running balance: each payment is subtracted and rounded in turn. For
                        ' example, a start of 300 with payments of 100 and 50 prints 200, then
                        ' 150.
                        saldoPendiente = Redondear(saldoPendiente - lin(StringTable.GetString(103637)), numDecimales, CType(NumericConstants.GetInt32(53960), MidpointRounding))
                        Dim reg As DatosListados = New DatosListados
                        ' Each observation line joins the payment date, amount, column 103678 and
                        ' the new balance using default string conversion, so number and date
                        ' formats follow the current culture.
                        reg.Texto1 = lin(StringTable.GetString(46102)) & StringTable.GetString(103648) & lin(StringTable.GetString(103637)) & StringTable.GetString(103673) & lin(StringTable.GetString(103678)) & StringTable.GetString(103695) & saldoPendiente
                        listaObservaciones.Add(reg)
                    Next
                End If
                ' This test reads MuestraPagos, which is not assigned anywhere in this method. The
                ' mostrarPagos value computed above therefore does not decide it.
                If MuestraPagos Then
                    For Each dato In lista
                        dato.Texto16 = StringTable.GetString(103724)
                    Next
                End If
            End If
        End If
        ' Loaded once and shared by every row.
        Dim Georges As String = cagrarClausulaRecepcion()
        ' The same clause text is assigned to every row after all rows exist, including the header
        ' row.
        For Each dato In lista
            dato.Memo4 = Georges
        Next
        For Each dato In lista
            ' Each label is translated separately for every row, so the number of traducirTexto
            ' calls is 35 times the row count. These assignments also replace Texto36, Texto45 and
            ' Texto22 set earlier.
            dato.Texto36 = traducirTexto(_connection, StringTable.GetString(103773))
            dato.Texto37 = traducirTexto(_connection, StringTable.GetString(103812))
            dato.Texto38 = traducirTexto(_connection, StringTable.GetString(103841))
            dato.Texto39 = traducirTexto(_connection, StringTable.GetString(103854))
            dato.Texto40 = traducirTexto(_connection, StringTable.GetString(103867))
            dato.Texto41 = traducirTexto(_connection, StringTable.GetString(103882))
            dato.Texto42 = traducirTexto(_connection, StringTable.GetString(103895))
            dato.Texto43 = traducirTexto(_connection, StringTable.GetString(31868))
            dato.Texto44 = traducirTexto(_connection, StringTable.GetString(31663))
            dato.Texto45 = traducirTexto(_connection, StringTable.GetString(106639))
            dato.Texto46 = traducirTexto(_connection, StringTable.GetString(103945))
            dato.Texto47 = traducirTexto(_connection, StringTable.GetString(106648))
            dato.Texto48 = traducirTexto(_connection, StringTable.GetString(106679))
            dato.Texto49 = traducirTexto(_connection, StringTable.GetString(106722))
            dato.Texto50 = traducirTexto(_connection, StringTable.GetString(103920))
            dato.Texto51 = traducirTexto(_connection, StringTable.GetString(106749))
            dato.Texto52 = traducirTexto(_connection, StringTable.GetString(106764))
            dato.Texto53 = traducirTexto(_connection, StringTable.GetString(106775))
            dato.Texto54 = traducirTexto(_connection, StringTable.GetString(106796))
            dato.Texto55 = traducirTexto(_connection, StringTable.GetString(106845))
            dato.Texto56 = traducirTexto(_connection, StringTable.GetString(106924))
            dato.Memo5 = traducirTexto(_connection, StringTable.GetString(106989))
            dato.Texto57 = traducirTexto(_connection, StringTable.GetString(107533))
            dato.Texto58 = traducirTexto(_connection, StringTable.GetString(107695))
            dato.Texto59 = traducirTexto(_connection, StringTable.GetString(107794))
            dato.Texto22 = traducirTexto(_connection, StringTable.GetString(107960))
            dato.Texto60 = traducirTexto(_connection, StringTable.GetString(107979))
            dato.Texto24 = traducirTexto(_connection, StringTable.GetString(107984))
            dato.Texto25 = traducirTexto(_connection, StringTable.GetString(107991))
            dato.Texto26 = traducirTexto(_connection, StringTable.GetString(108010))
            dato.Texto27 = traducirTexto(_connection, StringTable.GetString(108033))
            dato.Texto28 = traducirTexto(_connection, StringTable.GetString(108062))
            dato.Texto64 = traducirTexto(_connection, StringTable.GetString(108105))
            dato.Texto65 = traducirTexto(_connection, StringTable.GetString(108126))
            dato.Texto71 = traducirTexto(_connection, StringTable.GetString(108147))
        Next
        ' Both fields receive references to the local lists, so no copy is made at this point.
        listaResultado = lista
        listaSubInforme = listaLineas
    End Sub

End Class
