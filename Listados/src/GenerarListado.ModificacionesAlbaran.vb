' Builds the rows of a listing from the database and leaves them in listaResultado. A first pass
' reads the records of LTabla dated between desde and hasta, with optional filters. For each
' record it reads the rows of LTablaLineas and turns each into a DatosListados row, adding
' optional portes rows per line and per record; a count query then sets contador. When tipoVenta
' equals Literales.Leer(13879), one more pass runs over another table pair. When it equals
' Literales.Leer(13977), two more run, and the last of them negates amounts by a per-record type
' column. Every pass shares listado, the four imputation totals and contador, and a final loop
' copies the totals and the heading texts into every row.
Imports ConexionBD.AccesoBD
Imports Utilidades.BasesDeDatos

Partial Public Class GenerarListado

    ''' <summary>
    ''' Reads tipoVenta, desde, hasta, formatoFecha, reemplazarTablaFiltro, idFiltro, modoTrabajo,
    ''' TituloListado and the textoCabecera fields. Its only output is listaResultado, which is
    ''' assigned as the last step. Each call starts a new list and zeroed totals, so nothing carries
    ''' over between calls. There is no Try block, so a failed query or a failed conversion of a
    ''' read value propagates the exception to the caller before listaResultado is assigned.
    ''' </summary>
    Public Sub CrearListadoModificacionesAlbaran()

        ' Every pass appends to this single list in reading order. For each record it holds the
        ' record's detail rows, each optionally followed by a portes row, and then an optional
        ' record-level portes row.
        Dim listado As New List(Of DatosListados)

        ' The four totals sum Numerico4 of detail rows only, and the imputation column of the line
        ' decides which of them is used. Portes rows never add to any of them. Negated rows from
        ' the last rectificativa pass lower these sums.
        Dim totalAlbaranesServicio As Double = 0
        Dim totalAlbaranesRepuestos As Double = 0
        Dim totalAlbaranesMixto As Double = 0
        Dim totalAlbaranesAdmon As Double = 0
        ' contador does not count the rows in listado. The first count query sets it, and each
        ' extra pass adds the result of its own count query.
        Dim contador As Long = 0
        Dim consulta As String
        '
        Dim LTabla As String = Literales.Leer(39438)
        Dim LTablaLineas As String = Literales.Leer(39471)
        ' This is the default title, kept when tipoVenta matches none of the cases below. The next
        ' line lets a non-empty TituloListado replace it.
        Dim LTitulo As String = Literales.Leer(41879)
        ' The override lasts only when the Select Case below doesn't match, because each of its
        ' three branches assigns LTitulo again and discards TituloListado.
        If TituloListado.Length > 0 Then LTitulo = TituloListado
        ' One variable serves every record query and every count query and is reassigned for each
        ' of them. The reader for the detail rows is a separate local inside each loop.
        Dim lector As DataTableReader
        '
        Select Case tipoVenta
            ' Each branch picks the record table, the line table and the title for the first pass.
            ' An unmatched tipoVenta keeps the defaults declared above.
            Case Literales.Leer(24200)
                LTabla = Literales.Leer(41918)
                LTablaLineas = Literales.Leer(41959)
                LTitulo = Literales.Leer(41998)
            ' With this value the first pass reads this table pair, and the compras pass further
            ' down adds a second pair.
            Case Literales.Leer(13879)
                LTabla = Literales.Leer(42045)
                LTablaLineas = Literales.Leer(42078)
                LTitulo = Literales.Leer(34029)
            ' This branch keeps the default line table and title and only switches the record
            ' table. The two extra passes for this value run after the first pass and its count.
            Case Literales.Leer(13977)
                LTabla = Literales.Leer(42109)
                LTablaLineas = Literales.Leer(39471)
                LTitulo = Literales.Leer(41879)
        End Select
        '
        consulta = Literales.Leer(39558) & LTabla & Literales.Leer(39573) & LTabla & Literales.Leer(39708) & LTabla & Literales.Leer(39739) _
           & LTabla & Literales.Leer(39774) & LTabla & Literales.Leer(39811) & LTabla & Literales.Leer(39844) & LTabla & Literales.Leer(39883) _
           & LTabla & Literales.Leer(39912) & LTabla & Literales.Leer(39973) & LTabla & Literales.Leer(40024) & LTabla & Literales.Leer(40085) _
           & LTabla & Literales.Leer(40555) & LTabla & Literales.Leer(40687) & LTabla & Literales.Leer(40734) & LTabla & Literales.Leer(40890) _
           & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(2437)
        '
        If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
        ' The query above puts desde and hasta into the text through Format, so the date filter
        ' depends on formatoFecha. The optional Replace changes every occurrence of one fragment
        ' that follows LTabla into another that wraps LTabla. The id condition is added only when
        ' idFiltro is 0 or more, so -1 turns it off.
        If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
        ' This closing fragment is appended after the optional id condition, so the condition sits
        ' before it in the text. The count queries further down leave it off.
        consulta = consulta & Literales.Leer(42142)
        '
        lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
        '
        While lector.Read
            ' The type is worked out once per record and copied into Texto23 of each detail row.
            ' CLng raises an error if the key column is null or can't be converted, which ends the
            ' method.
            Dim TipoVentaServicio As String = Me.ObtenerTipoOperacion(Me.tipoVenta, CLng(lector(Literales.Leer(37992))))
            '
            consulta = Literales.Leer(41106) & LTablaLineas & Literales.Leer(41121) _
               & LTablaLineas & Literales.Leer(41164) _
               & LTablaLineas & Literales.Leer(41197) _
               & LTablaLineas & Literales.Leer(41234) _
               & LTablaLineas & Literales.Leer(42185) _
               & LTablaLineas & Literales.Leer(41279) _
               & LTablaLineas & Literales.Leer(41314) _
               & LTablaLineas & Literales.Leer(42224) _
               & lector(Literales.Leer(37992)) & Literales.Leer(41049) & LTablaLineas & Literales.Leer(42255)
            '
            Dim lectorLineas As DataTableReader = Me.accesoBD.ConsultaBD_DataTableReader(consulta)

            ' A record with no detail rows produces no detail rows and no per-line portes rows. It
            ' can still get the record-level portes row that is added after this loop.
            While lectorLineas.Read 'Si hay lineas en el albaran
                Dim linea As New DatosListados
                linea.Fecha3 = lector(Literales.Leer(37960))
                linea.Texto10 = lector(Literales.Leer(37992))
                ' IIf evaluates both branches before it chooses, so the column is read twice even
                ' when it is null. Only the IsDBNull test decides which value is kept.
                linea.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                ' One specific stored description is replaced by another literal, and any other
                ' value is copied unchanged.
                linea.Texto4 = IIf(lector(Literales.Leer(41409)) = Literales.Leer(41422), Literales.Leer(41439), lector(Literales.Leer(41409))) 'Desc cliente
                ' Mid keeps at most the first 120 characters of the concept, and shorter text is
                ' kept whole.
                linea.Texto3 = Mid(lectorLineas(Literales.Leer(5072)), 1, 120) 'El concepto
                ' With the flag True the net is the amount column minus the tax column. For
                ' example, 121 and 21 give Numerico2 100, Numerico3 21 and Numerico4 121.
                linea.Numerico2 = lectorLineas(Literales.Leer(41452)) - lectorLineas(Literales.Leer(25951)) 'Sin Iva
                linea.Numerico3 = lectorLineas(Literales.Leer(25951)) 'iva
                linea.Numerico4 = lectorLineas(Literales.Leer(41452)) 'total
                ' With the flag False the amount column is used as the net and the tax is added on
                ' top. For example, 121 and 21 give Numerico2 121, Numerico3 21 and Numerico4 142.
                ' Numerico4 is the value that feeds the imputation totals below, so this branch
                ' changes them too.
                If lector(Literales.Leer(36630)) = False Then 'No sujeto y simbolo menos
                    linea.Numerico2 = lectorLineas(Literales.Leer(41452))
                    linea.Numerico4 = lectorLineas(Literales.Leer(41452)) + lectorLineas(Literales.Leer(25951))
                End If
                ' Only the first two passes set the quantity. The rectificativa passes leave
                ' Numerico5 as DatosListados initialises it.
                linea.Numerico5 = lectorLineas(Literales.Leer(42278)) 'cantidad
                linea.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion 1
                linea.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                linea.Numerico21 = lector(Literales.Leer(3982)) 'RE
                linea.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                linea.Texto20 = IIf(IsDBNull(lector(Literales.Leer(36535))), "", lector(Literales.Leer(36535))) 'Banco o tarjeta
                linea.Texto21 = IIf(IsDBNull(lector(Literales.Leer(41503))), "", lector(Literales.Leer(41503))) 'Serie/letra
                linea.Texto22 = IIf(IsDBNull(lector(Literales.Leer(20114))), "", lector(Literales.Leer(20114))) 'observaciones de la cabecera
                ' Numerico22 holds the same line column that the portes code passes to
                ' CalcularImportePortes and FormatearPorcentaje, with 0 used when it is null.
                linea.Numerico22 = IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))) 'total factura
                linea.Texto23 = TipoVentaServicio
                ' In the first pass and the compras pass, Texto24 carries tipoVenta. The
                ' rectificativa passes set it from modoTrabajo or from a fixed literal instead.
                linea.Texto24 = tipoVenta
                ' The row is added before the totals are updated, and the totals use its Numerico4
                ' after the flag adjustment above.
                listado.Add(linea)
                '
                Select Case lectorLineas(Literales.Leer(38575)) 'Que tipo de imputacion
                    ' Only four imputation values are summed. A line with any other value, or with
                    ' a null value, is still listed but adds to no total.
                    Case Literales.Leer(19859)
                        totalAlbaranesServicio = totalAlbaranesServicio + linea.Numerico4 'total albaranes
                    Case Literales.Leer(19911)
                        totalAlbaranesRepuestos = totalAlbaranesRepuestos + linea.Numerico4
                    Case Literales.Leer(38592)
                        totalAlbaranesMixto = totalAlbaranesMixto + linea.Numerico4
                    Case Literales.Leer(41622)
                        totalAlbaranesAdmon = totalAlbaranesAdmon + linea.Numerico4
                End Select
                '
                If Not IsDBNull(lector(Literales.Leer(38664))) Then 'Tiene portes el albaran?
                    ' The null test and the non-zero test are nested because VB's And evaluates
                    ' both operands, and comparing a DBNull value with 0 raises an error. When the
                    ' record has this column set, a portes row follows every detail row, so a
                    ' record with three lines gets three portes rows.
                    If lector(Literales.Leer(38664)) <> 0 Then
                        Dim lineaPortes As New DatosListados
                        lineaPortes.Fecha3 = lector(Literales.Leer(37960))
                        lineaPortes.Texto10 = lector(Literales.Leer(37992))
                        ' The description is copied as read, without the substitution used on the
                        ' detail row above.
                        lineaPortes.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                        lineaPortes.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                        ' The base starts from the line's amount column as read. The False-flag
                        ' net/total switch applied to the detail row does not apply here.
                        Dim importeBase As Double = lectorLineas(Literales.Leer(41452))
                        ' For example, an amount of 121 and a surcharge column of 6 give a base of
                        ' 115. With the flag False the base stays at 121.
                        If lector(Literales.Leer(36630)) = True Then importeBase = importeBase - lectorLineas(Literales.Leer(41627)) 'Se le resta el recargo de portes de este registro en caso de que lo lleve
                        ' CalcularImportePortes receives the line column shown as a percentage in
                        ' Texto3 (0 when null) together with the base. Its result becomes both the
                        ' tax and the total of the portes row.
                        Dim importePortes As Double = Me.CalcularImportePortes(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))), importeBase)
                        '
                        lineaPortes.Texto3 = Literales.Leer(38695) & Me.FormatearPorcentaje(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522)))) & Literales.Leer(38661)
                        ' The net is zero, so Numerico3 and Numerico4 both equal importePortes,
                        ' and the row adds nothing to the imputation totals.
                        lineaPortes.Numerico2 = 0 'sin iva
                        lineaPortes.Numerico3 = importePortes 'iva
                        lineaPortes.Numerico4 = importePortes 'total
                        lineaPortes.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                        lineaPortes.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                        lineaPortes.Numerico21 = lector(Literales.Leer(3982)) 'RE
                        lineaPortes.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                        ' A portes row carries fewer fields than a detail row. It has no quantity,
                        ' payment, series letter, header remarks, Numerico22, Texto23 or Texto24.
                        listado.Add(lineaPortes)
                    End If
                End If
            End While
            ' The line reader is closed before the next record is read. lector stays open for the
            ' whole outer loop.
            lectorLineas.Close()
            '
            If Not IsDBNull(lector(Literales.Leer(38595))) Then 'Añadimos una linea más con los portes
                ' The record-level portes row is one extra row for each record whose column is
                ' non-null and non-zero. It is added after all of the record's lines, even when
                ' the record had none. The null test is nested for the same And reason as above.
                If lector(Literales.Leer(38595)) <> 0 Then
                    Dim lineaPortesAlbaran As New DatosListados
                    lineaPortesAlbaran.Fecha3 = lector(Literales.Leer(37960))
                    lineaPortesAlbaran.Texto10 = lector(Literales.Leer(37992))
                    lineaPortesAlbaran.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                    lineaPortesAlbaran.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                    ' Texto3 places the value of another record column between two literals.
                    lineaPortesAlbaran.Texto3 = Literales.Leer(38617) & lector(Literales.Leer(38642)) & Literales.Leer(38661)
                    lineaPortesAlbaran.Numerico2 = 0 'sin iva
                    ' The record column is used as the tax and the total without any calculation,
                    ' unlike the per-line amount from CalcularImportePortes.
                    lineaPortesAlbaran.Numerico3 = lector(Literales.Leer(38595)) 'iva
                    lineaPortesAlbaran.Numerico4 = lector(Literales.Leer(38595)) 'total
                    lineaPortesAlbaran.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                    lineaPortesAlbaran.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                    lineaPortesAlbaran.Numerico21 = lector(Literales.Leer(3982)) 'RE
                    lineaPortesAlbaran.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                    listado.Add(lineaPortesAlbaran)
                End If
            End If
            '
        End While
        ' The reader is closed before lector is reassigned to the count query.
        lector.Close()
        '
        'Añadimos una linea con el total
        consulta = Literales.Leer(41644) & LTabla & Literales.Leer(41671) & LTabla & Literales.Leer(41314) _
           & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(2437)
        ' The count query repeats the date range, the Replace and the id condition of the record
        ' query, so it covers the same filtered records. It does not add the closing fragment of
        ' the record query.
        If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
        If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
        '
        lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
        ' Only the first row of the count result is read. If no row comes back, contador keeps the
        ' 0 it was declared with.
        If lector.Read Then
            ' A null count becomes 0 before CLng converts it. This first count assigns contador,
            ' and the later count queries add to it.
            contador = CLng(IIf(IsDBNull(lector(Literales.Leer(38058))), 0, lector(Literales.Leer(38058)))) 'total las lineas de albaranes
        End If
        '
        If tipoVenta = Literales.Leer(13879) Then
            '**************SI ES COMPRAS AÑADIMOS ESTAS LINEAS******************************
            LTabla = Literales.Leer(42297)
            ' This second pass for the compras value runs over its own table pair and appends to
            ' the same list and totals as the first pass.
            LTablaLineas = Literales.Leer(42354)
            ' The record query matches the first pass's query except for the fragment that closes
            ' the date range.
            consulta = Literales.Leer(39558) & LTabla & Literales.Leer(39573) & LTabla & Literales.Leer(39708) & LTabla & Literales.Leer(39739) _
               & LTabla & Literales.Leer(39774) & LTabla & Literales.Leer(39811) & LTabla & Literales.Leer(39844) & LTabla & Literales.Leer(39883) _
               & LTabla & Literales.Leer(39912) & LTabla & Literales.Leer(39973) & LTabla & Literales.Leer(40024) & LTabla & Literales.Leer(40085) _
               & LTabla & Literales.Leer(40555) & LTabla & Literales.Leer(40687) & LTabla & Literales.Leer(40734) & LTabla & Literales.Leer(40890) _
               & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(42409)
            If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
            If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
            ' As in the first pass, the closing fragment goes after both filters.
            consulta = consulta & Literales.Leer(42142)
            lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
            '
            While lector.Read
                ' The type is worked out per record in the same way as in the first pass and goes
                ' into Texto23 of each detail row.
                Dim TipoCompraMixto As String = Me.ObtenerTipoOperacion(Me.tipoVenta, CLng(lector(Literales.Leer(37992))))
                '
                consulta = Literales.Leer(41106) & LTablaLineas & Literales.Leer(41121) _
                   & LTablaLineas & Literales.Leer(41164) _
                   & LTablaLineas & Literales.Leer(41197) _
                   & LTablaLineas & Literales.Leer(41234) _
                   & LTablaLineas & Literales.Leer(42185) _
                   & LTablaLineas & Literales.Leer(41279) _
                   & LTablaLineas & Literales.Leer(41314) _
                   & LTablaLineas & Literales.Leer(42224) _
                   & lector(Literales.Leer(37992)) & Literales.Leer(42450)
                '
                Dim lectorLineas As DataTableReader = Me.accesoBD.ConsultaBD_DataTableReader(consulta)

                ' This line query ends in a different fragment after the record key than the first
                ' pass, which added a condition on LTablaLineas there. The detail rows are then
                ' built in the same way.
                While lectorLineas.Read 'Si hay lineas en el albaran
                    Dim linea As New DatosListados
                    linea.Fecha3 = lector(Literales.Leer(37960))
                    linea.Texto10 = lector(Literales.Leer(37992))
                    linea.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                    linea.Texto4 = IIf(lector(Literales.Leer(41409)) = Literales.Leer(41422), Literales.Leer(41439), lector(Literales.Leer(41409))) 'Desc cliente
                    linea.Texto3 = Mid(lectorLineas(Literales.Leer(5072)), 1, 120) 'El concepto
                    linea.Numerico2 = lectorLineas(Literales.Leer(41452)) - lectorLineas(Literales.Leer(25951)) 'Sin Iva
                    linea.Numerico3 = lectorLineas(Literales.Leer(25951)) 'iva
                    linea.Numerico4 = lectorLineas(Literales.Leer(41452)) 'total
                    ' The same flag rule applies: for amount 121 and tax 21, False gives a net of
                    ' 121 and a total of 142, and True gives 100 and 121.
                    If lector(Literales.Leer(36630)) = False Then 'No sujeto y simbolo menos
                        linea.Numerico2 = lectorLineas(Literales.Leer(41452))
                        linea.Numerico4 = lectorLineas(Literales.Leer(41452)) + lectorLineas(Literales.Leer(25951))
                    End If
                    linea.Numerico5 = lectorLineas(Literales.Leer(42278)) 'cantidad
                    linea.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion 1
                    linea.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                    linea.Numerico21 = lector(Literales.Leer(3982)) 'RE
                    linea.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                    linea.Texto20 = IIf(IsDBNull(lector(Literales.Leer(36535))), "", lector(Literales.Leer(36535))) 'Banco o tarjeta
                    linea.Texto21 = IIf(IsDBNull(lector(Literales.Leer(41503))), "", lector(Literales.Leer(41503))) 'Serie/letra
                    linea.Texto22 = IIf(IsDBNull(lector(Literales.Leer(20114))), "", lector(Literales.Leer(20114))) 'observaciones de la cabecera
                    linea.Numerico22 = IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))) 'total factura
                    linea.Texto23 = TipoCompraMixto
                    ' Texto24 still carries tipoVenta, the same value as in the first pass.
                    linea.Texto24 = tipoVenta
                    listado.Add(linea)
                    '
                    Select Case lectorLineas(Literales.Leer(38575)) 'Que tipo de imputacion
                        ' Compras lines add into the same four totals as the first pass, so each
                        ' total covers both passes.
                        Case Literales.Leer(19859)
                            totalAlbaranesServicio = totalAlbaranesServicio + linea.Numerico4 'total albaranes
                        Case Literales.Leer(19911)
                            totalAlbaranesRepuestos = totalAlbaranesRepuestos + linea.Numerico4
                        Case Literales.Leer(38592)
                            totalAlbaranesMixto = totalAlbaranesMixto + linea.Numerico4
                        Case Literales.Leer(41622)
                            totalAlbaranesAdmon = totalAlbaranesAdmon + linea.Numerico4
                    End Select
                    '
                    If Not IsDBNull(lector(Literales.Leer(38664))) Then 'Tiene portes el compra?
                        ' The same nested null-then-zero test applies, giving one portes row per
                        ' detail line of this record.
                        If lector(Literales.Leer(38664)) <> 0 Then
                            Dim lineaPortes As New DatosListados
                            lineaPortes.Fecha3 = lector(Literales.Leer(37960))
                            lineaPortes.Texto10 = lector(Literales.Leer(37992))
                            lineaPortes.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                            lineaPortes.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                            ' As in the first pass, the base is the raw amount column, reduced by
                            ' the surcharge column only when the flag is True.
                            Dim importeBase As Double = lectorLineas(Literales.Leer(41452))
                            If lector(Literales.Leer(36630)) = True Then importeBase = importeBase - lectorLineas(Literales.Leer(41627)) 'Se le resta el recargo de portes de este registro en caso de que lo lleve
                            Dim importePortes As Double = Me.CalcularImportePortes(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))), importeBase)
                            '
                            lineaPortes.Texto3 = Literales.Leer(38695) & Me.FormatearPorcentaje(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522)))) & Literales.Leer(38661)
                            lineaPortes.Numerico2 = 0 'sin iva
                            lineaPortes.Numerico3 = importePortes 'iva
                            lineaPortes.Numerico4 = importePortes 'total
                            lineaPortes.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                            lineaPortes.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                            lineaPortes.Numerico21 = lector(Literales.Leer(3982)) 'RE
                            lineaPortes.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                            listado.Add(lineaPortes)
                        End If
                    End If
                End While
                ' The line reader is closed before the next compras record is read.
                lectorLineas.Close()
                '
                If Not IsDBNull(lector(Literales.Leer(38595))) Then 'Añadimos una linea más con los portes
                    ' The record-level portes row for a compras record is built as in the first
                    ' pass, after the record's lines.
                    If lector(Literales.Leer(38595)) <> 0 Then
                        Dim lineaPortesAlbaran As New DatosListados
                        lineaPortesAlbaran.Fecha3 = lector(Literales.Leer(37960))
                        lineaPortesAlbaran.Texto10 = lector(Literales.Leer(37992))
                        lineaPortesAlbaran.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                        lineaPortesAlbaran.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                        lineaPortesAlbaran.Texto3 = Literales.Leer(38617) & lector(Literales.Leer(38642)) & Literales.Leer(38661)
                        lineaPortesAlbaran.Numerico2 = 0 'sin iva
                        lineaPortesAlbaran.Numerico3 = lector(Literales.Leer(38595)) 'iva
                        lineaPortesAlbaran.Numerico4 = lector(Literales.Leer(38595)) 'total
                        lineaPortesAlbaran.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                        lineaPortesAlbaran.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                        lineaPortesAlbaran.Numerico21 = lector(Literales.Leer(3982)) 'RE
                        lineaPortesAlbaran.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                        listado.Add(lineaPortesAlbaran)
                    End If
                End If
                '
            End While
            ' The compras record reader is closed before the variable is reused for the compras
            ' count.
            lector.Close()
            '
            'Añadimos una linea con el total
            consulta = Literales.Leer(41644) & LTabla & Literales.Leer(41671) & LTabla & Literales.Leer(41314) _
               & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(2437)
            ' The count for the compras table uses the same date range and filters as its record
            ' query.
            If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
            If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
            lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
            If lector.Read Then
                ' The count is added to the first pass's count, so Numerico17 reports both passes.
                contador = contador + IIf(IsDBNull(lector(Literales.Leer(38058))), 0, lector(Literales.Leer(38058))) 'total las lineas de albaranes
            End If
            '**************FIN SI ES COMPRAS*******************************************************
        End If
        '
        If tipoVenta = Literales.Leer(13977) Then
            '**************SI ES RECTIFICATIVAS AÑADIMOS ESTAS LINEAS******************************
            LTabla = Literales.Leer(42489)
            ' This is the first of two extra passes for the rectificativa value, on a further
            ' table pair. It runs after the first pass, which for this value has already read the
            ' table chosen in the Select Case.
            LTablaLineas = Literales.Leer(42520)
            ' The record query has the same shape as the first pass's query, including its
            ' date-closing fragment.
            consulta = Literales.Leer(39558) & LTabla & Literales.Leer(39573) & LTabla & Literales.Leer(39708) & LTabla & Literales.Leer(39739) _
               & LTabla & Literales.Leer(39774) & LTabla & Literales.Leer(39811) & LTabla & Literales.Leer(39844) & LTabla & Literales.Leer(39883) _
               & LTabla & Literales.Leer(39912) & LTabla & Literales.Leer(39973) & LTabla & Literales.Leer(40024) & LTabla & Literales.Leer(40085) _
               & LTabla & Literales.Leer(40555) & LTabla & Literales.Leer(40687) & LTabla & Literales.Leer(40734) & LTabla & Literales.Leer(40890) _
               & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(2437)
            If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
            If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
            ' The closing fragment is appended after the filters, as in the earlier passes.
            consulta = consulta & Literales.Leer(42142)
            lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
            '
            While lector.Read
                ' The type is worked out per record and stored in Texto23 of each detail row.
                Dim TipoRectificativaMixto As String = Me.ObtenerTipoOperacion(Me.tipoVenta, CLng(lector(Literales.Leer(37992))))
                '
                consulta = Literales.Leer(41106) & LTablaLineas & Literales.Leer(41121) _
                   & LTablaLineas & Literales.Leer(41164) _
                   & LTablaLineas & Literales.Leer(41197) _
                   & LTablaLineas & Literales.Leer(41234) _
                   & LTablaLineas & Literales.Leer(41279) _
                   & LTablaLineas & Literales.Leer(41314) _
                   & LTablaLineas & Literales.Leer(42224) _
                   & lector(Literales.Leer(37992))
                '
                Dim lectorLineas As DataTableReader = Me.accesoBD.ConsultaBD_DataTableReader(consulta)

                ' This line query leaves out one fragment used by the first two passes and ends
                ' right after the record key with no further condition.
                While lectorLineas.Read 'Si hay lineas en el albaran
                    Dim linea As New DatosListados
                    linea.Fecha3 = lector(Literales.Leer(37960))
                    linea.Texto10 = lector(Literales.Leer(37992))
                    linea.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                    linea.Texto4 = IIf(lector(Literales.Leer(41409)) = Literales.Leer(41422), Literales.Leer(41439), lector(Literales.Leer(41409))) 'Desc cliente
                    linea.Texto3 = Mid(lectorLineas(Literales.Leer(5072)), 1, 120) 'El concepto
                    linea.Numerico2 = lectorLineas(Literales.Leer(41452)) - lectorLineas(Literales.Leer(25951)) 'Sin Iva
                    linea.Numerico3 = lectorLineas(Literales.Leer(25951)) 'iva
                    linea.Numerico4 = lectorLineas(Literales.Leer(41452)) 'total
                    ' The same flag rule as the first pass applies, and the signs stay positive in
                    ' this pass.
                    If lector(Literales.Leer(36630)) = False Then 'No sujeto y simbolo menos
                        linea.Numerico2 = lectorLineas(Literales.Leer(41452))
                        linea.Numerico4 = lectorLineas(Literales.Leer(41452)) + lectorLineas(Literales.Leer(25951))
                    End If
                    ' Rows of this pass get no quantity: Numerico5 is not assigned.
                    linea.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion 1
                    linea.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                    linea.Numerico21 = lector(Literales.Leer(3982)) 'RE
                    linea.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                    linea.Texto20 = IIf(IsDBNull(lector(Literales.Leer(36535))), "", lector(Literales.Leer(36535))) 'Banco o tarjeta
                    linea.Texto21 = IIf(IsDBNull(lector(Literales.Leer(41503))), "", lector(Literales.Leer(41503))) 'Serie/letra
                    linea.Texto22 = IIf(IsDBNull(lector(Literales.Leer(20114))), "", lector(Literales.Leer(20114))) 'observaciones de la cabecera
                    linea.Numerico22 = IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))) 'total factura
                    linea.Texto23 = TipoRectificativaMixto
                    ' LCase makes the comparison case-insensitive against the two literals. A
                    ' match on either one selects the first Texto24 literal, and any other
                    ' modoTrabajo selects the second.
                    If LCase(Me.modoTrabajo) = Literales.Leer(20123) Or LCase(Me.modoTrabajo) = Literales.Leer(20132) Then
                        linea.Texto24 = Literales.Leer(42549)
                    Else
                        linea.Texto24 = Literales.Leer(42562)
                    End If
                    listado.Add(linea)
                    '
                    Select Case lectorLineas(Literales.Leer(38575)) 'Que tipo de imputacion
                        ' These lines add into the same four totals as the earlier passes.
                        Case Literales.Leer(19859)
                            totalAlbaranesServicio = totalAlbaranesServicio + linea.Numerico4 'total albaranes
                        Case Literales.Leer(19911)
                            totalAlbaranesRepuestos = totalAlbaranesRepuestos + linea.Numerico4
                        Case Literales.Leer(38592)
                            totalAlbaranesMixto = totalAlbaranesMixto + linea.Numerico4
                        Case Literales.Leer(41622)
                            totalAlbaranesAdmon = totalAlbaranesAdmon + linea.Numerico4
                    End Select
                    '
                    If Not IsDBNull(lector(Literales.Leer(38664))) Then 'Tiene portes el albaran?
                        ' The portes handling matches the first pass, with one portes row per
                        ' detail line when the record column is non-null and non-zero.
                        If lector(Literales.Leer(38664)) <> 0 Then
                            Dim lineaPortes As New DatosListados
                            lineaPortes.Fecha3 = lector(Literales.Leer(37960))
                            lineaPortes.Texto10 = lector(Literales.Leer(37992))
                            lineaPortes.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                            lineaPortes.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                            ' The base is the raw line amount, reduced by the surcharge column
                            ' only when the flag is True.
                            Dim importeBase As Double = lectorLineas(Literales.Leer(41452))
                            If lector(Literales.Leer(36630)) = True Then importeBase = importeBase - lectorLineas(Literales.Leer(41627)) 'Se le resta el recargo de portes de este registro en caso de que lo lleve
                            Dim importePortes As Double = Me.CalcularImportePortes(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))), importeBase)
                            '
                            lineaPortes.Texto3 = Literales.Leer(38695) & Me.FormatearPorcentaje(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522)))) & Literales.Leer(38661)
                            lineaPortes.Numerico2 = 0 'sin iva
                            lineaPortes.Numerico3 = importePortes 'iva
                            lineaPortes.Numerico4 = importePortes 'total
                            lineaPortes.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                            lineaPortes.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                            lineaPortes.Numerico21 = lector(Literales.Leer(3982)) 'RE
                            lineaPortes.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                            listado.Add(lineaPortes)
                        End If
                    End If
                End While
                ' Only the line reader is closed inside the loop.
                lectorLineas.Close()
                '
                If Not IsDBNull(lector(Literales.Leer(38595))) Then 'Añadimos una linea más con los portes
                    ' A record-level portes row is added after this record's lines when the column
                    ' is non-null and non-zero.
                    If lector(Literales.Leer(38595)) <> 0 Then
                        Dim lineaPortesAlbaran As New DatosListados
                        lineaPortesAlbaran.Fecha3 = lector(Literales.Leer(37960))
                        lineaPortesAlbaran.Texto10 = lector(Literales.Leer(37992))
                        lineaPortesAlbaran.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                        lineaPortesAlbaran.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                        lineaPortesAlbaran.Texto3 = Literales.Leer(38617) & lector(Literales.Leer(38642)) & Literales.Leer(38661)
                        lineaPortesAlbaran.Numerico2 = 0 'sin iva
                        ' The record column is copied unchanged into both the tax and the total.
                        lineaPortesAlbaran.Numerico3 = lector(Literales.Leer(38595)) 'iva
                        lineaPortesAlbaran.Numerico4 = lector(Literales.Leer(38595)) 'total
                        lineaPortesAlbaran.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                        lineaPortesAlbaran.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                        lineaPortesAlbaran.Numerico21 = lector(Literales.Leer(3982)) 'RE
                        lineaPortesAlbaran.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                        listado.Add(lineaPortesAlbaran)
                    End If
                End If
                '
            End While
            '
            'Añadimos una linea con el total
            consulta = Literales.Leer(41644) & LTabla & Literales.Leer(41671) & LTabla & Literales.Leer(41314) _
               & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(2437)
            ' The count query for this table pair repeats its date range and both filters.
            If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
            If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
            lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
            If lector.Read Then
                ' This count is added to contador.
                contador = contador + IIf(IsDBNull(lector(Literales.Leer(38058))), 0, lector(Literales.Leer(38058))) 'total las lineas de albaranes
            End If
            '**************FIN SI ES RECTIFICATIVAS*******************************************************
        End If
        '
        '*******************RECTIFICATIVAS*************************************************
        If tipoVenta = Literales.Leer(13977) Then
            ' This is the second extra pass for the rectificativa value, on one more table pair.
            LTabla = Literales.Leer(39502)
            LTablaLineas = Literales.Leer(39531)
            ' Its record query adds two fragments after the opening ones that none of the other
            ' passes include.
            consulta = Literales.Leer(39558) & LTabla & Literales.Leer(39573) & LTabla & Literales.Leer(39606) & LTabla & Literales.Leer(39649) _
               & LTabla & Literales.Leer(39708) & LTabla & Literales.Leer(39739) _
               & LTabla & Literales.Leer(39774) & LTabla & Literales.Leer(39811) & LTabla & Literales.Leer(39844) & LTabla & Literales.Leer(39883) _
               & LTabla & Literales.Leer(39912) & LTabla & Literales.Leer(39973) & LTabla & Literales.Leer(40024) & LTabla & Literales.Leer(40085) _
               & LTabla & Literales.Leer(40555) & LTabla & Literales.Leer(40687) & LTabla & Literales.Leer(40734) & LTabla & Literales.Leer(40890) _
               & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(2437)
            If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
            If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
            ' The closing fragment is appended after the filters, as in every other record query.
            consulta = consulta & Literales.Leer(42142)
            lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
            '
            While lector.Read
                ' Unlike the other passes, the type is keyed on a second record column rather than
                ' on the key used by the line query.
                Dim TipoRectificativa As String = Me.ObtenerTipoOperacion(Me.tipoVenta, CLng(lector(Literales.Leer(41083))))
                '
                consulta = Literales.Leer(41106) & LTablaLineas & Literales.Leer(41121) _
                   & LTablaLineas & Literales.Leer(41164) _
                   & LTablaLineas & Literales.Leer(41197) _
                   & LTablaLineas & Literales.Leer(41234) _
                   & LTablaLineas & Literales.Leer(41279) _
                   & LTablaLineas & Literales.Leer(41314) _
                   & LTablaLineas & Literales.Leer(41331) _
                   & lector(Literales.Leer(37992))
                '
                Dim lectorLineas As DataTableReader = Me.accesoBD.ConsultaBD_DataTableReader(consulta)

                ' The line query ends in its own fragment before the record key.
                While lectorLineas.Read 'Si hay lineas en el albaran
                    ' The value depends only on the record, yet it is read again for every line. A
                    ' null becomes the default literal, and the default is also the value that
                    ' keeps amounts positive below.
                    Dim TipoRectificativaMixtoServicio As String = IIf(IsDBNull(lector(Literales.Leer(41358))), Literales.Leer(41397), lector(Literales.Leer(41358)))
                    Dim linea As New DatosListados
                    linea.Fecha3 = lector(Literales.Leer(37960))
                    ' Texto10 joins the record key and the second key with a separator literal, so
                    ' these detail rows show both values.
                    linea.Texto10 = lector(Literales.Leer(37992)) & Literales.Leer(41402) & lector(Literales.Leer(41083))
                    linea.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                    linea.Texto4 = IIf(lector(Literales.Leer(41409)) = Literales.Leer(41422), Literales.Leer(41439), lector(Literales.Leer(41409))) 'Desc cliente
                    linea.Texto3 = Mid(lectorLineas(Literales.Leer(5072)), 1, 120) 'El concepto
                    ' A record whose type column is null or equals the default literal keeps the
                    ' usual signs. Any other value negates all three amounts.
                    If TipoRectificativaMixtoServicio = Literales.Leer(41397) Then
                        linea.Numerico2 = lectorLineas(Literales.Leer(41452)) - lectorLineas(Literales.Leer(25951)) 'Sin Iva
                        linea.Numerico3 = lectorLineas(Literales.Leer(25951)) 'iva
                        linea.Numerico4 = lectorLineas(Literales.Leer(41452)) 'total
                        If lector(Literales.Leer(36630)) = False Then 'No sujeto y simbolo menos
                            linea.Numerico2 = lectorLineas(Literales.Leer(41452))
                            linea.Numerico4 = lectorLineas(Literales.Leer(41452)) + lectorLineas(Literales.Leer(25951))
                        End If
                    Else
                        ' In the negated case with the flag True, total 121 and tax 21 give
                        ' Numerico2 -100, Numerico3 -21 and Numerico4 -121.
                        linea.Numerico2 = -(lectorLineas(Literales.Leer(41452)) - lectorLineas(Literales.Leer(25951))) 'Sin Iva
                        linea.Numerico3 = -(lectorLineas(Literales.Leer(25951))) 'iva
                        linea.Numerico4 = -(lectorLineas(Literales.Leer(41452))) 'total
                        ' With the flag False, the False rule is applied and then the signs are
                        ' flipped, giving Numerico2 -121 and Numerico4 -142, with Numerico3 still
                        ' -21.
                        If lector(Literales.Leer(36630)) = False Then 'No sujeto y simbolo menos
                            linea.Numerico2 = -(lectorLineas(Literales.Leer(41452)))
                            linea.Numerico4 = -(lectorLineas(Literales.Leer(41452)) + lectorLineas(Literales.Leer(25951)))
                        End If
                    End If
                    linea.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion 1
                    linea.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                    linea.Numerico21 = lector(Literales.Leer(3982)) 'RE
                    linea.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                    linea.Texto20 = IIf(IsDBNull(lector(Literales.Leer(36535))), "", lector(Literales.Leer(36535))) 'Banco o tarjeta
                    linea.Texto21 = IIf(IsDBNull(lector(Literales.Leer(41503))), "", lector(Literales.Leer(41503))) 'Serie/letra
                    linea.Texto22 = IIf(IsDBNull(lector(Literales.Leer(20114))), "", lector(Literales.Leer(20114))) 'observaciones de la cabecera
                    linea.Numerico22 = IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))) 'total factura
                    linea.Texto23 = TipoRectificativa
                    ' Texto24 is the same fixed literal for every row of this pass, whatever
                    ' tipoVenta or modoTrabajo hold.
                    linea.Texto24 = Literales.Leer(41547)
                    listado.Add(linea)
                    '
                    Select Case lectorLineas(Literales.Leer(38575)) 'Que tipo de imputacion
                        ' Negated Numerico4 values are summed as they are, so these lines lower
                        ' the totals. A total can end up negative if negated lines outweigh the
                        ' others.
                        Case Literales.Leer(19859)
                            totalAlbaranesServicio = totalAlbaranesServicio + linea.Numerico4 'total albaranes
                        Case Literales.Leer(19911)
                            totalAlbaranesRepuestos = totalAlbaranesRepuestos + linea.Numerico4
                        Case Literales.Leer(38592)
                            totalAlbaranesMixto = totalAlbaranesMixto + linea.Numerico4
                        Case Literales.Leer(41622)
                            totalAlbaranesAdmon = totalAlbaranesAdmon + linea.Numerico4
                    End Select
                    '
                    If Not IsDBNull(lector(Literales.Leer(38664))) Then 'Tiene portes el albaran?
                        If lector(Literales.Leer(38664)) <> 0 Then
                            Dim lineaPortes As New DatosListados
                            lineaPortes.Fecha3 = lector(Literales.Leer(37960))
                            ' On this portes row Texto10 holds only the record key, without the
                            ' second key that the detail rows show.
                            lineaPortes.Texto10 = lector(Literales.Leer(37992))
                            lineaPortes.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                            lineaPortes.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                            ' The base comes from the raw line amount, not from the possibly
                            ' negated Numerico4, so the portes amount keeps its computed sign even
                            ' for negated records.
                            Dim importeBase As Double = lectorLineas(Literales.Leer(41452))
                            If lector(Literales.Leer(36630)) = True Then importeBase = importeBase - lectorLineas(Literales.Leer(41627)) 'Se le resta el recargo de portes de este registro en caso de que lo lleve
                            Dim importePortes As Double = Me.CalcularImportePortes(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522))), importeBase)
                            '
                            lineaPortes.Texto3 = Literales.Leer(38695) & Me.FormatearPorcentaje(IIf(IsDBNull(lectorLineas(Literales.Leer(41522))), 0, lectorLineas(Literales.Leer(41522)))) & Literales.Leer(38661)
                            ' As in the other passes, the portes amount sits in the tax column
                            ' with a zero net, and the row adds to no total.
                            lineaPortes.Numerico2 = 0 'sin iva
                            lineaPortes.Numerico3 = importePortes 'iva
                            lineaPortes.Numerico4 = importePortes 'total
                            lineaPortes.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                            lineaPortes.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                            lineaPortes.Numerico21 = lector(Literales.Leer(3982)) 'RE
                            lineaPortes.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                            listado.Add(lineaPortes)
                        End If
                    End If
                End While
                ' The line reader is closed before the next record of this pass is read.
                lectorLineas.Close()
                '
                If Not IsDBNull(lector(Literales.Leer(38595))) Then 'Añadimos una linea más con los portes
                    ' A record-level portes row is added for a non-null, non-zero value, after the
                    ' record's lines.
                    If lector(Literales.Leer(38595)) <> 0 Then
                        Dim lineaPortesAlbaran As New DatosListados
                        lineaPortesAlbaran.Fecha3 = lector(Literales.Leer(37960))
                        lineaPortesAlbaran.Texto10 = lector(Literales.Leer(37992))
                        lineaPortesAlbaran.Texto2 = IIf(IsDBNull(lector(Literales.Leer(38018))), Literales.Leer(3947), lector(Literales.Leer(38018))) 'la cuenta del cliente
                        lineaPortesAlbaran.Texto4 = lector(Literales.Leer(41409)) 'Desc cliente
                        lineaPortesAlbaran.Texto3 = Literales.Leer(38617) & lector(Literales.Leer(38642)) & Literales.Leer(38661)
                        lineaPortesAlbaran.Numerico2 = 0 'sin iva
                        ' The value is taken from the record column unchanged, and it is not
                        ' negated for records whose detail rows were.
                        lineaPortesAlbaran.Numerico3 = lector(Literales.Leer(38595)) 'iva
                        lineaPortesAlbaran.Numerico4 = lector(Literales.Leer(38595)) 'total
                        lineaPortesAlbaran.Texto5 = IIf(IsDBNull(lector(Literales.Leer(38120))), "", lector(Literales.Leer(38120))) 'la observacion
                        lineaPortesAlbaran.Numerico20 = lector(Literales.Leer(41465)) 'IVA
                        lineaPortesAlbaran.Numerico21 = lector(Literales.Leer(3982)) 'RE
                        lineaPortesAlbaran.Texto6 = IIf(IsDBNull(lector(Literales.Leer(41480))), "", lector(Literales.Leer(41480))) 'serie y numero 
                        listado.Add(lineaPortesAlbaran)
                    End If
                End If
                '
            End While
            '
            'Añadimos una linea con el total
            consulta = Literales.Leer(41644) & LTabla & Literales.Leer(41671) & LTabla & Literales.Leer(41314) _
               & LTabla & Literales.Leer(40925) & Format(desde, Me.formatoFecha) & Literales.Leer(2422) & Format(hasta, Me.formatoFecha) & Literales.Leer(2437)
            ' The count for this table pair repeats its date range and filters.
            If Me.reemplazarTablaFiltro Then consulta = consulta.Replace(LTabla & Literales.Leer(40958), Literales.Leer(40989) & LTabla & Literales.Leer(41016))
            If Me.idFiltro > -1 Then consulta = consulta & Literales.Leer(41049) & LTabla & Literales.Leer(41060) & Me.idFiltro
            lector = Me.accesoBD.ConsultaBD_DataTableReader(consulta)
            If lector.Read Then
                ' This count is added to contador, which then holds the sum over every pass that
                ' ran.
                contador = contador + IIf(IsDBNull(lector(Literales.Leer(38058))), 0, lector(Literales.Leer(38058))) 'total las lineas de albaranes
            End If
            '**************FIN SI ES RECTIFICATIVAS*******************************************************
        End If
        '
        For Each datos As DatosListados In listado
            ' Every row gets the same heading texts, the title and the date range. The totals are
            ' only final at this point, which is why they are written after all passes.
            datos.Texto35 = Me.textoCabecera35
            datos.Texto34 = Me.textoCabecera34
            datos.Texto33 = Me.textoCabecera33
            ' Texto30 takes LTitulo as it was settled before the first pass, either from the
            ' Select Case or from TituloListado.
            datos.Texto30 = LTitulo
            datos.Texto31 = Me.textoCabecera31
            ' ToShortDateString formats with the short date pattern of the current culture,
            ' independent of formatoFecha.
            datos.Texto36 = desde.ToShortDateString
            datos.Texto37 = hasta.ToShortDateString
            '
            datos.Numerico13 = totalAlbaranesRepuestos
            ' Each row carries the grand totals over all passes, not a running value. When listado
            ' is empty this loop does nothing, and no row carries them.
            datos.Numerico14 = totalAlbaranesServicio
            datos.Numerico9 = totalAlbaranesMixto
            datos.Numerico19 = totalAlbaranesAdmon
            ' contador comes from the count queries, not from listado.Count.
            datos.Numerico17 = contador
        Next
        '
        Me.listaResultado = listado
    End Sub

End Class
