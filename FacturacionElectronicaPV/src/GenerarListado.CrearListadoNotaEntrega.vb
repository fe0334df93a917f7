' Builds the report data for one sales document, either a delivery note or a quote as chosen by
' esPresupuesto, identified by NumeroVentaImprimir. A first query reads the document lines into
' listaResultado and adds up the running totals. A second query reads the document header,
' corrects the totals and copies the header, customer, company and footer fields onto every line
' record. A third query fills listaSubInforme, and GenerarListadoMotivoRectifAno is called after
' it. The method then sets translated labels on each record and publishes both lists and the
' TieneIRPF flag through the instance fields, which the rest of the class reads.
Partial Public Class GenerarListado

    Sub CrearListadoNotaEntrega()
        ' Taken from textoCabecera1 at the start and read later only as the Texto1 value, where a
        ' fixed default text replaces it if it is empty.
        Dim fechaEntrada = textoCabecera1

        ' Each flag turns True at the first line whose description column contains its marker
        ' text, and it stays True for the rest of the loop.
        Dim Ini As Boolean = False, entrada As Boolean = False

        Dim listaResultado As List(Of DatosListados), listaSubInforme As List(Of DatosListados)

        listaResultado = New List(Of DatosListados)
        Dim vvTextoLogTest As String = ""
        ' These accumulators are filled during the line loop. The header step then adjusts them
        ' and copies them onto every record as Numerico7–9 and Numerico20.
        Dim vvFactIRPF As Double = 0
        Dim vvTotalSinImpuestos As Double = 0
        Dim vvTotal As Double = 0
        Dim vvTotalImpuestos As Double = 0
        Dim dfg As DateTime = DateTime.Now

        Dim nota As String = ""

        Dim vvTextNotaEntrega As String = ""


        Dim vvImprimirDatosEnvio = False
        ' vvAbreviatura and vvCaId are table or column fragments spliced into every SQL string
        ' below. One pair is used for quotes and the other for all other documents, so all queries
        ' follow esPresupuesto.
        Dim vvAbreviatura As String = Cadenas.Texto(32917)
        Dim vvCaId = Cadenas.Texto(32958)
        If esPresupuesto = False Then

            vvAbreviatura = Cadenas.Texto(10649)
            vvCaId = Cadenas.Texto(13545)
        End If

        ' The result picks which set of address columns from the header row fills Texto10–15 and
        ' Texto40–42 when no alternative shipping data is used.
        vvImprimirDatosEnvio = UsarDatosEnvio()

        Dim vvDecimales = Cadenas.Texto(21080)

        ' UCase makes the NumDecimales side of the test case-insensitive. vvDecimales is only
        ' passed on to the report as Texto36.
        If UCase(NumDecimales) = Cadenas.Texto(21089) Then
            vvDecimales = Cadenas.Texto(21104)
        End If

        ' sinImpuestos is a class field, not a local. Its value here drives the Numerico6 sum, the
        ' total correction, Texto31 and the choice of sub-report query.
        sinImpuestos = VentaSinImpuestos(vvAbreviatura, NumeroVentaImprimir)


        ' Line query built by concatenation. NumeroVentaImprimir is appended at the end of the
        ' string as a bare value, with no parameter.
        Dim sql = Cadenas.Texto(32997) & vvCaId & Cadenas.Texto(21136) & vvCaId & Cadenas.Texto(21175) & vvCaId & Cadenas.Texto(21218) & vvCaId & Cadenas.Texto(21255) & vvCaId & Cadenas.Texto(21304) _
                                    & vvCaId & Cadenas.Texto(21343) & vvCaId & Cadenas.Texto(21388) & vvCaId & Cadenas.Texto(21554)

        If esPresupuesto = False Then
            sql = sql & Cadenas.Texto(21571)
        End If

        sql = sql & Cadenas.Texto(21829) & vvCaId & Cadenas.Texto(21844) & vvCaId & Cadenas.Texto(21859) & NumeroVentaImprimir

        ' Returns one row per document line, and each row becomes one DatosListados record in
        ' listaResultado.
        Dim dtr As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sql)
        Do While dtr.Read

            Dim registro As New DatosListados
            ' Each line record carries the document number, so every report row belongs to the
            ' same document.
            registro.Numerico1 = NumeroVentaImprimir
            registro.Texto18 = dtr(Cadenas.Texto(21974))
            registro.Texto19 = dtr(Cadenas.Texto(14100))
            If Ini = False Then
                If dtr(Cadenas.Texto(14100)).ToString.Contains(Cadenas.Texto(24360)) Then


                    Ini = True
                End If
            End If
            If entrada = False Then
                If UCase(dtr(Cadenas.Texto(14100))).ToString.Contains(Cadenas.Texto(33182)) Then


                    entrada = True
                End If
            End If


            registro.Numerico2 = dtr(Cadenas.Texto(3664))
            registro.Numerico3 = dtr(Cadenas.Texto(14027))
            registro.Numerico4 = dtr(Cadenas.Texto(14081))
            registro.Numerico5 = dtr(Cadenas.Texto(14056))
            registro.Numerico6 = dtr(Cadenas.Texto(14230))
            ' With taxes included, Numerico6 is the sum of two columns. For example, base 100 plus
            ' 21 gives 121. Without taxes it stays at 100.
            If sinImpuestos = False Then
                registro.Numerico6 = dtr(Cadenas.Texto(14230)) + dtr(Cadenas.Texto(10979))
            End If
            ' Texto30 starts out empty and is only built for non-quote documents.
            registro.Texto30 = ""
            If esPresupuesto = False Then

                If IsDBNull(dtr(Cadenas.Texto(24367))) = False Then
                    registro.Texto30 = Cadenas.Texto(24390) & dtr(Cadenas.Texto(24435))

                    If IsDBNull(dtr(Cadenas.Texto(24458))) = False Then
                        registro.Texto30 = registro.Texto30 & Cadenas.Texto(24485) & dtr(Cadenas.Texto(24512))
                    End If
                End If


                ' This block assigns Texto30 instead of appending to it. When both source columns
                ' are non-null, its text takes the place of what the first block built.
                If IsDBNull(dtr(Cadenas.Texto(24539))) = False Then
                    registro.Texto30 = Cadenas.Texto(24570) & dtr(Cadenas.Texto(24539))

                    If IsDBNull(dtr(Cadenas.Texto(24613))) = False Then
                        registro.Texto30 = registro.Texto30 & Cadenas.Texto(24485) & dtr(Cadenas.Texto(24648))
                    End If

                End If
            End If

            vvTotalSinImpuestos = vvTotalSinImpuestos + dtr(Cadenas.Texto(14230))
            vvTotal = vvTotal + dtr(Cadenas.Texto(14230)) + dtr(Cadenas.Texto(14081))
            vvTotalImpuestos = vvTotalImpuestos + dtr(Cadenas.Texto(14081))

            listaResultado.Add(registro)
        Loop
        ' The reader is closed before dtr is reused for the header query.
        dtr.Close()


        ' The default logo path is replaced only when the configured logo file actually exists
        ' under the startup folder.
        Dim logo = Application.StartupPath & Cadenas.Texto(33201)
        If IsDBNull(ficheroLogo) = False OrElse ficheroLogo.Length > 0 Then
            If IO.File.Exists(Application.StartupPath & Cadenas.Texto(26378) & ficheroLogo) = True Then
                logo = Application.StartupPath & Cadenas.Texto(26378) & ficheroLogo
            End If
        End If


        ' Header query for the same document. The IIf pieces switch fragments by document type.
        ' Both IIf branches are plain strings, so evaluating both has no side effects.
        sql = Cadenas.Texto(21121) & vvAbreviatura & Cadenas.Texto(24683) & vvAbreviatura & Cadenas.Texto(22053) & vvAbreviatura & Cadenas.Texto(24716) & vvAbreviatura & Cadenas.Texto(24755) & vvAbreviatura & Cadenas.Texto(24784) & vvAbreviatura & Cadenas.Texto(24845) & vvAbreviatura & Cadenas.Texto(24896) & vvAbreviatura & Cadenas.Texto(33238) & IIf(esPresupuesto, vvAbreviatura & Cadenas.Texto(24950), "") & IIf(esPresupuesto = False, Cadenas.Texto(24985), "") & Cadenas.Texto(25056) & vvAbreviatura & Cadenas.Texto(25071) & Cadenas.Texto(25120) & Cadenas.Texto(25169) & Cadenas.Texto(25212) & Cadenas.Texto(25277) & Cadenas.Texto(25330) & Cadenas.Texto(25385) & Cadenas.Texto(25432) & Cadenas.Texto(25483) & Cadenas.Texto(25548) & Cadenas.Texto(42938) & Cadenas.Texto(43003) & Cadenas.Texto(43058) & Cadenas.Texto(33335) & Cadenas.Texto(33398) & Cadenas.Texto(33451) & Cadenas.Texto(33500) & Cadenas.Texto(33563) & Cadenas.Texto(43115) & Cadenas.Texto(43178) & Cadenas.Texto(43231) & Cadenas.Texto(43286) & Cadenas.Texto(43347) & Cadenas.Texto(25613) & Cadenas.Texto(25682) & Cadenas.Texto(25751) & Cadenas.Texto(25820) & Cadenas.Texto(21829) & vvAbreviatura & Cadenas.Texto(25879) & vvAbreviatura & Cadenas.Texto(25926) & Cadenas.Texto(21844) & vvAbreviatura & Cadenas.Texto(22456) & NumeroVentaImprimir


        dtr = conexionBD.ConsultaBD_DataTableReader(sql)
        ' If the header query returns no row, the whole block is skipped. The records then keep
        ' only their line data, and the totals are neither corrected nor copied.
        If dtr.Read = True Then
            ' Two withholding columns are checked in turn. A non-zero value in the second one
            ' takes the place of the first, for both the label text and vvFactIRPF.
            If IsDBNull(dtr(Cadenas.Texto(16467))) = False Then
                If dtr(Cadenas.Texto(16467)) <> 0 Then
                    vvTextoLogTest = Cadenas.Texto(25979)
                    vvFactIRPF = dtr(Cadenas.Texto(16467))
                End If
            End If

            If IsDBNull(dtr(Cadenas.Texto(16436))) = False Then
                If dtr(Cadenas.Texto(16436)) <> 0 Then
                    vvTextoLogTest = Cadenas.Texto(25988)
                    vvFactIRPF = dtr(Cadenas.Texto(16436))
                End If
            End If
            ' When prices are shown without tax, the header amount is subtracted from both totals,
            ' and only the total without tax is rounded, away from zero. For example, 150 −
            ' 12.3456 rounded to 2 decimals gives 137.65.
            If sinImpuestos Then
                vvTotal = vvTotal - dtr(Cadenas.Texto(10979))
                vvTotalSinImpuestos = Math.Round(vvTotalSinImpuestos - dtr(Cadenas.Texto(10979)), decimalesRedondeo, MidpointRounding.AwayFromZero)
            End If

            ' Every line record receives the same header values, so the report can read header
            ' fields from any row.
            For Each reg In listaResultado

                reg.Texto31 = IIf(sinImpuestos, Cadenas.Texto(468), Cadenas.Texto(13294))
                reg.Numerico30 = decimalesRedondeo
                reg.Numerico7 = vvTotal
                reg.Numerico8 = vvTotalImpuestos
                reg.Numerico9 = vvTotalSinImpuestos
                reg.Numerico10 = dtr(Cadenas.Texto(10979))
                reg.Numerico11 = dtr(Cadenas.Texto(10968))
                reg.Texto21 = vvTextoLogTest
                reg.Numerico20 = vvFactIRPF
                reg.Fecha1 = dtr(Cadenas.Texto(10909))

                reg.Texto20 = textoCabecera20

                ' A positive value in this column selects the customer block. Otherwise Texto8
                ' gets a fixed text and Texto9–15 are blanked.
                If dtr(Cadenas.Texto(26022)) > 0 Then
                    Dim env = ""
                    Dim num = ""
                    Dim dir = ""
                    Dim pro = ""
                    Dim cp = ""
                    Dim nif = ""
                    Dim tel = ""
                    Dim ema = ""
                    Dim per = ""
                    Dim datEnvio As Boolean = False
                    ' The alternative shipping data comes from a separate query. datEnvio becomes
                    ' True only if that query returns a row. Otherwise the code below falls back
                    ' to the header row's columns.
                    If usarDatosEnvioAlternativos = True Then
                        Dim sqlenvio = Cadenas.Texto(33626) & NumeroVentaImprimir & Cadenas.Texto(34012)
                        Dim dtr1 As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sqlenvio)
                        If dtr1.Read = True Then
                            ' Each DBNull value becomes "", so every Texto field is a string,
                            ' never DBNull.
                            env = IIf(IsDBNull(dtr1(Cadenas.Texto(12995))), "", dtr1(Cadenas.Texto(12995)))
                            num = IIf(IsDBNull(dtr1(Cadenas.Texto(13478))), "", dtr1(Cadenas.Texto(13478)))
                            dir = IIf(IsDBNull(dtr1(Cadenas.Texto(34037))), "", dtr1(Cadenas.Texto(34037)))
                            pro = IIf(IsDBNull(dtr1(Cadenas.Texto(34066))), "", dtr1(Cadenas.Texto(34066)))
                            cp = IIf(IsDBNull(dtr1(Cadenas.Texto(13381))), "", dtr1(Cadenas.Texto(13381)))
                            nif = IIf(IsDBNull(dtr1(Cadenas.Texto(13139))), "", dtr1(Cadenas.Texto(13139)))
                            tel = IIf(IsDBNull(dtr1(Cadenas.Texto(13463))), "", dtr1(Cadenas.Texto(13463)))
                            ema = IIf(IsDBNull(dtr1(Cadenas.Texto(26072))), "", dtr1(Cadenas.Texto(26072)))
                            per = IIf(IsDBNull(dtr1(Cadenas.Texto(26164))), "", dtr1(Cadenas.Texto(26164)))
                            datEnvio = True
                        End If
                        dtr1.Close()
                    End If


                    If datEnvio = True Then
                        reg.Texto8 = env
                        reg.Texto9 = cp
                        reg.Texto10 = num
                        reg.Texto11 = nif
                        reg.Texto12 = ema
                        reg.Texto13 = tel
                        reg.Texto14 = dir
                        reg.Texto15 = pro
                        reg.Texto45 = per
                    Else

                        reg.Texto8 = IIf(IsDBNull(dtr(Cadenas.Texto(12995))), "", dtr(Cadenas.Texto(12995)))
                        reg.Texto9 = IIf(IsDBNull(dtr(Cadenas.Texto(13381))), "", dtr(Cadenas.Texto(13381)))
                        reg.Texto11 = IIf(IsDBNull(dtr(Cadenas.Texto(13139))), "", dtr(Cadenas.Texto(13139)))

                        ' With delivery data enabled, Texto10–15 and Texto40–42 come from the
                        ' delivery columns instead of the customer columns.
                        If vvImprimirDatosEnvio Then
                            reg.Texto10 = IIf(IsDBNull(dtr(Cadenas.Texto(34095))), "", dtr(Cadenas.Texto(34095)))
                            reg.Texto12 = IIf(IsDBNull(dtr(Cadenas.Texto(34122))), "", dtr(Cadenas.Texto(34122)))
                            reg.Texto13 = IIf(IsDBNull(dtr(Cadenas.Texto(34139))), "", dtr(Cadenas.Texto(34139)))
                            reg.Texto14 = IIf(IsDBNull(dtr(Cadenas.Texto(34152))), "", dtr(Cadenas.Texto(34152)))
                            reg.Texto15 = IIf(IsDBNull(dtr(Cadenas.Texto(34179))), "", dtr(Cadenas.Texto(34179)))

                            reg.Texto40 = IIf(IsDBNull(dtr(Cadenas.Texto(43406))), "", dtr(Cadenas.Texto(43433)))
                            reg.Texto41 = IIf(IsDBNull(dtr(Cadenas.Texto(43460))), "", dtr(Cadenas.Texto(43460)))
                            reg.Texto42 = IIf(IsDBNull(dtr(Cadenas.Texto(43477))), "", dtr(Cadenas.Texto(43477)))

                            Dim xEnvio As String = IIf(IsDBNull(dtr(Cadenas.Texto(43498))), "", dtr(Cadenas.Texto(43498)))
                            Dim xEnvioPob As String = IIf(IsDBNull(dtr(Cadenas.Texto(43523))), "", dtr(Cadenas.Texto(43523)))


                            ' An empty delivery value leaves the header value already stored in
                            ' Texto8 or Texto11. A non-empty one takes its place.
                            If xEnvio.Length > 0 Then reg.Texto8 = xEnvio
                            If xEnvioPob.Length > 0 Then reg.Texto11 = xEnvioPob
                        Else
                            reg.Texto10 = IIf(IsDBNull(dtr(Cadenas.Texto(26043))), "", dtr(Cadenas.Texto(26043)))
                            reg.Texto12 = IIf(IsDBNull(dtr(Cadenas.Texto(26072))), "", dtr(Cadenas.Texto(26072)))
                            reg.Texto13 = IIf(IsDBNull(dtr(Cadenas.Texto(26091))), "", dtr(Cadenas.Texto(26091)))
                            reg.Texto14 = IIf(IsDBNull(dtr(Cadenas.Texto(26106))), "", dtr(Cadenas.Texto(26106)))
                            reg.Texto15 = IIf(IsDBNull(dtr(Cadenas.Texto(26135))), "", dtr(Cadenas.Texto(26135)))


                            reg.Texto40 = IIf(IsDBNull(dtr(Cadenas.Texto(43548))), "", dtr(Cadenas.Texto(43577)))
                            reg.Texto41 = IIf(IsDBNull(dtr(Cadenas.Texto(43606))), "", dtr(Cadenas.Texto(43606)))
                            reg.Texto42 = IIf(IsDBNull(dtr(Cadenas.Texto(43625))), "", dtr(Cadenas.Texto(43625)))
                        End If
                        ' In the fallback path, Texto45 is always read from the header row,
                        ' whichever address set was used.
                        reg.Texto45 = IIf(IsDBNull(dtr(Cadenas.Texto(26164))), "", dtr(Cadenas.Texto(26164)))
                    End If


                Else
                    reg.Texto8 = Cadenas.Texto(26175)
                    reg.Texto9 = ""
                    reg.Texto10 = ""
                    reg.Texto11 = ""
                    reg.Texto12 = ""
                    reg.Texto13 = ""
                    reg.Texto14 = ""
                    reg.Texto15 = ""
                End If


                reg.Texto16 = Cadenas.Texto(43648)

                ' Each configured header text that is empty is replaced by its own fixed default.
                ' Texto4, Texto26 and Texto27 fall back to "".
                reg.Texto1 = IIf(fechaEntrada.Length = 0, Cadenas.Texto(26426), fechaEntrada)
                reg.Texto2 = IIf(textoCabecera2.Length = 0, Cadenas.Texto(26467), textoCabecera2)
                reg.Texto7 = IIf(textoCabecera7.Length = 0, Cadenas.Texto(30564), textoCabecera7)
                reg.Texto3 = IIf(textoCabecera3.Length = 0, Cadenas.Texto(34229), textoCabecera3)
                reg.Texto6 = IIf(textoCabecera6.Length = 0, Cadenas.Texto(26514), textoCabecera6)
                reg.Texto4 = IIf(direccionEmpresa.Length = 0, "", direccionEmpresa)        'dir
                reg.Texto5 = IIf(poblacionEmpresa.Length = 0, Cadenas.Texto(26556), poblacionEmpresa)        'pob
                reg.Texto25 = IIf(CStr(NumDecimales).Length = 0, "", NumDecimales)
                reg.Texto26 = IIf(telefonoEmpresa.Length = 0, "", telefonoEmpresa) 'tel
                reg.Texto27 = IIf(emailEmpresa.Length = 0, "", emailEmpresa) 'email
                reg.Texto34 = textoGeneral
                reg.Texto35 = logo
                reg.Texto36 = vvDecimales
                ' When mostrarAnoEnNumero is set, the document code starts with the year of the
                ' header date followed by a separator. Otherwise it starts empty.
                reg.Texto17 = IIf(mostrarAnoEnNumero, CStr(Year(dtr(Cadenas.Texto(10909)))) & Cadenas.Texto(12366), "")

                ' For non-quotes the series is appended. Padding is added only if the code is
                ' non-empty at that point, that is, if it holds a year or a series.
                If esPresupuesto = False Then

                    reg.Texto17 = reg.Texto17 & serieDocumento

                    If reg.Texto17.Length > 0 Then
                        reg.Texto17 = reg.Texto17 & Cadenas.Texto(12366)
                        ' Str adds a leading space for non-negative numbers, so 123 gives " 123"
                        ' of length 4 and nZero = 4. The loop from 0 to nZero then appends the
                        ' padding text 5 times.
                        Dim nZero = 8 - Str(NumeroVentaImprimir).Length
                        For i = 0 To nZero
                            reg.Texto17 = reg.Texto17 & Cadenas.Texto(26591)
                        Next
                    End If
                End If

                reg.Texto22 = textoPie
                reg.Texto28 = textoPie2
                reg.Numerico29 = valorListado29
                reg.Numerico28 = valorListado28

                ' nota is set only when this column holds −1. A DBNull value or any other value
                ' leaves it unchanged.
                If IsDBNull(dtr(Cadenas.Texto(26594))) = False Then
                    If dtr(Cadenas.Texto(26594)) = -1 Then
                        nota = Cadenas.Texto(26619)
                    End If
                End If


                ' Built again for each record from the current header row. Null parts are left
                ' out, and the date part uses its own column or falls back to the header date.
                If esPresupuesto = False Then

                    vvTextNotaEntrega = Cadenas.Texto(26634) & IIf(IsDBNull(dtr(Cadenas.Texto(26643))), "", dtr(Cadenas.Texto(26643)))
                    vvTextNotaEntrega = vvTextNotaEntrega & IIf(IsDBNull(dtr(Cadenas.Texto(26676))), "", Cadenas.Texto(26709) & dtr(Cadenas.Texto(26676)))
                    vvTextNotaEntrega = vvTextNotaEntrega & IIf(IsDBNull(dtr(Cadenas.Texto(26714))), "", Cadenas.Texto(26709) & dtr(Cadenas.Texto(26714)))
                    vvTextNotaEntrega = vvTextNotaEntrega & Cadenas.Texto(26747)

                    vvTextNotaEntrega = vvTextNotaEntrega & IIf(IsDBNull(dtr(Cadenas.Texto(26798))), dtr(Cadenas.Texto(10909)), dtr(Cadenas.Texto(26798)))
                End If


                ' Only quotes append this column to the footer Texto22, joined by a separator, and
                ' only when the column is not DBNull.
                If esPresupuesto = True AndAlso IsDBNull(dtr(Cadenas.Texto(34276))) = False Then
                    reg.Texto22 = reg.Texto22 & Cadenas.Texto(34305) & dtr(Cadenas.Texto(34276))
                End If

                ' Memo1 is assigned only for non-empty memo text, so otherwise it keeps whatever
                ' value DatosListados gives it.
                If textoMemo.Length > 0 Then
                    reg.Memo1 = textoMemo
                End If
            Next

        End If


        ' Sub-report query. The prefix depends on sinImpuestos, and both forms are restricted to
        ' the same document and share the trailing fragment.
        listaSubInforme = New List(Of DatosListados)

        If sinImpuestos = False Then
            sql = Cadenas.Texto(26831) & vvCaId & Cadenas.Texto(27099) & NumeroVentaImprimir
        Else
            sql = Cadenas.Texto(27142) & vvCaId & Cadenas.Texto(27099) & NumeroVentaImprimir
        End If

        sql = sql & Cadenas.Texto(27410)

        dtr = conexionBD.ConsultaBD_DataTableReader(sql)
        Do While dtr.Read

            Dim registro As New DatosListados
            ' Each sub-report row keeps four numeric columns, plus the general text and the
            ' rounding digits the report needs to format them.
            registro.Numerico1 = dtr(Cadenas.Texto(27457))
            registro.Numerico2 = dtr(Cadenas.Texto(14896))
            registro.Numerico3 = dtr(Cadenas.Texto(27472))
            registro.Numerico4 = dtr(Cadenas.Texto(27489))

            registro.Texto34 = textoGeneral
            registro.Numerico30 = decimalesRedondeo

            listaSubInforme.Add(registro)
        Loop

        ' Called after both lists are built but before they are stored in the instance fields.
        GenerarListadoMotivoRectifAno()

        Dim vvEntrada = False

        ' This loop runs last, so its translated labels are the final values of these fields.
        ' Texto31, Texto40–42 and Texto45, which were assigned earlier, are replaced here for
        ' every record.
        For Each reg In listaResultado
            reg.Texto48 = traducirTexto(conexionBD, Cadenas.Texto(34744))

            reg.Texto51 = traducirTexto(conexionBD, Cadenas.Texto(34757))

            reg.Texto29 = traducirTexto(conexionBD, Cadenas.Texto(28998))
            reg.Texto31 = traducirTexto(conexionBD, Cadenas.Texto(34780))

            reg.Texto52 = traducirTexto(conexionBD, Cadenas.Texto(34795))
            reg.Texto53 = traducirTexto(conexionBD, Cadenas.Texto(34806))
            reg.Texto45 = traducirTexto(conexionBD, Cadenas.Texto(8800))
            reg.Texto44 = traducirTexto(conexionBD, Cadenas.Texto(34817))

            reg.Texto47 = traducirTexto(conexionBD, Cadenas.Texto(28937))

            reg.Texto46 = traducirTexto(conexionBD, Cadenas.Texto(34840))

            reg.Texto37 = traducirTexto(conexionBD, Cadenas.Texto(28880))
            reg.Texto38 = traducirTexto(conexionBD, Cadenas.Texto(28897))
            reg.Texto39 = traducirTexto(conexionBD, Cadenas.Texto(28918))

            reg.Texto40 = traducirTexto(conexionBD, Cadenas.Texto(34867))
            reg.Texto43 = traducirTexto(conexionBD, Cadenas.Texto(34874))

            reg.Texto41 = traducirTexto(conexionBD, Cadenas.Texto(34885))
            reg.Texto42 = traducirTexto(conexionBD, Cadenas.Texto(34906))

            reg.Texto50 = traducirTexto(conexionBD, Cadenas.Texto(35727))
        Next

        ' The local lists share their names with the class fields, so Me. is needed to publish
        ' them.
        Me.listaResultado = listaResultado
        Me.listaSubInforme = listaSubInforme
        ' TieneIRPF is only ever set to True here and is never cleared, so a False value must come
        ' from elsewhere.
        If vvFactIRPF <> 0 Then TieneIRPF = True
    End Sub

End Class
