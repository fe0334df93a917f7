' Builds the data for one printed document, identified by NumeroVentaImprimir. It reads the
' document's lines, then one header row, then a per-rate breakdown for a sub-report, and adds
' optional withholding and observation entries, a Ticketbai QR image and translated labels. The
' line pass must run first because it fills listaResultado and the running sums. The header pass
' then copies those sums and the header fields onto every line row. The translation pass runs
' last. Shared state is carried in class members: _connection, esPresupuesto, numDecimales,
' impuestoIncluido, listaObservaciones and the company fields. The results end up in
' Me.listaResultado and Me.listaSubInforme.
Imports Lookups
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class GenerarListado

    ''' <summary>
    ''' Returns nothing. It reads many class fields, which must be set before the call:
    ''' esPresupuesto, NumeroVentaImprimir, bdAzure, pais_emp, the company strings and _connection.
    ''' It writes its output to listaResultado, listaSubInforme, listaObservaciones,
    ''' impuestoIncluido, numDecimales and, in one case, TieneIRPF.
    ''' </summary>
    Public Sub CrearListadoPresupuesto()
        ' A local copy of the company name, so the customer-specific branch further down can swap
        ' the header name without touching NomEmpresa.
        Dim razonSocialEmpresa As String = NomEmpresa
        ' Both observation flags start from constants. The line loop can reassign them when a
        ' line's observation text holds a marker, and nothing in the loop resets them. After the
        ' loop they choose the logo and the company name.
        Dim ObsPersonalizadas As Boolean = NumericConstants.GetInt32(54036) <> 0
        Dim ObsAvanzadas As Boolean = NumericConstants.GetInt32(54040) <> 0
        Dim listaResultado As New List(Of DatosListados)
        Dim observacionImporte As String = ""
        ' total and observacionImporte are filled from the header row when one of two amount
        ' columns qualifies. At the end of the method, total also decides whether TieneIRPF is
        ' set.
        Dim total As Double = NumericConstants.GetDouble(54044)
        ' These are running sums over every line row. impuestoAcumulado adds the column named by
        ' entry 11074, netoAcumulado adds the column named by entry 11774, and totalAcumulado adds
        ' both. Example: two rows with (21, 100) and (4.2, 20) give 25.2, 120 and 145.2, counted
        ' on top of whatever constants the sums start from.
        Dim impuestoAcumulado As Double = NumericConstants.GetDouble(54052)
        Dim totalAcumulado As Double = NumericConstants.GetDouble(54060)
        Dim netoAcumulado As Double = NumericConstants.GetDouble(54068)
        ' These are filled only during the header pass, so they stay empty when the header query
        ' returns no row. They are read by the observation block near the end.
        Dim Observacion1 As String = ""
        Dim Observacion2 As String = ""
        ' Starts from a constant and is replaced by UsarDatosEnvio() only under the bdAzure and
        ' esPresupuesto checks below. Together with esPresupuesto, it picks which set of columns
        ' fills Texto10 and Texto12 to Texto15.
        Dim UsarDatosEnvioPresupuesto As Boolean = NumericConstants.GetInt32(54076) <> 0
        ' Presupuestos and CampoImpInc are text spliced into every query. Both switch together for
        ' one value of esPresupuesto, so the line, header, sub-report and amount queries all
        ' follow the same choice.
        Dim Presupuestos As String = StringTable.GetString(108822)
        Dim CampoImpInc As String = StringTable.GetString(108863)
        ' The Boolean is turned into 1 or 0 and compared with a constant. This pattern recurs
        ' throughout the method, so each such branch runs for exactly one of the two flag values.
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54080) Then
            Presupuestos = StringTable.GetString(44718)
            CampoImpInc = StringTable.GetString(10627)
        End If
        ' The flag is replaced only when both bdAzure and esPresupuesto pass.
        If If(bdAzure, 1, 0) = NumericConstants.GetInt32(54084) Then
            If esPresupuesto Then
                UsarDatosEnvioPresupuesto = UsarDatosEnvio()
            End If
        End If
        ' Signo keeps its default unless the upper-cased pais_emp compares equal to a table entry.
        ' The third argument of CompareString is the text-compare switch, taken from a constant.
        ' Signo ends up in Texto36 of every line row.
        Dim Signo As String = StringTable.GetString(95767)
        If Operators.CompareString(UCase(pais_emp), StringTable.GetString(57290), NumericConstants.GetInt32(54088) <> 0) = NumericConstants.GetInt32(54092) Then Signo = StringTable.GetString(57305)
        ' Linea is not reassigned anywhere in this method. Both the line query and the sub-report
        ' query read it to choose between filtering by Linea and filtering by NumeroVentaImprimir.
        Dim Linea As Long = NumericConstants.GetInt32(54096)
        ' This stores impuestoIncluido in the class member. It later controls how Numerico6 is
        ' derived, the header-pass correction, which sub-report query is built, and the first
        ' value given to Texto31.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(Presupuestos, NumeroVentaImprimir)
        ' The query is built by concatenation, with CampoImpInc repeated between fixed fragments.
        ' The numeric filter values appended below are converted to text by the & operator.
        Dim consulta As String = StringTable.GetString(50815) & CampoImpInc & StringTable.GetString(95776) & CampoImpInc &
            StringTable.GetString(95815) & CampoImpInc & StringTable.GetString(95858) & CampoImpInc &
            StringTable.GetString(95895) & CampoImpInc & StringTable.GetString(95944) & CampoImpInc &
            StringTable.GetString(95983) & CampoImpInc & StringTable.GetString(96028) & CampoImpInc &
            StringTable.GetString(108902) & CampoImpInc & StringTable.GetString(96194)
        ' Extra fragments are added for one value of esPresupuesto only.
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54180) Then
            consulta &= StringTable.GetString(101510) & CampoImpInc & StringTable.GetString(108935) & CampoImpInc &
                StringTable.GetString(108964) & CampoImpInc & StringTable.GetString(108997) & CampoImpInc &
                StringTable.GetString(109034)
        End If
        ' The filter uses Linea when it exceeds a constant, and otherwise the document number.
        If Linea > NumericConstants.GetInt32(54228) Then
            consulta &= StringTable.GetString(96469) & CampoImpInc & StringTable.GetString(67266) & CampoImpInc & StringTable.GetString(109071) & Linea
        Else
            consulta &= StringTable.GetString(96469) & CampoImpInc & StringTable.GetString(67266) & CampoImpInc & StringTable.GetString(96484) & NumeroVentaImprimir
        End If

        ' The client filter is added only when idCliente exceeds a constant. The store filter is
        ' nested inside it, so it is added only together with the client filter.
        If _connection.idCliente > NumericConstants.GetInt32(54296) Then
            consulta &= StringTable.GetString(109094) & CampoImpInc & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(54324) Then
                consulta &= StringTable.GetString(109094) & CampoImpInc & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        Dim readerBusqueda As DataTableReader = _connection.ConsultaBD_DataTableReader(consulta)


        ' Each result row becomes one DatosListados entry, kept in the order the query returns
        ' them.
        While readerBusqueda.Read()

            Dim Datos As New DatosListados
            ' Numerico15 falls back to a constant when the column is null. Texto18 and Texto19 are
            ' assigned without any null check.
            Datos.Numerico15 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(13605))), NumericConstants.GetInt32(54352), readerBusqueda(StringTable.GetString(13605)))
            Datos.Numerico1 = NumeroVentaImprimir
            Datos.Texto18 = readerBusqueda(StringTable.GetString(96603))
            Datos.Texto19 = readerBusqueda(StringTable.GetString(37399))
            ' The flag is reassigned once a line's observation text contains the marker. No later
            ' row sets it back.
            If If(ObsPersonalizadas, 1, 0) = NumericConstants.GetInt32(54356) Then
                If readerBusqueda(StringTable.GetString(37399)).ToString.Contains(StringTable.GetString(98992)) Then
                    ObsPersonalizadas = NumericConstants.GetInt32(54360) <> 0
                End If
            End If

            If If(ObsAvanzadas, 1, 0) = NumericConstants.GetInt32(54364) Then
                ' A late-bound call of a method named by a table entry on the type behind the
                ' handle, passing the observation value. The result is turned into text and
                ' searched for a second marker.
                If NewLateBinding.LateGet(Nothing, System.Type.GetTypeFromHandle(ReportTypeHandles.GetTypeHandle()), StringTable.GetString(89520), New Object() {readerBusqueda(StringTable.GetString(37399))}, Nothing, Nothing, BoolArrayHolder.Flags).ToString.Contains(StringTable.GetString(109105)) Then
                    ObsAvanzadas = NumericConstants.GetInt32(54376) <> 0
                End If
            End If


            Datos.Numerico2 = readerBusqueda(StringTable.GetString(11044))
            Datos.Numerico3 = readerBusqueda(StringTable.GetString(98999))
            Datos.Numerico4 = readerBusqueda(StringTable.GetString(11774))
            Datos.Numerico5 = readerBusqueda(StringTable.GetString(99028))
            Datos.Numerico6 = readerBusqueda(StringTable.GetString(11074))
            ' When impuestoIncluido matches, Numerico6 combines the column named by entry 11074
            ' with the column named by entry 12632. If the first value is below a constant, the
            ' result of a late-bound call on the second value is subtracted. Otherwise the second
            ' value is added. Example: 10 and 5 with 10 not below the constant give 15.
            If If(impuestoIncluido, 1, 0) = NumericConstants.GetInt32(54380) Then
                If readerBusqueda(StringTable.GetString(11074)) < NumericConstants.GetInt32(54384) Then
                    Datos.Numerico6 = readerBusqueda(StringTable.GetString(11074)) - NewLateBinding.LateGet(Nothing, System.Type.GetTypeFromHandle(TypeHandles2.GetTypeHandle()), StringTable.GetString(109124), New Object() {readerBusqueda(StringTable.GetString(12632))}, Nothing, Nothing, BoolArrayHolder.Flags)
                Else
                    Datos.Numerico6 = readerBusqueda(StringTable.GetString(11074)) + readerBusqueda(StringTable.GetString(12632))
                End If
            End If
            ' Reset first, so rows that skip the branch below carry an empty Texto30 rather than
            ' the class default.
            Datos.Texto30 = ""
            If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54400) Then
                ' Two optional pairs of columns build Texto30. The second block assigns Texto30
                ' rather than appending to it, so when both blocks run, the second pair replaces
                ' the first.
                If If(IsDBNull(readerBusqueda(StringTable.GetString(99053))), 1, 0) = NumericConstants.GetInt32(54404) Then
                    Datos.Texto30 = StringTable.GetString(99076) & readerBusqueda(StringTable.GetString(99121))
                    If If(IsDBNull(readerBusqueda(StringTable.GetString(99144))), 1, 0) = NumericConstants.GetInt32(54408) Then
                        Datos.Texto30 = Datos.Texto30 & StringTable.GetString(99171) & readerBusqueda(StringTable.GetString(99198))
                    End If
                End If
                If If(IsDBNull(readerBusqueda(StringTable.GetString(99225))), 1, 0) = NumericConstants.GetInt32(54412) Then
                    Datos.Texto30 = StringTable.GetString(99256) & readerBusqueda(StringTable.GetString(99225))
                    If If(IsDBNull(readerBusqueda(StringTable.GetString(99299))), 1, 0) = NumericConstants.GetInt32(54416) Then
                        Datos.Texto30 = Datos.Texto30 & StringTable.GetString(99171) & readerBusqueda(StringTable.GetString(99334))
                    End If
                End If
            End If

            ' The sums use late-bound Object arithmetic on the raw reader values and include every
            ' row read.
            impuestoAcumulado += readerBusqueda(StringTable.GetString(11074))
            totalAcumulado += readerBusqueda(StringTable.GetString(11074)) + readerBusqueda(StringTable.GetString(11774))
            netoAcumulado += readerBusqueda(StringTable.GetString(11774))
            listaResultado.Add(Datos)


        End While
        ' Closed before readerBusqueda is reused for the header query.
        readerBusqueda.Close()
        Dim Logo As String = Application.StartupPath & StringTable.GetString(104034)
        Dim usarLogoEmpresa As Integer
        ' usarLogoEmpresa becomes 1 only when logo_emp is neither DBNull nor Nothing and is longer
        ' than a constant. Even then the default path is replaced only if the file exists, so a
        ' missing file leaves the default logo.
        If Not IsDBNull(logo_emp) AndAlso logo_emp IsNot Nothing Then
            usarLogoEmpresa = If(logo_emp.Length > NumericConstants.GetInt32(54420), 1, 0)
        Else
            usarLogoEmpresa = NumericConstants.GetInt32(54424)
        End If
        If usarLogoEmpresa <> 0 Then
            If System.IO.File.Exists(Application.StartupPath & StringTable.GetString(34518) & logo_emp) Then Logo = Application.StartupPath & StringTable.GetString(34518) & logo_emp
        End If
        ' For one idCliente value and a connection string containing a given entry, the logo is
        ' chosen from the flags collected in the line loop. ObsPersonalizadas is checked first,
        ' then ObsAvanzadas. Only those two cases also replace the header company name.
        If _connection.idCliente = NumericConstants.GetInt32(54428) Then
            If If(LCase(_connection.conexion.ConnectionString).Contains(StringTable.GetString(7116)), 1, 0) = NumericConstants.GetInt32(54432) Then
                If ObsPersonalizadas Then
                    Logo = Application.StartupPath & StringTable.GetString(109131)
                    razonSocialEmpresa = StringTable.GetString(109176)
                ElseIf ObsAvanzadas Then
                    Logo = Application.StartupPath & StringTable.GetString(109195)
                    razonSocialEmpresa = StringTable.GetString(109252)
                Else
                    Logo = Application.StartupPath & StringTable.GetString(109271)
                End If
            End If
        End If
        Dim totalVenta As Double = NumericConstants.GetDouble(54436)
        ' The header query is built the same way, with Presupuestos spliced between fragments. The
        ' three IIf parts add fragments depending on esPresupuesto. IIf evaluates both of its
        ' branches, but here they are plain strings, so that has no side effect.
        consulta = StringTable.GetString(45248) & Presupuestos & StringTable.GetString(45263) & Presupuestos &
            StringTable.GetString(45296) & Presupuestos & StringTable.GetString(99369) & Presupuestos &
            StringTable.GetString(99408) & Presupuestos & StringTable.GetString(99437) & Presupuestos &
            StringTable.GetString(99498) & Presupuestos & StringTable.GetString(99549) & Presupuestos &
            StringTable.GetString(109322) &
            IIf(esPresupuesto, Presupuestos & StringTable.GetString(99736), "") &
            IIf(If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54516), Presupuestos & StringTable.GetString(109345), "") &
            IIf(If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54520), Presupuestos & StringTable.GetString(109384), "") &
            StringTable.GetString(99842) & Presupuestos & StringTable.GetString(99857) &
            StringTable.GetString(99906) & StringTable.GetString(99955) & StringTable.GetString(99998) &
            StringTable.GetString(100063) & StringTable.GetString(100116) & StringTable.GetString(100171) &
            StringTable.GetString(100218) & StringTable.GetString(100269) & StringTable.GetString(100334) &
            StringTable.GetString(109419) & StringTable.GetString(109482) & StringTable.GetString(109535) &
            StringTable.GetString(109584) & StringTable.GetString(109647) & StringTable.GetString(100399) &
            StringTable.GetString(100468) & StringTable.GetString(100537) & StringTable.GetString(100606) &
            StringTable.GetString(96469) & Presupuestos & StringTable.GetString(100665) & Presupuestos &
            StringTable.GetString(100712) & StringTable.GetString(67266) & Presupuestos &
            StringTable.GetString(97054) & NumeroVentaImprimir
        ' Each filter appends its value twice, once after each of two fragments.
        If _connection.idCliente > NumericConstants.GetInt32(54524) Then
            consulta &= StringTable.GetString(90280) & Presupuestos & StringTable.GetString(90202) & _connection.idCliente & StringTable.GetString(90227) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(54560) Then
                consulta &= StringTable.GetString(90280) & Presupuestos & StringTable.GetString(90291) & _connection.tienda & StringTable.GetString(90310) & _connection.tienda
            End If
        End If

        ' Only the first header row is used. If the query returns no row, the whole header pass is
        ' skipped, and the line rows keep only their line-level fields and no Texto8 to Texto17.
        readerBusqueda = _connection.ConsultaBD_DataTableReader(consulta)
        If readerBusqueda.Read() Then
            totalVenta = readerBusqueda(StringTable.GetString(37441))
            ' Two optional amount columns each set observacionImporte and total when they are
            ' non-null and differ from a constant. When both qualify, the second one wins.
            If If(IsDBNull(readerBusqueda(StringTable.GetString(57355))), 1, 0) = NumericConstants.GetInt32(54596) Then
                If readerBusqueda(StringTable.GetString(57355)) <> NumericConstants.GetInt32(54600) Then
                    observacionImporte = StringTable.GetString(100765)
                    total = readerBusqueda(StringTable.GetString(57355))
                End If
            End If
            If If(IsDBNull(readerBusqueda(StringTable.GetString(57394))), 1, 0) = NumericConstants.GetInt32(54608) Then
                If readerBusqueda(StringTable.GetString(57394)) <> NumericConstants.GetInt32(54612) Then
                    observacionImporte = StringTable.GetString(100774)
                    total = readerBusqueda(StringTable.GetString(57394))
                End If
            End If
            ' When tax is included, the column named by entry 12632 is taken off totalAcumulado.
            ' impuestoAcumulado minus that value is then rounded by a late-bound call, with
            ' numDecimales and a MidpointRounding mode from a constant. Example: 25.2 minus 5 is
            ' rounded to give 20.2.
            If impuestoIncluido Then
                totalAcumulado -= readerBusqueda(StringTable.GetString(12632))
                Dim argumentosRedondeo As Object() = New Object() {impuestoAcumulado - readerBusqueda(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(54636), MidpointRounding)}
                ' The copy-back array marks argument 1 (numDecimales) as ByRef. If the binder
                ' reports that it was copied back, numDecimales is reloaded from the argument
                ' array after the call.
                Dim copiarRedondeo(2) As Boolean
                copiarRedondeo(1) = NumericConstants.GetInt32(54648) <> 0
                Dim resultadoRedondeo As Object = NewLateBinding.LateGet(Nothing, System.Type.GetTypeFromHandle(TypeHandles2.GetTypeHandle()), StringTable.GetString(100797), argumentosRedondeo, Nothing, Nothing, copiarRedondeo)
                If copiarRedondeo(1) Then
                    numDecimales = CInt(Conversions.ChangeType(argumentosRedondeo(1), System.Type.GetTypeFromHandle(IntTypeHandles.GetTypeHandle())))
                End If
                impuestoAcumulado = CDbl(resultadoRedondeo)
            End If
            ' The header values and totals are written onto every line row, so each row of the
            ' report carries identical totals and header data alongside its own line fields.
            For Each DatosT As DatosListados In listaResultado
                DatosT.Texto31 = IIf(impuestoIncluido, StringTable.GetString(25329), StringTable.GetString(27075))
                DatosT.Numerico30 = numDecimales
                DatosT.Numerico7 = totalAcumulado
                DatosT.Numerico8 = netoAcumulado
                DatosT.Numerico9 = impuestoAcumulado
                DatosT.Numerico10 = readerBusqueda(StringTable.GetString(12632))
                DatosT.Numerico11 = readerBusqueda(StringTable.GetString(37441))
                DatosT.Texto21 = observacionImporte
                DatosT.Numerico20 = total
                DatosT.Fecha1 = readerBusqueda(StringTable.GetString(46102))
                DatosT.Texto20 = nomIdFiscal
                ' Client data is filled only when the column named by entry 100860 exceeds a
                ' constant. Otherwise Texto8 gets a fixed entry and Texto9 to Texto15 become
                ' empty, while Texto55 is left untouched.
                If readerBusqueda(StringTable.GetString(100860)) > NumericConstants.GetInt32(54660) Then
                    Dim clienteTexto8 As String = ""
                    Dim clienteTexto10 As String = ""
                    Dim clienteTexto14 As String = ""
                    Dim clienteTexto15 As String = ""
                    Dim clienteTexto9 As String = ""
                    Dim clienteTexto11 As String = ""
                    Dim clienteTexto13 As String = ""
                    Dim clienteTexto12 As String = ""
                    Dim clienteTexto55 As String = ""
                    ' usarDatosFijos comes from a constant. When it is true, the empty local
                    ' strings above are copied instead of the reader columns.
                    Dim usarDatosFijos As Boolean = NumericConstants.GetInt32(54668) <> 0
                    If usarDatosFijos Then
                        DatosT.Texto8 = clienteTexto8
                        DatosT.Texto9 = clienteTexto9
                        DatosT.Texto10 = clienteTexto10
                        DatosT.Texto11 = clienteTexto11
                        DatosT.Texto12 = clienteTexto12
                        DatosT.Texto13 = clienteTexto13
                        DatosT.Texto14 = clienteTexto14
                        DatosT.Texto15 = clienteTexto15
                        DatosT.Texto55 = clienteTexto55
                    Else
                        DatosT.Texto8 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(10570))), "", readerBusqueda(StringTable.GetString(10570)))
                        DatosT.Texto9 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(25108))), "", readerBusqueda(StringTable.GetString(25108)))
                        DatosT.Texto11 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(25122))), "", readerBusqueda(StringTable.GetString(25122)))
                        ' And evaluates both operands. Both are Booleans here, so the result
                        ' matches AndAlso.
                        If esPresupuesto And UsarDatosEnvioPresupuesto Then
                            DatosT.Texto10 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(109710))), "", readerBusqueda(StringTable.GetString(109710)))
                            DatosT.Texto12 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(109737))), "", readerBusqueda(StringTable.GetString(109737)))
                            DatosT.Texto13 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(109754))), "", readerBusqueda(StringTable.GetString(109754)))
                            DatosT.Texto14 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(109767))), "", readerBusqueda(StringTable.GetString(109767)))
                            DatosT.Texto15 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(109794))), "", readerBusqueda(StringTable.GetString(109794)))
                        Else
                            DatosT.Texto10 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(100881))), "", readerBusqueda(StringTable.GetString(100881)))
                            DatosT.Texto12 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(100910))), "", readerBusqueda(StringTable.GetString(100910)))
                            DatosT.Texto13 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(100929))), "", readerBusqueda(StringTable.GetString(100929)))
                            DatosT.Texto14 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(100944))), "", readerBusqueda(StringTable.GetString(100944)))
                            DatosT.Texto15 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(100973))), "", readerBusqueda(StringTable.GetString(100973)))
                        End If
                        DatosT.Texto55 = IIf(IsDBNull(readerBusqueda(StringTable.GetString(101002))), "", readerBusqueda(StringTable.GetString(101002)))
                    End If
                Else
                    DatosT.Texto8 = StringTable.GetString(51195)
                    DatosT.Texto9 = ""
                    DatosT.Texto10 = ""
                    DatosT.Texto11 = ""
                    DatosT.Texto12 = ""
                    DatosT.Texto13 = ""
                    DatosT.Texto14 = ""
                    DatosT.Texto15 = ""
                End If
                ' This label can be replaced again by the MuestraPagos block, and it is translated
                ' in the final pass.
                DatosT.Texto16 = IIf(esPresupuesto, StringTable.GetString(13527), StringTable.GetString(109821))
                ' Each company field becomes "" when its length equals a constant, and otherwise
                ' keeps its own value. Reading .Length requires the string not to be Nothing.
                DatosT.Texto1 = IIf(razonSocialEmpresa.Length = NumericConstants.GetInt32(54676), "", razonSocialEmpresa)
                DatosT.Texto2 = IIf(DirEmpresa.Length = NumericConstants.GetInt32(54680), "", DirEmpresa)
                DatosT.Texto7 = IIf(PobEmpresa.Length = NumericConstants.GetInt32(54684), "", PobEmpresa)
                DatosT.Texto3 = IIf(ProvEmpresa.Length = NumericConstants.GetInt32(54688), "", ProvEmpresa)
                DatosT.Texto6 = IIf(CifEmpresa.Length = NumericConstants.GetInt32(54692), "", CifEmpresa)
                DatosT.Texto4 = IIf(cpEmpresa.Length = NumericConstants.GetInt32(54696), "", cpEmpresa)
                DatosT.Texto5 = IIf(telefono_emp.Length = NumericConstants.GetInt32(54700), "", telefono_emp)
                DatosT.Texto25 = IIf(pais_emp.Length = NumericConstants.GetInt32(54704), "", pais_emp)
                DatosT.Texto26 = IIf(email_emp.Length = NumericConstants.GetInt32(54708), "", email_emp)
                DatosT.Texto27 = IIf(web_emp.Length = NumericConstants.GetInt32(54712), "", web_emp)
                DatosT.Texto34 = NomImpuesto
                DatosT.Texto35 = Logo
                DatosT.Texto36 = Signo
                ' The document number is chosen by comparing pais_emp with a table entry. On a
                ' match, and for one esPresupuesto value, the number from ObtenerNumFacturaRD is
                ' used only if it is non-empty. Otherwise it is built from an optional year
                ' prefix, NumFacturaEspecial and padding.
                If Operators.CompareString(pais_emp, StringTable.GetString(49761), NumericConstants.GetInt32(54716) <> 0) = NumericConstants.GetInt32(54720) Then
                    If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54724) Then
                        Dim numFactura As String = ObtenerNumFacturaRD(_connection, NumeroVentaImprimir)
                        If numFactura.Length > NumericConstants.GetInt32(54728) Then
                            DatosT.Texto17 = numFactura
                        End If
                    End If
                Else
                    ' IIf evaluates both branches, so Year() runs on the date column even when
                    ' anyoNumFactura is False.
                    DatosT.Texto17 = IIf(anyoNumFactura, Year(readerBusqueda(StringTable.GetString(46102))) & StringTable.GetString(22191), "")
                    If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54732) Then
                        DatosT.Texto17 = DatosT.Texto17 & NumFacturaEspecial
                        If DatosT.Texto17.Length > NumericConstants.GetInt32(54736) Then
                            DatosT.Texto17 = DatosT.Texto17 & StringTable.GetString(22191)
                            ' The padding count is a constant minus the length of
                            ' Str(NumeroVentaImprimir). Str adds a leading space for non-negative
                            ' numbers, so 123 gives " 123" with length 4, and more digits mean
                            ' less padding.
                            For posicion As Integer = NumericConstants.GetInt32(54744) To NumericConstants.GetInt32(54740) - Str(NumeroVentaImprimir).Length Step NumericConstants.GetInt32(54748)
                                DatosT.Texto17 = DatosT.Texto17 & StringTable.GetString(690)
                            Next
                        End If
                    End If
                End If
                DatosT.Texto22 = NumCuenta_Emp
                DatosT.Texto28 = piePagina
                DatosT.Numerico29 = MostrarDesglose
                DatosT.Numerico28 = MostrarObsPago
                ' This reads the same header row on every pass, so Observacion1 and Observacion2
                ' end with the same values no matter how many line rows exist.
                If If(IsDBNull(readerBusqueda(StringTable.GetString(101395))), 1, 0) = NumericConstants.GetInt32(54752) Then
                    If readerBusqueda(StringTable.GetString(101395)) = NumericConstants.GetInt32(54756) Then
                        Observacion1 = StringTable.GetString(101420)
                    End If
                End If
                If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54764) Then
                    ' Observacion2 is a prefix, then optional parts each preceded by a separator,
                    ' then a fixed fragment, then a date. The date falls back to the column named
                    ' by entry 46102 when its own column is null.
                    Observacion2 = StringTable.GetString(101435) & IIf(IsDBNull(readerBusqueda(StringTable.GetString(101444))), "", readerBusqueda(StringTable.GetString(101444)))
                    Observacion2 = Observacion2 & IIf(IsDBNull(readerBusqueda(StringTable.GetString(101477))), "", StringTable.GetString(101510) & readerBusqueda(StringTable.GetString(101477)))
                    Observacion2 = Observacion2 & IIf(IsDBNull(readerBusqueda(StringTable.GetString(101515))), "", StringTable.GetString(101510) & readerBusqueda(StringTable.GetString(101515)))
                    Observacion2 = Observacion2 & StringTable.GetString(101548)
                    Observacion2 = Observacion2 & IIf(IsDBNull(readerBusqueda(StringTable.GetString(101599))), readerBusqueda(StringTable.GetString(46102)), readerBusqueda(StringTable.GetString(101599)))
                End If
                Dim mostrarCuenta As Integer
                If esPresupuesto Then
                    ' For esPresupuesto, the account text depends on the null test of one column.
                    ' Otherwise mostrarCuenta comes from a constant.
                    mostrarCuenta = If(If(IsDBNull(readerBusqueda(StringTable.GetString(109836))), 1, 0) = NumericConstants.GetInt32(54768), 1, 0)
                Else
                    mostrarCuenta = NumericConstants.GetInt32(54772)
                End If
                If mostrarCuenta <> 0 Then
                    ' Which account text is used depends on two entries in the lower-cased
                    ' connection string. The first branch appends a column to Texto22, which
                    ' already holds NumCuenta_Emp. The other two branches set Texto23 instead.
                    If If(LCase(_connection.conexion.ConnectionString).Contains(StringTable.GetString(7061)), 1, 0) = NumericConstants.GetInt32(54776) And If(LCase(_connection.conexion.ConnectionString).Contains(StringTable.GetString(7116)), 1, 0) = NumericConstants.GetInt32(54780) Then
                        DatosT.Texto22 = DatosT.Texto22 & StringTable.GetString(109865) & readerBusqueda(StringTable.GetString(109836))
                    ElseIf LCase(_connection.conexion.ConnectionString).Contains(StringTable.GetString(7116)) Then
                        DatosT.Texto23 = StringTable.GetString(109946)
                    Else
                        DatosT.Texto23 = StringTable.GetString(110065)
                    End If
                End If
                If textoProteccionDatos.Length > NumericConstants.GetInt32(54784) Then
                    DatosT.Memo1 = textoProteccionDatos
                End If
                Dim mostrarTicketbai As Integer
                ' The Ticketbai line is considered only when TicketbaiActivado is set and the
                ' document is not esPresupuesto. It is then written only if the column passes the
                ' null test.
                If TicketbaiActivado AndAlso Not esPresupuesto Then
                    mostrarTicketbai = If(If(IsDBNull(readerBusqueda(StringTable.GetString(110190))), 1, 0) = NumericConstants.GetInt32(54788), 1, 0)
                Else
                    mostrarTicketbai = NumericConstants.GetInt32(54792)
                End If
                If mostrarTicketbai <> 0 Then
                    DatosT.Texto56 = StringTable.GetString(110219) & readerBusqueda(StringTable.GetString(110190))
                End If
            Next
        End If

        ' Total_acumulado adds up the column named by entry 102290 for each sub-report row kept.
        Dim Total_acumulado As Double = NumericConstants.GetDouble(54796)
        Dim listaSubInforme As New List(Of DatosListados)
        Dim consultaSubInforme As String
        ' Four query forms come from crossing the Linea test with impuestoIncluido. The client and
        ' store filters follow, and the closing fragment is appended last, after them.
        If Linea > NumericConstants.GetInt32(54804) Then
            If If(impuestoIncluido, 1, 0) = NumericConstants.GetInt32(54808) Then
                consultaSubInforme = StringTable.GetString(110258) & CampoImpInc & StringTable.GetString(110606) & Linea
            Else
                consultaSubInforme = StringTable.GetString(110645) & CampoImpInc & StringTable.GetString(110606) & Linea
            End If
        Else
            If If(impuestoIncluido, 1, 0) = NumericConstants.GetInt32(54812) Then
                consultaSubInforme = StringTable.GetString(110258) & CampoImpInc & StringTable.GetString(101900) & NumeroVentaImprimir
            Else
                consultaSubInforme = StringTable.GetString(110645) & CampoImpInc & StringTable.GetString(101900) & NumeroVentaImprimir
            End If
        End If
        If _connection.idCliente > NumericConstants.GetInt32(54816) Then
            consultaSubInforme &= StringTable.GetString(90280) & CampoImpInc & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > NumericConstants.GetInt32(54844) Then
                consultaSubInforme &= StringTable.GetString(90280) & CampoImpInc & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        consultaSubInforme &= StringTable.GetString(102211)
        readerBusqueda = _connection.ConsultaBD_DataTableReader(consultaSubInforme)
        While readerBusqueda.Read()
            ' Rows whose column named by entry 102258 equals a constant are left out of the
            ' sub-report.
            If readerBusqueda(StringTable.GetString(102258)) <> NumericConstants.GetInt32(54872) Then
                Dim DatosP As New DatosListados
                DatosP.Numerico1 = readerBusqueda(StringTable.GetString(102258))
                DatosP.Numerico2 = readerBusqueda(StringTable.GetString(12806))
                DatosP.Numerico3 = readerBusqueda(StringTable.GetString(102273))
                DatosP.Numerico4 = readerBusqueda(StringTable.GetString(102290))
                Total_acumulado += readerBusqueda(StringTable.GetString(102290))
                DatosP.Texto34 = NomImpuesto
                DatosP.Numerico30 = numDecimales
                listaSubInforme.Add(DatosP)
            End If
        End While
        ' Called after the sub-report is read and before this method adds its own entries to
        ' listaObservaciones.
        GuardarObsVentaInforme()
        ' mostrarIRPF starts from a constant. The amount lookup or the withholding rows below can
        ' change it, and it gates the observation block that follows.
        Dim mostrarIRPF As Boolean = NumericConstants.GetInt32(54880) <> 0
        Dim importeConvertido As Double
        If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(54884) Then
            ' This takes one row of the line list by index, or 0 if the line query returned no rows.
            importeConvertido = If(listaResultado.Count > NumericConstants.GetInt32(54888), listaResultado(NumericConstants.GetInt32(54888)).Numerico11, 0)
            ' FormatNumber returns a String, which is converted back to Double on assignment. The
            ' number of digits and the three TriState options come from constants.
            importeConvertido = FormatNumber(importeConvertido, NumericConstants.GetInt32(54892), CType(NumericConstants.GetInt32(54896), TriState), CType(NumericConstants.GetInt32(54900), TriState), CType(NumericConstants.GetInt32(54904), TriState))
            Dim IrpfCapturaImporte As Boolean = NumericConstants.GetInt32(54908) <> 0
            Dim consultaImporte As String = StringTable.GetString(102305) & NumeroVentaImprimir
            If _connection.idCliente > NumericConstants.GetInt32(54912) Then
                consultaImporte &= StringTable.GetString(102533) & _connection.idCliente
                If _connection.tienda > NumericConstants.GetInt32(54916) Then
                    consultaImporte &= StringTable.GetString(102616) & _connection.tienda
                End If
            End If
            readerBusqueda = _connection.ConsultaBD_DataTableReader(consultaImporte)
            If readerBusqueda.Read Then
                ' If the column equals a constant, withholding capture is switched on. Otherwise
                ' mostrarIRPF is changed. With no row, both flags keep their starting values.
                If readerBusqueda(StringTable.GetString(102693)) = NumericConstants.GetInt32(54920) Then
                    IrpfCapturaImporte = NumericConstants.GetInt32(54928) <> 0
                Else
                    mostrarIRPF = NumericConstants.GetInt32(54932) <> 0
                End If
            End If
            If IrpfCapturaImporte Then
                ' filtroPresupuesto depends on whether Presupuestos holds the alternate entry
                ' chosen at the start of the method. Concatenating a Boolean with & writes the
                ' text True or False into the query.
                Dim filtroPresupuesto As Boolean = NumericConstants.GetInt32(54936) <> 0
                If Operators.CompareString(Presupuestos, StringTable.GetString(44718), NumericConstants.GetInt32(54940) <> 0) = NumericConstants.GetInt32(54944) Then
                    filtroPresupuesto = NumericConstants.GetInt32(54948) <> 0
                Else
                    filtroPresupuesto = NumericConstants.GetInt32(54952) <> 0
                End If
                consultaImporte = StringTable.GetString(102710) & NumeroVentaImprimir & StringTable.GetString(103322) & filtroPresupuesto & StringTable.GetString(3497)
                If _connection.idCliente > NumericConstants.GetInt32(54980) Then
                    consultaImporte &= StringTable.GetString(102533) & _connection.idCliente & StringTable.GetString(103488) & _connection.idCliente
                    If _connection.tienda > NumericConstants.GetInt32(55008) Then
                        consultaImporte &= StringTable.GetString(102616) & _connection.tienda & StringTable.GetString(103543) & _connection.tienda
                    End If
                End If
                consultaImporte &= StringTable.GetString(103592)
                readerBusqueda = _connection.ConsultaBD_DataTableReader(consultaImporte)
                ' The same query text is run again as a DataTable, and that table's rows are the
                ' ones turned into observations.
                Dim DatosIRPF As DataTable = _connection.ConsultaBD_DataTable(consultaImporte)
                If DatosIRPF.Rows.Count > NumericConstants.GetInt32(55036) Then
                    mostrarIRPF = NumericConstants.GetInt32(55040) <> 0
                    For Each dr As DataRow In DatosIRPF.Rows
                        ' Each row's amount is subtracted from importeConvertido and the result is
                        ' rounded, and the remainder carries over to the next row. Example: 100
                        ' with rows of 30 and 20 gives 70, then 50. Each observation therefore
                        ' shows the balance left after that row.
                        Dim argumentosRedondeo As Object() = New Object() {importeConvertido - dr(StringTable.GetString(103637)), numDecimales, CType(NumericConstants.GetInt32(55060), MidpointRounding)}
                        Dim copiarRedondeo(2) As Boolean
                        copiarRedondeo(1) = NumericConstants.GetInt32(55072) <> 0
                        Dim resultadoRedondeo As Object = NewLateBinding.LateGet(Nothing, System.Type.GetTypeFromHandle(TypeHandles2.GetTypeHandle()), StringTable.GetString(100797), argumentosRedondeo, Nothing, Nothing, copiarRedondeo)
                        If copiarRedondeo(1) Then
                            numDecimales = CInt(Conversions.ChangeType(argumentosRedondeo(1), System.Type.GetTypeFromHandle(IntTypeHandles.GetTypeHandle())))
                        End If
                        importeConvertido = CDbl(resultadoRedondeo)
                        Dim Datos2 As New DatosListados
                        ' The observation line is the date, the amount, a third column and the
                        ' remaining balance, joined by fixed fragments. The balance is rounded
                        ' again with constant digits and mode.
                        Datos2.Texto1 = dr(StringTable.GetString(46102)) & StringTable.GetString(103648) & dr(StringTable.GetString(103637)) & StringTable.GetString(103673) & dr(StringTable.GetString(103678)) & StringTable.GetString(103695) & Math.Round(importeConvertido, NumericConstants.GetInt32(55084), CType(NumericConstants.GetInt32(55088), MidpointRounding))
                        listaObservaciones.Add(Datos2)
                    Next
                End If
                If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(55092) Then
                    If If(Linea > NumericConstants.GetInt32(55096), 1, 0) = NumericConstants.GetInt32(55100) Then
                        ' When the rounded balance is not at or below a constant, Update_BD_Local
                        ' is called with Presupuestos, a table entry and the document number. This
                        ' printing path can therefore change stored data.
                        If If(Not (Math.Round(importeConvertido, NumericConstants.GetInt32(55104), CType(NumericConstants.GetInt32(55108), MidpointRounding)) <= NumericConstants.GetDouble(55112)), 1, 0) = NumericConstants.GetInt32(55120) Then
                            _connection.Update_BD_Local(Presupuestos, StringTable.GetString(110993), StringTable.GetString(111022) & NumeroVentaImprimir)
                        End If
                    End If
                End If
                ' This overrides Texto16 on every line row. It runs before the translation pass,
                ' so the new label is translated too.
                If MuestraPagos Then
                    For Each DatosT As DatosListados In listaResultado
                        DatosT.Texto16 = StringTable.GetString(103724)
                    Next
                End If
            End If
        End If
        ' If Observacion1 is non-empty, two observation entries are added, one for Observacion1
        ' and one for Observacion2. Otherwise a single entry is added when the first line row's
        ' Numerico11 equals a constant. An empty line list adds nothing.
        If If(mostrarIRPF, 1, 0) = NumericConstants.GetInt32(55124) Then
            If Observacion1.Length > NumericConstants.GetInt32(55128) Then
                Dim DatosP As New DatosListados
                DatosP.Texto1 = StringTable.GetString(111037) & Observacion1
                listaObservaciones.Add(DatosP)
                DatosP = New DatosListados
                DatosP.Texto1 = StringTable.GetString(111074) & Observacion2
                listaObservaciones.Add(DatosP)
            ElseIf listaResultado.Count > NumericConstants.GetInt32(55132) AndAlso If(listaResultado(NumericConstants.GetInt32(55132)).Numerico11 = NumericConstants.GetDouble(55136), 1, 0) = NumericConstants.GetInt32(55144) Then
                Dim DatosP As New DatosListados
                DatosP.Texto1 = IIf(esPresupuesto, StringTable.GetString(13527), StringTable.GetString(109821)) & StringTable.GetString(111101)
                listaObservaciones.Add(DatosP)
            End If
        End If
        ' The QR is produced only under the bdAzure and esPresupuesto checks with
        ' TicketbaiActivado set. The QR text and the legend text are read by document number, and
        ' a null column becomes "".
        If If(bdAzure, 1, 0) = NumericConstants.GetInt32(55148) Then
            If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(55152) Then
                If TicketbaiActivado Then
                    Dim templaqr As String = ""
                    Dim templeyda As String = ""
                    If TicketbaiActivado Then
                        Dim readerTicketbai As DataTableReader = _connection.ConsultaBD_DataTableReader(StringTable.GetString(48289) & NumeroVentaImprimir)
                        If readerTicketbai.Read Then
                            templaqr = IIf(IsDBNull(readerTicketbai(StringTable.GetString(48527))), "", readerTicketbai(StringTable.GetString(48527)))
                            templeyda = IIf(IsDBNull(readerTicketbai(StringTable.GetString(48540))), "", readerTicketbai(StringTable.GetString(48540)))
                        End If
                        readerTicketbai.Close()
                        ' The stored QR text is copied into Texto32 of every line row only when it
                        ' is longer than a constant.
                        If templaqr.Length > NumericConstants.GetInt32(55156) Then
                            For Each daro As DatosListados In listaResultado
                                daro.Texto32 = templaqr
                            Next
                        End If
                        Dim dimensiones As Single = NumericConstants.GetSingle(55160)
                        Dim dato_leydapdf As String = templeyda
                        If dato_leydapdf.Length > NumericConstants.GetInt32(55164) Then
                            ' The background and foreground colours are built from ARGB constants,
                            ' turned into integers and back into colours for the encoder.
                            Dim col As System.Drawing.Color = System.Drawing.Color.FromArgb(NumericConstants.GetInt32(55168),
                                NumericConstants.GetInt32(55172), NumericConstants.GetInt32(55176), NumericConstants.GetInt32(55180))
                            Dim colBack As Integer = col.ToArgb()
                            col = Color.FromArgb(NumericConstants.GetInt32(55184), NumericConstants.GetInt32(55188), NumericConstants.GetInt32(55192), NumericConstants.GetInt32(55196))
                            Dim colFore As Integer = col.ToArgb()
                            ' The encoding mode, scale and version are all taken from constants,
                            ' and the legend is encoded as UTF-8.
                            Dim qrEncoder As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
                            qrEncoder.QRCodeEncodeMode = CType(NumericConstants.GetInt32(55200), ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE)
                            qrEncoder.QRCodeScale = NumericConstants.GetInt32(55204)
                            qrEncoder.QRCodeVersion = NumericConstants.GetInt32(55208)
                            qrEncoder.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(colBack)
                            qrEncoder.QRCodeForegroundColor = Color.FromArgb(colFore)
                            ' The PNG is saved to a fixed file name under StartupPath, and every
                            ' line row gets that path in Texto33. The empty Catch means any
                            ' failure leaves Texto33 unset and lets the printout go ahead.
                            Try
                                Dim imagen As Image = qrEncoder.Encode(dato_leydapdf, System.Text.Encoding.UTF8)
                                dimensiones = imagen.Height
                                imagen.Save(Application.StartupPath & StringTable.GetString(111138), System.Drawing.Imaging.ImageFormat.Png)
                                For Each dato As DatosListados In listaResultado
                                    dato.Texto33 = Application.StartupPath & StringTable.GetString(111138)
                                Next
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            End If
        End If
        ' numFacturaRD is filled only for the country match and one esPresupuesto value. It is
        ' later used for Texto50 when it is non-empty.
        Dim numFacturaRD As String = ""

        If Operators.CompareString(pais_emp, StringTable.GetString(49761), NumericConstants.GetInt32(55212) <> 0) = NumericConstants.GetInt32(55216) Then
            If If(esPresupuesto, 1, 0) = NumericConstants.GetInt32(55220) Then
                numFacturaRD = ObtenerTipoFacturaRD(_connection, NumeroVentaImprimir)
            End If
        End If


        ' The translation pass runs last, so the labels set earlier are translated. It also
        ' replaces the Texto31 value written earlier in this method.
        For Each datos As DatosListados In listaResultado
            ' traducirTexto is called once per label per row, so the number of calls grows with
            ' the number of line rows.
            datos.Texto16 = traducirTexto(_connection, datos.Texto16)
            datos.Texto48 = traducirTexto(_connection, StringTable.GetString(111171))
            datos.Texto51 = traducirTexto(_connection, StringTable.GetString(111184))
            datos.Texto29 = traducirTexto(_connection, StringTable.GetString(11971))
            datos.Texto31 = traducirTexto(_connection, StringTable.GetString(111207))
            datos.Texto52 = traducirTexto(_connection, StringTable.GetString(111222))
            datos.Texto53 = traducirTexto(_connection, StringTable.GetString(12035))
            datos.Texto45 = traducirTexto(_connection, StringTable.GetString(47558))
            datos.Texto44 = traducirTexto(_connection, StringTable.GetString(111233))
            datos.Texto47 = traducirTexto(_connection, StringTable.GetString(103964))
            datos.Texto46 = traducirTexto(_connection, StringTable.GetString(111256))
            datos.Texto37 = traducirTexto(_connection, StringTable.GetString(31868))
            datos.Texto38 = traducirTexto(_connection, StringTable.GetString(31663))
            datos.Texto39 = traducirTexto(_connection, StringTable.GetString(103945))
            datos.Texto40 = traducirTexto(_connection, StringTable.GetString(111283))
            datos.Texto43 = traducirTexto(_connection, StringTable.GetString(111290))
            datos.Texto41 = traducirTexto(_connection, StringTable.GetString(31544))
            datos.Texto42 = traducirTexto(_connection, StringTable.GetString(108126))
            ' Texto50 has three possible sources: a fixed label for esPresupuesto, numFacturaRD
            ' when it is non-empty, and a second fixed label otherwise.
            If esPresupuesto Then
                datos.Texto50 = traducirTexto(_connection, StringTable.GetString(111301))
            Else
                If numFacturaRD.Length > NumericConstants.GetInt32(55224) Then
                    datos.Texto50 = traducirTexto(_connection, numFacturaRD)

                Else

                    datos.Texto50 = traducirTexto(_connection, StringTable.GetString(111332))
                End If

            End If
        Next

        ' Me. is needed because the local lists have the same names as the class fields and hide
        ' them inside this method.
        Me.listaResultado = listaResultado
        Me.listaSubInforme = listaSubInforme

        ' TieneIRPF is set only when total equals a constant. The method never clears it, so
        ' otherwise it keeps its earlier value.
        If If(total = NumericConstants.GetDouble(55228), 1, 0) = NumericConstants.GetInt32(55236) Then
            Me.TieneIRPF = NumericConstants.GetInt32(55240) <> 0
        End If

    End Sub

End Class
