' Draws a single sales document onto the page surface of a print event, top to bottom: logo and
' company header, document number, date and customer block, column header and item lines, totals
' and payments, an optional tax breakdown, footer or observations, and then optional
' data-protection text, QR code, barcode and feed lines. One cursor pair, posX and posY, carries
' the layout through the whole method, and each drawn line moves posY down by interLinea.
' interLinea is chosen from the body font size before anything is drawn, so font setup has to stay
' first. Input comes from class fields set before printing (NumVentaPD, tablaPD, entregaPD,
' cambioPD, imagenPD, numCaracteresPD and others) and from several _database queries read through
' DataTableReader. The configuration row is read before the totals section because it supplies the
' labels and flags that section uses.
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Lookups
Imports ThoughtWorks.QRCode.Codec

Partial Public Class Imprimir

    ''' <summary>
    ''' Page handler that renders the whole document in one pass. e.HasMorePages is never set here,
    ''' so it keeps its default and printing ends after this call however long the content is.
    ''' </summary>
    Private Sub pd_PrintPD(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        ' Starting values only. posX is replaced before the first header line. posY keeps this
        ' value only when no logo is drawn. The font name and both sizes are overwritten a few
        ' lines below.
        Dim posX As Single = NumericConstants.GetSingle(26368)
        Dim posY As Single = NumericConstants.GetSingle(26372)
        Dim interLinea As Integer = NumericConstants.GetInt32(26376)
        Dim tipoLetra As String = StringTable.GetString(9733)
        Dim tamLetraTitulo As Single = NumericConstants.GetSingle(26380)
        Dim tamLetraCuerpo As Single = NumericConstants.GetSingle(26384)

        'establecemos el tamaño de la letra del cuerpo y del titulo
        tipoLetra = Me.obtenerTipoLetra()

        ' The configured title size is divided by a fixed divisor before it becomes a Font size,
        ' so the stored setting is not the point size itself. The body size below is scaled the
        ' same way with its own divisor.
        tamLetraTitulo = Convert.ToSingle(Me.obtenerTamLetraTitulo())
        tamLetraTitulo = tamLetraTitulo / NumericConstants.GetSingle(26388)
        tamLetraTitulo = Convert.ToSingle(tamLetraTitulo)

        tamLetraCuerpo = Convert.ToSingle(Me.obtenerTamLetraCuerpo())
        tamLetraCuerpo = tamLetraCuerpo / NumericConstants.GetSingle(26392)
        tamLetraCuerpo = Convert.ToSingle(tamLetraCuerpo)

        ' fuenteCuerpo is the plain body font used for most lines. fTitulo and fCuerpo carry
        ' styles read from constants: fTitulo is used for the first header line, and fCuerpo for
        ' the column header, some dash rules, the grand total and the linked-invoice line. All
        ' three are disposed at the end of the method.
        Dim fuenteCuerpo As New Font(tipoLetra, tamLetraCuerpo)
        Dim fTitulo As New Font(tipoLetra, tamLetraTitulo, CType(NumericConstants.GetInt32(26396), FontStyle))
        Dim fCuerpo As New Font(tipoLetra, tamLetraCuerpo, CType(NumericConstants.GetInt32(26400), FontStyle))

        ' This alignment takes effect only in DrawString calls that pass DrawFormat, which are the
        ' header and footer lines. Item and total lines are drawn without it, starting at posX.
        Dim DrawFormat As New StringFormat
        DrawFormat.Alignment = CType(NumericConstants.GetInt32(26404), StringAlignment)

        ' The line step is picked by body font size ranges, checked in order, so the first range
        ' that matches wins. A size that falls between the bounds of adjacent branches matches
        ' none of them and keeps the initial interLinea. Every later vertical advance uses the
        ' chosen value.
        If tamLetraCuerpo <= NumericConstants.GetSingle(26408) Then
            interLinea = NumericConstants.GetInt32(26416)
        ElseIf tamLetraCuerpo > NumericConstants.GetSingle(26420) And tamLetraCuerpo <= NumericConstants.GetSingle(26424) Then
            interLinea = NumericConstants.GetInt32(26432)
        ElseIf tamLetraCuerpo > NumericConstants.GetSingle(26436) And tamLetraCuerpo <= NumericConstants.GetSingle(26440) Then
            interLinea = NumericConstants.GetInt32(26448)
        ElseIf tamLetraCuerpo > NumericConstants.GetSingle(26452) Then
            interLinea = NumericConstants.GetInt32(26456)
        End If

        ' numCaracteresPD is a class field and is reduced here, not assigned, by an amount that
        ' depends on whether the selected font is one particular name. Every truncation, dash
        ' line, right alignment and wrap later in this method works with the reduced width.
        If tipoLetra = StringTable.GetString(6290) Then
            numCaracteresPD -= NumericConstants.GetInt32(26468)
        Else
            numCaracteresPD -= NumericConstants.GetInt32(26472)
        End If

        '----------------------------------------------

        Dim linea As String = ""
        Dim texto2 As String = ""

        ' Only the first row of this header query is used. If it returns no row, the logo, company
        ' header, number, date and customer block are all skipped, and posY stays at its initial
        ' value for the item section.
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(38858))
        If dr.Read() Then

            ' anchoImagen and altoImagen are class fields divided in place, so the stored size is
            ' what gets scaled. The x position subtracts part of the image width from part of the
            ' printable width. The header text then starts below the image, at its height plus a
            ' gap.
            If IsNothing(imagenPD) = False Then
                anchoImagen = CInt(anchoImagen / NumericConstants.GetDouble(26480))
                altoImagen = CInt(altoImagen / NumericConstants.GetDouble(26488))

                Dim xImagen As Single
                xImagen = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(26496) - anchoImagen / NumericConstants.GetDouble(26500)
                e.Graphics.DrawImage(imagenPD, xImagen, NumericConstants.GetSingle(26508), anchoImagen, altoImagen)

                posY = altoImagen + NumericConstants.GetInt32(26512)
            End If

            ' posX here is taken from the printable width so that, together with DrawFormat's
            ' alignment, the header lines sit relative to the page width rather than the left
            ' edge.
            posX = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(26516)

            ' Header fields all follow one pattern: read the column, turn DBNull into "", pass it
            ' through AddTextoOnOffNuevo, and draw only when the result is non-empty. This first
            ' field uses the title font and does not advance posY, so it prints at the position
            ' set above.
            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(36888))) = True, "", dr(StringTable.GetString(36888))))
            If texto2 <> "" Then e.Graphics.DrawString(texto2, fTitulo, Brushes.Black, posX, posY, DrawFormat)

            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(24985))) = True, "", dr(StringTable.GetString(24985))))
            If texto2 <> "" Then

                ' This step is the title font size plus a gap, not interLinea, because the line
                ' above may have used the larger title font. Note that posY advances only when a
                ' field prints, so an empty column leaves no blank line.
                posY = posY + (tamLetraTitulo + NumericConstants.GetDouble(26536))
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            End If

            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(25004))) = True, "", dr(StringTable.GetString(25004))))
            If texto2 <> "" Then

                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            End If

            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(25042))) = True, "", dr(StringTable.GetString(25042))))
            If texto2 <> "" Then

                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            End If

            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(25108))) = True, "", dr(StringTable.GetString(25108))))
            If texto2 <> "" Then

                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            End If

            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(36685))) = True, "", dr(StringTable.GetString(36685))))
            If texto2 <> "" Then

                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            End If

            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(25122))) = True, "", dr(StringTable.GetString(25122))))
            If texto2 <> "" Then

                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            End If

            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(36692))) = True, "", dr(StringTable.GetString(36692))))
            If texto2 <> "" Then

                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            End If

            ' Whether this extra header field prints depends on the uppercased connection string
            ' containing a fixed marker. The database connection in use decides it, not the
            ' document data.
            If UCase(_database.conexion.ConnectionString).Contains(StringTable.GetString(34533)) Then

                texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(36928))) = True, "", dr(StringTable.GetString(36928))))
                If texto2 <> "" Then

                    posY = posY + interLinea
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

                End If

            End If

            ' Defaults for the number/date/customer block. They are used as they stand when there
            ' is no document number or when the document query returns no row. In that case
            ' fechaFac is the current time in a fixed format.
            Dim fechaFac As String = Date.Now.ToString(StringTable.GetString(44996))
            Dim fechaVenta As String = StringTable.GetString(45029)
            Dim textoNumero As String = StringTable.GetString(45056)
            Dim textoNombre As String = StringTable.GetString(45099)
            Dim textoApellidos As String = StringTable.GetString(31684)
            Dim textoLocalidad As String = StringTable.GetString(45120)
            Dim textoProvincia As String = StringTable.GetString(45195)
            ' These two flags decide which customer block is printed further down. They start from
            ' constants and can be switched on only by the document query branches below.
            Dim esFactura As Boolean = NumericConstants.GetInt32(26600) <> 0
            Dim esTicketFactura As Boolean = NumericConstants.GetInt32(26604) <> 0

            ' NumVentaPD is a string. CDbl converts it and throws for text that is not numeric.
            ' Only a number above the threshold leads to a document lookup.
            If CDbl(NumVentaPD) > NumericConstants.GetDouble(26608) Then

                ' The query is assembled from fixed fragments, with tablaPD placed between them
                ' several times and NumVentaPD appended last. Array slots are addressed by
                ' constant indexes, so the fragment order must match those indexes.
                Dim partesConsulta As String() = StringArrayFactory.Create(NumericConstants.GetInt32(26616))
                partesConsulta(NumericConstants.GetInt32(26620)) = StringTable.GetString(45248)
                partesConsulta(NumericConstants.GetInt32(26624)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26628)) = StringTable.GetString(45263)
                partesConsulta(NumericConstants.GetInt32(26632)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26636)) = StringTable.GetString(45296)
                partesConsulta(NumericConstants.GetInt32(26640)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26644)) = StringTable.GetString(45327)
                partesConsulta(NumericConstants.GetInt32(26648)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26652)) = StringTable.GetString(45362)
                partesConsulta(NumericConstants.GetInt32(26656)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26660)) = StringTable.GetString(45916)
                partesConsulta(NumericConstants.GetInt32(26664)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26668)) = StringTable.GetString(45963)
                partesConsulta(NumericConstants.GetInt32(26672)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26676)) = StringTable.GetString(46042)
                partesConsulta(NumericConstants.GetInt32(26680)) = tablaPD
                partesConsulta(NumericConstants.GetInt32(26684)) = StringTable.GetString(46085)
                partesConsulta(NumericConstants.GetInt32(26688)) = NumVentaPD
                Dim consultaPdf As String = String.Concat(partesConsulta)

                Dim drPdf As DataTableReader = _database.ConsultaBD_DataTableReader(consultaPdf)
                If drPdf.Read() Then

                    ' A reprint shows only the stored document date in a fixed format. A first
                    ' print appends a separator and the current time, so the ticket records when
                    ' it was actually printed.
                    If esReimpresionPD Then
                        fechaFac = Format(IIf(IsDBNull(drPdf(StringTable.GetString(46102))) = True, "", drPdf(StringTable.GetString(46102))), StringTable.GetString(46113))
                    Else
                        fechaFac = String.Concat(Format(IIf(IsDBNull(drPdf(StringTable.GetString(46102))) = True, "", drPdf(StringTable.GetString(46102))), StringTable.GetString(46113)), StringTable.GetString(4697), Date.Now.ToString(StringTable.GetString(46130)))
                    End If

                    ' The sale-date text is a second column when a numeric column is above a
                    ' threshold, and a fixed text otherwise. Its value is appended to the date
                    ' label printed after the number line.
                    fechaVenta = IIf(drPdf(StringTable.GetString(37128)) > NumericConstants.GetInt32(26692), drPdf(StringTable.GetString(46141)), StringTable.GetString(46164))

                    ' Two ways to get customer data. Under esEcuador or esRepDom, a specific
                    ' column value turns on the ticket-invoice block, with fixed fallback texts
                    ' for number and name. Otherwise, a column value above a threshold turns on
                    ' the full invoice block, whose name falls back to "". The first branch wins
                    ' even when the second condition also holds.
                    If (esEcuador() Or esRepDom()) And drPdf(StringTable.GetString(37145)) = NumericConstants.GetInt32(26700) Then
                        esTicketFactura = NumericConstants.GetInt32(26708) <> 0
                        textoNumero = IIf(IsDBNull(drPdf(StringTable.GetString(46181))) = True,
                                          StringTable.GetString(46202),
                                          drPdf(StringTable.GetString(46181)))
                        textoNombre = IIf(IsDBNull(drPdf(StringTable.GetString(25115))) = True,
                                          StringTable.GetString(46235),
                                          drPdf(StringTable.GetString(25115)))
                        textoApellidos = IIf(IsDBNull(drPdf(StringTable.GetString(25139))) = True,
                                             "",
                                             drPdf(StringTable.GetString(25139)))
                        textoLocalidad = IIf(IsDBNull(drPdf(StringTable.GetString(46262))) = True,
                                             "",
                                             drPdf(StringTable.GetString(46262)))
                        textoProvincia = IIf(IsDBNull(drPdf(StringTable.GetString(46291))) = True,
                                             "",
                                             drPdf(StringTable.GetString(46291)))
                    ElseIf drPdf(StringTable.GetString(37145)) > NumericConstants.GetInt32(26712) Then
                        esFactura = NumericConstants.GetInt32(26720) <> 0
                        textoNumero = IIf(IsDBNull(drPdf(StringTable.GetString(46181))) = True,
                                          StringTable.GetString(46320),
                                          drPdf(StringTable.GetString(46181)))
                        textoNombre = IIf(IsDBNull(drPdf(StringTable.GetString(25115))) = True,
                                          "",
                                          drPdf(StringTable.GetString(25115)))
                        textoApellidos = IIf(IsDBNull(drPdf(StringTable.GetString(25139))) = True,
                                             "",
                                             drPdf(StringTable.GetString(25139)))
                        textoLocalidad = IIf(IsDBNull(drPdf(StringTable.GetString(46262))) = True,
                                             "",
                                             drPdf(StringTable.GetString(46262)))
                        textoProvincia = IIf(IsDBNull(drPdf(StringTable.GetString(46291))) = True,
                                             "",
                                             drPdf(StringTable.GetString(46291)))
                    End If

                End If

            End If

            ' The document type label starts from a configuration column and is then overridden,
            ' using a case-insensitive match on tablaPD, for four known tables. For one of them
            ' the label also depends on paisEmp matching one of two values.
            Dim tipo As String = IIf(IsDBNull(dr(StringTable.GetString(37109))) = True, "", dr(StringTable.GetString(37109)))

            If LCase(tablaPD) = StringTable.GetString(44780) Then
                tipo = StringTable.GetString(46337)
            ElseIf LCase(tablaPD) = StringTable.GetString(44751) Then
                tipo = StringTable.GetString(46354)
            ElseIf LCase(tablaPD) = StringTable.GetString(49109) Then
                tipo = StringTable.GetString(49152)
            ElseIf LCase(tablaPD) = StringTable.GetString(44813) Then
                If LCase(paisEmp) = StringTable.GetString(46381) Or
                    LCase(paisEmp) = StringTable.GetString(46390) Then
                    tipo = StringTable.GetString(46401)
                Else
                    tipo = StringTable.GetString(46416)
                End If
            End If

            ' From here on, lines are left-positioned at this fixed x and drawn without
            ' DrawFormat.
            posX = NumericConstants.GetSingle(26772)
            ' Under esRepDom, an extra row keyed by NumVentaPD is read. A non-null status column
            ' is mapped to one of four labels, and any other value keeps the label chosen above.
            ' Number and date then go on two separate lines. Without that row, or outside
            ' esRepDom, they share one line joined by a separator.
            If esRepDom() Then

                Dim drRespuesta As DataTableReader =
                    _database.ConsultaBD_DataTableReader(String.Concat(StringTable.GetString(49181), NumVentaPD))

                If drRespuesta.Read() Then
                    If IsDBNull(drRespuesta(StringTable.GetString(3224))) = False Then
                        Select Case drRespuesta(StringTable.GetString(3224))
                            Case NumericConstants.GetInt32(26780)
                                tipo = StringTable.GetString(49280)
                            Case NumericConstants.GetInt32(26788)
                                tipo = StringTable.GetString(49311)
                            Case NumericConstants.GetInt32(26796)
                                tipo = StringTable.GetString(49340)
                            Case NumericConstants.GetInt32(26804)
                                tipo = StringTable.GetString(49371)
                        End Select
                    End If

                    ' The printed number falls back to NumVentaPD itself when the response row has
                    ' no value in this column.
                    Dim numVenImpr As String = IIf(IsDBNull(drRespuesta(StringTable.GetString(49390))) = True, NumVentaPD, drRespuesta(StringTable.GetString(49390)))

                    texto2 = AddTextoOnOffNuevo(String.Concat(tipo, numVenImpr))
                    posY = posY + NumericConstants.GetSingle(26812)
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                    texto2 = AddTextoOnOffNuevo(String.Concat(StringTable.GetString(49397), fechaFac))
                    posY = posY + interLinea
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                Else
                    ' Fallback layout used when the response row is missing: type, number and date
                    ' on one line. It is the same as the non-esRepDom branch below, with its own
                    ' vertical gap.
                    texto2 = String.Concat(AddTextoOnOffNuevo(String.Concat(tipo, NumVentaPD)), StringTable.GetString(4697), AddTextoOnOffNuevo(fechaFac))
                    posY = posY + NumericConstants.GetSingle(26816)
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                End If

                ' drRespuesta is closed on both paths because the Close sits after the If and
                ' Else.
                drRespuesta.Close()

            Else
                texto2 = String.Concat(AddTextoOnOffNuevo(String.Concat(tipo, NumVentaPD)), StringTable.GetString(4697), AddTextoOnOffNuevo(fechaFac))
                posY = posY + NumericConstants.GetSingle(26820)
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
            End If

            posX = NumericConstants.GetSingle(26824)
            posY = posY + interLinea
            ' Date line: a configured label column followed by fechaVenta, which is either the
            ' document's stored value or the fixed text chosen above.
            texto2 = AddTextoOnOffNuevo(IIf(IsDBNull(dr(StringTable.GetString(11884))) = True, "", dr(StringTable.GetString(11884))) & fechaVenta)
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

            ' Full invoice block: number, name plus separator and surname, locality, and province.
            ' Each piece joins a label column with the value found in the document query. Number,
            ' name and province keep numCaracteresPD characters when longer; for example, with a
            ' width of 32, a 40-character name line is cut to 32 characters.
            If esFactura Then

                Dim strCPONUMERO As String = IIf(IsDBNull(dr(StringTable.GetString(46431))) = True, "", dr(StringTable.GetString(46431))) & textoNumero
                If strCPONUMERO.Length > numCaracteresPD Then
                    strCPONUMERO = strCPONUMERO.Substring(NumericConstants.GetInt32(26828), numCaracteresPD)
                End If

                texto2 = AddTextoOnOffNuevo(strCPONUMERO)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                Dim strCCANOMBTAR As String = IIf(IsDBNull(dr(StringTable.GetString(46446))) = True, "", dr(StringTable.GetString(46446))) &
                    textoNombre &
                    StringTable.GetString(46467) &
                    IIf(IsDBNull(dr(StringTable.GetString(38907))) = True, "", dr(StringTable.GetString(38907))) &
                    textoApellidos
                If strCCANOMBTAR.Length > numCaracteresPD Then
                    strCCANOMBTAR = strCCANOMBTAR.Substring(NumericConstants.GetInt32(26832), numCaracteresPD)
                End If

                texto2 = AddTextoOnOffNuevo(strCCANOMBTAR)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                Dim strCCALOCALIDAD As String = IIf(IsDBNull(dr(StringTable.GetString(46474))) = True, "", dr(StringTable.GetString(46474))) & textoLocalidad

                texto2 = AddTextoOnOffNuevo(strCCALOCALIDAD)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                Dim strCCAPROVINCIA As String = IIf(IsDBNull(dr(StringTable.GetString(46495))) = True, "", dr(StringTable.GetString(46495))) & textoProvincia
                If strCCAPROVINCIA.Length > numCaracteresPD Then
                    strCCAPROVINCIA = strCCAPROVINCIA.Substring(NumericConstants.GetInt32(26836), numCaracteresPD)
                End If

                texto2 = AddTextoOnOffNuevo(strCCAPROVINCIA)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

            ElseIf esTicketFactura Then

                ' The ticket-invoice block is shorter: only number and name, each cut to
                ' numCaracteresPD characters like the full invoice block.
                Dim strCPONUMERO As String = IIf(IsDBNull(dr(StringTable.GetString(46431))) = True, "", dr(StringTable.GetString(46431))) & textoNumero
                If strCPONUMERO.Length > numCaracteresPD Then
                    strCPONUMERO = strCPONUMERO.Substring(NumericConstants.GetInt32(26840), numCaracteresPD)
                End If

                texto2 = AddTextoOnOffNuevo(strCPONUMERO)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                Dim strCCANOMBTAR As String = IIf(IsDBNull(dr(StringTable.GetString(46446))) = True, "", dr(StringTable.GetString(46446))) & textoNombre
                If strCCANOMBTAR.Length > numCaracteresPD Then
                    strCCANOMBTAR = strCCANOMBTAR.Substring(NumericConstants.GetInt32(26844), numCaracteresPD)
                End If

                texto2 = AddTextoOnOffNuevo(strCCANOMBTAR)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

            End If

            ' One blank step separates the header block from the item column header.
            posY = posY + interLinea

            ' dr is closed here, and the same variable is later reused for the detail query.
            dr.Close()

        End If

        ' Defaults for the detail table, its query fragment and its order column. Unlike the LCase
        ' tests above, these comparisons with tablaPD are case-sensitive, so a name that differs
        ' only in case keeps the defaults.
        Dim tdVenta As String = StringTable.GetString(44718)
        Dim qTDVenta As String = StringTable.GetString(10627)
        Dim orderTDVenta As String = StringTable.GetString(46528)

        If tablaPD = StringTable.GetString(44751) Then
            tdVenta = StringTable.GetString(44751)
            qTDVenta = StringTable.GetString(46551)
            orderTDVenta = StringTable.GetString(46578)

        ElseIf tablaPD = StringTable.GetString(49109) Then
            tdVenta = StringTable.GetString(49109)
            qTDVenta = StringTable.GetString(49410)
            orderTDVenta = StringTable.GetString(46578)

        ElseIf tablaPD = StringTable.GetString(44780) Then
            tdVenta = StringTable.GetString(44780)
            qTDVenta = StringTable.GetString(46597)
            orderTDVenta = StringTable.GetString(11087)

        ElseIf tablaPD = StringTable.GetString(44813) Then
            tdVenta = StringTable.GetString(44813)
            qTDVenta = StringTable.GetString(10658)
            orderTDVenta = StringTable.GetString(11087)

        End If

        texto2 = StringTable.GetString(46628)

        ' Fallback flags and labels, used when the configuration row below is missing. In that
        ' case the column header line and its dash rule are not drawn either.
        Dim desglosarIva As Boolean = NumericConstants.GetInt32(26892) <> 0
        Dim mostrarBaseIva As Boolean = NumericConstants.GetInt32(26896) <> 0
        Dim textoIva As String = ""
        Dim textoTotal As String = ""
        Dim textoEntregado As String = ""
        Dim textoCambio As String = ""
        Dim importeEnLetras As Boolean = NumericConstants.GetInt32(26900) <> 0
        Dim desglose As Boolean = NumericConstants.GetInt32(26904) <> 0
        Dim textoDesglose As String = ""
        Dim textoBase As String = ""
        Dim textoFormaPago As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim lineasFinales As Integer = NumericConstants.GetInt32(26908)
        Dim imprimirCodBarras As Boolean = NumericConstants.GetInt32(26912) <> 0
        Dim conDesc As Boolean = NumericConstants.GetInt32(26916) <> 0
        ' PrecioUnit is a class field reset on every print. It is switched on only when a
        ' configuration column has a given value and the reduced line width reaches a minimum, so
        ' narrow tickets do not get the unit-price column.
        PrecioUnit = NumericConstants.GetInt32(26920) <> 0

        Dim drConfig As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(38858))
        If drConfig.Read() Then

            ' Configuration values are assigned straight from late-bound column values, with
            ' implicit conversion to each variable's type.
            desglosarIva = drConfig(StringTable.GetString(46635))
            mostrarBaseIva = drConfig(StringTable.GetString(46654))
            textoIva = drConfig(StringTable.GetString(37533))
            textoTotal = drConfig(StringTable.GetString(46685))
            textoEntregado = drConfig(StringTable.GetString(31097))
            textoCambio = drConfig(StringTable.GetString(37488))
            importeEnLetras = drConfig(StringTable.GetString(46706))
            If drConfig(StringTable.GetString(37235)) = NumericConstants.GetInt32(26928) And numCaracteresPD >= NumericConstants.GetInt32(26936) Then
                PrecioUnit = NumericConstants.GetInt32(26944) <> 0
            End If
            desglose = drConfig(StringTable.GetString(46743))
            textoDesglose = drConfig(StringTable.GetString(37501))
            textoBase = drConfig(StringTable.GetString(37524))
            textoFormaPago = drConfig(StringTable.GetString(46778))
            textoPie2 = drConfig(StringTable.GetString(46797))
            textoPie1 = drConfig(StringTable.GetString(46812))
            textoPie3 = drConfig(StringTable.GetString(46849))
            lineasFinales = drConfig(StringTable.GetString(46880))
            imprimirCodBarras = drConfig(StringTable.GetString(37013))
            conDesc = drConfig(StringTable.GetString(37058))

            ' Column header row, built by the same LineaDetallesNuevo used for item lines, so
            ' headers and values line up. The description label gets a leading separator, and the
            ' row is followed by a dash rule as wide as numCaracteresPD.
            texto2 = LineaDetallesNuevo(conDesc,
                                        numCaracteresPD,
                                        drConfig(StringTable.GetString(11954)),
                                        StringTable.GetString(4697) & drConfig(StringTable.GetString(37399)),
                                        drConfig(StringTable.GetString(46911)),
                                        drConfig(StringTable.GetString(37441)),
                                        PrecioUnit)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fCuerpo, Brushes.Black, posX, posY)

            posY = posY + interLinea
            texto2 = CrearGuiones(numCaracteresPD)
            e.Graphics.DrawString(texto2, fCuerpo, Brushes.Black, posX, posY)

            drConfig.Close()
        End If

        '----------------------------------------------

        'imprimimos los detalles

        Dim impValeDescuento As Double = NumericConstants.GetDouble(26948)
        ' Totals start as constants and fixed texts. They keep these values when there is no
        ' document number or no totals row, and they print as they are in that case.
        Dim impValeRegalo As Double = NumericConstants.GetDouble(26956)
        Dim baseImponible As String = StringTable.GetString(46930)
        Dim cuotaIva As String = StringTable.GetString(46949)
        Dim importeRE As String = ""
        Dim total As String = StringTable.GetString(46930)
        Dim formaPago As String = StringTable.GetString(46962)
        Dim lineaDesgl As String = ""
        Dim sumaBase As Double = NumericConstants.GetDouble(26964)
        Dim sumaIva As Double = NumericConstants.GetDouble(26972)
        Dim ivaIncluido As Boolean = NumericConstants.GetInt32(26980) <> 0
        Dim tipoAbono As String = ""

        ' With a document number, this section gathers, in order, the credit type (for the two
        ' credit-type tables only), the amounts paid with gift and discount vouchers, the payment
        ' method, and then the detail rows.
        If CDbl(NumVentaPD) > NumericConstants.GetDouble(26984) Then

            If LCase(tdVenta) = StringTable.GetString(44751) Or
                LCase(tdVenta) = StringTable.GetString(49109) Then
                tipoAbono = ObtenerTipoAbono(CLng(NumVentaPD), tdVenta)
            End If

            impValeRegalo = ObtenerImportePagadoEnValeTarjetaRegalo(tablaPD, CLng(NumVentaPD))
            impValeDescuento = ObtenerImportePagadoEnValeDescuento(tablaPD, CLng(NumVentaPD))
            formaPago = obtenerFormaPago(CLng(NumVentaPD))

            ' The detail query alternates fixed fragments with the detail query fragment, the
            ' table name and the order column, and ends with NumVentaPD. Slot indexes come from
            ' constants, so fragment order depends on them.
            Dim partesDetalle As String() = StringArrayFactory.Create(NumericConstants.GetInt32(27008))
            partesDetalle(NumericConstants.GetInt32(27012)) = StringTable.GetString(46977)
            partesDetalle(NumericConstants.GetInt32(27016)) = qTDVenta
            partesDetalle(NumericConstants.GetInt32(27020)) = StringTable.GetString(47006)
            partesDetalle(NumericConstants.GetInt32(27024)) = qTDVenta
            partesDetalle(NumericConstants.GetInt32(27028)) = StringTable.GetString(47029)
            partesDetalle(NumericConstants.GetInt32(27032)) = qTDVenta
            partesDetalle(NumericConstants.GetInt32(27036)) = StringTable.GetString(47239)
            partesDetalle(NumericConstants.GetInt32(27040)) = tdVenta
            partesDetalle(NumericConstants.GetInt32(27044)) = StringTable.GetString(47264)
            partesDetalle(NumericConstants.GetInt32(27048)) = qTDVenta
            partesDetalle(NumericConstants.GetInt32(27052)) = StringTable.GetString(10583)
            partesDetalle(NumericConstants.GetInt32(27056)) = orderTDVenta
            partesDetalle(NumericConstants.GetInt32(27060)) = StringTable.GetString(47273)
            partesDetalle(NumericConstants.GetInt32(27064)) = tdVenta
            partesDetalle(NumericConstants.GetInt32(27068)) = StringTable.GetString(47280)
            partesDetalle(NumericConstants.GetInt32(27072)) = orderTDVenta
            partesDetalle(NumericConstants.GetInt32(27076)) = StringTable.GetString(47273)
            partesDetalle(NumericConstants.GetInt32(27080)) = NumVentaPD
            Dim consultaDetalle As String = String.Concat(partesDetalle)

            dr = _database.ConsultaBD_DataTableReader(consultaDetalle)
            While dr.Read()

                ' Price, quantity and amount are read through CDbl. The tax-included flag of the
                ' last row read is kept in ivaIncluido after the loop, and later totals code
                ' checks it.
                Dim importeLinea As Double = CDbl(dr(StringTable.GetString(11074)))
                Dim precioLinea As Double = CDbl(dr(StringTable.GetString(47311)))
                Dim descripcion As String = dr(StringTable.GetString(37399))
                Dim cantidad As Double = CDbl(dr(StringTable.GetString(11044)))
                ivaIncluido = dr(StringTable.GetString(47340))

                ' sumaBase adds price times quantity before any sign change. For example, a line
                ' priced 2.50 with quantity 4 adds 10.00. sumaIva adds the tax that
                ' ObtenerValorImpuesto works out from the tax-included flag, that line gross and
                ' the rate column.
                sumaBase += precioLinea * cantidad
                sumaIva += ObtenerValorImpuesto(ivaIncluido, precioLinea * cantidad, CDbl(dr(StringTable.GetString(47373))))

                If LCase(tdVenta) = StringTable.GetString(44751) Or
                    LCase(tdVenta) = StringTable.GetString(49109) Then
                    ' For the credit type that matches this fixed value, the line amount, price
                    ' and quantity are forced negative with -Abs. They print negative whether the
                    ' database stores them as positive or negative.
                    If tipoAbono = StringTable.GetString(49451) Then
                        importeLinea = -Math.Abs(importeLinea)
                        precioLinea = -Math.Abs(precioLinea)
                        cantidad = -Math.Abs(cantidad)
                        sumaIva = -Math.Abs(sumaIva)
                    End If
                End If

                ' When barcodes are enabled, a barcode longer than the threshold is put before the
                ' description with a separator. A shorter one adds nothing.
                If imprimirCodBarras Then
                    Dim codBarras As String = ObtenerCodBarras(CLng(dr(StringTable.GetString(47398))), dr(StringTable.GetString(47411)))
                    descripcion = IIf(codBarras.Length > NumericConstants.GetInt32(27108), String.Concat(codBarras, StringTable.GetString(47428)), "") & descripcion
                End If

                ' Price and amount are formatted with numDecimales and TriState options from
                ' constants, and the quantity is passed as CStr. LineaDetallesNuevo then builds
                ' the line for the reduced width.
                texto2 = LineaDetallesNuevo(conDesc,
                                            numCaracteresPD,
                                            CStr(cantidad),
                                            descripcion,
                                            FormatNumber(precioLinea, numDecimales,
                                                         CType(NumericConstants.GetInt32(27112), TriState),
                                                         CType(NumericConstants.GetInt32(27116), TriState),
                                                         CType(NumericConstants.GetInt32(27120), TriState)),
                                            FormatNumber(importeLinea, numDecimales,
                                                         CType(NumericConstants.GetInt32(27124), TriState),
                                                         CType(NumericConstants.GetInt32(27128), TriState),
                                                         CType(NumericConstants.GetInt32(27132), TriState)),
                                            PrecioUnit)

                ' With descriptions on, LineaDetallesNuevo may return several lines joined by a
                ' marker. The text is split on a single-character separator, a second marker
                ' string is removed from each piece, and each piece is drawn on its own line.
                ' Otherwise the whole text is drawn as one line.
                If conDesc Then
                    If texto2.Contains(StringTable.GetString(27338)) Then
                        Dim separadores As Char() = CharArrayFactory.Create(NumericConstants.GetInt32(27136))
                        separadores(NumericConstants.GetInt32(27140)) = ChrW(NumericConstants.GetInt32(27144))
                        Dim lineasTexto As String() = texto2.Split(separadores)
                        Dim ultimaLinea As Integer = lineasTexto.Length - NumericConstants.GetInt32(27148)
                        Dim indice As Integer = NumericConstants.GetInt32(27152)
                        While indice <= ultimaLinea
                            Dim lineaTexto As String = lineasTexto(indice).Replace(StringTable.GetString(27343), "")
                            posX = NumericConstants.GetSingle(27156)
                            posY = posY + interLinea
                            e.Graphics.DrawString(lineaTexto, fuenteCuerpo, Brushes.Black, posX, posY)
                            indice += NumericConstants.GetInt32(27160)
                        End While
                    Else
                        posX = NumericConstants.GetSingle(27164)
                        posY = posY + interLinea
                        e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                    End If
                Else
                    posX = NumericConstants.GetSingle(27168)
                    posY = posY + interLinea
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                End If

            End While

            ' Document totals come from a single row keyed by tdVenta and NumVentaPD. The total is
            ' the total column, and the taxable base is that total minus the tax column, both
            ' formatted with numDecimales.
            Dim drTotales As DataTableReader =
                _database.ConsultaBD_DataTableReader(String.Concat(StringTable.GetString(47435), tdVenta, StringTable.GetString(47464), NumVentaPD))

            If drTotales.Read() Then

                total = FormatNumber(drTotales(StringTable.GetString(37441)), numDecimales,
                                     CType(NumericConstants.GetInt32(27172), TriState),
                                     CType(NumericConstants.GetInt32(27176), TriState),
                                     CType(NumericConstants.GetInt32(27180), TriState))
                baseImponible = FormatNumber(drTotales(StringTable.GetString(37441)) - drTotales(StringTable.GetString(12632)), numDecimales,
                                             CType(NumericConstants.GetInt32(27184), TriState),
                                             CType(NumericConstants.GetInt32(27188), TriState),
                                             CType(NumericConstants.GetInt32(27192), TriState))

                If LCase(tdVenta) = StringTable.GetString(44751) Or
                    LCase(tdVenta) = StringTable.GetString(49109) Then
                    ' For the matching credit type, the total is made negative by going through
                    ' CStr and CDbl and then formatted again. Both branches of the ivaIncluido
                    ' test negate the total in the same way.
                    If tipoAbono = StringTable.GetString(49451) Then
                        If ivaIncluido Then
                            baseImponible = FormatNumber(drTotales(StringTable.GetString(37441)) - drTotales(StringTable.GetString(12632)), numDecimales,
                                                         CType(NumericConstants.GetInt32(27220), TriState),
                                                         CType(NumericConstants.GetInt32(27224), TriState),
                                                         CType(NumericConstants.GetInt32(27228), TriState))
                            total = CStr(-Math.Abs(CDbl(total)))
                        Else
                            total = CStr(-Math.Abs(CDbl(total)))
                        End If
                        total = FormatNumber(total, numDecimales,
                                             CType(NumericConstants.GetInt32(27232), TriState),
                                             CType(NumericConstants.GetInt32(27236), TriState),
                                             CType(NumericConstants.GetInt32(27240), TriState))
                    End If
                End If

                cuotaIva = FormatNumber(drTotales(StringTable.GetString(12632)), numDecimales,
                                        CType(NumericConstants.GetInt32(27244), TriState),
                                        CType(NumericConstants.GetInt32(27248), TriState),
                                        CType(NumericConstants.GetInt32(27252), TriState))

                ' The surcharge amount is filled only when its column differs from the constant.
                ' Otherwise importeRE stays "", and that empty string is what turns off both
                ' surcharge lines below.
                If drTotales(StringTable.GetString(11774)) <> NumericConstants.GetInt32(27256) Then
                    importeRE = FormatNumber(drTotales(StringTable.GetString(11774)), numDecimales,
                                             CType(NumericConstants.GetInt32(27264), TriState),
                                             CType(NumericConstants.GetInt32(27268), TriState),
                                             CType(NumericConstants.GetInt32(27272), TriState))
                End If

            End If

        Else

            ' Without a document number, a single template header row is printed instead of items.
            ' It uses the older LineaDetalles with fixed placeholder texts, and a different
            ' description header when barcodes are enabled.
            Dim cabecera As String = StringTable.GetString(31127)
            If imprimirCodBarras Then cabecera = StringTable.GetString(39487)

            texto2 = String.Concat(LineaDetalles(conDesc,
                                                 numCaracteresPD,
                                                 StringTable.GetString(47497),
                                                 cabecera,
                                                 StringTable.GetString(47502),
                                                 StringTable.GetString(46930),
                                                 PrecioUnit), StringTable.GetString(27338))
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
            posY = posY + interLinea

        End If

        ' This dash rule closes the item section on both paths. It is drawn at whatever posX the
        ' last item or template line left.
        texto2 = CrearGuiones(numCaracteresPD)
        posY = posY + interLinea
        e.Graphics.DrawString(texto2, fCuerpo, Brushes.Black, posX, posY)

        '----------------------------------------------

        'imprimimos los totales

        If importeRE.Length > NumericConstants.GetInt32(27276) Then
            ' When a surcharge exists, a base line built from the accumulated sumaBase is printed
            ' first. The two branches format the value the same way, and TextoDerecha fits the
            ' line to numCaracteresPD.
            posX = NumericConstants.GetSingle(27280)
            If ivaIncluido Then
                linea = LineaTotales(FormatNumber(sumaBase, numDecimales,
                                                  CType(NumericConstants.GetInt32(27284), TriState),
                                                  CType(NumericConstants.GetInt32(27288), TriState),
                                                  CType(NumericConstants.GetInt32(27292), TriState)), StringTable.GetString(47519))
            Else
                linea = LineaTotales(FormatNumber(sumaBase, numDecimales,
                                                  CType(NumericConstants.GetInt32(27296), TriState),
                                                  CType(NumericConstants.GetInt32(27300), TriState),
                                                  CType(NumericConstants.GetInt32(27304), TriState)), StringTable.GetString(47519))
            End If
            texto2 = TextoDerecha(linea, numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
        End If

        If importeRE.Length > NumericConstants.GetInt32(27308) Then
            posX = NumericConstants.GetSingle(27312)
            ' Surcharge line, printed only when the totals row gave a surcharge amount.
            linea = LineaTotales(importeRE, StringTable.GetString(47558))
            texto2 = TextoDerecha(linea, numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
        End If

        ' Base and tax lines appear only when configured. For the matching credit type, both
        ' amounts are forced negative first, using the same CDbl, -Abs and FormatNumber round trip
        ' as the total.
        If mostrarBaseIva Then
            If LCase(tdVenta) = StringTable.GetString(44751) Or
                LCase(tdVenta) = StringTable.GetString(49109) Then
                If tipoAbono = StringTable.GetString(49451) Then
                    cuotaIva = FormatNumber(-Math.Abs(CDbl(cuotaIva)), numDecimales,
                                            CType(NumericConstants.GetInt32(27340), TriState),
                                            CType(NumericConstants.GetInt32(27344), TriState),
                                            CType(NumericConstants.GetInt32(27348), TriState))
                    baseImponible = FormatNumber(-Math.Abs(CDbl(baseImponible)), numDecimales,
                                                 CType(NumericConstants.GetInt32(27352), TriState),
                                                 CType(NumericConstants.GetInt32(27356), TriState),
                                                 CType(NumericConstants.GetInt32(27360), TriState))
                End If
            End If

            linea = LineaTotales(baseImponible, textoBase)
            texto2 = TextoDerecha(linea, numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

            linea = LineaTotales(cuotaIva, textoIva)
            texto2 = TextoDerecha(linea, numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
        End If

        ' The grand total always prints, in fCuerpo, before any voucher adjustment.
        linea = LineaTotales(total, textoTotal)
        texto2 = TextoDerecha(linea, numCaracteresPD)
        posY = posY + interLinea
        e.Graphics.DrawString(texto2, fCuerpo, Brushes.Black, posX, posY)

        ' After the total has been drawn, the discount voucher amount is taken off the total. The
        ' reduced value is used only for the pending amount and the amount in words; for example,
        ' a printed total of 50.00 with a 10.00 voucher leaves 40.00 for those.
        If impValeDescuento > NumericConstants.GetDouble(27364) Then
            total = FormatNumber(CDbl(total) - impValeDescuento, numDecimales,
                                 CType(NumericConstants.GetInt32(27372), TriState),
                                 CType(NumericConstants.GetInt32(27376), TriState),
                                 CType(NumericConstants.GetInt32(27380), TriState))
        End If

        ' The amount delivered prints only when entregaPD is non-empty and differs from a fixed
        ' text. Any gift voucher amount is subtracted first; for example, 60 delivered with a 20
        ' voucher prints 40.
        If entregaPD.Length > NumericConstants.GetInt32(27384) Then
            If entregaPD <> StringTable.GetString(690) Then
                Dim importeEntregado As Double = CDbl(entregaPD)
                If impValeRegalo > NumericConstants.GetDouble(27396) Then importeEntregado -= impValeRegalo
                importeEntregado = CDbl(FormatNumber(importeEntregado, numDecimales,
                                                     CType(NumericConstants.GetInt32(27404), TriState),
                                                     CType(NumericConstants.GetInt32(27408), TriState),
                                                     CType(NumericConstants.GetInt32(27412), TriState)))
                linea = LineaTotales(CStr(importeEntregado), textoEntregado)
                texto2 = TextoDerecha(linea, numCaracteresPD)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
            End If
        End If

        ' A pending line prints when the raw entregaPD, without the gift voucher subtracted, is
        ' below the voucher-adjusted total. For example, 30 delivered against 40 prints a pending
        ' amount of 10.
        If entregaPD.Length > NumericConstants.GetInt32(27416) Then
            Dim entregado As Double = CDbl(entregaPD)
            Dim totalDocumento As Double = CDbl(total)
            If entregado < totalDocumento Then
                Dim pendiente As Double = totalDocumento - entregado
                linea = LineaTotales(CStr(pendiente), StringTable.GetString(47577))
                texto2 = TextoDerecha(linea, numCaracteresPD)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
            End If
        End If

        ' Each voucher line prints only when its amount is above the threshold.
        If impValeRegalo > NumericConstants.GetDouble(27420) Then
            linea = LineaTotales(FormatNumber(impValeRegalo, numDecimales,
                                              CType(NumericConstants.GetInt32(27428), TriState),
                                              CType(NumericConstants.GetInt32(27432), TriState),
                                              CType(NumericConstants.GetInt32(27436), TriState)), StringTable.GetString(47588))
            texto2 = TextoDerecha(linea, numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
        End If

        If impValeDescuento > NumericConstants.GetDouble(27440) Then
            linea = LineaTotales(FormatNumber(impValeDescuento, numDecimales,
                                              CType(NumericConstants.GetInt32(27448), TriState),
                                              CType(NumericConstants.GetInt32(27452), TriState),
                                              CType(NumericConstants.GetInt32(27456), TriState)), StringTable.GetString(49456))
            texto2 = TextoDerecha(linea, numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
        End If

        ' The change line prints the cambioPD text as given, unless it is empty or equal to a
        ' fixed text.
        If cambioPD.Length > NumericConstants.GetInt32(27460) Then
            If cambioPD <> StringTable.GetString(27066) Then
                linea = LineaTotales(cambioPD, textoCambio)
                texto2 = TextoDerecha(linea, numCaracteresPD)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
            End If
        End If

        ' Amount in words is built from the discount-adjusted total. The first Replace removes
        ' every occurrence of one string, and the second turns another string into the removed
        ' one, so the number reaches EnLetras in the form it parses. The result is wrapped by
        ' CortarTextoLargo and passed through AddTextoOnOff.
        If importeEnLetras Then
            posY = posY + interLinea
            Dim totalLetras As String = FormatNumber(total, numDecimales,
                                                     CType(NumericConstants.GetInt32(27472), TriState),
                                                     CType(NumericConstants.GetInt32(27476), TriState),
                                                     CType(NumericConstants.GetInt32(27480), TriState))
            totalLetras = Replace(totalLetras, StringTable.GetString(10583), "",
                                  NumericConstants.GetInt32(27484), NumericConstants.GetInt32(27488),
                                  CType(NumericConstants.GetInt32(27492), CompareMethod))
            totalLetras = Replace(totalLetras, StringTable.GetString(22220), StringTable.GetString(10583),
                                  NumericConstants.GetInt32(27496), NumericConstants.GetInt32(27500),
                                  CType(NumericConstants.GetInt32(27504), CompareMethod))
            linea = EnLetras(totalLetras, nomMoneda)
            linea = CortarTextoLargo(numCaracteresPD, linea)
            texto2 = AddTextoOnOff(linea, numCaracteresPD, NumericConstants.GetInt32(27508) <> 0, CType(NumericConstants.GetInt32(27512), HorizontalAlignment))
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
        End If

        posY = posY + interLinea

        ' Tax breakdown: a header, a dash rule, and then either one placeholder row (when
        ' NumVentaPD equals the constant) or one row per group from a grouped query. A closing
        ' rule and a blank step follow.
        If desglose Then

            texto2 = LineaDesglose(numCaracteresPD, textoDesglose, textoBase, textoIva)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

            texto2 = CrearGuiones(numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

            If CDbl(NumVentaPD) = NumericConstants.GetDouble(27516) Then

                lineaDesgl = LineaDesglose(numCaracteresPD, StringTable.GetString(31463), StringTable.GetString(31446), StringTable.GetString(47607))
                posY = posY + interLinea
                e.Graphics.DrawString(lineaDesgl, fuenteCuerpo, Brushes.Black, posX, posY)

            Else

                ' The breakdown query repeats the detail query's pattern of fragments, detail
                ' query fragment, table and order column, with NumVentaPD and a trailing fragment
                ' at the end. Slot indexes again come from constants.
                Dim partesDesglose As String() = StringArrayFactory.Create(NumericConstants.GetInt32(27524))
                partesDesglose(NumericConstants.GetInt32(27528)) = StringTable.GetString(47618)
                partesDesglose(NumericConstants.GetInt32(27532)) = qTDVenta
                partesDesglose(NumericConstants.GetInt32(27536)) = StringTable.GetString(47669)
                partesDesglose(NumericConstants.GetInt32(27540)) = qTDVenta
                partesDesglose(NumericConstants.GetInt32(27544)) = StringTable.GetString(47778)
                partesDesglose(NumericConstants.GetInt32(27548)) = qTDVenta
                partesDesglose(NumericConstants.GetInt32(27552)) = StringTable.GetString(47239)
                partesDesglose(NumericConstants.GetInt32(27556)) = tdVenta
                partesDesglose(NumericConstants.GetInt32(27560)) = StringTable.GetString(47264)
                partesDesglose(NumericConstants.GetInt32(27564)) = qTDVenta
                partesDesglose(NumericConstants.GetInt32(27568)) = StringTable.GetString(10583)
                partesDesglose(NumericConstants.GetInt32(27572)) = orderTDVenta
                partesDesglose(NumericConstants.GetInt32(27576)) = StringTable.GetString(47889)
                partesDesglose(NumericConstants.GetInt32(27580)) = tdVenta
                partesDesglose(NumericConstants.GetInt32(27584)) = StringTable.GetString(47892)
                partesDesglose(NumericConstants.GetInt32(27588)) = qTDVenta
                partesDesglose(NumericConstants.GetInt32(27592)) = StringTable.GetString(10583)
                partesDesglose(NumericConstants.GetInt32(27596)) = orderTDVenta
                partesDesglose(NumericConstants.GetInt32(27600)) = StringTable.GetString(47273)
                partesDesglose(NumericConstants.GetInt32(27604)) = NumVentaPD
                partesDesglose(NumericConstants.GetInt32(27608)) = StringTable.GetString(47921)
                Dim consultaDesglose As String = String.Concat(partesDesglose)

                Dim drDesglose As DataTableReader = _database.ConsultaBD_DataTableReader(consultaDesglose)
                While drDesglose.Read()

                    Dim cuotaDesglose As Double = CDbl(drDesglose(StringTable.GetString(48044)))
                    Dim baseDesglose As Double
                    ' When the flag column has the given value, the total column is already the
                    ' base. Otherwise the base is the total minus the row's tax amount.
                    If drDesglose(StringTable.GetString(48069)) = NumericConstants.GetInt32(27612) Then
                        baseDesglose = CDbl(drDesglose(StringTable.GetString(37441)))
                    Else
                        baseDesglose = CDbl(drDesglose(StringTable.GetString(37441)) - cuotaDesglose)
                    End If
                    ' The base is multiplied, truncated toward zero and divided. It is cut off,
                    ' not rounded, so positive bases can only go down and negative ones only up.
                    baseDesglose = Math.Truncate(NumericConstants.GetDouble(27620) * baseDesglose) / NumericConstants.GetDouble(27628)

                    If LCase(tdVenta) = StringTable.GetString(44751) Or
                        LCase(tdVenta) = StringTable.GetString(49109) Then
                        ' For the matching credit type, base and tax of each group are forced
                        ' negative to match the signs of the item lines and totals.
                        If tipoAbono = StringTable.GetString(49451) Then
                            baseDesglose = -Math.Abs(baseDesglose)
                            cuotaDesglose = -Math.Abs(cuotaDesglose)
                        End If
                    End If

                    ' Groups whose base equals this constant print no row. The rate label is the
                    ' rate column followed by a fixed suffix.
                    If baseDesglose <> NumericConstants.GetDouble(27660) Then
                        lineaDesgl = LineaDesglose(numCaracteresPD,
                                                   drDesglose(StringTable.GetString(12806)) & StringTable.GetString(48102),
                                                   FormatNumber(baseDesglose, numDecimales,
                                                                CType(NumericConstants.GetInt32(27672), TriState),
                                                                CType(NumericConstants.GetInt32(27676), TriState),
                                                                CType(NumericConstants.GetInt32(27680), TriState)),
                                                   FormatNumber(cuotaDesglose, numDecimales,
                                                                CType(NumericConstants.GetInt32(27684), TriState),
                                                                CType(NumericConstants.GetInt32(27688), TriState),
                                                                CType(NumericConstants.GetInt32(27692), TriState)))
                        posY = posY + interLinea
                        e.Graphics.DrawString(lineaDesgl, fuenteCuerpo, Brushes.Black, posX, posY)
                    End If

                End While

            End If

            texto2 = CrearGuiones(numCaracteresPD)
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
            posY = posY + interLinea

        End If

        '----------------------------------------------

        texto2 &= StringTable.GetString(46628)

        ' For one table, found by case-insensitive match, the footer block is replaced by
        ' observations. The date and time text assembled below ends up not printed, because texto2
        ' is reset right after.
        If LCase(tablaPD) = StringTable.GetString(44780) Then

            texto2 &= StringTable.GetString(27338)
            texto2 &= StringTable.GetString(27338)
            texto2 &= StringTable.GetString(27338)
            texto2 &= StringTable.GetString(48105)
            texto2 = String.Concat(texto2, CrearGuiones(numCaracteresPD), StringTable.GetString(27338))

            Dim fechaCorta As String = Date.Now.ToShortDateString()
            Dim horaActual As String = Format(Date.Now, StringTable.GetString(46130))
            ' The time is padded on the left with the separator until date plus time fill the line
            ' width. For example, with a width of 32 and a 10-character date, the time is padded
            ' to 22 characters.
            While horaActual.Length < numCaracteresPD - fechaCorta.Length
                horaActual = String.Concat(StringTable.GetString(4697), horaActual)
            End While

            texto2 = String.Concat(texto2, fechaCorta, horaActual, StringTable.GetString(27338))
            texto2 = ""

            posX = NumericConstants.GetSingle(27704)
            ' Observations are printed only when the text is non-empty. A spacer line comes first,
            ' then the text in chunks of numCaracteresPD taken with the 1-based Mid, then two
            ' spacer lines. For example, if the loop starts at 1, 70 characters with a width of 32
            ' print as 32, 32 and 6.
            Dim consultaObservaciones As String = String.Concat(StringTable.GetString(49481), NumVentaPD)
            Dim drObservaciones As DataTableReader = _database.ConsultaBD_DataTableReader(consultaObservaciones)
            If drObservaciones.Read() Then

                linea = IIf(IsDBNull(drObservaciones(StringTable.GetString(48278))) = True, "", drObservaciones(StringTable.GetString(48278)))
                If linea.Length > NumericConstants.GetInt32(27708) Then

                    texto2 = StringTable.GetString(4697)
                    posX = NumericConstants.GetSingle(27712)
                    posY = posY + interLinea
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                    If linea.Length > numCaracteresPD Then
                        Dim posTexto As Integer = NumericConstants.GetInt32(27716)
                        While posTexto <= linea.Length
                            texto2 = Mid(linea, posTexto, numCaracteresPD)
                            posX = NumericConstants.GetSingle(27720)
                            posY = posY + interLinea
                            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                            posTexto += numCaracteresPD
                        End While
                    Else
                        texto2 = linea
                        posX = NumericConstants.GetSingle(27724)
                        posY = posY + interLinea
                        e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                    End If

                    texto2 = StringTable.GetString(4697)
                    posY = posY + interLinea
                    posX = NumericConstants.GetSingle(27728)
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                    posY = posY + interLinea
                    posX = NumericConstants.GetSingle(27732)
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                End If

            End If

        Else

            ' The footer goes back to page-relative x and DrawFormat alignment, like the header.
            posX = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(27736)

            If tablaPD = StringTable.GetString(44751) Then
                ' For each of the two credit-type tables, the linked invoice number is looked up
                ' from the credit number, and it is printed with its own label only when above the
                ' threshold.
                Dim numFactura As Long = NumFacturaxNumAbono(_database, CLng(NumVentaPD), NumericConstants.GetInt32(27748) <> 0)
                If numFactura > NumericConstants.GetInt32(27752) Then
                    texto2 = AddTextoOnOffNuevo(String.Concat(StringTable.GetString(48120), CStr(numFactura)))
                    posY = posY + interLinea
                    e.Graphics.DrawString(texto2, fCuerpo, Brushes.Black, posX, posY, DrawFormat)
                End If
            End If

            If tablaPD = StringTable.GetString(49109) Then
                Dim numFactura As Long = NumFacturaxNumAbono(_database, CLng(NumVentaPD), NumericConstants.GetInt32(27764) <> 0)
                If numFactura > NumericConstants.GetInt32(27768) Then
                    texto2 = AddTextoOnOffNuevo(String.Concat(StringTable.GetString(49602), CStr(numFactura)))
                    posY = posY + interLinea
                    e.Graphics.DrawString(texto2, fCuerpo, Brushes.Black, posX, posY, DrawFormat)
                End If
            End If

            ' The payment method line prints even when the payment method text is empty. The two
            ' footer texts after it print only when non-empty.
            texto2 = AddTextoOnOffNuevo(String.Concat(textoFormaPago, formaPago))
            posY = posY + interLinea
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

            texto2 = AddTextoOnOffNuevo(textoPie1)
            If texto2.Length > NumericConstants.GetInt32(27772) Then
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)
            End If

            texto2 = AddTextoOnOffNuevo(textoPie2)
            If texto2.Length > NumericConstants.GetInt32(27776) Then
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)
            End If

            ' Footer 3 is wrapped first and drawn with one DrawString call that renders all its
            ' lines. posY is then moved down once per wrapped piece, so the content that follows
            ' starts below the whole block rather than below its first line.
            linea = CortarTextoLargo(numCaracteresPD, textoPie3)
            texto2 = AddTextoOnOffNuevo(linea)
            If texto2.Length > NumericConstants.GetInt32(27780) Then
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY, DrawFormat)

                Dim separadoresPie As Char() = CharArrayFactory.Create(NumericConstants.GetInt32(27784))
                separadoresPie(NumericConstants.GetInt32(27788)) = ChrW(NumericConstants.GetInt32(27792))
                Dim lineasPie As String() = linea.Split(separadoresPie)
                Dim indicePie As Integer = NumericConstants.GetInt32(27796)
                While indicePie < lineasPie.Length
                    posY = posY + interLinea
                    indicePie += NumericConstants.GetInt32(27800)
                End While
            End If

            texto2 = ""
            posX = NumericConstants.GetSingle(27804)
            ' Observations block like the one above, but with this branch's query fragment. Same
            ' spacer lines and numCaracteresPD chunking.
            Dim consultaObservaciones As String = String.Concat(StringTable.GetString(48157), NumVentaPD)
            Dim drObservaciones As DataTableReader = _database.ConsultaBD_DataTableReader(consultaObservaciones)
            If drObservaciones.Read() Then

                linea = IIf(IsDBNull(drObservaciones(StringTable.GetString(48278))) = True, "", drObservaciones(StringTable.GetString(48278)))
                If linea.Length > NumericConstants.GetInt32(27808) Then

                    texto2 = StringTable.GetString(4697)
                    posX = NumericConstants.GetSingle(27812)
                    posY = posY + interLinea
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                    If linea.Length > numCaracteresPD Then
                        Dim posTexto As Integer = NumericConstants.GetInt32(27816)
                        While posTexto <= linea.Length
                            texto2 = Mid(linea, posTexto, numCaracteresPD)
                            posX = NumericConstants.GetSingle(27820)
                            posY = posY + interLinea
                            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                            posTexto += numCaracteresPD
                        End While
                    Else
                        texto2 = linea
                        posX = NumericConstants.GetSingle(27824)
                        posY = posY + interLinea
                        e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                    End If

                    texto2 = StringTable.GetString(4697)
                    posY = posY + interLinea
                    posX = NumericConstants.GetSingle(27828)
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                    posY = posY + interLinea
                    posX = NumericConstants.GetSingle(27832)
                    e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)

                End If

            End If

        End If

        ' Data-protection text uses its own smaller font and a wider wrap than numCaracteresPD.
        ' Like footer 3, it is drawn in one call, and posY advances per wrapped line afterwards.
        ' Its font is disposed whether or not the text prints.
        If MostarTextoProteccionDatos() Then

            Dim fuenteProteccion As New Font(tipoLetra, NumericConstants.GetSingle(27836))
            Dim textoProteccion As String = ObtenerTextoProteccionDatos()
            linea = CortarTextoLargo(numCaracteresPD + NumericConstants.GetInt32(27840), textoProteccion)
            texto2 = AddTextoOnOffNuevo(linea)
            If texto2.Length > NumericConstants.GetInt32(27844) Then
                posX = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(27848)
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteProteccion, Brushes.Black, posX, posY, DrawFormat)

                Dim separadoresProteccion As Char() = CharArrayFactory.Create(NumericConstants.GetInt32(27852))
                separadoresProteccion(NumericConstants.GetInt32(27856)) = ChrW(NumericConstants.GetInt32(27860))
                Dim lineasProteccion As String() = linea.Split(separadoresProteccion)
                Dim indiceProteccion As Integer = NumericConstants.GetInt32(27864)
                While indiceProteccion < lineasProteccion.Length
                    posY = posY + interLinea
                    indiceProteccion += NumericConstants.GetInt32(27868)
                End While
            End If
            fuenteProteccion.Dispose()

        End If

        ' QR code: the URL is encoded as UTF-8, and the image is drawn at a fixed x with the
        ' current posY. A fixed number of filler lines then moves posY past the image, and one
        ' iteration draws a different string. Any exception from encoding or drawing is caught, so
        ' the rest of the ticket still prints.
        If MostrarCodQR(_database) Then

            Dim urlQR As String = ObtenerUrlQR(_database)
            If urlQR.Length > NumericConstants.GetInt32(27872) Then

                ' Background and foreground colours are built from ARGB constants, turned into
                ' Integer values, and turned back into Colors when they are assigned to the
                ' encoder.
                Dim colorFondo As Integer = Color.FromArgb(NumericConstants.GetInt32(27876), NumericConstants.GetInt32(27880), NumericConstants.GetInt32(27884), NumericConstants.GetInt32(27888)).ToArgb()
                Dim colorCodigo As Integer = Color.FromArgb(NumericConstants.GetInt32(27892), NumericConstants.GetInt32(27896), NumericConstants.GetInt32(27900), NumericConstants.GetInt32(27904)).ToArgb()

                Dim codificadorQR As New QRCodeEncoder()
                codificadorQR.QRCodeEncodeMode = CType(NumericConstants.GetInt32(27908), QRCodeEncoder.ENCODE_MODE)
                codificadorQR.QRCodeScale = NumericConstants.GetInt32(27912)
                codificadorQR.QRCodeVersion = NumericConstants.GetInt32(27916)
                codificadorQR.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
                codificadorQR.QRCodeForegroundColor = Color.FromArgb(colorCodigo)

                Try
                    Dim imagenQR As Image = codificadorQR.Encode(urlQR, System.Text.Encoding.UTF8)
                    posX = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(27920)
                    posY = posY + NumericConstants.GetSingle(27924)
                    e.Graphics.DrawImage(imagenQR, NumericConstants.GetSingle(27928), posY)

                    Dim contadorQR As Integer = NumericConstants.GetInt32(27932)
                    ' Do…Loop While runs the body at least once before it tests the counter. The
                    ' same filler pattern is used after the barcode and for the cut sequence.
                    Do
                        If contadorQR = NumericConstants.GetInt32(27936) Then
                            texto2 = StringTable.GetString(48567)
                        Else
                            texto2 = StringTable.GetString(46628)
                        End If
                        posY = posY + interLinea
                        e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                        contadorQR += NumericConstants.GetInt32(27940)
                    Loop While contadorQR <= NumericConstants.GetInt32(27944)
                    imagenQR.Dispose()
                Catch ex As Exception
                End Try

            End If

        End If

        ' Barcode: a font file is loaded from the application startup folder into a
        ' PrivateFontCollection, and its first family is used. The code from AñadirCerosAcodBarras
        ' is wrapped on both sides in the same delimiter string before drawing. Font and
        ' collection are disposed afterwards.
        If ImpCodBarras() Then

            Dim fuentesPrivadas As New PrivateFontCollection()
            fuentesPrivadas.AddFontFile(String.Concat(Application.StartupPath, StringTable.GetString(49637)))
            Dim familiaCodBarras As FontFamily = fuentesPrivadas.Families(NumericConstants.GetInt32(27948))
            Dim fuenteCodBarras As New Font(familiaCodBarras, NumericConstants.GetSingle(27952))
            Dim formatoCodBarras As New StringFormat()
            formatoCodBarras.Alignment = CType(NumericConstants.GetInt32(27956), StringAlignment)

            posX = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(27960)
            posY = posY + NumericConstants.GetSingle(27964)
            codigoBarras = AñadirCerosAcodBarras(NumVentaPD)
            e.Graphics.DrawString(String.Concat(StringTable.GetString(49672), codigoBarras, StringTable.GetString(49672)), fuenteCodBarras, Brushes.Black, posX, posY, formatoCodBarras)

            Dim contadorCodBarras As Integer = NumericConstants.GetInt32(27968)
            Do
                If contadorCodBarras = NumericConstants.GetInt32(27972) Then
                    texto2 = StringTable.GetString(48567)
                Else
                    texto2 = StringTable.GetString(46628)
                End If
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                contadorCodBarras += NumericConstants.GetInt32(27976)
            Loop While contadorCodBarras <= NumericConstants.GetInt32(27980)
            fuenteCodBarras.Dispose()
            fuentesPrivadas.Dispose()

        End If

        ' Trailing feed lines come from the configured lineasFinales. One filler string is drawn
        ' per line, with a different string on the last line. A count below the loop's start draws
        ' nothing.
        Dim lineasAvance As Integer = lineasFinales
        Dim numLinea As Integer = NumericConstants.GetInt32(27984)
        While numLinea <= lineasAvance
            posY = posY + interLinea
            If numLinea = lineasAvance Then
                texto2 = StringTable.GetString(48567)
            Else
                texto2 = StringTable.GetString(46628)
            End If
            posX = NumericConstants.GetSingle(27988)
            e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
            numLinea += NumericConstants.GetInt32(27992)
        End While

        ' A non-empty SecuenciaCortePD adds a fixed number of extra filler lines after the feed
        ' lines.
        If SecuenciaCortePD.Length > NumericConstants.GetInt32(27996) Then
            Dim contadorCorte As Integer = NumericConstants.GetInt32(28000)
            Do
                If contadorCorte = NumericConstants.GetInt32(28004) Then
                    texto2 = StringTable.GetString(48567)
                Else
                    texto2 = StringTable.GetString(46628)
                End If
                posY = posY + interLinea
                e.Graphics.DrawString(texto2, fuenteCuerpo, Brushes.Black, posX, posY)
                contadorCorte += NumericConstants.GetInt32(28008)
            Loop While contadorCorte <= NumericConstants.GetInt32(28012)
        End If

        ' The three fonts created at the start are released here, once every drawing step that
        ' uses them has finished.
        fuenteCuerpo.Dispose()
        fTitulo.Dispose()
        fCuerpo.Dispose()

    End Sub

End Class
