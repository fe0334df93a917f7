' Prints a whole document receipt onto one page from a PrintPage event, working from the document
' number in ParamNumAbonoImpresionF. The page is built in fixed order: a centred header with an
' optional logo, a number and date block, the item lines, the totals, an optional breakdown table,
' footer texts, an optional QR image and trailing rows. One vertical cursor, posY, moves down by
' separacion before almost every row, so each block's position depends on how many rows the blocks
' above it drew. Data comes from a series of oAccesoDatos queries, most keyed by the document
' number and by table-name parts chosen from sEmpresaFacturacion. The method reads and changes
' shared class state such as iCaracteresLinea1, the logo size fields and
' bCuatroDecimalesEnPrecios.
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic.Strings
Imports ThoughtWorks.QRCode.Codec
Imports System.Text

Partial Public Class Imprimir_F


    ''' <summary>
    ''' Handler with the PrintPage signature: oEvent supplies the Graphics to draw on and the
    ''' PageSettings used for centring. The method never sets HasMorePages, so everything it draws
    ''' must fit on the single page it is given.
    ''' </summary>
    Private Sub ImprimirPaginaAbono(oObjecto As Object, oEvent As System.Drawing.Printing.PrintPageEventArgs)

        ' posX and posY are in the Graphics units of the page. posY only ever grows, one row at a
        ' time, and is never reset.
        Dim posX, posY As Single
        posX = 0.0
        posY = 0.0
        ' Row height between lines. It is recomputed from the footer font size below, so this
        ' starting value holds only if no branch of that check matches.
        Dim separacion As Integer = 10
        ' These starting font values are replaced at once by the configured values read just
        ' below.
        Dim sLetra As String = Cadenas.Texto(47595)
        Dim iLetraEncabezado As Single = 9.2
        Dim iLetraPie As Single = 7.2
        sLetra = obtenerLetraImpresionF()
        iLetraEncabezado = obtenerTamañoLetraImpresionF()
        ' The configured size is divided by ten. For example, a stored 92 becomes a 9.2-point
        ' header font.
        iLetraEncabezado = iLetraEncabezado / 10
        iLetraEncabezado = CSng(iLetraEncabezado)
        iLetraPie = obtenerTamañoLetraImpresionFPie()
        iLetraPie = iLetraPie / 10
        iLetraPie = CSng(iLetraPie)

        ' Four fonts are built from one family at two sizes, regular and bold. All four are
        ' disposed at the end of the method, so no early return may be added after this point
        ' without disposing them too.
        Dim fuente As New Font(sLetra, iLetraEncabezado)
        Dim fuentePie As New Font(sLetra, iLetraPie)
        Dim fuenteNegrita As New Font(sLetra, iLetraEncabezado, FontStyle.Bold)
        Dim fuenteNegritaPie As New Font(sLetra, iLetraPie, FontStyle.Bold)
        ' With Center alignment and a single point, DrawString centres the text horizontally on
        ' posX. Every centred row below relies on posX being set to half the printable width.
        Dim formato As New StringFormat()
        formato.Alignment = StringAlignment.Center
        ' Picks the row spacing from the footer font size. For example, a configured 75 gives 7.5,
        ' which falls in the second band, so separacion is 12. Any size above 9 gives 15.
        If iLetraPie <= 7 Then
            separacion = 10
        ElseIf iLetraPie > 7 And iLetraPie <= 8 Then
            separacion = 12
        ElseIf iLetraPie > 8 And iLetraPie <= 9 Then
            separacion = 14
        ElseIf iLetraPie > 9 Then
            separacion = 15
        End If

        ' Narrows the shared characters-per-line limit by 1 for one font family and by 3 for any
        ' other. The class field is changed in place, and every later truncation, wrap and column
        ' layout in this method uses the reduced value.
        If sLetra = Cadenas.Texto(47618) Then
            iCaracteresLinea1 = iCaracteresLinea1 - 1
        Else
            iCaracteresLinea1 = iCaracteresLinea1 - 3
        End If

        Dim sTexto, sTextoTmp As String
        sTextoTmp = ""
        sTexto = ""
        Dim reader, reader2, reader3 As DataTableReader
        ' First header query. The whole header, number and date block runs only when it returns a
        ' row, and this reader is closed only inside that branch.
        reader = oAccesoDatos.ConsultaBD_DataTableReader(Cadenas.Texto(37830))

        If reader.Read() Then

            'logo
            If Not IsNothing(oImagenReporte) Then
                ' Scales the stored logo size down by 15 and writes the result back into the class
                ' fields. For example, a width of 1500 becomes 100.
                iAnchoImagen = CInt(iAnchoImagen / 15)
                iAltoImagen = CInt(iAltoImagen / 15)
                Dim x As Single
                ' Centres the logo: with a printable width of 300 and a scaled width of 100, x =
                ' 150 - 50 = 100. The text below then starts 20 units under the image.
                x = CSng(oEvent.PageSettings.PrintableArea.Width / 2 - iAnchoImagen / 2)
                oEvent.Graphics.DrawImage(oImagenReporte, x, 0, iAnchoImagen, iAltoImagen)
                posY = iAltoImagen + 20
            End If
            ' Header lines are centred on this x through formato. Each field is passed through
            ' FiltroCaracteresEspecialesImpresionF, and a DBNull field becomes empty.
            posX = oEvent.PageSettings.PrintableArea.Width / 2
            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(47635))), "", reader(Cadenas.Texto(47635))))

            ' The first field is drawn in bold at the current posY without moving it first. If
            ' there is no logo, that is the top of the page.
            If sTexto <> "" Then
                oEvent.Graphics.DrawString(sTexto, fuenteNegrita, System.Drawing.Brushes.Black, posX, posY, formato)
            End If
            ' Each later header field moves posY down only when it has text, so empty fields leave
            ' no blank gap.
            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(10127))), "", reader(Cadenas.Texto(10127))))
            If sTexto <> "" Then
                ' After the bold first line, the step is the header font size plus 10 rather than
                ' separacion. For example, 9.2 gives a step of 19.2.
                posY = posY + (iLetraEncabezado + 10)
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If

            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(18121))), "", reader(Cadenas.Texto(18121))))
            If sTexto <> "" Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If
            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(18140))), "", reader(Cadenas.Texto(18140))))
            If sTexto <> "" Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If
            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(13381))), "", reader(Cadenas.Texto(13381))))
            If sTexto <> "" Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If

            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(18177))), "", reader(Cadenas.Texto(18177))))
            If sTexto <> "" Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If

            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(13139))), "", reader(Cadenas.Texto(13139))))
            If sTexto <> "" Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If
            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(13156))), "", reader(Cadenas.Texto(13156))))
            If sTexto <> "" Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If

            ' This extra header line is printed only when the upper-cased connection string
            ' contains the given marker text.
            If UCase(oAccesoDatos._conexion.ConnectionString).Contains(Cadenas.Texto(47656)) Then
                sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(47669))), "", reader(Cadenas.Texto(47669))))
                If sTexto <> "" Then
                    posY = posY + separacion
                    oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
                End If
            End If

            'fecha y hora
            Dim sFechaHora As String = DateTime.Now.ToString(Cadenas.Texto(12645))
            ' Default texts for the date and period rows. They are kept when the document query
            ' below is skipped or returns nothing.
            Dim sFechaHoraImpresion As String = Cadenas.Texto(47688)
            Dim sComoFecha As String = Cadenas.Texto(47715)
            Dim sPlazoPagoEntreFechas As String = Cadenas.Texto(47758)
            Dim sFechaFinSub As String = Cadenas.Texto(47779)
            Dim sDiasPlazoPago As String = Cadenas.Texto(47798)
            Dim sTextoLibre As String = Cadenas.Texto(47873)
            Dim bObtenerFechaCorte As Boolean = False
            Dim bObtenerFechaCorteOK As Boolean = False

            ' The detailed date values are fetched only for document numbers above zero.
            If ParamNumAbonoImpresionF > 0 Then

                ' The query text repeats sEmpresaFacturacion as a prefix between fixed fragments
                ' and ends with the document number converted by CLng, so only an integer is
                ' appended.
                Dim fSubscCheck As String = Cadenas.Texto(21121) + sEmpresaFacturacion + Cadenas.Texto(24683) + sEmpresaFacturacion + Cadenas.Texto(22053) + sEmpresaFacturacion + Cadenas.Texto(47926) + sEmpresaFacturacion + Cadenas.Texto(47961) + sEmpresaFacturacion + Cadenas.Texto(48515) + sEmpresaFacturacion + Cadenas.Texto(48562) + sEmpresaFacturacion + Cadenas.Texto(48641) + sEmpresaFacturacion + Cadenas.Texto(48684) & CLng(ParamNumAbonoImpresionF)
                Dim readerFSubsc As DataTableReader = oAccesoDatos.ConsultaBD_DataTableReader(fSubscCheck)

                If readerFSubsc.Read() Then

                    ' When bParamFechaCorte is set, only the formatted stored date is used.
                    ' Otherwise that date is followed by a fixed joining string and the current
                    ' clock time.
                    If bParamFechaCorte Then
                        'Fecha corte
                        sFechaHora = Format(IIf(IsDBNull(readerFSubsc(Cadenas.Texto(10909))), "", readerFSubsc(Cadenas.Texto(10909))), Cadenas.Texto(48701))
                    Else
                        'Fecha factura + hora
                        sFechaHora = Format(IIf(IsDBNull(readerFSubsc(Cadenas.Texto(10909))), "", readerFSubsc(Cadenas.Texto(10909))), Cadenas.Texto(48701)) + Cadenas.Texto(12931) + DateTime.Now.ToString(Cadenas.Texto(24171))
                    End If

                    ' IIf evaluates both of its value arguments, so both columns must exist in the
                    ' result even when the condition selects the default text.
                    sFechaHoraImpresion = IIf(readerFSubsc(Cadenas.Texto(22477)) > 0, readerFSubsc(Cadenas.Texto(48718)), Cadenas.Texto(48741))

                    ' Or and And here do not short-circuit, so both country checks and the column
                    ' read always run. A column value of -1 with either country check true takes
                    ' the first branch. Otherwise any positive value takes the second branch, and
                    ' anything else leaves the defaults and both flags false.
                    If (getEsPortugal() Or getEsBrasil()) And readerFSubsc(Cadenas.Texto(10920)) = -1 Then
                        ' Marks the shorter variant, which later prints two truncated rows.
                        bObtenerFechaCorteOK = True
                        sComoFecha = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(37289))), Cadenas.Texto(48758), readerFSubsc(Cadenas.Texto(37289)))
                        sPlazoPagoEntreFechas = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(18114))), Cadenas.Texto(48791), readerFSubsc(Cadenas.Texto(18114)))
                        sFechaFinSub = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(48818))), "", readerFSubsc(Cadenas.Texto(48818)))
                        sDiasPlazoPago = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(48835))), "", readerFSubsc(Cadenas.Texto(48835)))
                        sTextoLibre = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(48864))), "", readerFSubsc(Cadenas.Texto(48864)))

                    ElseIf readerFSubsc(Cadenas.Texto(10920)) > 0 Then
                        ' Marks the fuller variant, which later prints four rows: the date, the
                        ' period, the days and the free text.
                        bObtenerFechaCorte = True
                        sComoFecha = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(37289))), Cadenas.Texto(48893), readerFSubsc(Cadenas.Texto(37289)))
                        sPlazoPagoEntreFechas = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(18114))), "", readerFSubsc(Cadenas.Texto(18114)))
                        sFechaFinSub = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(48818))), "", readerFSubsc(Cadenas.Texto(48818)))
                        sDiasPlazoPago = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(48835))), "", readerFSubsc(Cadenas.Texto(48835)))
                        sTextoLibre = IIf(IsDBNull(readerFSubsc(Cadenas.Texto(48864))), "", readerFSubsc(Cadenas.Texto(48864)))
                    End If
                End If
            End If

            ' The label before the number starts as a header column and is replaced by fixed text
            ' for four company values, compared in lower case. For one of them, the choice also
            ' depends on sParamOpcionPortugal.
            Dim sControlLote As String = IIf(IsDBNull(reader(Cadenas.Texto(48910))), "", reader(Cadenas.Texto(48910)))
            If LCase(sEmpresaFacturacion) = Cadenas.Texto(37925) Then
                sControlLote = Cadenas.Texto(48929)
            ElseIf LCase(sEmpresaFacturacion) = Cadenas.Texto(11540) Then
                sControlLote = Cadenas.Texto(48946)
            ElseIf LCase(sEmpresaFacturacion) = Cadenas.Texto(36417) Then
                sControlLote = Cadenas.Texto(48973)
            ElseIf LCase(sEmpresaFacturacion) = Cadenas.Texto(10682) Then
                If LCase(sParamOpcionPortugal) = Cadenas.Texto(49002) Or LCase(sParamOpcionPortugal) = Cadenas.Texto(49011) Then
                    sControlLote = Cadenas.Texto(49022)
                Else
                    sControlLote = Cadenas.Texto(49037)
                End If

            End If

            ' The number and date rows are left-aligned at x = 0 and drawn without formato. They
            ' begin 20 units below the header.
            posX = 0
            sTexto = FiltroCaracteresEspecialesImpresionF(sControlLote + ParamNumAbonoImpresionF) + Cadenas.Texto(12931) + FiltroCaracteresEspecialesImpresionF(sFechaHora)

            posY = posY + 20
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

            posX = 0
            posY = posY + separacion
            ' The header column text is followed by either the value chosen at the IIf above or
            ' its default.
            sTexto = FiltroCaracteresEspecialesImpresionF(IIf(IsDBNull(reader(Cadenas.Texto(29009))), "", reader(Cadenas.Texto(29009))) & sFechaHoraImpresion)
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

            ' Each of these rows joins a header label column with the value chosen above. Most are
            ' cut to iCaracteresLinea1 characters before filtering, so a long value loses its tail
            ' rather than wrapping.
            If bObtenerFechaCorte Then
                Dim sTextoComoFecha As String = IIf(IsDBNull(reader(Cadenas.Texto(49052))), "", reader(Cadenas.Texto(49052))) & sComoFecha
                If sTextoComoFecha.Length > iCaracteresLinea1 Then
                    sTextoComoFecha = sTextoComoFecha.Substring(0, iCaracteresLinea1)
                End If
                sTexto = FiltroCaracteresEspecialesImpresionF(sTextoComoFecha)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

                ' The period row joins a label, the start value, a fixed joining string, a second
                ' label and the end value, and then cuts the whole result to the line width.
                Dim sTextoPlazo As String = IIf(IsDBNull(reader(Cadenas.Texto(49067))), "", reader(Cadenas.Texto(49067))) & sPlazoPagoEntreFechas & Cadenas.Texto(49088) & IIf(IsDBNull(reader(Cadenas.Texto(49095))), "", reader(Cadenas.Texto(49095))) & sFechaFinSub
                If sTextoPlazo.Length > iCaracteresLinea1 Then
                    sTextoPlazo = sTextoPlazo.Substring(0, iCaracteresLinea1)
                End If
                sTexto = FiltroCaracteresEspecialesImpresionF(sTextoPlazo)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

                Dim sTextoDiasPlazo As String = IIf(IsDBNull(reader(Cadenas.Texto(49126))), "", reader(Cadenas.Texto(49126))) & sDiasPlazoPago
                sTexto = FiltroCaracteresEspecialesImpresionF(sTextoDiasPlazo)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

                Dim sTextoLibreLinea As String = IIf(IsDBNull(reader(Cadenas.Texto(49147))), "", reader(Cadenas.Texto(49147))) & sTextoLibre
                If sTextoLibreLinea.Length > iCaracteresLinea1 Then
                    sTextoLibreLinea = sTextoLibreLinea.Substring(0, iCaracteresLinea1)
                End If
                sTexto = FiltroCaracteresEspecialesImpresionF(sTextoLibreLinea)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            ElseIf bObtenerFechaCorteOK Then
                Dim sTextoCF As String = IIf(IsDBNull(reader(Cadenas.Texto(49052))), "", reader(Cadenas.Texto(49052))) & sComoFecha
                If sTextoCF.Length > iCaracteresLinea1 Then
                    sTextoCF = sTextoCF.Substring(0, iCaracteresLinea1)
                End If
                sTexto = FiltroCaracteresEspecialesImpresionF(sTextoCF)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

                Dim sTextoCF67 As String = IIf(IsDBNull(reader(Cadenas.Texto(49067))), "", reader(Cadenas.Texto(49067))) & sPlazoPagoEntreFechas
                If sTextoCF67.Length > iCaracteresLinea1 Then
                    sTextoCF67 = sTextoCF67.Substring(0, iCaracteresLinea1)
                End If
                sTexto = FiltroCaracteresEspecialesImpresionF(sTextoCF67)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            End If
            ' Leaves one blank row under the block before the reader is released.
            posY = posY + separacion
            reader.Close()
        End If

        ' Table-name parts used to build the detail, totals and breakdown queries further down.
        ' Four company values select their own set, and any other value keeps the defaults.
        Dim sIVA, sIVA2, sIVA3 As String
        sIVA = Cadenas.Texto(10649)
        sIVA2 = Cadenas.Texto(13545)
        sIVA3 = Cadenas.Texto(14243)

        ' Set to True for two of the company values.
        Dim bSingularPortugal As Boolean = False

        If sEmpresaFacturacion = Cadenas.Texto(11540) Then
            sIVA = Cadenas.Texto(11540)
            sIVA2 = Cadenas.Texto(15250)
            sIVA3 = Cadenas.Texto(14819)
            bSingularPortugal = True
        ElseIf sEmpresaFacturacion = Cadenas.Texto(36417) Then
            sIVA = Cadenas.Texto(36417)
            sIVA2 = Cadenas.Texto(36376)
            sIVA3 = Cadenas.Texto(14819)
            bSingularPortugal = True
        ElseIf sEmpresaFacturacion = Cadenas.Texto(37925) Then
            sIVA = Cadenas.Texto(37925)
            sIVA2 = Cadenas.Texto(49180)
            sIVA3 = Cadenas.Texto(15227)
        ElseIf sEmpresaFacturacion = Cadenas.Texto(10682) Then
            sIVA = Cadenas.Texto(10682)
            sIVA2 = Cadenas.Texto(13576)
            sIVA3 = Cadenas.Texto(15227)
        End If

        sTexto = Cadenas.Texto(49211)
        'detalle
        Dim bMostrarImpuestoIncluido As Boolean = False
        Dim bMostrarLineaImporteImpuestosDetalle As Boolean = False
        Dim sTextoIVA As String = ""
        Dim sTextoTotalFactura As String = ""
        Dim sTextoImpuesto As String = ""
        Dim sTextoImpuestoCV As String = ""
        Dim bEstableProvincia As Boolean = False
        Dim bDtoAplicaIVA As Boolean = False
        Dim sETexto As String = ""
        Dim sNTexto As String = ""
        Dim sNumDoc As String = ""
        Dim sRTexto As String = ""
        Dim sCertEco As String = ""
        Dim sTextoDUA As String = ""
        Dim iNumLineasTextoFinalFacturas As Integer = 0
        Dim bImporteImpuestoComprobado As Boolean = False
        Dim bImpuestoIncluido As Boolean = False
        ' The shared four-decimal flag is cleared on every page, so a value from an earlier print
        ' does not carry over.
        bCuatroDecimalesEnPrecios = False

        ' Runs the same header query again to read layout flags and label texts. Every value is
        ' assigned without a DBNull check, so each of these columns must hold a value, or the
        ' implicit conversion fails.
        Dim readernum2 As DataTableReader = oAccesoDatos.ConsultaBD_DataTableReader(Cadenas.Texto(37830))
        If readernum2.Read() Then
            bMostrarImpuestoIncluido = readernum2(Cadenas.Texto(49218))
            bMostrarLineaImporteImpuestosDetalle = readernum2(Cadenas.Texto(49237))

            sTextoIVA = readernum2(Cadenas.Texto(49268))
            sTextoTotalFactura = readernum2(Cadenas.Texto(49279))
            sTextoImpuesto = readernum2(Cadenas.Texto(49300))
            sTextoImpuestoCV = readernum2(Cadenas.Texto(49315))

            bEstableProvincia = readernum2(Cadenas.Texto(49328))
            ' Four-decimal prices need the column to be -1 (True) and a line width of at least 32
            ' characters. With a narrower line, two decimals are kept.
            If readernum2(Cadenas.Texto(49365)) = -1 And iCaracteresLinea1 >= 32 Then
                bCuatroDecimalesEnPrecios = True
            End If
            bDtoAplicaIVA = readernum2(Cadenas.Texto(49390))
            sETexto = readernum2(Cadenas.Texto(49425))
            sNTexto = readernum2(Cadenas.Texto(49448))
            sNumDoc = readernum2(Cadenas.Texto(49457))
            sCertEco = readernum2(Cadenas.Texto(49476))

            sRTexto = readernum2(Cadenas.Texto(49491))
            sTextoDUA = readernum2(Cadenas.Texto(37879))
            iNumLineasTextoFinalFacturas = readernum2(Cadenas.Texto(49528))
            bImporteImpuestoComprobado = readernum2(Cadenas.Texto(49559))

            bImpuestoIncluido = readernum2(Cadenas.Texto(49604))
            ' Builds the bold column-title row from header labels using the same formatter as the
            ' item lines, so titles and values line up in the same columns.
            sTexto = FormateaLineaDescripcionColumnasF(bImpuestoIncluido, iCaracteresLinea1, readernum2(Cadenas.Texto(16209)), Cadenas.Texto(12931) & readernum2(Cadenas.Texto(14100)), readernum2(Cadenas.Texto(49655)), readernum2(Cadenas.Texto(10968)), bCuatroDecimalesEnPrecios)
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuenteNegritaPie, System.Drawing.Brushes.Black, posX, posY)
            posY = posY + separacion
            ' The row from LineasEncabezadoColumnasImpresionF for the current width closes the
            ' title block.
            sTexto = LineasEncabezadoColumnasImpresionF(iCaracteresLinea1)
            oEvent.Graphics.DrawString(sTexto, fuenteNegritaPie, System.Drawing.Brushes.Black, posX, posY)

            readernum2.Close()
        End If

        'detalle        
        Dim dTotal As Double = 0
        Dim dDescuento As Double = 0
        Dim sImporteTotal As String = Cadenas.Texto(49674)
        Dim sImporteTotalBaseImponible As String = Cadenas.Texto(49693)
        Dim sTextoDesc As String = ""
        Dim sTextoTotal As String = Cadenas.Texto(49674)
        Dim sImporteTotalPagar As String = Cadenas.Texto(49706)
        Dim sTextoDetalleImpuesto As String = ""
        Dim lTotalServicios As Double = 0
        Dim lTotalIVA As Double = 0
        Dim bDtoLineaAplicaIVA As Boolean = True
        ' Any document number from 0 upward prints real lines. Lower values fall to the else
        ' branch, which prints one placeholder row.
        If ParamNumAbonoImpresionF > -1 Then

            ' The discount and total from these helpers are kept as numbers for the payment rows
            ' further down.
            dDescuento = CalcularListaipDescuentoF(sEmpresaFacturacion, ParamNumAbonoImpresionF)
            dTotal = CalcularListaipTotalF(sEmpresaFacturacion, ParamNumAbonoImpresionF)
            sImporteTotalPagar = NombreImporteTotalPagarImpresionF(ParamNumAbonoImpresionF)

            ' Item query assembled from the company table parts and the document number. Each row
            ' it returns becomes one or more printed rows.
            Dim cadena As String = Cadenas.Texto(49721) + sIVA2 + Cadenas.Texto(49750) + sIVA2 + Cadenas.Texto(49773) + sIVA2 + Cadenas.Texto(14537) + sIVA + Cadenas.Texto(15352) + sIVA2 + Cadenas.Texto(2222) + sIVA3 + Cadenas.Texto(14603) + sIVA + Cadenas.Texto(49983) + sIVA3 + Cadenas.Texto(14603) & CLng(ParamNumAbonoImpresionF)
            reader = oAccesoDatos.ConsultaBD_DataTableReader(cadena)
            While reader.Read
                Dim iPrecio As Double = reader(Cadenas.Texto(14230))
                Dim iCantidad As Double = reader(Cadenas.Texto(50014))
                Dim sConcepto As String = reader(Cadenas.Texto(14100))
                Dim lImpuesto As Double = reader(Cadenas.Texto(3664))
                ' Overwritten on every row, so after the loop it holds the last row's value, which
                ' is read later by the subtotal block.
                bDtoLineaAplicaIVA = reader(Cadenas.Texto(42905))

                ' Running subtotal of quantity times the row's amount column. For example,
                ' quantity 2 at 10 adds 20.
                lTotalServicios = lTotalServicios + (iCantidad * lImpuesto)
                lTotalIVA = lTotalIVA + ObtenerValorImpuesto(bDtoLineaAplicaIVA, iCantidad * lImpuesto, reader(Cadenas.Texto(14205)))
                ' When enabled, the concept is prefixed with the amount text from
                ' ObtenerImporteImpuesto and a separator, but only when that text is not empty.
                If bImporteImpuestoComprobado Then
                    Dim sImporteImpuestoCF As String = ObtenerImporteImpuesto(reader(Cadenas.Texto(16196)), reader(Cadenas.Texto(50043)))
                    sConcepto = IIf(sImporteImpuestoCF.Length > 0, sImporteImpuestoCF + Cadenas.Texto(50060), "") & sConcepto

                End If

                sTexto = FormateaLineaDescripcionColumnasF(bImpuestoIncluido, iCaracteresLinea1, reader(Cadenas.Texto(3664)), sConcepto, FormatNumber(iCantidad, sFormatoNumero), FormatNumber(iPrecio, sFormatoNumero), bCuatroDecimalesEnPrecios)
                ' The formatter can return several physical lines joined by a break string.
                ' DrawString would render them at one posY, so the text is split on Chr(13) and
                ' each piece gets its own row, which keeps posY in step with what is actually
                ' printed.
                If bImpuestoIncluido Then
                    If sTexto.Contains(Cadenas.Texto(50067)) Then
                        Dim sTextosalto() As String = sTexto.Split(Chr(13))
                        For iLinea As Integer = 0 To sTextosalto.Length - 1
                            Dim sTextoAux As String = sTextosalto(iLinea).Replace(Cadenas.Texto(50072), "")
                            posX = 0
                            posY = posY + separacion
                            oEvent.Graphics.DrawString(sTextoAux, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                        Next
                    Else
                        posX = 0
                        posY = posY + separacion
                        oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                    End If
                Else
                    posX = 0
                    posY = posY + separacion
                    oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

                End If
            End While

            ' Totals query for the document: the total column, the base column and a discount
            ' column. The net figure is the total minus the base.
            reader2 = oAccesoDatos.ConsultaBD_DataTableReader(Cadenas.Texto(10713) + sIVA + Cadenas.Texto(36289) & CLng(ParamNumAbonoImpresionF))
            If reader2.Read Then
                sTextoTotal = FormatNumber(reader2(Cadenas.Texto(10968)), sFormatoNumero)
                sImporteTotal = FormatNumber(reader2(Cadenas.Texto(10968)) - reader2(Cadenas.Texto(10979)), sFormatoNumero)

                ' For two company values the printed total is negated. It is parsed back with CDbl
                ' and formatted again, so for example 12.50 prints as -12.50.
                If LCase(sIVA) = Cadenas.Texto(11540) Or LCase(sIVA) = Cadenas.Texto(36417) Then
                    sImporteTotal = FormatNumber(reader2(Cadenas.Texto(10968)) - reader2(Cadenas.Texto(10979)), sFormatoNumero)
                    sTextoTotal = FormatNumber(-CDbl(sTextoTotal), sFormatoNumero)
                End If
                sImporteTotalBaseImponible = FormatNumber(reader2(Cadenas.Texto(10979)), sFormatoNumero)
                ' A discount text is set only when the discount column is non-zero. The subtotal
                ' and discount rows below appear only in that case.
                If reader2(Cadenas.Texto(14081)) <> 0 Then
                    sTextoDesc = FormatNumber(reader2(Cadenas.Texto(14081)), sFormatoNumero)
                End If
            End If

        Else
            ' When no document is given, a single placeholder detail row is printed, and its text
            ' depends on bImporteImpuestoComprobado.
            Dim sAux As String = Cadenas.Texto(50075)
            If bImporteImpuestoComprobado Then
                sAux = Cadenas.Texto(50200)
            End If
            sTexto = LineasDetalleFinFacturaF(bImpuestoIncluido, iCaracteresLinea1, Cadenas.Texto(50354), sAux, Cadenas.Texto(50359), Cadenas.Texto(49674), bCuatroDecimalesEnPrecios) + Cadenas.Texto(50067)
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            posY = posY + separacion
        End If

        sTexto = LineasEncabezadoColumnasImpresionF(iCaracteresLinea1)
        posY = posY + separacion
        oEvent.Graphics.DrawString(sTexto, fuenteNegritaPie, System.Drawing.Brushes.Black, posX, posY)

        ' The subtotal accumulated in the item loop is printed right-aligned only when a discount
        ' exists. It appears just above the discount row.
        If sTextoDesc.Length > 0 Then
            posX = 0
            If bDtoLineaAplicaIVA Then
                sTextoTmp = FilaImpresionFormateadaF(FormatNumber(lTotalServicios, sFormatoNumero), Cadenas.Texto(50376))
            Else
                sTextoTmp = FilaImpresionFormateadaF(FormatNumber(lTotalServicios, sFormatoNumero), Cadenas.Texto(50376))
            End If

            ' FilaImpresionFormateadaF pairs a value with its label, and the alignment helper
            ' pushes the row to the right edge at the current line width.
            sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)

            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

        End If

        If sTextoDesc.Length > 0 Then
            posX = 0
            sTextoTmp = FilaImpresionFormateadaF(sTextoDesc, Cadenas.Texto(8800))
            sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)

            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
        End If

        ' Prints the net and base rows with labels read from the header configuration.
        If bMostrarLineaImporteImpuestosDetalle Then
            sTextoTmp = FilaImpresionFormateadaF(sImporteTotal, sNTexto)
            sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

            sTextoTmp = FilaImpresionFormateadaF(sImporteTotalBaseImponible, sTextoIVA)
            sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)
            posY = posY + separacion

            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

        End If
        ' The total row is always printed, in bold. When no totals row was read, it uses its
        ' default text.
        sTextoTmp = FilaImpresionFormateadaF(sTextoTotal, sTextoTotalFactura)
        sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)
        posY = posY + separacion
        oEvent.Graphics.DrawString(sTexto, fuenteNegritaPie, System.Drawing.Brushes.Black, posX, posY)

        ' sTextoPagos is a class field. When it is set and differs from the given marker, it is
        ' converted with CDbl, so it must hold a number. The printed value is payments minus the
        ' total, less any discount. For example, 50 paid against 42.5 with a 2 discount gives 5.5.
        If sTextoPagos.Length > 0 Then
            If sTextoPagos <> Cadenas.Texto(26591) Then
                Dim iAux As Double = 0
                iAux = CDbl(sTextoPagos) - dTotal
                If dDescuento > 0 Then
                    iAux = iAux - dDescuento
                End If
                ' FormatNumber returns text, which is converted back to Double here. The value is
                ' then printed through CStr.
                iAux = FormatNumber(iAux, sFormatoNumero)
                sTextoTmp = FilaImpresionFormateadaF(CStr(iAux), sTextoImpuesto)
                sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            End If
        End If

        ' When the payments are less than the printed total, the shortfall is shown. For example,
        ' a total of 40 with 30 paid prints 10.
        If sTextoPagos.Length > 0 Then
            Dim iAux1 As Double = CDbl(sTextoPagos)
            Dim iAux2 As Double = CDbl(sTextoTotal)
            If iAux1 < iAux2 Then
                Dim iAux As Double = iAux2 - iAux1
                sTextoTmp = FilaImpresionFormateadaF(FormatNumber(iAux, sFormatoNumero), Cadenas.Texto(50415))
                sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            End If

        End If

        If dDescuento > 0 Then
            sTextoTmp = FilaImpresionFormateadaF(FormatNumber(dDescuento, sFormatoNumero), Cadenas.Texto(50426))
            sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
        End If

        ' Prints the sTotalPagar field with its configured label, unless the field is empty or
        ' equals the given marker.
        If sTotalPagar.Length > 0 Then
            If sTotalPagar <> Cadenas.Texto(50445) Then
                sTextoTmp = FilaImpresionFormateadaF(sTotalPagar, sTextoImpuestoCV)
                sTexto = alinearRigthTextoxLineaImpresionF(sTextoTmp, iCaracteresLinea1)
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

            End If
        End If

        Dim sTextoTotalPagarNumeros As String
        ' The total is formatted, then one string is removed and another is replaced by it, before
        ' EnLetras writes the amount in words in the configured currency. The result is wrapped to
        ' the line width.
        If bEstableProvincia Then
            posY = posY + separacion
            sTextoTotalPagarNumeros = FormatNumber(sTextoTotal, sFormatoNumero)
            sTextoTotalPagarNumeros = VB.Replace(sTextoTotalPagarNumeros, Cadenas.Texto(2222), "")
            sTextoTotalPagarNumeros = VB.Replace(sTextoTotalPagarNumeros, Cadenas.Texto(8735), Cadenas.Texto(2222))
            Dim sTextoPagadoLetras As String = EnLetras(sTextoTotalPagarNumeros, sMonedaImporteLetras)
            sTextoPagadoLetras = TextWrapImpresionF(iCaracteresLinea1, sTextoPagadoLetras)
            sTexto = FormateaLineaDescripcionImpresionF(sTextoPagadoLetras, iCaracteresLinea1, False, HorizontalAlignment.Left)

            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

        End If

        posY = posY + separacion

        ' Breakdown table, printed only when the header flag is set. It is framed by two separator
        ' rows with column titles taken from the configuration.
        If bDtoAplicaIVA Then
            sTexto = LineasImpuestoIncluidoF(iCaracteresLinea1, sETexto, sNTexto, sTextoIVA)
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            sTexto = LineasEncabezadoColumnasImpresionF(iCaracteresLinea1)
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            ' Without a document, one placeholder breakdown row is printed instead of querying.
            If CDbl(ParamNumAbonoImpresionF) = -1 Then
                sTextoDetalleImpuesto = LineasImpuestoIncluidoF(iCaracteresLinea1, Cadenas.Texto(50454), Cadenas.Texto(50463), Cadenas.Texto(50480))
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTextoDetalleImpuesto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            Else

                ' One row per rate is expected from this query, built from the company table parts
                ' and the document number followed by a closing fragment.
                Dim sCadenaImporteRetenidoFPor As String = Cadenas.Texto(50491) + sIVA2 + Cadenas.Texto(50542) + sIVA2 + Cadenas.Texto(50651) + sIVA2 + Cadenas.Texto(14537) + sIVA + Cadenas.Texto(15352) + sIVA2 + Cadenas.Texto(2222) + sIVA3 + Cadenas.Texto(14571) + sIVA + Cadenas.Texto(14574) + sIVA2 + Cadenas.Texto(2222) + sIVA3 + Cadenas.Texto(14603) & CLng(ParamNumAbonoImpresionF) & Cadenas.Texto(50762)
                Dim readerImporteRetenidoFPor As DataTableReader = oAccesoDatos.ConsultaBD_DataTableReader(sCadenaImporteRetenidoFPor)

                Dim lImpuesto As Double
                Dim lImpuesto2 As Double
                While readerImporteRetenidoFPor.Read()
                    lImpuesto = readerImporteRetenidoFPor(Cadenas.Texto(14838))
                    ' When the flag column is 0, the whole amount column is used. Otherwise the
                    ' separate value is subtracted from it first.
                    If readerImporteRetenidoFPor(Cadenas.Texto(14863)) = 0 Then
                        lImpuesto2 = readerImporteRetenidoFPor(Cadenas.Texto(10968))
                    Else
                        lImpuesto2 = readerImporteRetenidoFPor(Cadenas.Texto(10968)) - lImpuesto
                    End If

                    ' Cuts the amount to two decimals without rounding up. 12.3456 becomes
                    ' 1234.56, then 1234, then 12.34. The rounding to 6 places first stops a value
                    ' such as 12.34, stored as 12.33999…, from truncating to 12.33.
                    lImpuesto2 = Math.Truncate(Math.Round(100 * lImpuesto2, 6)) / 100
                    ' Rates whose amount comes to zero after truncation print no row.
                    If lImpuesto2 <> 0 Then
                        sTextoDetalleImpuesto = LineasImpuestoIncluidoF(iCaracteresLinea1, readerImporteRetenidoFPor(Cadenas.Texto(14896)) & Cadenas.Texto(50885), FormatNumber(lImpuesto2, sFormatoNumero), FormatNumber(lImpuesto, sFormatoNumero))
                        posY = posY + separacion
                        oEvent.Graphics.DrawString(sTextoDetalleImpuesto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                    End If

                End While
            End If
            sTexto = LineasEncabezadoColumnasImpresionF(iCaracteresLinea1)
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            posY = posY + separacion
        End If

        ' sTexto still holds the last text drawn, and the fixed string is appended to it.
        sTexto = sTexto + Cadenas.Texto(49211)
        ' For one company value, the footer is collected into sTexto: blank lines, a fixed
        ' caption, a separator row and then the date and time.
        If LCase(sEmpresaFacturacion) = Cadenas.Texto(37925) Then

            sTexto = sTexto + Cadenas.Texto(50067)
            sTexto = sTexto + Cadenas.Texto(50067)
            sTexto = sTexto + Cadenas.Texto(50067)
            sTexto = sTexto + Cadenas.Texto(50888)

            sTexto = sTexto + LineasEncabezadoColumnasImpresionF(iCaracteresLinea1) + Cadenas.Texto(50067)
            'fecha y hora
            Dim fechaDeHoy As String = DateTime.Now.ToShortDateString()
            Dim horaDeHoy As String = VB.Format(DateTime.Now, Cadenas.Texto(24171))
            ' Left-pads the hour with the given string until the date plus the hour fill the line
            ' width. The date therefore sits at the left and the time at the right.
            While horaDeHoy.Length < iCaracteresLinea1 - fechaDeHoy.Length
                horaDeHoy = Cadenas.Texto(12931) + horaDeHoy
            End While

            sTexto = sTexto + fechaDeHoy + horaDeHoy + Cadenas.Texto(50067)
        Else

            ' All other company values get a centred footer built from the configuration texts.
            posX = oEvent.PageSettings.PrintableArea.Width / 2
            If sEmpresaFacturacion = Cadenas.Texto(11540) Then
                ' For two company values, the related document number found by NumFacturaxNumAbono
                ' is shown in bold, but only when one exists. The two calls differ in the Boolean
                ' flag they pass.
                Dim numeroFAbono As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(oAccesoDatos, CLng(ParamNumAbonoImpresionF), False)
                If numeroFAbono > 0 Then
                    sTexto = FiltroCaracteresEspecialesImpresionF(Cadenas.Texto(50903) & numeroFAbono)
                    posY = posY + separacion
                    oEvent.Graphics.DrawString(sTexto, fuenteNegritaPie, System.Drawing.Brushes.Black, posX, posY, formato)
                End If
            End If
            If sEmpresaFacturacion = Cadenas.Texto(36417) Then
                Dim numeroFAbono As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(oAccesoDatos, CLng(ParamNumAbonoImpresionF), True)
                If numeroFAbono > 0 Then
                    sTexto = FiltroCaracteresEspecialesImpresionF(Cadenas.Texto(50940) & numeroFAbono)
                    posY = posY + separacion
                    oEvent.Graphics.DrawString(sTexto, fuenteNegritaPie, System.Drawing.Brushes.Black, posX, posY, formato)
                End If
            End If

            ' The document-number label from the configuration is joined with the caption returned
            ' by NameImporteTotalPagar for this document.
            sTexto = FiltroCaracteresEspecialesImpresionF(sNumDoc + sImporteTotalPagar)

            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)

            sTexto = FiltroCaracteresEspecialesImpresionF(sRTexto)

            If sTexto.Length > 0 Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If
            sTexto = FiltroCaracteresEspecialesImpresionF(sCertEco)
            If sTexto.Length > 0 Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
            End If
            ' The wrapped text is drawn in one call. posY then moves one row for each
            ' Chr(13)-separated piece, so the next row starts below the whole block. Three wrapped
            ' lines advance four rows in total, counting the move before drawing.
            sTextoTmp = TextWrapImpresionF(iCaracteresLinea1, sTextoDUA)
            sTexto = FiltroCaracteresEspecialesImpresionF(sTextoTmp)
            If sTexto.Length > 0 Then
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)
                Dim sTextoPie() As String
                sTextoPie = sTextoTmp.Split(Chr(13))
                For Each sLineaPie As String In sTextoPie
                    posY = posY + separacion
                Next
            End If

            sTexto = ""
            posX = 0
            ' Reads a free-text column for the document. If it has text, it is printed between
            ' blank rows at x = 0.
            Dim sQuery3 As String = Cadenas.Texto(50975) & CLng(ParamNumAbonoImpresionF)
            reader3 = oAccesoDatos.ConsultaBD_DataTableReader(sQuery3)
            If reader3.Read Then
                sTextoTmp = IIf(IsDBNull(reader3(Cadenas.Texto(37651))), "", reader3(Cadenas.Texto(37651)))
                If sTextoTmp.Length > 0 Then
                    sTexto = Cadenas.Texto(12931)
                    posX = 0
                    posY = posY + separacion
                    oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                    ' Long text is cut with Mid into chunks of the line width. For example, 70
                    ' characters at width 30 gives rows starting at positions 1, 31 and 61,
                    ' holding 30, 30 and 10 characters.
                    If sTextoTmp.Length > iCaracteresLinea1 Then

                        Dim iPosicion As Integer = 1
                        Do While iPosicion <= sTextoTmp.Length
                            sTexto = Mid(sTextoTmp, iPosicion, iCaracteresLinea1)
                            posX = 0
                            posY = posY + separacion
                            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                            iPosicion = iPosicion + iCaracteresLinea1
                        Loop

                    Else
                        sTexto = sTextoTmp
                        posX = 0
                        posY = posY + separacion
                        oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)

                    End If
                    sTexto = Cadenas.Texto(12931)
                    posY = posY + separacion
                    posX = 0
                    oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                    posY = posY + separacion
                    posX = 0
                    oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                End If
            End If


        End If
        'proteccion de datos en fac
        If MostarTextoProteccionDatos() Then
            ' The notice uses a fixed 6-point font. The wider wrap limit, ten characters more than
            ' the line width, pairs with that smaller type. The font is disposed at the end of
            ' this block.
            Dim fuenteProteccionDatos As New Font(sLetra, 6)
            Dim sTextoLey As String = ObtenerTextoProteccionDatos()
            sTextoTmp = TextWrapImpresionF(iCaracteresLinea1 + 10, sTextoLey)
            sTexto = FiltroCaracteresEspecialesImpresionF(sTextoTmp)
            If sTexto.Length > 0 Then
                posX = oEvent.PageSettings.PrintableArea.Width / 2
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuenteProteccionDatos, System.Drawing.Brushes.Black, posX, posY, formato)
                Dim sTextoLeyProtec() As String
                ' As with the footer block above, posY moves once per wrapped line after the
                ' single draw.
                sTextoLeyProtec = sTextoTmp.Split(Chr(13))
                For Each sLineaLey As String In sTextoLeyProtec
                    posY = posY + separacion
                Next
            End If
            fuenteProteccionDatos.Dispose()
        End If
        Dim infoAdicionalCabecera, infoAdicionalCuerpo, sTipoPago, sTextoOrigenCF As String
        infoAdicionalCabecera = ""
        infoAdicionalCuerpo = ""
        ' Query for the extra header and body texts. Its prefix depends on the company value. For
        ' two company values, it is built from the related document number and this document's
        ' number instead.
        sTextoOrigenCF = Cadenas.Texto(34565) & CLng(ParamNumAbonoImpresionF)
        If sEmpresaFacturacion.ToLower = Cadenas.Texto(10682) Then
            sTextoOrigenCF = Cadenas.Texto(35311) & CLng(ParamNumAbonoImpresionF)
        End If
        If sEmpresaFacturacion.ToLower = Cadenas.Texto(11540) Or sEmpresaFacturacion.ToLower = Cadenas.Texto(36417) Then
            ' The flag is True only for the second of the two company values. It selects how
            ' TipoAbonoxNumAbono and NumFacturaxNumAbono look the document up.
            Dim bAbono As Boolean = sEmpresaFacturacion.ToLower = Cadenas.Texto(36417)
            sTipoPago = FuncionesModificacionFacturas.TipoAbonoxNumAbono(oAccesoDatos, CLng(ParamNumAbonoImpresionF), bAbono)
            Dim numeroFActura As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(oAccesoDatos, CLng(ParamNumAbonoImpresionF), bAbono)
            Dim numeroAbono As Long
            If sTipoPago.ToUpper = Cadenas.Texto(36489) Then
                numeroAbono = ParamNumAbonoImpresionF
            Else
                numeroAbono = ParamNumAbonoImpresionF
            End If
            sTextoOrigenCF = Cadenas.Texto(35640) & numeroFActura & Cadenas.Texto(51096) & numeroAbono
        End If
        ' Reader2 is reused here and closed straight after reading. A DBNull column yields empty
        ' text, which skips the centred header row and the QR block.
        reader2 = oAccesoDatos.ConsultaBD_DataTableReader(sTextoOrigenCF)

        If reader2.Read() Then
            infoAdicionalCabecera = IIf(IsDBNull(reader2(Cadenas.Texto(15034))), "", reader2(Cadenas.Texto(15034)))
            infoAdicionalCuerpo = IIf(IsDBNull(reader2(Cadenas.Texto(34684))), "", reader2(Cadenas.Texto(34684)))
        End If
        reader2.Close()
        If infoAdicionalCabecera.Length > 0 Then
            sTexto = infoAdicionalCabecera
            posX = oEvent.PageSettings.PrintableArea.Width / 2
            posY = posY + separacion
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY, formato)

        End If
        Dim qrTamImagen As Single = 30
        Dim sDatoQR As String = infoAdicionalCuerpo
        Dim sCadenaImpresionCodigoQRF As String
        sCadenaImpresionCodigoQRF = Cadenas.Texto(51127)
        ' The body text is encoded as a QR image in byte mode with UTF-8, scale 3 and medium error
        ' correction. Version 0 lets the encoder pick the smallest symbol that fits the data.
        If sDatoQR.Length > 0 Then

            Dim i1, i2 As Integer
            Dim QRColorBgImageOT As Color = Color.FromArgb(255, 255, 255, 255)
            Dim QRColorImageOT As Color = Color.FromArgb(255, 0, 0, 0)
            i1 = QRColorBgImageOT.ToArgb
            i2 = QRColorImageOT.ToArgb
            Dim MyQR As New QRCodeEncoder
            MyQR.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
            MyQR.QRCodeScale = Int32.Parse(3)
            MyQR.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M
            MyQR.QRCodeVersion = 0
            MyQR.QRCodeBackgroundColor = Color.FromArgb(i1)
            MyQR.QRCodeForegroundColor = Color.FromArgb(i2)
            Try
                Dim imagen As Image = MyQR.Encode(sDatoQR, Encoding.UTF8)
                qrTamImagen = imagen.Height

                posX = oEvent.PageSettings.PrintableArea.Width / 2

                posY = posY + 30
                ' The image is drawn at a fixed x of 60, 30 units below the previous row. Twelve
                ' rows are then stepped to clear its height, and the eighth of them carries the
                ' given caption.
                oEvent.Graphics.DrawImage(imagen, 60, posY, imagen.Width, imagen.Height)
                imagen.Dispose()

                Dim iLineaQR As Integer
                For iLineaQR = 1 To 12
                    If iLineaQR = 8 Then
                        sTexto = sCadenaImpresionCodigoQRF
                    Else
                        sTexto = Cadenas.Texto(49211)
                    End If
                    posY = posY + separacion
                    oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
                Next
                posY = posY + separacion
            Catch ex As Exception
            End Try
        End If
        ' Adds the configured number of trailing rows, and the last one carries the caption. A
        ' count of 0 adds none.
        For iLineaFinal As Integer = 1 To iNumLineasTextoFinalFacturas
            posY = posY + separacion
            If iLineaFinal = iNumLineasTextoFinalFacturas Then
                sTexto = sCadenaImpresionCodigoQRF
            Else
                sTexto = Cadenas.Texto(49211)
            End If
            posX = 0
            oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
        Next
        ' When the sTextoOrigen field is set, eight more rows are added, with the caption on the
        ' sixth. They are drawn at whatever posX the last block left.
        If sTextoOrigen.Length > 0 Then
            For iLineaOrigen As Integer = 1 To 8
                If iLineaOrigen = 6 Then
                    sTexto = sCadenaImpresionCodigoQRF
                Else
                    sTexto = Cadenas.Texto(49211)
                End If
                posY = posY + separacion
                oEvent.Graphics.DrawString(sTexto, fuentePie, System.Drawing.Brushes.Black, posX, posY)
            Next
        End If
        ' The four fonts created at the top are released once drawing is finished.
        fuente.Dispose()
        fuentePie.Dispose()
        fuenteNegrita.Dispose()
        fuenteNegritaPie.Dispose()
    End Sub

End Class
