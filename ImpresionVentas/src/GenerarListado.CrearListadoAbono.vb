' Builds the two data lists for one abono report: the line rows (listaResultado) and a
' tax-breakdown subreport (listaSubInforme), both keyed by NumeroAbonoImprimir. A first query
' reads the line rows and sums base, cuota and importe totals while it fills them. A second query
' reads one header row, and its values, the totals and the company data are copied onto every line
' row. That is why the totals must be finished before the header loop runs. A third query fills
' the subreport; afterwards optional signature and QR data and translated labels are added. The
' method also sets the shared impuestoIncluido field and may clear TieneIRPF.
Imports Lookups
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class GenerarListado
    Public Sub CrearListadoAbono()
        ' Stays True only while every line row's column contains the marker string; with no rows
        ' it stays True. It later selects one of two logos.
        Dim todosConfIrpf As Boolean = True
        Dim listaRes As New List(Of DatosListados)
        Dim ordenCliente As String = ""
        ' Set from the header row and copied to each line; when it is still 0 at the end,
        ' TieneIRPF is cleared.
        Dim importeRectificativa As Double = 0
        Dim baseTotal As Double = 0
        Dim cuotaTotal As Double = 0
        Dim importeTotal As Double = 0
        ' Default series text for the subreport rows, replaced when the header's flag column is 0.
        Dim sSerieAbono As String = StringTable.GetString(113405)
        Dim obsVenta As String = ""

        ' The default alias is replaced whenever the upper-cased pais_emp differs from the
        ' compared string.
        Dim aliasIMP As String = StringTable.GetString(95767)
        If UCase(pais_emp) <> StringTable.GetString(57290) Then
            aliasIMP = StringTable.GetString(57305)
        End If

        Dim numTotalFactura As Long = 0
        Dim numTotalCorrespondiente As Long = 0
        Dim ordenNombre As String = StringTable.GetString(46551)
        Dim dirProCliente As String = StringTable.GetString(44751)
        Dim ordenCampoCliente As String = StringTable.GetString(46578)

        ' esAbonoTicket swaps the two name fragments that are spliced into every query below, so
        ' all queries run against the alternate pair.
        If esAbonoTicket Then
            ordenNombre = StringTable.GetString(49410)
            dirProCliente = StringTable.GetString(49109)
        End If
        ' tipoVenta decides the sign convention everywhere below: when it equals string 113449,
        ' the amounts are stored negated.
        Dim tipoVenta As String = ObtenerTipoVentaAbono(dirProCliente, NumeroVentaImprimir)
        ' impuestoIncluido is a class field, so it is set here before any query whose shape or
        ' arithmetic depends on it.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(dirProCliente, NumeroAbonoImprimir)
        Dim sql As String = StringTable.GetString(45248) & ordenNombre & StringTable.GetString(95776) & ordenNombre & StringTable.GetString(95815) & ordenNombre & StringTable.GetString(95858) & ordenNombre & StringTable.GetString(95895) & ordenNombre & StringTable.GetString(95944) & ordenNombre & StringTable.GetString(95983) & ordenNombre & StringTable.GetString(96028) & ordenNombre & StringTable.GetString(113420) & ordenNombre & StringTable.GetString(67266) & ordenNombre & StringTable.GetString(109071) & NumeroAbonoImprimir
        ' The id filter is appended only when idCliente is positive, and the tienda filter only
        ' inside it, so a tienda without a client id adds no filter.
        If _connection.idCliente > 0 Then
            sql = sql & StringTable.GetString(90280) & ordenNombre & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > 0 Then
                sql = sql & StringTable.GetString(90280) & ordenNombre & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        Dim readerCP As DataTableReader
        readerCP = _connection.ConsultaBD_DataTableReader(sql)

        While readerCP.Read
            Dim detalleCliente As New DatosListados
            detalleCliente.Numerico1 = NumeroAbonoImprimir
            ' DBNull becomes an empty string; the next line copies its column without a null
            ' check.
            detalleCliente.Texto18 = IIf(IsDBNull(readerCP(StringTable.GetString(96603))) = True, "", readerCP(StringTable.GetString(96603)))
            detalleCliente.Texto19 = readerCP(StringTable.GetString(37399))
            If todosConfIrpf Then
                If Not readerCP(StringTable.GetString(37399)).ToString.Contains(StringTable.GetString(98992)) Then
                    todosConfIrpf = False
                End If
            End If
            ' Example of the normal sign branch: importe column 100 is stored as 100. In the other
            ' branch, importe 50 becomes Numerico6 -50, and with impuestoIncluido a cuota of 10.5
            ' gives -(50 + 10.5) = -60.5.
            If tipoVenta <> StringTable.GetString(113449) Then
                detalleCliente.Numerico2 = readerCP(StringTable.GetString(11044))
                detalleCliente.Numerico3 = readerCP(StringTable.GetString(98999))
                detalleCliente.Numerico4 = readerCP(StringTable.GetString(11774))
                detalleCliente.Numerico5 = readerCP(StringTable.GetString(99028))
                detalleCliente.Numerico6 = readerCP(StringTable.GetString(11074))
                ' With tax included, Numerico6 is adjusted by column 12632: a positive amount adds
                ' it directly (100 + 5 = 105), and a negative amount subtracts the result of the
                ' late-bound call on that column.
                If impuestoIncluido Then
                    If readerCP(StringTable.GetString(11074)) < 0 Then
                        detalleCliente.Numerico6 = readerCP(StringTable.GetString(11074)) - NewLateBinding.LateGet(Nothing, Type.GetTypeFromHandle(TypeHandles2.GetTypeHandle()), StringTable.GetString(109124), New Object() {readerCP(StringTable.GetString(12632))}, Nothing, Nothing, BoolArrayHolder.Flags)
                    Else
                        detalleCliente.Numerico6 = readerCP(StringTable.GetString(11074)) + readerCP(StringTable.GetString(12632))
                    End If
                End If
            Else
                detalleCliente.Numerico2 = readerCP(StringTable.GetString(11044))
                detalleCliente.Numerico3 = -readerCP(StringTable.GetString(98999))
                detalleCliente.Numerico4 = -readerCP(StringTable.GetString(11774))
                detalleCliente.Numerico5 = readerCP(StringTable.GetString(99028))
                detalleCliente.Numerico6 = -readerCP(StringTable.GetString(11074))
                If impuestoIncluido Then
                    detalleCliente.Numerico6 = -(readerCP(StringTable.GetString(11074)) + readerCP(StringTable.GetString(12632)))
                End If
            End If

            ' The running totals use the raw column values, not the sign-adjusted Numerico fields,
            ' so one sum serves both tipoVenta branches; the header loop negates them where
            ' needed.
            importeTotal += readerCP(StringTable.GetString(11074))
            If impuestoIncluido Then
                ' Under tax-included pricing the base is column 11044 multiplied by the late-bound
                ' result on column 98999, summed over the rows.
                Dim total As Double = readerCP(StringTable.GetString(11044)) * NewLateBinding.LateGet(Nothing, Type.GetTypeFromHandle(TypeHandles2.GetTypeHandle()), StringTable.GetString(109124), New Object() {readerCP(StringTable.GetString(98999))}, Nothing, Nothing, BoolArrayHolder.Flags)
                baseTotal += total
            Else
                ' Without tax included, the base accumulates importe plus cuota for a non-negative
                ' importe (100 + 21 = 121); a negative importe has the late-bound result on the
                ' cuota subtracted instead.
                If readerCP(StringTable.GetString(11074)) < 0 Then
                    baseTotal += readerCP(StringTable.GetString(11074)) - NewLateBinding.LateGet(Nothing, Type.GetTypeFromHandle(TypeHandles2.GetTypeHandle()), StringTable.GetString(109124), New Object() {readerCP(StringTable.GetString(11774))}, Nothing, Nothing, BoolArrayHolder.Flags)
                Else
                    baseTotal += readerCP(StringTable.GetString(11074)) + readerCP(StringTable.GetString(11774))
                End If

            End If
            cuotaTotal += readerCP(StringTable.GetString(11774))
            listaRes.Add(detalleCliente)
        End While
        ' The reader is closed before the variable is reused for the header query.
        readerCP.Close()

        ' The logo falls back to a fixed startup-path file unless logo_emp is non-empty and that
        ' file exists under the startup-path folder.
        Dim logo As String = Application.StartupPath & StringTable.GetString(104034)
        If IsDBNull(logo_emp) = False Then
            If logo_emp.Length > 0 Then
                If System.IO.File.Exists(Application.StartupPath & StringTable.GetString(34518) & logo_emp) = True Then
                    logo = Application.StartupPath & StringTable.GetString(34518) & logo_emp
                End If
            End If
        End If

        If _connection.idCliente = 239 Then
            If todosConfIrpf Then
                logo = Application.StartupPath & StringTable.GetString(109131)
            Else
                logo = Application.StartupPath & StringTable.GetString(109271)
            End If
        End If

        ' The header query ends with NumeroAbonoImprimir; the client and tienda filters below each
        ' append both the value and a second condition with the same value.
        sql = StringTable.GetString(45248) & dirProCliente & StringTable.GetString(45263) & dirProCliente & StringTable.GetString(45296) & dirProCliente & StringTable.GetString(113454) & dirProCliente & StringTable.GetString(113497) & dirProCliente & StringTable.GetString(99369) & dirProCliente & StringTable.GetString(99408) & dirProCliente & StringTable.GetString(99437) & dirProCliente & StringTable.GetString(99498) & dirProCliente & StringTable.GetString(99549) & dirProCliente & StringTable.GetString(96028) & dirProCliente & StringTable.GetString(113532) & dirProCliente & StringTable.GetString(113603) & dirProCliente & StringTable.GetString(100665) & dirProCliente & StringTable.GetString(114243) & dirProCliente & StringTable.GetString(97054) & NumeroAbonoImprimir
        If _connection.idCliente > 0 Then
            sql = sql & StringTable.GetString(90280) & dirProCliente & StringTable.GetString(90202) & _connection.idCliente & StringTable.GetString(90227) & _connection.idCliente
            If _connection.tienda > 0 Then
                sql = sql & StringTable.GetString(90280) & dirProCliente & StringTable.GetString(90291) & _connection.tienda & StringTable.GetString(90310) & _connection.tienda
            End If
        End If

        readerCP = _connection.ConsultaBD_DataTableReader(sql)
        ' Only the first header row is used. If none comes back, the line rows get no header data,
        ' dates or totals, and obsVenta stays empty.
        If readerCP.Read Then
            ' Two columns can supply the rectifying amount; when both are non-zero the second
            ' wins. For example, 10 and 5 give importeRectificativa 5 with the second ordenCliente
            ' text.
            If IsDBNull(readerCP(StringTable.GetString(57355))) = False Then
                If readerCP(StringTable.GetString(57355)) <> 0 Then
                    ordenCliente = StringTable.GetString(100765)
                    importeRectificativa = readerCP(StringTable.GetString(57355))
                End If
            End If

            If IsDBNull(readerCP(StringTable.GetString(57394))) = False Then
                If readerCP(StringTable.GetString(57394)) <> 0 Then
                    ordenCliente = StringTable.GetString(100774)
                    importeRectificativa = readerCP(StringTable.GetString(57394))
                End If
            End If
            ' This adjustment runs after the line loop has finished importeTotal and before the
            ' total is copied onto the rows, so the order matters.
            If impuestoIncluido Then
                importeTotal -= readerCP(StringTable.GetString(12632))
            End If

            ' A positive value from the first column is used as the displayed number; a null, zero
            ' or negative value falls back to the second column, which itself defaults to 0 when
            ' null.
            numTotalCorrespondiente = IIf(IsDBNull(readerCP(StringTable.GetString(114310))), 0, readerCP(StringTable.GetString(114310)))
            If numTotalCorrespondiente > 0 Then
                numTotalFactura = numTotalCorrespondiente
            Else
                numTotalFactura = IIf(IsDBNull(readerCP(StringTable.GetString(11087))), 0, readerCP(StringTable.GetString(11087)))
            End If

            ' Every line row receives the same header values, so each row carries the totals and
            ' addresses the report needs.
            For Each detalleCliente In listaRes

                detalleCliente.Texto31 = IIf(impuestoIncluido, StringTable.GetString(25329), StringTable.GetString(27075))
                detalleCliente.Numerico30 = numDecimales

                If tipoVenta <> StringTable.GetString(113449) Then
                    detalleCliente.Numerico7 = baseTotal
                    detalleCliente.Numerico8 = cuotaTotal
                    detalleCliente.Numerico9 = importeTotal
                    ' The column-12632 amount follows the sign of column 37441: for example, 37441
                    ' = -121 with 12632 = 5 stores -5, while a positive 37441 keeps 5.
                    If readerCP(StringTable.GetString(37441)) < 0 And readerCP(StringTable.GetString(12632)) > 0 Then
                        detalleCliente.Numerico10 = -readerCP(StringTable.GetString(12632))
                    Else
                        detalleCliente.Numerico10 = readerCP(StringTable.GetString(12632))
                    End If
                    If readerCP(StringTable.GetString(37441)) < 0 Then
                        detalleCliente.Numerico11 = readerCP(StringTable.GetString(37441))
                        detalleCliente.Numerico7 = baseTotal
                        detalleCliente.Numerico8 = cuotaTotal
                        detalleCliente.Numerico9 = importeTotal
                    Else
                        detalleCliente.Numerico11 = readerCP(StringTable.GetString(37441))
                    End If
                    detalleCliente.Texto21 = ordenCliente
                    detalleCliente.Numerico20 = importeRectificativa

                Else
                    ' This branch negates every total and the rectifying amount, matching the
                    ' negated line amounts from the first loop.
                    detalleCliente.Numerico7 = -baseTotal
                    detalleCliente.Numerico8 = -cuotaTotal
                    detalleCliente.Numerico9 = -importeTotal
                    detalleCliente.Numerico10 = -readerCP(StringTable.GetString(12632))
                    detalleCliente.Numerico11 = -readerCP(StringTable.GetString(37441))
                    detalleCliente.Texto21 = ordenCliente
                    detalleCliente.Numerico20 = -importeRectificativa
                End If
                detalleCliente.Fecha1 = readerCP(StringTable.GetString(46102))
                detalleCliente.Texto20 = nomIdFiscal
                ' A value of -1 or lower stores the fixed text in Texto8 and blanks the other
                ' address fields; otherwise they come from the header columns, with DBNull turned
                ' into empty strings.
                If readerCP(StringTable.GetString(100860)) > -1 Then
                    Dim dir As String = ""
                    Dim frm As String = ""
                    Dim com As String = ""
                    Dim pob As String = ""
                    Dim pro As String = ""
                    Dim pai As String = ""
                    Dim nif As String = ""
                    Dim cp As String = ""
                    Dim obs As String = ""
                    Dim opcionAbono As Boolean = False
                    If opcionAbono Then
                        detalleCliente.Texto8 = dir
                        detalleCliente.Texto9 = pro
                        detalleCliente.Texto10 = frm
                        detalleCliente.Texto11 = pai
                        detalleCliente.Texto12 = cp
                        detalleCliente.Texto13 = nif
                        detalleCliente.Texto14 = com
                        detalleCliente.Texto15 = pob
                        detalleCliente.Texto55 = obs
                    Else
                        detalleCliente.Texto8 = IIf(IsDBNull(readerCP(StringTable.GetString(46181))) = True, "", readerCP(StringTable.GetString(46181)))
                        detalleCliente.Texto9 = IIf(IsDBNull(readerCP(StringTable.GetString(25108))) = True, "", readerCP(StringTable.GetString(25108)))
                        detalleCliente.Texto10 = IIf(IsDBNull(readerCP(StringTable.GetString(100881))) = True, "", readerCP(StringTable.GetString(100881)))
                        detalleCliente.Texto11 = IIf(IsDBNull(readerCP(StringTable.GetString(25122))) = True, "", readerCP(StringTable.GetString(25122)))
                        detalleCliente.Texto12 = IIf(IsDBNull(readerCP(StringTable.GetString(100910))) = True, "", readerCP(StringTable.GetString(100910)))
                        detalleCliente.Texto13 = IIf(IsDBNull(readerCP(StringTable.GetString(100929))) = True, "", readerCP(StringTable.GetString(100929)))
                        detalleCliente.Texto14 = IIf(IsDBNull(readerCP(StringTable.GetString(100944))) = True, "", readerCP(StringTable.GetString(100944)))
                        detalleCliente.Texto15 = IIf(IsDBNull(readerCP(StringTable.GetString(100973))) = True, "", readerCP(StringTable.GetString(100973)))
                    End If
                Else
                    detalleCliente.Texto8 = StringTable.GetString(51195)
                    detalleCliente.Texto9 = ""
                    detalleCliente.Texto10 = ""
                    detalleCliente.Texto11 = ""
                    detalleCliente.Texto12 = ""
                    detalleCliente.Texto13 = ""
                    detalleCliente.Texto14 = ""
                    detalleCliente.Texto15 = ""
                End If
                ' Each company field falls back to a fixed string-table text when empty, except
                ' the postal code, which falls back to an empty string.
                detalleCliente.Texto1 = IIf(NomEmpresa.Length = 0, StringTable.GetString(101237), NomEmpresa)
                detalleCliente.Texto2 = IIf(DirEmpresa.Length = 0, StringTable.GetString(101278), DirEmpresa)

                detalleCliente.Texto7 = IIf(PobEmpresa.Length = 0, StringTable.GetString(106526), PobEmpresa)

                detalleCliente.Texto3 = IIf(ProvEmpresa.Length = 0, StringTable.GetString(112234), ProvEmpresa)
                detalleCliente.Texto6 = IIf(CifEmpresa.Length = 0, StringTable.GetString(101325), CifEmpresa)
                detalleCliente.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                detalleCliente.Texto5 = IIf(telefono_emp.Length = 0, StringTable.GetString(101360), telefono_emp)
                ' The prefix text matches which source supplied numTotalFactura, and Texto50 in
                ' the last loop is chosen the same way.
                If numTotalCorrespondiente > 0 Then
                    detalleCliente.Texto16 = StringTable.GetString(114325) & numTotalFactura
                Else
                    detalleCliente.Texto16 = StringTable.GetString(114360) & numTotalFactura
                End If
                detalleCliente.Texto34 = NomImpuesto
                detalleCliente.Texto35 = logo
                ' The year of the header date column is shown only when anyoNumFactura is set;
                ' otherwise the field is empty.
                detalleCliente.Texto17 = IIf(anyoNumFactura = True, Year(readerCP(StringTable.GetString(46102))), "")
                detalleCliente.Texto36 = aliasIMP
                detalleCliente.Numerico29 = MostrarDesglose
                detalleCliente.Numerico28 = MostrarObsPago
                ' This is today's date, not a header value; it is assigned on each row, and the
                ' last value goes to the subreport's Texto24.
                obsVenta = Date.Now.ToShortDateString
                If IsDBNull(readerCP(StringTable.GetString(101395))) = False Then
                    If readerCP(StringTable.GetString(101395)) = 0 Then
                        sSerieAbono = StringTable.GetString(101420)
                    End If
                End If
            Next
        End If

        Dim listaSub As New List(Of DatosListados)

        If impuestoIncluido Then
            ' The two query variants differ only in their leading text. The ordering or grouping
            ' suffix is appended after the client and tienda filters, so it must stay last.
            sql = StringTable.GetString(101632) & ordenNombre & StringTable.GetString(110606) & NumeroAbonoImprimir
        Else
            sql = StringTable.GetString(101943) & ordenNombre & StringTable.GetString(110606) & NumeroAbonoImprimir
        End If

        If _connection.idCliente > 0 Then
            sql = sql & StringTable.GetString(90280) & ordenNombre & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > 0 Then
                sql = sql & StringTable.GetString(90280) & ordenNombre & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        sql = sql & StringTable.GetString(102211)

        readerCP = _connection.ConsultaBD_DataTableReader(sql)
        While readerCP.Read
            Dim detalleCliente As New DatosListados
            ' Each subreport row holds one tax rate: Numerico1 base, Numerico2 rate, Numerico3
            ' cuota, Numerico4 total, all rounded away from zero to numDecimales.
            If tipoVenta <> StringTable.GetString(113449) Then
                If impuestoIncluido Then
                    detalleCliente.Numerico4 = readerCP(StringTable.GetString(102290))
                    detalleCliente.Numerico2 = readerCP(StringTable.GetString(12806))
                    ' The base is backed out of the gross amount: gross 121 at rate 21 gives base
                    ' 121 / 1.21 = 100 and cuota 100 × 0.21 = 21.
                    Dim base As Double = readerCP(StringTable.GetString(102290)) / (1 + (detalleCliente.Numerico2 / 100))
                    Dim cuota As Double = base * (detalleCliente.Numerico2 / 100)
                    detalleCliente.Numerico3 = Math.Round(cuota, numDecimales, MidpointRounding.AwayFromZero)
                    detalleCliente.Numerico1 = Math.Round(base, numDecimales, MidpointRounding.AwayFromZero)
                Else
                    detalleCliente.Numerico4 = (readerCP(StringTable.GetString(102258)) + readerCP(StringTable.GetString(102273)))
                    detalleCliente.Numerico2 = readerCP(StringTable.GetString(12806))
                    Dim base As Double = readerCP(StringTable.GetString(102258))
                    Dim cuota As Double = readerCP(StringTable.GetString(102273))
                    ' A negative base with a positive cuota has its cuota negated so both share a
                    ' sign: base -100 and cuota 21 give cuota -21 and total -100 - 21 = -121.
                    If readerCP(StringTable.GetString(102258)) < 0 And readerCP(StringTable.GetString(102273)) > 0 Then
                        cuota = -readerCP(StringTable.GetString(102273))
                        detalleCliente.Numerico4 = readerCP(StringTable.GetString(102258)) - readerCP(StringTable.GetString(102273))
                    End If
                    detalleCliente.Numerico3 = Math.Round(cuota, numDecimales, MidpointRounding.AwayFromZero)
                    detalleCliente.Numerico1 = Math.Round(base, numDecimales, MidpointRounding.AwayFromZero)
                End If
            Else

                ' This uses the same back-out as the tax-included branch, but all three amounts
                ' are negated; the rate stays positive.
                detalleCliente.Numerico4 = -readerCP(StringTable.GetString(102290))
                detalleCliente.Numerico2 = readerCP(StringTable.GetString(12806))
                Dim base As Double = readerCP(StringTable.GetString(102290)) / (1 + (detalleCliente.Numerico2 / 100))
                Dim cuota As Double = base * (detalleCliente.Numerico2 / 100)
                detalleCliente.Numerico3 = -Math.Round(cuota, numDecimales, MidpointRounding.AwayFromZero)
                detalleCliente.Numerico1 = -Math.Round(base, numDecimales, MidpointRounding.AwayFromZero)
            End If
            detalleCliente.Numerico30 = numDecimales
            listaSub.Add(detalleCliente)

        End While

        ' This runs after the subreport rows are read and before they are stamped with series,
        ' date and tax name.
        CargarObservacionesAbono()

        ' All subreport rows share the series text and date, both settled in the header loop.
        For Each detalleCliente In listaSub
            detalleCliente.Texto23 = sSerieAbono
            detalleCliente.Texto24 = obsVenta
            detalleCliente.Texto34 = NomImpuesto
        Next

        If TicketbaiActivado Then
            Dim pieFirma As String = ""
            Dim rutaQr As String = ""
            If TicketbaiActivado Then
                Dim readerTBF As DataTableReader
                ' The lookup uses NumeroAbonoImprimir; only its first row supplies the signature
                ' footer and QR text, with DBNull becoming empty.
                Dim sqlTBF As String = StringTable.GetString(114395) & NumeroAbonoImprimir & StringTable.GetString(114474)
                readerTBF = _connection.ConsultaBD_DataTableReader(sqlTBF)
                If readerTBF.Read Then
                    pieFirma = IIf(IsDBNull(readerTBF(StringTable.GetString(48527))) = True, "", readerTBF(StringTable.GetString(48527)))
                    rutaQr = IIf(IsDBNull(readerTBF(StringTable.GetString(48540))) = True, "", readerTBF(StringTable.GetString(48540)))
                End If
                readerTBF.Close()
                ' The footer is copied to the line rows only, not to the subreport rows.
                If pieFirma.Length > 0 Then
                    For Each detalleCliente In listaRes
                        detalleCliente.Texto32 = pieFirma
                    Next
                End If

                Dim tamanoQr As Single = 0
                Dim stringQr As String = rutaQr
                ' The QR text is encoded as UTF-8 bytes, black on white, and saved as PNG to one
                ' fixed path under the startup path, so each call overwrites the previous image.
                If stringQr.Length > 0 Then
                    Dim qrBckColor As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb
                    Dim qrColor As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb
                    Dim qrcodeEncoder As New ThoughtWorks.QRCode.Codec.QRCodeEncoder
                    qrcodeEncoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                    qrcodeEncoder.QRCodeScale = Integer.Parse(0)
                    qrcodeEncoder.QRCodeVersion = 0
                    qrcodeEncoder.QRCodeBackgroundColor = Color.FromArgb(qrBckColor)
                    qrcodeEncoder.QRCodeForegroundColor = Color.FromArgb(qrColor)
                    ' If encoding or saving throws, Texto33 stays unset and the report is still
                    ' built without the QR path.
                    Try
                        Using imagen As System.Drawing.Image = qrcodeEncoder.Encode(stringQr, System.Text.Encoding.UTF8)
                            tamanoQr = imagen.Height
                            imagen.Save(Application.StartupPath & StringTable.GetString(111138), System.Drawing.Imaging.ImageFormat.Png)
                            For Each detalleCliente In listaRes
                                detalleCliente.Texto33 = Application.StartupPath & StringTable.GetString(111138)
                            Next
                        End Using
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If

        ' The labels pass through traducirTexto on every row, and Texto31 here replaces the value
        ' set in the header loop.
        For Each detalleCliente In listaRes
            detalleCliente.Texto48 = traducirTexto(_connection, StringTable.GetString(111171))
            detalleCliente.Texto51 = traducirTexto(_connection, StringTable.GetString(111184))
            detalleCliente.Texto29 = traducirTexto(_connection, StringTable.GetString(11971))
            detalleCliente.Texto31 = traducirTexto(_connection, StringTable.GetString(111207))
            detalleCliente.Texto52 = traducirTexto(_connection, StringTable.GetString(111222))
            detalleCliente.Texto53 = traducirTexto(_connection, StringTable.GetString(12035))
            detalleCliente.Texto45 = traducirTexto(_connection, StringTable.GetString(47558))
            detalleCliente.Texto44 = traducirTexto(_connection, StringTable.GetString(111233))
            detalleCliente.Texto47 = traducirTexto(_connection, StringTable.GetString(103964))
            detalleCliente.Texto46 = traducirTexto(_connection, StringTable.GetString(111256))
            detalleCliente.Texto37 = traducirTexto(_connection, StringTable.GetString(31868))
            detalleCliente.Texto38 = traducirTexto(_connection, StringTable.GetString(31663))
            detalleCliente.Texto39 = traducirTexto(_connection, StringTable.GetString(103945))
            detalleCliente.Texto40 = traducirTexto(_connection, StringTable.GetString(111283))
            detalleCliente.Texto43 = traducirTexto(_connection, StringTable.GetString(111290))
            detalleCliente.Texto41 = traducirTexto(_connection, StringTable.GetString(31544))
            detalleCliente.Texto42 = traducirTexto(_connection, StringTable.GetString(108126))

            If numTotalCorrespondiente > 0 Then
                detalleCliente.Texto50 = traducirTexto(_connection, StringTable.GetString(114529))
            Else
                detalleCliente.Texto50 = traducirTexto(_connection, StringTable.GetString(114548))
            End If

        Next

        ' Both lists are published through class fields, which the report reads after this method
        ' returns.
        listaResultado = listaRes
        listaSubInforme = listaSub
        ' TieneIRPF is only ever cleared here, never set, so a non-zero rectifying amount leaves
        ' its existing value in place.
        If importeRectificativa = 0 Then
            TieneIRPF = False
        End If
    End Sub

End Class
