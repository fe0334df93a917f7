' Builds the closing part of a ticket as one string, which the function returns. It reads the
' invoice row from Facturas by Id, then runs further ComunicacionBD queries for each later
' section. Those sections cover totals, replaced invoices, amount tendered and change, a tax
' table, five footer texts and a paper feed. Each line is padded with spaces to longitud and
' followed by the same three-character control sequence. The invoice query must run first, because
' TotalFact, BancoDomiciliado and RetencionA/B, set there, drive the payment and tax sections
' later on.
Imports ComprobacionQR.Comunicacion

Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' longitud is the line width in characters, and Id below zero means no invoice row is read.
    ''' Nombre is parsed as a number and printed as the tendered line, and Dni is printed as the
    ''' change line. EsFactR skips the payment and tax sections.
    ''' </summary>
    Private Function tickets_NC(longitud As Integer, Id As Integer, Decimales As Integer, EsFactR As Boolean, esProforma As Boolean, Optional Nombre As String = "", Optional Dni As String = "") As String

        Dim resp = ""
        Dim lector As DataTableReader
        Dim TotalFact As Double = 0
        ' Stays True when Id is negative or no invoice row is read, so the tax table then
        ' subtracts the quota from the base.
        Dim BancoDomiciliado As Boolean = True
        ' RetencionA and RetencionB stay zero unless set from the invoice row; while both are zero
        ' the tendered line is printed.
        Dim RetencionA As Double = 0
        Dim RetencionB As Double = 0
        Dim NumCompra = ""

        ' Linea de asteriscos
        resp = LineaAsteriscos(longitud) & Chr(27) + Chr(77) + Chr(1)

        If Id > -1 Then
            ' The account column read depends on EsFactR, so it is fetched by ordinal 0 below
            ' instead of by name.
            Dim tipocuentaBancaria = "cuentaDomiciliada"
            If EsFactR Then
                tipocuentaBancaria = "cuentaDevolucion"
            End If
            Dim lectorFactura = ComunicacionBD.ConsultaBD_DataTableReader("SELECT top 1 " & tipocuentaBancaria & ",numCompra,sumFactura,claveTipoRectificativa from Facturas where Facturas.Id=" & CStr(Id))
            If lectorFactura.Read Then
                TotalFact = CType(lectorFactura("sumFactura"), Double)
                BancoDomiciliado = CType(lectorFactura(0), Boolean)
                If Not IsDBNull(lectorFactura("numCompra")) Then
                    ' The purchase number is printed only when positive. A null or zero value adds
                    ' no line.
                    If lectorFactura("numCompra") > 0 Then

                        NumCompra = FormatNumber(lectorFactura("numCompra"), Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                        Dim LongitudCompra As String = LineaBlanco
                        ' Right-aligns the number by growing the padding until padding plus number
                        ' fill longitud. With longitud 40 and a 5-character number, the padding
                        ' grows to 35. If LineaBlanco is already longer than that, no spaces are
                        ' added.
                        While LongitudCompra.Length < (longitud - NumCompra.Length)
                            LongitudCompra = LongitudCompra & " "
                        End While
                        resp = resp & LongitudCompra & NumCompra & Chr(27) + Chr(77) + Chr(1)
                    End If

                End If

                If Not IsDBNull(lectorFactura("")) Then
                    If lectorFactura("") > 0 Then

                        Dim Importe2 As String = FormatNumber(lectorFactura(""), Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                        Dim LongitudImporte2 As String = ""
                        While LongitudImporte2.Length < (longitud - Importe2.Length)
                            LongitudImporte2 = LongitudImporte2 & " "
                        End While
                        resp = resp & LongitudImporte2 & Importe2 & Chr(27) + Chr(77) + Chr(1)
                    End If

                End If

                ' The amount is formatted with Decimales digits using the current culture's
                ' separators.
                Dim TotalN As String = FormatNumber(lectorFactura("sumFactura"), Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                If (esProforma) Then
                    TotalN = "PROFORMA " & TotalN
                End If

                ' Uses two-stage alignment. The amount is first left-padded to half the width
                ' minus 7, the length of "TOTAL: ". The label is then added and the whole line is
                ' padded to longitud. With longitud 40, "25.50" is padded to 13 characters, the
                ' label makes 20, and 20 more spaces give 40. The "/" operator yields a Double, so
                ' with width 41 the limit is 13.5 and padding stops at 14.
                While TotalN.Length < ((longitud / 2) - 7)
                    TotalN = " " & TotalN
                End While

                TotalN = "TOTAL: " & TotalN
                While TotalN.Length < longitud
                    TotalN = " " & TotalN
                End While

                resp = resp & TotalN & Chr(27) + Chr(77) + Chr(1)

                ' For rectification keys 3 and -2, one line is added per Facturas_Sustituidos row
                ' of this invoice. Each line uses the same alignment, with the row's label length
                ' taking the place of 7.
                If lectorFactura("claveTipoRectificativa") = 3 Or lectorFactura("claveTipoRectificativa") = -2 Then
                    ' Datos de las Facturas Sustituidos
                    Dim lectorSustituidas = ComunicacionBD.ConsultaBD_DataTableReader("SELECT * from Facturas_Sustituidos where Facturas_Sustituidos.idFactura=" & CStr(Id))
                    While lectorSustituidas.Read
                        Dim Total_ As Double = CType(lectorSustituidas("Importe"), Double)
                        Dim Serie_ As String = CType(lectorSustituidas("") & "", String)
                        Dim TotalNF_ As String = FormatNumber(Total_, Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        While TotalNF_.Length < ((longitud / 2) - Serie_.Length)
                            TotalNF_ = " " & TotalNF_
                        End While
                        TotalNF_ = Serie_ & TotalNF_
                        While TotalNF_.Length < longitud
                            TotalNF_ = " " & TotalNF_
                        End While
                        resp = resp & TotalNF_ & Chr(27) + Chr(77) + Chr(1)

                    End While
                    lectorSustituidas.Close()

                End If

                If LCase(tipocuentaBancaria) = "" Then
                    Try
                        If Not IsDBNull(lectorFactura("")) Then
                            If lectorFactura("claveTipoRectificativa") > -1 And lectorFactura("") > 0 Then
                                RetencionA = CType(lectorFactura(""), Double)
                            End If
                        End If
                        Dim RetencionAux As Double = 0
                        If Not IsDBNull(lectorFactura("")) Then
                            RetencionAux = CType(lectorFactura(""), Double)
                            ' A retention is kept only when claveTipoRectificativa is not negative
                            ' and the amount is positive. Any exception in this block is
                            ' swallowed, leaving the retentions at their current values.
                            If lectorFactura("claveTipoRectificativa") > -1 And RetencionAux > 0 Then
                                RetencionB = RetencionAux
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If

            End If

            ' Closed whether or not a row was read.
            lectorFactura.Close()

        Else

            ' With no invoice, LineaDomi is printed in the TOTAL position. TotalFact stays 0 and
            ' BancoDomiciliado stays True.
            Dim Total__ As String = LineaDomi
            While Total__.Length < ((longitud / 2) - 7)
                Total__ = " " & Total__
            End While
            Total__ = "TOTAL: " & Total__
            While Total__.Length < longitud
                Total__ = " " & Total__
            End While
            resp = resp & Total__ & Chr(27) + Chr(77) + Chr(1)

        End If


        If Not EsFactR Then
            If Nombre.Length > 0 Then
                ' Nombre must be text that CDbl accepts in the current culture, or the conversion
                ' throws and no ticket is returned.
                Dim TotalPagado As Double = CDbl(Nombre)
                If RetencionA = 0 And RetencionB = 0 Then
                    Dim TextoEntregado As String = Nombre
                    While TextoEntregado.Length < ((longitud / 2) - "".Length)
                        TextoEntregado = " " & TextoEntregado
                    End While
                    TextoEntregado = "" & TextoEntregado
                    While TextoEntregado.Length < longitud
                        TextoEntregado = " " & TextoEntregado
                    End While
                    resp = resp & TextoEntregado & Chr(27) + Chr(77) + Chr(1)
                End If

                ' Each retention line adds its amount to TotalPagado, so change is judged on
                ' tendered plus retentions.
                If RetencionA > 0 Then
                    Dim ImporteA As Double = RetencionA
                    Dim EtiquetaA As String = ""
                    Dim TextoA As String = FormatNumber(ImporteA, Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    While TextoA.Length < ((longitud / 2) - EtiquetaA.Length)
                        TextoA = " " & TextoA
                    End While
                    TextoA = EtiquetaA & TextoA
                    While TextoA.Length < longitud
                        TextoA = " " & TextoA
                    End While
                    resp = resp & TextoA & Chr(27) + Chr(77) + Chr(1)
                    TotalPagado += RetencionA
                End If

                If RetencionB > 0 Then
                    Dim ImporteB As Double = RetencionB
                    Dim EtiquetaB As String = ""
                    Dim TextoB As String = FormatNumber(ImporteB, Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    While TextoB.Length < ((longitud / 2) - EtiquetaB.Length)
                        TextoB = " " & TextoB
                    End While
                    TextoB = EtiquetaB & TextoB
                    While TextoB.Length < longitud
                        TextoB = " " & TextoB
                    End While
                    resp = resp & TextoB & Chr(27) + Chr(77) + Chr(1)
                    TotalPagado += RetencionB
                End If

                ' The change line is printed whenever Nombre is non-empty, and is right-aligned
                ' like the other amounts.
                Dim TextoCambio As String = Dni
                While TextoCambio.Length < ((longitud / 2) - "".Length)
                    TextoCambio = " " & TextoCambio
                End While
                ' Compares the invoice total with tendered plus retentions. With TotalFact 100,
                ' Nombre "80" and RetencionA 15, TotalPagado is 95, so this branch is taken.
                If TotalFact > TotalPagado Then
                    TextoCambio = "" & TextoCambio
                End If
                While TextoCambio.Length < longitud
                    TextoCambio = " " & TextoCambio
                End While
                resp = resp & TextoCambio & Chr(27) + Chr(77) + Chr(1)
            End If

            ' Linea de asteriscos
            resp = resp & LineaAsteriscos(longitud) & Chr(27) + Chr(77) + Chr(1)

            ' Header row of the three-column tax table. The first column carries SimboloMoneda.
            Dim LineasIva As String = LineaTresColumnas("" & SimboloMoneda, "", "", longitud)
            Dim Consulta As String = ""
            Consulta = "" & CStr(Id) & ""
            lector = ComunicacionBD.ConsultaBD_DataTableReader(Consulta)
            While lector.Read
                Dim Cuota As Double = CType(lector(""), Double)
                ' The quota is rounded away from zero before the base is derived, so base plus
                ' quota matches the rounded total. With sumFactura 12.10 and quota 2.1, the base
                ' prints as 10.00. At 2 decimals, a quota of 0.125 becomes 0.13.
                Cuota = Math.Round(Cuota, Decimales, MidpointRounding.AwayFromZero)
                Dim Base As Double = CType(lector("sumFactura") - Cuota, Double)
                ' When the account flag read from the invoice is False, the whole sumFactura is
                ' shown as base while the quota still prints.
                If Not BancoDomiciliado Then
                    Base = CType(lector("sumFactura"), Double)
                End If
                Base = Math.Round(Base, Decimales, MidpointRounding.AwayFromZero)
                ' Each row is preceded by the control sequence, so rows follow the header line.
                ' LineasIva ends without one, and the next section's first row supplies it.
                LineasIva = LineasIva & Chr(27) + Chr(77) + Chr(1) & LineaTresColumnas(CStr(lector("") & ""), FormatNumber(Base, Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(Cuota, Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), longitud)
            End While
            lector.Close()
            resp += LineasIva

            Dim LineasOtras As String = ""
            Consulta = "" & CStr(Id) & ""
            lector = ComunicacionBD.ConsultaBD_DataTableReader(Consulta)
            While lector.Read
                If Not IsDBNull(lector("")) Then
                    ' Only rows with a non-empty, non-null value are listed. Their base is derived
                    ' the same way as above, but always by subtraction.
                    If lector("").ToString().Length > 0 And lector("") <> "" Then
                        Dim CuotaOtra As Double = CType(lector(""), Double)
                        CuotaOtra = Math.Round(CuotaOtra, Decimales, MidpointRounding.AwayFromZero)
                        Dim BaseOtra As Double = CType(lector("sumFactura") - CuotaOtra, Double)
                        BaseOtra = Math.Round(BaseOtra, Decimales, MidpointRounding.AwayFromZero)
                        LineasOtras = LineasOtras & Chr(27) + Chr(77) + Chr(1) & LineaTresColumnas(CStr(lector("") & ""), FormatNumber(BaseOtra, Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(CuotaOtra, Decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), longitud)
                    End If
                End If
            End While
            lector.Close()
            ' The sequence is appended even when no row qualified, giving an empty line.
            resp = resp & LineasOtras & Chr(27) + Chr(77) + Chr(1)

            ' Linea de asteriscos
            resp = resp & LineaAsteriscos(longitud) & Chr(27) + Chr(77) + Chr(1)
        End If

        ' Each of the five footer blocks reads only the first row and substitutes tags through
        ' ReemplazarEtiquetas. It then wraps the text to longitud with AjustarTexto and appends
        ' the sequence. A missing or null value leaves TextoPie empty, but the sequence is still
        ' appended.
        Dim TextoPie As String = ""
        lector = ComunicacionBD.ConsultaBD_DataTableReader("")
        If lector.Read Then
            If Not IsDBNull(lector("")) Then
                TextoPie = ReemplazarEtiquetas(CStr(lector("")), Id, Decimales, EsFactR, esProforma, False)
            End If
        End If
        lector.Close()
        TextoPie = AjustarTexto(TextoPie, longitud)
        resp = resp & TextoPie & Chr(27) + Chr(77) + Chr(1)

        TextoPie = ""
        lector = ComunicacionBD.ConsultaBD_DataTableReader("")
        If lector.Read Then
            If Not IsDBNull(lector("")) Then
                TextoPie = ReemplazarEtiquetas(CStr(lector("")), Id, Decimales, EsFactR, esProforma, False)
            End If
        End If
        lector.Close()
        TextoPie = AjustarTexto(TextoPie, longitud)
        resp = resp & TextoPie & Chr(27) + Chr(77) + Chr(1)

        TextoPie = ""
        lector = ComunicacionBD.ConsultaBD_DataTableReader("")
        If lector.Read Then
            If Not IsDBNull(lector("")) Then
                TextoPie = ReemplazarEtiquetas(CStr(lector("")), Id, Decimales, EsFactR, esProforma, False)
            End If
        End If
        lector.Close()
        TextoPie = AjustarTexto(TextoPie, longitud)
        resp = resp & TextoPie & Chr(27) + Chr(77) + Chr(1)

        TextoPie = ""
        lector = ComunicacionBD.ConsultaBD_DataTableReader("")
        If lector.Read Then
            If Not IsDBNull(lector("")) Then
                TextoPie = ReemplazarEtiquetas(CStr(lector("")), Id, Decimales, EsFactR, esProforma, False)
            End If
        End If
        lector.Close()
        TextoPie = AjustarTexto(TextoPie, longitud)
        resp = resp & TextoPie & Chr(27) + Chr(77) + Chr(1)

        TextoPie = ""
        lector = ComunicacionBD.ConsultaBD_DataTableReader("")
        If lector.Read Then
            If Not IsDBNull(lector("")) Then
                TextoPie = ReemplazarEtiquetas(CStr(lector("")), Id, Decimales, EsFactR, esProforma, False)
            End If
        End If
        lector.Close()
        TextoPie = AjustarTexto(TextoPie, longitud)
        resp = resp & TextoPie & Chr(27) + Chr(77) + Chr(1)

        ' This block, printed only without EsFactR, joins every row's text rather than just the
        ' first. It is not passed through AjustarTexto.
        If Not EsFactR Then
            TextoPie = ""
            lector = ComunicacionBD.ConsultaBD_DataTableReader("")
            While lector.Read
                If Not IsDBNull(lector("")) Then
                    TextoPie += ReemplazarEtiquetas(CStr(lector("")), Id, Decimales, EsFactR, esProforma, False)
                End If
            End While
            lector.Close()
            resp = resp & TextoPie & Chr(27) + Chr(77) + Chr(1)
        End If

        ' Adds one extra sequence per feed line. A count below 1 adds none.
        For x = 1 To Lineas_Salto_Papel()
            resp = resp & Chr(27) + Chr(77) + Chr(1)
        Next

        ' Assigning to the function name sets the return value.
        tickets_NC = resp

    End Function

End Class
