' Builds the full text of a printed receipt for one document as a single string, appending
' fragments from Textos.Obtener and rows from helper formatters to Texto in print order. A
' configuration row is read first because its flags (column layout, subtotal, amount in words, tax
' breakdown, footer lines, trailing line count) steer every later section. The document's detail
' rows, totals and tax rows are then queried through _dbManager, with table and column prefixes
' chosen from TipoComprobante. _mostrarColumnaExtra is a class field set here and handed to each
' row builder, and _monedaActual supplies the currency for the amount in words.
Partial Public Class Imprimir_F

    ''' <summary>
    ''' CantCarac is the printable width in characters and drives every alignment and wrap; RecIdFc
    ''' of -1 means no stored document, so placeholder text replaces detail, totals and tax rows;
    ''' Decimales is the digit count passed to FormatNumber.
    ''' </summary>
    Private Function ArmarTicketComprobante(
                                            ByVal CantCarac As Integer,
                                            ByVal RecIdFc As Integer,
                                            ByVal Decimales As Integer,
                                            ByVal TipoComprobante As String,
                                            ByVal RutClte As String,
                                            ByVal TelefonoCliente As String) As String

        ' Default table name, field prefix and relation prefix; four exact, case-sensitive matches
        ' on TipoComprobante replace them, and any other value keeps these defaults.
        Dim TipoTabla As String = Textos.Obtener(10649)
        Dim PrefCampo As String = Textos.Obtener(13545)
        Dim PrefRel As String = Textos.Obtener(14243)

        If TipoComprobante = Textos.Obtener(11540) Then
            TipoTabla = Textos.Obtener(11540)
            PrefCampo = Textos.Obtener(15250)
            PrefRel = Textos.Obtener(14819)
        ElseIf TipoComprobante = Textos.Obtener(37925) Then
            TipoTabla = Textos.Obtener(37925)
            PrefCampo = Textos.Obtener(49180)
            PrefRel = Textos.Obtener(15227)
        ElseIf TipoComprobante = Textos.Obtener(10682) Then
            TipoTabla = Textos.Obtener(10682)
            PrefCampo = Textos.Obtener(13576)
            PrefRel = Textos.Obtener(15227)
        ElseIf TipoComprobante = Textos.Obtener(65939) Then
            TipoTabla = Textos.Obtener(65939)
            PrefCampo = Textos.Obtener(66399)
            PrefRel = Textos.Obtener(15227)
        End If

        ' Texto is the accumulator; every later section is appended to it in the order it will
        ' print.
        Dim Texto As String = Textos.Obtener(49211)
        Dim NegritaTotales As Boolean = False
        Dim MostrarSubtotal As Boolean = False
        Dim TextoImpuesto As String = ""
        Dim EtiquetaTotal As String = ""
        Dim EtiquetaDato1 As String = ""
        Dim EtiquetaDato2 As String = ""
        Dim TotalEnLetras As Boolean = False
        Dim MostrarDesglose As Boolean = False
        Dim TituloCol1 As String = ""
        Dim TituloCol2 As String = ""
        Dim PieLinea1 As String = ""
        Dim PieLinea2 As String = ""
        Dim PieLinea3 As String = ""
        Dim LeyendaPie As String = ""
        Dim LineasFinales As Integer = 0
        Dim VarianteSinDetalle As Boolean = False
        Dim FormatoDetalle As Boolean = False
        ' Reset on each call so a previous receipt's layout does not carry over.
        _mostrarColumnaExtra = False

        ' With no configuration row, every setting keeps the default above and the header row is
        ' not printed.
        Dim DrConfig As DataTableReader = _dbManager.ConsultaBD_DataTableReader(Textos.Obtener(37830))
        If DrConfig.Read() Then
            NegritaTotales = DrConfig(Textos.Obtener(49218))
            MostrarSubtotal = DrConfig(Textos.Obtener(49237))
            TextoImpuesto = DrConfig(Textos.Obtener(49268))
            EtiquetaTotal = DrConfig(Textos.Obtener(49279))
            EtiquetaDato1 = DrConfig(Textos.Obtener(49300))
            EtiquetaDato2 = DrConfig(Textos.Obtener(49315))
            TotalEnLetras = DrConfig(Textos.Obtener(49328))
            ' The extra column needs both the flag value -1 and enough width: CantCarac 40 enables
            ' it, CantCarac 24 never does.
            If DrConfig(Textos.Obtener(49365)) = -1 And CantCarac >= 32 Then _mostrarColumnaExtra = True
            MostrarDesglose = DrConfig(Textos.Obtener(49390))
            TituloCol1 = DrConfig(Textos.Obtener(49425))
            TituloCol2 = DrConfig(Textos.Obtener(49448))
            PieLinea1 = DrConfig(Textos.Obtener(49457))
            ' PieLinea3 is read before PieLinea2 from separate columns; the footer still prints
            ' them in 1, 2, 3 order.
            PieLinea3 = DrConfig(Textos.Obtener(49476))
            PieLinea2 = DrConfig(Textos.Obtener(49491))
            LeyendaPie = DrConfig(Textos.Obtener(37879))
            LineasFinales = DrConfig(Textos.Obtener(49528))
            VarianteSinDetalle = DrConfig(Textos.Obtener(49559))
            FormatoDetalle = DrConfig(Textos.Obtener(49604))
            ' Header row: configuration columns serve as column titles, and the final True tells
            ' LineaDetalle this is the heading rather than a body row.
            Texto = Texto & Textos.Obtener(66440) & LineaDetalle(FormatoDetalle, CantCarac, DrConfig(Textos.Obtener(16209)), Textos.Obtener(12931) & DrConfig(Textos.Obtener(14100)), DrConfig(Textos.Obtener(49655)), DrConfig(Textos.Obtener(10968)), _mostrarColumnaExtra, True) & Textos.Obtener(66449)
            DrConfig.Close()
        End If
        Texto += Textos.Obtener(66464)

        ' Subtotal and Total start from the same lookup value and stay there when there is no
        ' record or no totals row.
        Dim Subtotal As String = Textos.Obtener(49674)
        Dim ImpIva As String = Textos.Obtener(49693)
        Dim Redondeo As String = ""
        Dim Total As String = Textos.Obtener(49674)
        Dim NumComprobante As String = Textos.Obtener(49706)
        Dim DesgloseImp As String = ""
        Dim Linea As String
        Dim CantLineas As Integer

        If RecIdFc > -1 Then
            NumComprobante = ObtenerNumeroComprobante(RecIdFc)
            ' The query text is concatenated from the prefixes chosen above and RecIdFc, so the
            ' document type decides which tables and columns it reads.
            Dim ConsDetalle As String = Textos.Obtener(49721) & PrefCampo & Textos.Obtener(49750) & PrefCampo & Textos.Obtener(64618) & PrefCampo & Textos.Obtener(14537) & TipoTabla & Textos.Obtener(15352) & PrefCampo & Textos.Obtener(2222) & PrefRel & Textos.Obtener(14603) & TipoTabla & Textos.Obtener(49983) & PrefRel & Textos.Obtener(14603) & RecIdFc
            Dim DrDetalle As DataTableReader = _dbManager.ConsultaBD_DataTableReader(ConsDetalle)
            Dim ImporteLinea, CantidadLinea As Double
            Dim DescripLinea As String
            While DrDetalle.Read()
                ImporteLinea = CDbl(DrDetalle(Textos.Obtener(14230)))
                CantidadLinea = CDbl(DrDetalle(Textos.Obtener(50014)))
                DescripLinea = CStr(DrDetalle(Textos.Obtener(14100)))
                ' Each detail row gets quantity and amount formatted to Decimales; False marks a
                ' body row, in the same layout as the header.
                Texto = Texto & Textos.Obtener(66440) & LineaDetalle(FormatoDetalle, CantCarac, DrDetalle(Textos.Obtener(3664)), DescripLinea, FormatNumber(CantidadLinea, Decimales), FormatNumber(ImporteLinea, Decimales), _mostrarColumnaExtra, False) & Textos.Obtener(66449)
            End While

            Dim DrTotales As DataTableReader = _dbManager.ConsultaBD_DataTableReader(Textos.Obtener(10713) & TipoTabla & Textos.Obtener(36289) & RecIdFc)
            If DrTotales.Read() Then
                Total = FormatNumber(DrTotales(Textos.Obtener(10968)), Decimales)
                ' Subtotal is total minus tax: a stored total of 118 with tax 18 prints a subtotal
                ' of 100 and a total of 118.
                Subtotal = FormatNumber(DrTotales(Textos.Obtener(10968)) - DrTotales(Textos.Obtener(10979)), Decimales)
                ' For this table the sign handling flips: a stored total of -118 with tax 18 gives
                ' a subtotal of -100 and a printed total of 118.
                If LCase(TipoTabla) = Textos.Obtener(11540) Then
                    Subtotal = FormatNumber(DrTotales(Textos.Obtener(10968)) + DrTotales(Textos.Obtener(10979)), Decimales)
                    Total = FormatNumber(-CDbl(DrTotales(Textos.Obtener(10968))), Decimales)
                End If
                ImpIva = FormatNumber(DrTotales(Textos.Obtener(10979)), Decimales)
                ' Redondeo stays empty when the rounding column is zero, which suppresses the
                ' rounding block further down.
                If DrTotales(Textos.Obtener(14081)) <> 0 Then Redondeo = FormatNumber(DrTotales(Textos.Obtener(14081)), Decimales)
            End If
        Else
            ' No record: one notice row replaces the detail rows, worded according to
            ' VarianteSinDetalle.
            Dim Aviso As String = Textos.Obtener(50075)
            If VarianteSinDetalle Then Aviso = Textos.Obtener(50200)
            Texto = Texto & LineaAviso(FormatoDetalle, CantCarac, Textos.Obtener(50354), Aviso, Textos.Obtener(50359), Textos.Obtener(66533), _mostrarColumnaExtra) & Textos.Obtener(50067)
        End If
        Texto += Textos.Obtener(66464)

        Linea = ""
        ' Subtotal and tax rows appear only when configured; the tax label comes from the
        ' configuration's TextoImpuesto.
        If MostrarSubtotal Then
            Linea = AlinearEtiquetaValor(CantCarac, Textos.Obtener(64800), Subtotal)
            Texto = Texto & Textos.Obtener(66560) & FormatearCelda(Linea, CantCarac, NegritaTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
            Linea = AlinearEtiquetaValor(CantCarac, TextoImpuesto, ImpIva)
            Texto = Texto & Textos.Obtener(66560) & FormatearCelda(Linea, CantCarac, NegritaTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        Linea = EtiquetaConValor(Total, EtiquetaTotal)
        ' The cast passes -1 as HorizontalAlignment, which matches none of its named members
        ' (Left, Right, Center), so the resulting layout is whatever FormatearCelda does with that
        ' value.
        Texto = Texto & Textos.Obtener(66629) & FormatearCelda(Linea, CantCarac, NegritaTotales, CType(-1, HorizontalAlignment)) & Textos.Obtener(66704)

        ' The client identifier and phone rows are each skipped when the value equals its own
        ' lookup value.
        If RutClte <> Textos.Obtener(26591) Then
            Linea = EtiquetaConValor(RutClte, EtiquetaDato1)
            Texto = Texto & Textos.Obtener(66629) & FormatearCelda(Linea, CantCarac, NegritaTotales, CType(-1, HorizontalAlignment)) & Textos.Obtener(66704)
        End If

        If TelefonoCliente <> Textos.Obtener(50445) Then
            Linea = EtiquetaConValor(TelefonoCliente, EtiquetaDato2)
            Texto = Texto & Textos.Obtener(66629) & FormatearCelda(Linea, CantCarac, NegritaTotales, CType(-1, HorizontalAlignment)) & Textos.Obtener(66704)
        End If

        If Redondeo.Length > 0 Then
            Texto += Textos.Obtener(66464)
            Linea = AlinearEtiquetaValor(CantCarac, Textos.Obtener(64842), Textos.Obtener(12366) & Redondeo)
            Texto = Texto & Textos.Obtener(66629) & FormatearCelda(Linea, CantCarac, NegritaTotales, CType(-1, HorizontalAlignment)) & Textos.Obtener(66704)
        End If

        If TotalEnLetras Then
            Texto += Textos.Obtener(66733)
            ' Total is already a formatted string; it is reformatted, one fragment is removed and
            ' another is turned into that first fragment before EnLetras spells it out in the
            ' current currency.
            Dim TotalLetra As String = FormatNumber(Total, Decimales)
            TotalLetra = Replace(TotalLetra, Textos.Obtener(2222), "")
            TotalLetra = Replace(TotalLetra, Textos.Obtener(8735), Textos.Obtener(2222))
            Linea = EnLetras(TotalLetra, _monedaActual)
            ' AjustarTexto fits the spelled-out amount to the printable width before it is put in
            ' the cell.
            Linea = AjustarTexto(CantCarac, Linea)
            Texto = Texto & Textos.Obtener(66147) & FormatearCelda(Linea, CantCarac, False, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        If MostrarDesglose Then
            Texto += Textos.Obtener(66464)
            ' Breakdown heading uses the two configured titles plus the tax label; with no record
            ' a single placeholder row follows instead of queried rows.
            Texto = Texto & Textos.Obtener(66440) & LineaTresColumnas(CantCarac, TituloCol1, TituloCol2, TextoImpuesto) & Textos.Obtener(66449)
            If RecIdFc = -1 Then
                DesgloseImp = LineaTresColumnas(CantCarac, Textos.Obtener(50454), Textos.Obtener(50463), Textos.Obtener(50480)) & Textos.Obtener(50067)
            Else
                Dim ConsImpuestos As String = Textos.Obtener(50491) & PrefCampo & Textos.Obtener(50542) & PrefCampo & Textos.Obtener(50651) & PrefCampo & Textos.Obtener(14537) & TipoTabla & Textos.Obtener(15352) & PrefCampo & Textos.Obtener(2222) & PrefRel & Textos.Obtener(14571) & TipoTabla & Textos.Obtener(14574) & PrefCampo & Textos.Obtener(2222) & PrefRel & Textos.Obtener(14603) & RecIdFc & Textos.Obtener(50762)
                Dim DrImpuestos As DataTableReader = _dbManager.ConsultaBD_DataTableReader(ConsImpuestos)
                Dim ImpMonto, ImpBase As Double
                While DrImpuestos.Read()
                    ImpMonto = CDbl(DrImpuestos(Textos.Obtener(14838)))
                    ' Base depends on a flag column: with amount 118 and tax 18, a zero flag gives
                    ' base 118 and any other value gives 100.
                    If DrImpuestos(Textos.Obtener(14863)) = 0 Then
                        ImpBase = CDbl(DrImpuestos(Textos.Obtener(10968)))
                    Else
                        ImpBase = CDbl(DrImpuestos(Textos.Obtener(10968)) - ImpMonto)
                    End If
                    ' Rounding to three decimals and converting back makes tiny residues count as
                    ' zero, so a base of 0.0004 becomes 0 and its row is skipped.
                    ImpBase = CDbl(FormatNumber(ImpBase, 3))
                    If ImpBase <> 0 Then DesgloseImp = DesgloseImp & Textos.Obtener(66440) & LineaTresColumnas(CantCarac, DrImpuestos(Textos.Obtener(14896)) & Textos.Obtener(50885), FormatNumber(ImpBase, Decimales), FormatNumber(ImpMonto, Decimales)) & Textos.Obtener(66449)
                End While
            End If
            Texto += DesgloseImp
            Texto += Textos.Obtener(66464)
        End If

        Texto += Textos.Obtener(49211)

        ' Compared lowercased, unlike the exact match at the top; a match prints blank lines, a
        ' separator and a date/time line instead of the configured footer.
        If LCase(TipoComprobante) = Textos.Obtener(37925) Then
            Texto += Textos.Obtener(50067)
            Texto += Textos.Obtener(50067)
            Texto += Textos.Obtener(50067)
            Texto += Textos.Obtener(50888)
            Texto = Texto & LineaSeparadora(CantCarac) & Textos.Obtener(50067)
            Dim FechaCorta As String = Now.ToShortDateString()
            Dim HoraTexto As String = Format(Now, Textos.Obtener(24171))
            ' The time is left-padded until date plus time fill the width: with CantCarac 32 and a
            ' 10-character date, padding stops once HoraTexto reaches 22 characters; a longer time
            ' gets none.
            Do While HoraTexto.Length < CantCarac - FechaCorta.Length
                HoraTexto = Textos.Obtener(12931) & HoraTexto
            Loop
            Texto = Texto & FechaCorta & HoraTexto & Textos.Obtener(50067)
        Else
            ' The document number follows PieLinea1; without a record it is the lookup default set
            ' near the totals.
            Texto = Texto & Textos.Obtener(66800) & FormatearCelda(PieLinea1 & NumComprobante, CantCarac, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            Texto = Texto & Textos.Obtener(66800) & FormatearCelda(PieLinea2, CantCarac, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            Texto = Texto & Textos.Obtener(66800) & FormatearCelda(PieLinea3, CantCarac, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            Texto += Textos.Obtener(66871)
            Linea = AjustarTexto(CantCarac, LeyendaPie)
            Texto = Texto & Textos.Obtener(66147) & FormatearCelda(Linea, CantCarac, False, HorizontalAlignment.Left) & Textos.Obtener(66188)
            Texto += Textos.Obtener(49211)

            ' Observations are queried even when RecIdFc is -1.
            Dim ConsObs As String = Textos.Obtener(50975) & RecIdFc
            Dim DrObs As DataTableReader = _dbManager.ConsultaBD_DataTableReader(ConsObs)
            If DrObs.Read() Then
                ' A DBNull observation becomes empty, so nothing is printed for it.
                Linea = IIf(IsDBNull(DrObs(Textos.Obtener(37651))), "", DrObs(Textos.Obtener(37651)))
                If Linea.Length > 0 Then
                    ' Long text is cut into width-sized pieces with the 1-based Mid: 70 characters
                    ' at width 32 print as 32, 32 and 6.
                    If Linea.Length > CantCarac Then
                        Dim Pos As Integer = 1
                        Do While Pos <= Linea.Length
                            Texto = Texto & Textos.Obtener(66440) & Mid(Linea, Pos, CantCarac) & Textos.Obtener(66449)
                            Pos += CantCarac
                        Loop
                    Else
                        Texto = Texto & Textos.Obtener(66440) & Linea & Textos.Obtener(66449)
                    End If
                End If
            End If
        End If

        Texto += Textos.Obtener(66464)
        ' GenerarCodigo receives RecIdFc as text, including "-1" when there is no record.
        Texto = Texto & Textos.Obtener(66938) & GenerarCodigo(RecIdFc.ToString()) & Textos.Obtener(67094)

        ' LineasFinales controls trailing lines; zero or a negative count appends none, since the
        ' For loop then never runs.
        CantLineas = LineasFinales
        For ce As Integer = 1 To CantLineas
            Texto += Textos.Obtener(67139)
        Next
        Texto += Textos.Obtener(67204)

        Return Texto

    End Function

End Class
