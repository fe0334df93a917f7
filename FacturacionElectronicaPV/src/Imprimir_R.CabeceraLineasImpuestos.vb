' Builds fixed-width text blocks for a printed document, each returned as a string whose lines end
' in CR LF so callers can join blocks in order. The header method combines database rows, labelled
' arguments and a closing line. The two tax-line methods read one row per entry for a document id
' and lay each out as a left description plus a right-hand rate column. The remaining methods
' close a list of lines or split query rows into two accumulated lines. All data comes through
' conexionDatos, and the Boolean field decides which of two rate-column layouts both tax-line
' methods use.
Imports ComprobacionQR
Partial Public Class Imprimir_R
    ''' <summary>
    ''' Layout switch read by both tax-line methods and left False unless assigned. When True, the
    ''' rate column is the padded rate with the formatted tax amount in front of it. When False, the
    ''' padded rate gets one extra padding unit in front instead. The placeholder line for a
    ''' negative id also changes with it.
    ''' </summary>
    Private cf15eccb9baf6fb144e72e1b1eabf63d8 As Boolean

    ''' <summary>
    ''' Header block. Fixed text and the rows of one query come first, then up to four optional
    ''' lines, each from the first row of its own query. Three labelled lines follow, then a marker
    ''' substitution over everything built so far, and finally the shared closing line.
    ''' </summary>
    Private Function CabeceraResguardo(ByVal ancho As Integer, ByVal idDocumento As Long, ByVal fecha As Date, ByVal texto1 As String, ByVal texto2 As String, ByVal valorReemplazo As String) As String
        Dim resultado = ""
        ' The result of justificado is appended without CR LF, so the first database line below
        ' continues on the same text line unless justificado adds its own break.
        resultado += justificado(Chr(Asc("x") - 10) & Chr(Asc("c") + 13) & Chr(Asc("c") - 3), ancho)
        Dim dto As DataTableReader = conexionDatos.ConsultaBD_DataTableReader((Chr(Asc("P") - 4) & Chr(Asc("y") - 11) & Chr(Asc("Q") + 16)))
        ' Every row goes through justificado. Rows that are blank after trimming are dropped, so
        ' an empty or all-blank table adds nothing before the separator.
        While (dto.Read())
            Dim linea As String = justificado(dto(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7)), ancho)

            If Trim(linea).Length > 0 Then
                resultado += linea & Chr(13) & Chr(10)
            End If
        End While
        ' The empty line always separates the repeated rows from the optional lines below, even
        ' when the loop added nothing.
        resultado += Chr(13) & Chr(10)

        ' Each of the four blocks reads only the first row of its query. A block adds nothing when
        ' the query returns no row, when the column is DBNull, or when the transformed text is
        ' blank. The value is passed to c9dddaf8f060739789da10709d33e071a with idDocumento, 2 and
        ' four False flags.
        dto = conexionDatos.ConsultaBD_DataTableReader((Chr(Asc("Y") - 3) & Chr(Asc("s") + 4) & Chr(Asc("P") - 47)))
        If dto.Read() Then
            If Not IsDBNull(dto.Item(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7))) Then
                Dim string_aux As String = c9dddaf8f060739789da10709d33e071a(dto(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7)), idDocumento, 2, False, False, False, False)
                If string_aux.Trim.Length > 0 Then
                    resultado += string_aux & Chr(13) & Chr(10)
                End If
            End If
        End If
        dto = conexionDatos.ConsultaBD_DataTableReader((Chr(Asc("w") - 41) & Chr(Asc("S") + 5) & Chr(Asc(",") + 23)))
        If dto.Read() Then
            If Not IsDBNull(dto.Item(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7))) Then
                Dim string_aux As String = c9dddaf8f060739789da10709d33e071a(dto(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7)), idDocumento, 2, False, False, False, False)
                If string_aux.Trim.Length > 0 Then
                    resultado += string_aux & Chr(13) & Chr(10)
                End If
            End If
        End If

        dto = conexionDatos.ConsultaBD_DataTableReader((Chr(Asc("}") + 7) & Chr(Asc("3") - 16) & Chr(Asc("_") + 26)))
        If dto.Read() Then
            If Not IsDBNull(dto.Item(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7))) Then
                Dim string_aux As String = c9dddaf8f060739789da10709d33e071a(dto(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7)), idDocumento, 2, False, False, False, False)
                If string_aux.Trim.Length > 0 Then
                    resultado += string_aux & Chr(13) & Chr(10)
                End If
            End If
        End If

        dto = conexionDatos.ConsultaBD_DataTableReader((Chr(Asc("d") + 34) & Chr(Asc("?") - 29) & Chr(Asc("X") + 28) & Chr(Asc("B") - 25) & Chr(Asc("[") - 42) & Chr(Asc("A") - 3) & Chr(Asc("G") - 17) & Chr(Asc("9") + 24) & Chr(Asc("*") + 71)))
        If dto.Read() Then
            If Not IsDBNull(dto.Item(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7))) Then
                Dim string_aux As String = c9dddaf8f060739789da10709d33e071a(dto(Chr(Asc("q") - 14) & Chr(Asc("o") - 1) & Chr(Asc("_") + 7)), idDocumento, 2, False, False, False, False)
                If string_aux.Trim.Length > 0 Then
                    resultado += string_aux & Chr(13) & Chr(10)
                End If
            End If
        End If


        ' ToShortDateString follows the current culture, so the printed date format depends on the
        ' machine settings.
        resultado += (Chr(Asc("y") + 4) & Chr(Asc("v") - 14) & Chr(Asc("?") + 1) & Chr(Asc("x") - 9) & Chr(Asc("x") - 18)) & fecha.ToShortDateString() & Chr(13) & Chr(10)
        resultado += (Chr(Asc("I") - 27) & Chr(Asc("d") + 15) & Chr(Asc("t") - 17) & Chr(Asc("_") + 18) & Chr(Asc("k") + 7) & Chr(Asc("j") + 8) & Chr(Asc("^") - 21)) & texto1 & Chr(13) & Chr(10)
        resultado += (Chr(Asc("0") - 15) & Chr(Asc("2") - 17) & Chr(Asc("5") - 27) & Chr(Asc(":") - 16) & Chr(Asc("S") - 4) & Chr(Asc("g") - 68) & Chr(Asc("U") + 23) & Chr(Asc("_") - 2)) & texto2 & Chr(13) & Chr(10)
        ' Replace runs over the whole accumulated text, so the marker is substituted wherever it
        ' occurs: in database rows, the optional lines, texto1 or texto2. It must stay after those
        ' appends. Text added afterwards is never scanned.
        resultado = Replace(resultado, (Chr(Asc(";") + 89) & Chr(Asc("F") - 29) & Chr(Asc("3") - 13) & Chr(Asc("B") - 27)), Chr(Asc("9") - 49) & Chr(Asc("#") + 55) & Chr(Asc(">") - 24) & valorReemplazo & Chr(Asc("%") + 42) & Chr(Asc("$") - 8) & Chr(Asc(">") - 3))
        resultado += Chr(Asc("i") + 4) & Chr(Asc("w") - 14) & Chr(Asc("k") + 1) & Chr(Asc("[") + 5) & Chr(Asc("$") + 44) & Chr(Asc("y") + 51) & Chr(Asc("r") - 44) & Chr(Asc("0") - 13)

        ' The same closing line is built here and in LineasConCierre.
        resultado += LineaSubrayada(ancho) & Chr(13) & Chr(10)

        Return resultado
    End Function

    ''' <summary>
    ''' One line per tax row of document idDocumento. A negative id gives a single placeholder line
    ''' instead. alternativo and segundaVariante swap the three query fragments and add prefixes.
    ''' Each line is built as description, padding and rate column, aimed at a width of ancho.
    ''' </summary>
    Private Function LineasPorImpuesto(ByVal ancho As Integer, ByVal idDocumento As Integer, ByVal decimales As Integer, ByVal alternativo As Boolean, Optional ByVal segundaVariante As Boolean = False) As String
        Dim resultado = ""
        ' Zero counts as a valid id; only values of -1 or below take the placeholder branch.
        If (idDocumento > -1) Then

            Dim columna_camvbia_2 As String = (Chr(Asc("{") - 11) & Chr(Asc("V") + 4) & Chr(Asc("C") - 34) & Chr(Asc("L") - 4) & Chr(Asc("y") + 34) & Chr(Asc("u") - 69) & Chr(Asc("J") + 45) & Chr(Asc("`") + 16) & Chr(Asc("d") + 11))
            Dim columna_camvbia_8 As String = (Chr(Asc("$") - 22) & Chr(Asc("d") - 30) & Chr(Asc("X") + 29) & Chr(Asc("y") - 58) & Chr(Asc("r") - 9) & Chr(Asc("3") + 2) & Chr(Asc("K") - 9) & Chr(Asc("<") + 41))
            Dim columna_camvbia_margen As String = (Chr(Asc("[") + 26) & Chr(Asc("w") - 23))

            ' The flags are applied in sequence, so when both are True segundaVariante overrides
            ' every fragment alternativo set. alternativo still adds its literal prefixes later in
            ' the loop.
            If (alternativo) Then
                columna_camvbia_2 = (Chr(Asc("(") - 5) & Chr(Asc("$") + 3) & Chr(Asc("3") - 18) & Chr(Asc("S") - 36) & Chr(Asc("B") - 17) & Chr(Asc("9") + 18) & Chr(Asc("U") - 47) & Chr(Asc("Y") - 19))
                columna_camvbia_8 = (Chr(Asc("J") - 36) & Chr(Asc("$") - 8) & Chr(Asc("9") + 11) & Chr(Asc(")") - 8) & Chr(Asc("H") + 11) & Chr(Asc("S") + 22) & Chr(Asc("8") - 12) & Chr(Asc("^") + 6) & Chr(Asc("/") + 72))
                columna_camvbia_margen = (Chr(Asc("C") + 8) & Chr(Asc("s") + 15))
            End If

            If (segundaVariante) Then
                columna_camvbia_2 = (Chr(Asc("^") + 43) & Chr(Asc("s") - 15) & Chr(Asc(",") + 67) & Chr(Asc("$") + 22) & Chr(Asc("A") + 3) & Chr(Asc("x") - 1) & Chr(Asc("7") + 73) & Chr(Asc("l") - 28) & Chr(Asc("[") - 36))
                columna_camvbia_8 = (Chr(Asc("/") + 88) & Chr(Asc("!") - 2) & Chr(Asc("W") + 31) & Chr(Asc("9") - 39) & Chr(Asc("5") + 29) & Chr(Asc("2") + 19) & Chr(Asc("L") - 56) & Chr(Asc("o") - 39))
                columna_camvbia_margen = (Chr(Asc("m") - 30) & Chr(Asc("P") + 16))
            End If
            ' The query text is the three chosen fragments joined between fixed literals, with
            ' idDocumento appended as a number at the end.
            Dim consulta As String = (Chr(Asc("r") - 7) & Chr(Asc("v") + 29) & Chr(Asc("{") + 1) & Chr(Asc("h") + 9) & Chr(Asc("_") + 15) & Chr(Asc("#") + 44) & Chr(Asc("q") - 6) & Chr(Asc("2") + 67) & Chr(Asc(" ") + 67) & Chr(Asc("d") - 1)) & columna_camvbia_8 & (Chr(Asc("#") + 12) & Chr(Asc("h") - 19) & Chr(Asc("9") + 29) & Chr(Asc("!") + 67) & Chr(Asc("X") - 16) & Chr(Asc("z") - 32) & Chr(Asc("z") + 2)) & columna_camvbia_8 & (Chr(Asc("\") + 1) & Chr(Asc("a") + 13) & Chr(Asc("%") - 18) & Chr(Asc("=") + 38) & Chr(Asc("C") - 41) & Chr(Asc("O") - 3) & Chr(Asc("=") + 33) & Chr(Asc("X") + 5) & Chr(Asc("z") - 40)) & columna_camvbia_2 & (Chr(Asc(" ") + 6) & Chr(Asc("d") - 30) & Chr(Asc(":") - 4) & Chr(Asc("4") + 44) & Chr(Asc("v") + 7) & Chr(Asc("y") - 6) & Chr(Asc("T") + 30) & Chr(Asc("i") - 10) & Chr(Asc(":") + 45) & Chr(Asc("u") - 19)) & columna_camvbia_8 & (Chr(Asc("g") - 5) & Chr(Asc("R") + 9) & Chr(Asc("1") + 3) & Chr(Asc("t") - 21)) & columna_camvbia_margen & (Chr(Asc("w") + 10) & Chr(Asc("x") - 50) & Chr(Asc("=") - 60) & Chr(Asc(":") + 12)) & columna_camvbia_2 & (Chr(Asc("e") + 6) & Chr(Asc("K") - 12) & Chr(Asc("8") + 27) & Chr(Asc("|") - 50) & Chr(Asc("Z") - 7)) & columna_camvbia_margen & (Chr(Asc("w") + 10) & Chr(Asc("x") - 50) & Chr(Asc("=") - 60) & Chr(Asc(":") + 12)) & idDocumento
            Dim dt2 = conexionDatos.ConsultaBD_DataTableReader(consulta)
            Dim porcent As Double

            While (dt2.Read())

                porcent = dt2(Chr(Asc("8") - 23) & Chr(Asc("x") + 26) & Chr(Asc(".") - 16) & Chr(Asc("R") - 9) & Chr(Asc("O") + 26))
                Dim impuesto As Double = dt2(Chr(Asc("*") + 62) & Chr(Asc("J") + 5) & Chr(Asc("_") - 45) & Chr(Asc("L") + 18) & Chr(Asc("#") + 27) & Chr(Asc("4") + 63) & Chr(Asc("x") - 29) & Chr(Asc("e") - 23) & Chr(Asc("2") + 58) & Chr(Asc("J") - 32) & Chr(Asc("s") - 8) & Chr(Asc("<") - 13) & Chr(Asc("{") - 54))
                ' FormatNumber uses the current culture and the given number of decimal places.
                ' The width of the rate text therefore depends on both the value and the locale.
                Dim tarifa_det = FormatNumber(porcent, decimales)
                If (alternativo) Then
                    tarifa_det = Chr(Asc("i") - 39) & Chr(Asc("t") + 10) & Chr(Asc("p") + 11) & Chr(Asc("C") - 40) & Chr(Asc("y") + 15) & Chr(Asc("a") - 2) & Chr(Asc("M") + 20) & Chr(Asc("c") - 35) & tarifa_det
                End If

                ' Both branches left-pad in steps of the same three-character unit until the
                ' length reaches the length of a nine-character literal. Steps of three can
                ' overshoot. For example, a four-character rate becomes 7, then 10 characters, and
                ' stops at 10. The True branch then puts the formatted tax amount in front; the
                ' False branch adds one more unit.
                If (Me.cf15eccb9baf6fb144e72e1b1eabf63d8) Then
                    While True
                        If (Not tarifa_det.Length < (Chr(Asc("i") + 17) & Chr(Asc("W") - 14) & Chr(Asc("|") + 26) & Chr(Asc("U") - 4) & Chr(Asc("Q") - 19) & Chr(Asc("a") - 9) & Chr(Asc("}") - 27) & Chr(Asc("p") - 30) & Chr(Asc("Z") + 10)).Length) Then
                            Exit While
                        End If
                        tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                    End While
                    tarifa_det = FormatNumber(impuesto, decimales) & tarifa_det
                Else
                    While True
                        If (Not tarifa_det.Length < (Chr(Asc("Y") + 24) & Chr(Asc("%") + 50) & Chr(Asc("6") - 14) & Chr(Asc("3") + 19) & Chr(Asc("X") + 4) & Chr(Asc("r") - 6) & Chr(Asc("_") + 11) & Chr(Asc("x") - 26) & Chr(Asc("Z") + 10)).Length) Then
                            Exit While
                        End If
                        tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                    End While
                    tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                End If

                ' These checks run in order and later matches win. "S" and "NO SUJETO" replace the
                ' rate column with one literal, "OE" with another. "0" matches the second check
                ' but is then cleared by the third, so a "0" row prints with no rate column at
                ' all.
                If (dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "S" Or dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "NO SUJETO") Then
                    tarifa_det = (Chr(Asc("O") - 24) & Chr(Asc(".") - 11) & Chr(Asc("B") + 12) & Chr(Asc("%") + 30) & Chr(Asc(">") - 11) & Chr(Asc("!") + 10) & Chr(Asc("q") + 3) & Chr(Asc("z") + 2))
                End If
                If (dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "0" Or dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "OE") Then
                    tarifa_det = (Chr(Asc("V") + 8) & Chr(Asc("/") + 67) & Chr(Asc("8") - 16) & Chr(Asc("5") + 26) & Chr(Asc("P") - 28) & Chr(Asc("t") + 0) & Chr(Asc("c") - 30) & Chr(Asc("m") + 1))
                End If
                If (dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "0") Then
                    tarifa_det = ""
                End If

                ' The description is two columns joined by one padding unit. Its final width is
                ' derived from whatever rate column is left after the checks above.
                Dim p1 As String = dt2(Chr(Asc("]") - 52) & Chr(Asc("%") + 26) & Chr(Asc("%") + 18) & Chr(Asc("L") + 8) & Chr(Asc("'") + 11) & Chr(Asc("/") + 78) & Chr(Asc("I") - 17) & Chr(Asc(".") - 3) & Chr(Asc("U") - 35) & Chr(Asc(",") + 41) & Chr(Asc("m") - 10) & Chr(Asc("L") - 38) & Chr(Asc("4") + 14)) & Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & dt2(Chr(Asc(",") - 15) & Chr(Asc("$") - 5) & Chr(Asc("_") + 2) & Chr(Asc("Y") - 21) & Chr(Asc("Z") - 13))

                If (alternativo) Then
                    p1 = Chr(Asc("i") - 39) & Chr(Asc("t") + 10) & Chr(Asc("p") + 11) & Chr(Asc("C") - 40) & Chr(Asc("y") + 15) & Chr(Asc("a") - 2) & Chr(Asc("M") + 20) & Chr(Asc("c") - 35) & p1
                End If

                ' When too long, the description is cut to ancho minus rate length minus 3 and a
                ' three-character literal is appended, giving exactly ancho minus rate length. For
                ' example, with ancho 40, a rate of 10 and a 35-character description, it is cut
                ' to 27 characters plus 3, and the line totals 40. Substring needs that length to
                ' be zero or more.
                If (p1.Length > ancho - tarifa_det.Length) Then
                    p1 = p1.Substring(0, ancho - tarifa_det.Length - 3) & Chr(Asc("W") + 14) & Chr(Asc("i") - 20) & Chr(Asc(".") + 42)
                Else
                    ' Padding adds three characters at a time. A line can therefore end up to two
                    ' characters wider than ancho: with a target of 29 and a 28-character
                    ' description, it becomes 31.
                    While (p1.Length < ancho - tarifa_det.Length)
                        p1 &= Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20)
                    End While
                End If

                tarifa_det = p1 & tarifa_det
                resultado += tarifa_det & Chr(13) & Chr(10)
            End While
        Else
            ' The nine-character literal already meets the nine-character minimum, so neither loop
            ' below adds padding here. The True layout prefixes a different three-character
            ' literal, and the False layout leaves the text unchanged.
            Dim tarifa_det = Chr(Asc("%") - 21) & Chr(Asc("5") + 11) & Chr(Asc("!") + 45) & Chr(Asc("j") - 22) & Chr(Asc("Y") + 11) & Chr(Asc("g") - 18) & Chr(Asc("<") + 61) & Chr(Asc(".") - 11) & Chr(Asc("E") + 55)
            If (Me.cf15eccb9baf6fb144e72e1b1eabf63d8) Then
                While True
                    If (Not tarifa_det.Length < (Chr(Asc("i") + 17) & Chr(Asc("W") - 14) & Chr(Asc("|") + 26) & Chr(Asc("U") - 4) & Chr(Asc("Q") - 19) & Chr(Asc("a") - 9) & Chr(Asc("}") - 27) & Chr(Asc("p") - 30) & Chr(Asc("Z") + 10)).Length) Then
                        Exit While
                    End If
                    tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                End While
                tarifa_det = Chr(Asc("k") - 12) & Chr(Asc("=") + 2) & Chr(Asc(")") - 3) & tarifa_det
            Else
                While True
                    If (Not tarifa_det.Length < (Chr(Asc("Y") + 24) & Chr(Asc("%") + 50) & Chr(Asc("6") - 14) & Chr(Asc("3") + 19) & Chr(Asc("X") + 4) & Chr(Asc("r") - 6) & Chr(Asc("_") + 11) & Chr(Asc("x") - 26) & Chr(Asc("Z") + 10)).Length) Then
                        Exit While
                    End If
                    tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                End While
            End If

            ' The four-character label is padded in three-character units until it reaches ancho
            ' minus the rate length, with the same possible overshoot of up to two characters.
            Dim p1 = Chr(Asc("d") - 19) & Chr(Asc("D") + 6) & Chr(Asc("_") + 14) & Chr(Asc("j") + 10)
            While True
                If (p1.Length >= ancho - tarifa_det.Length) Then
                    Exit While
                End If
                p1 = p1 & Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20)
            End While

            tarifa_det = p1 & tarifa_det
            resultado += tarifa_det & Chr(13) & Chr(10)
        End If


        Return resultado
    End Function


    ''' <summary>
    ''' Same row layout as the default form of LineasPorImpuesto, without alternativo or
    ''' segundaVariante: a fixed query text plus idDocumento. A negative id returns an empty string
    ''' rather than a placeholder line.
    ''' </summary>
    Private Function LineasPorImpuestoFijas(ByVal ancho As Integer, ByVal idDocumento As Integer, ByVal decimales As Integer) As String
        Dim resultado = ""
        If (idDocumento > -1) Then
            Dim dt2 = conexionDatos.
                ConsultaBD_DataTableReader((Chr(Asc("j") - 10) & Chr(Asc("Y") + 5) & Chr(Asc("w") - 8) & Chr(Asc("1") + 29) & Chr(Asc("u") - 41) & Chr(Asc("x") - 33) & Chr(Asc("T") - 8) & Chr(Asc("A") + 45) & Chr(Asc("+") + 75) & Chr(Asc("u") + 18) & Chr(Asc("u") - 7) & Chr(Asc("J") - 9) & Chr(Asc("8") - 42) & Chr(Asc("S") + 20) & Chr(Asc("u") - 5) & Chr(Asc("v") - 15) & Chr(Asc("E") - 13) & Chr(Asc("v") + 33) & Chr(Asc("p") + 1) & Chr(Asc("-") - 5) & Chr(Asc(")") - 5) & Chr(Asc("q") + 18) & Chr(Asc("t") - 5)) & idDocumento)
            While (dt2.Read())

                ' The rate column is formatted straight from the row. The tax amount column is
                ' read only in the True layout below, so the False layout never touches it.
                Dim tarifa_det = FormatNumber((dt2(Chr(Asc("8") - 23) & Chr(Asc("x") + 26) & Chr(Asc(".") - 16) & Chr(Asc("R") - 9) & Chr(Asc("O") + 26))), decimales)

                If (Me.cf15eccb9baf6fb144e72e1b1eabf63d8) Then
                    While True
                        If (Not tarifa_det.Length < (Chr(Asc("i") + 17) & Chr(Asc("W") - 14) & Chr(Asc("|") + 26) & Chr(Asc("U") - 4) & Chr(Asc("Q") - 19) & Chr(Asc("a") - 9) & Chr(Asc("}") - 27) & Chr(Asc("p") - 30) & Chr(Asc("Z") + 10)).Length) Then
                            Exit While
                        End If
                        tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                    End While
                    tarifa_det = FormatNumber((dt2(Chr(Asc("*") + 62) & Chr(Asc("J") + 5) & Chr(Asc("_") - 45) & Chr(Asc("L") + 18) & Chr(Asc("#") + 27) & Chr(Asc("4") + 63) & Chr(Asc("x") - 29) & Chr(Asc("e") - 23) & Chr(Asc("2") + 58) & Chr(Asc("J") - 32) & Chr(Asc("s") - 8) & Chr(Asc("<") - 13) & Chr(Asc("{") - 54))), decimales) & tarifa_det
                Else
                    While True
                        If (Not tarifa_det.Length < (Chr(Asc("Y") + 24) & Chr(Asc("%") + 50) & Chr(Asc("6") - 14) & Chr(Asc("3") + 19) & Chr(Asc("X") + 4) & Chr(Asc("r") - 6) & Chr(Asc("_") + 11) & Chr(Asc("x") - 26) & Chr(Asc("Z") + 10)).Length) Then
                            Exit While
                        End If
                        tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                    End While
                    tarifa_det = Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & tarifa_det
                End If

                ' Same ordered status checks as in LineasPorImpuesto: a "0" row ends with an empty
                ' rate column because the last check overrides the "OE" branch.
                If (dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "S" Or dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "NO SUJETO") Then
                    tarifa_det = (Chr(Asc("O") - 24) & Chr(Asc(".") - 11) & Chr(Asc("B") + 12) & Chr(Asc("%") + 30) & Chr(Asc(">") - 11) & Chr(Asc("!") + 10) & Chr(Asc("q") + 3) & Chr(Asc("z") + 2))
                End If
                If (dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "0" Or dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "OE") Then
                    tarifa_det = (Chr(Asc("V") + 8) & Chr(Asc("/") + 67) & Chr(Asc("8") - 16) & Chr(Asc("5") + 26) & Chr(Asc("P") - 28) & Chr(Asc("t") + 0) & Chr(Asc("c") - 30) & Chr(Asc("m") + 1))
                End If
                If (dt2(Chr(Asc("}") - 47) & Chr(Asc("q") - 26) & Chr(Asc("]") + 31) & Chr(Asc("U") - 5) & Chr(Asc("<") - 8)) = "0") Then
                    tarifa_det = ""
                End If

                Dim p1 As String = dt2(Chr(Asc("]") - 52) & Chr(Asc("%") + 26) & Chr(Asc("%") + 18) & Chr(Asc("L") + 8) & Chr(Asc("'") + 11) & Chr(Asc("/") + 78) & Chr(Asc("I") - 17) & Chr(Asc(".") - 3) & Chr(Asc("U") - 35) & Chr(Asc(",") + 41) & Chr(Asc("m") - 10) & Chr(Asc("L") - 38) & Chr(Asc("4") + 14)) & Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20) & dt2(Chr(Asc(",") - 15) & Chr(Asc("$") - 5) & Chr(Asc("_") + 2) & Chr(Asc("Y") - 21) & Chr(Asc("Z") - 13))

                ' Same truncate-or-pad rule as LineasPorImpuesto. Truncation gives exactly ancho
                ' minus the rate length, while padding can exceed it by up to two characters.
                If (p1.Length > ancho - tarifa_det.Length) Then
                    p1 = p1.Substring(0, ancho - tarifa_det.Length - 3) & Chr(Asc("W") + 14) & Chr(Asc("i") - 20) & Chr(Asc(".") + 42)
                Else
                    While (p1.Length < ancho - tarifa_det.Length)
                        p1 &= Chr(Asc("W") - 35) & Chr(Asc("z") + 17) & Chr(Asc("s") + 20)
                    End While
                End If

                tarifa_det = p1 & tarifa_det
                resultado += tarifa_det & Chr(13) & Chr(10)
            End While
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Emits each string in list order, each followed by CR LF, then the same closing line the
    ''' header uses. An empty list yields only the closing line.
    ''' </summary>
    Private Function LineasConCierre(ByVal ancho As Integer, ByVal lineas As List(Of String)) As String
        Dim resultado = ""
        For Each linea As String In lineas
            resultado += linea & Chr(13) & Chr(10)
        Next


        resultado += LineaSubrayada(ancho) & Chr(13) & Chr(10)
        Return resultado
    End Function

    ''' <summary>
    ''' Splits the rows of one query for idDocumento into two output lines. Each line starts with
    ''' its own seven-character literal.
    ''' </summary>
    Private Function c6f9946dff35dc18f71f49f3861a3bcf6(ByVal ancho As Integer, ByVal idDocumento As Long) As String

        Dim resultado = ""
        Dim s1 = (Chr(Asc("~") + 29) & Chr(Asc("a") + 21) & Chr(Asc("w") + 21) & Chr(Asc("p") + 17) & Chr(Asc("^") + 27) & Chr(Asc("U") - 39) & Chr(Asc("=") + 8))
        Dim s2 = (Chr(Asc("0") - 30) & Chr(Asc("Q") - 38) & Chr(Asc("B") + 26) & Chr(Asc("~") - 30) & Chr(Asc("y") - 57) & Chr(Asc("d") - 34) & Chr(Asc("=") + 39))
        Dim query = (Chr(Asc("V") - 10) & Chr(Asc("b") - 37) & Chr(Asc("j") + 18) & Chr(Asc("y") + 26) & Chr(Asc("q") + 0) & Chr(Asc("u") + 2) & Chr(Asc("w") + 15) & Chr(Asc("O") + 27) & Chr(Asc("<") + 27) & Chr(Asc("v") + 24)) & idDocumento
        Dim dt2 = conexionDatos.ConsultaBD_DataTableReader(query)
        While (dt2.Read())
            ' Rows whose status column equals "0" add their value to the first line; every other
            ' row adds to the second. Values are appended with no separator between them, and no
            ' width limit is applied. With no rows, both lines are just their starting literals.
            If dt2.Item(Chr(Asc("x") + 15) & Chr(Asc("B") - 17) & Chr(Asc("]") - 45) & Chr(Asc("Z") + 6) & Chr(Asc("[") + 11) & Chr(Asc("p") - 41)) = "0" Then
                s1 &= dt2.Item(Chr(Asc("m") + 21) & Chr(Asc("X") - 19) & Chr(Asc("c") - 53) & Chr(Asc("+") + 13) & Chr(Asc("o") + 36))
            Else
                s2 &= dt2.Item(Chr(Asc("m") + 21) & Chr(Asc("X") - 19) & Chr(Asc("c") - 53) & Chr(Asc("+") + 13) & Chr(Asc("o") + 36))
            End If
        End While
        ' Both lines are always emitted, even when a line received no values, so callers always
        ' get exactly two CR LF terminated lines.
        resultado += s1 & Chr(13) & Chr(10)
        resultado += s2 & Chr(13) & Chr(10)
        Return resultado
    End Function


End Class
