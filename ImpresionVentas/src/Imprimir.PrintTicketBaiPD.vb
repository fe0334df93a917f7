' Lays out one whole printed document on a page, from a logo, a header and item lines through
' totals, payments, a tax breakdown, footers and a QR image. Everything is drawn by a single
' PrintPage handler that moves a y cursor (altoInicial) down by separacionVertical before most
' lines and sets the x (anchoInicial) per block. Text comes from configuration and document rows
' fetched through _database. The queries are keyed by NumVentaPD and by table names chosen from
' tablaPD. Class fields such as NumVentaPD, tablaPD, entregaPD, cambioPD, SecuenciaCortePD,
' imagenPD and numCaracteresPD must be set before printing starts, and the width helpers
' (AddTextoOnOffNuevo, LineaDetallesNuevo, TextoDerecha, CrearGuiones, CortarTextoLargo) all
' format against numCaracteresPD.
Imports System.Drawing.Printing
Imports System.Text
Imports Lookups
Imports ThoughtWorks.QRCode.Codec

Partial Public Class Imprimir

    ''' <summary>
    ''' Handles one PrintPage event and draws the entire document in one pass; e.HasMorePages is
    ''' never set, so all content goes on a single page. Some shared fields are changed in place
    ''' here (numCaracteresPD, anchoImagen, altoImagen, PrecioUnit), so their values after this call
    ''' differ from those before it.
    ''' </summary>
    Private Sub pd_PrintTicketBaiPD(ByVal sender As Object,
                           ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' anchoInicial and altoInicial are the x and y passed to every DrawString below;
        ' altoInicial only grows, so the order of the blocks in this method is the order they
        ' appear on paper.
        Dim anchoInicial As Single = NumericConstants.GetSingle(24816)
        Dim altoInicial As Single = NumericConstants.GetSingle(24820)
        Dim separacionVertical As Integer = NumericConstants.GetInt32(24824)
        ' The font name and both sizes set here are overwritten right below by the configured
        ' values; only separacionVertical's starting value can survive, when none of the size
        ' branches matches.
        Dim tipoLetra As String = StringTable.GetString(9733)
        Dim tamLetra As Single = NumericConstants.GetSingle(24828)
        Dim tamLetra2 As Single = NumericConstants.GetSingle(24832)

        'se obtiene el nombre del tipo de letra y sus tamaños
        tipoLetra = obtenerTipoLetra()
        ' Title and body sizes are read from configuration and each divided by its own constant
        ' before the fonts are built; the second Convert.ToSingle on a value that is already
        ' Single leaves it unchanged.
        tamLetra = Convert.ToSingle(obtenerTamLetraTitulo())
        tamLetra = tamLetra / NumericConstants.GetSingle(24836)
        tamLetra = Convert.ToSingle(tamLetra)

        tamLetra2 = Convert.ToSingle(obtenerTamLetraCuerpo())
        tamLetra2 = tamLetra2 / NumericConstants.GetSingle(24840)
        tamLetra2 = Convert.ToSingle(tamLetra2)

        ' Four fonts share the configured family: regular and bold at the title size, regular and
        ' bold at the body size, the bold style being a constant cast to FontStyle.
        Dim fuente As New Font(tipoLetra, tamLetra)
        Dim fuente2 As New Font(tipoLetra, tamLetra2)
        Dim fuenteBold As New Font(tipoLetra, tamLetra, CType(NumericConstants.GetInt32(24844), FontStyle))
        Dim fuenteBold2 As New Font(tipoLetra, tamLetra2, CType(NumericConstants.GetInt32(24848), FontStyle))

        ' formato is passed only to the DrawString calls whose x is derived from the printable
        ' width, so those lines follow its alignment while the others start at a fixed x.
        Dim formato As New StringFormat
        formato.Alignment = CType(NumericConstants.GetInt32(24852), StringAlignment)

        ' The line gap is chosen from the body size by a chain of thresholds: each test turns a
        ' comparison into 1 or 0 and compares that with a constant, and the first matching branch
        ' wins; if none matches, the initial constant stays.
        If If(Not tamLetra2 <= NumericConstants.GetSingle(24856), 1, 0) = NumericConstants.GetInt32(24860) Then
            separacionVertical = NumericConstants.GetInt32(24864)
        ElseIf tamLetra2 > NumericConstants.GetSingle(24868) And If(Not tamLetra2 <= NumericConstants.GetSingle(24872), 1, 0) = NumericConstants.GetInt32(24876) Then
            separacionVertical = NumericConstants.GetInt32(24880)
        ElseIf tamLetra2 > NumericConstants.GetSingle(24884) And If(Not tamLetra2 <= NumericConstants.GetSingle(24888), 1, 0) = NumericConstants.GetInt32(24892) Then
            separacionVertical = NumericConstants.GetInt32(24896)
        ElseIf tamLetra2 > NumericConstants.GetSingle(24900) Then
            separacionVertical = NumericConstants.GetInt32(24904)
        End If

        'ajustamos el numCaracteres en funcion del tipo de letra
        If tipoLetra = StringTable.GetString(6290) Then
            ' numCaracteresPD is a shared field reduced in place, by one amount when the font name
            ' matches the table string and by another otherwise; every width check, dash line and
            ' truncation after this point uses the reduced count, and each later run of this
            ' handler subtracts again from whatever the field then holds.
            numCaracteresPD -= NumericConstants.GetInt32(24916)
        Else
            numCaracteresPD -= NumericConstants.GetInt32(24920)
        End If

        Dim strTexto As String = ""
        Dim strTexto2 As String = ""
        ' The configuration row drives the header; if the query returns no row the whole header
        ' block is skipped and altoInicial stays at its starting value, so the item table begins
        ' at the top.
        Dim lector As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(38858))
        If lector.Read() Then

            ' The logo is drawn only when the IsNothing test, reduced to 1 or 0, equals the
            ' constant. anchoImagen and altoImagen are class fields divided in place, so the
            ' scaled sizes persist after this call. The x comes from the printable width minus a
            ' part of the image width, and altoInicial is then replaced, not increased, by the
            ' image height plus a constant.
            If If(IsNothing(imagenPD), 1, 0) = NumericConstants.GetInt32(24924) Then
                anchoImagen = CInt(anchoImagen / NumericConstants.GetDouble(24928))
                altoImagen = CInt(altoImagen / NumericConstants.GetDouble(24936))
                Dim xCentroImagen As Single

                xCentroImagen = CSng(e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(24944) - anchoImagen / NumericConstants.GetDouble(24948))

                e.Graphics.DrawImage(imagenPD, xCentroImagen, NumericConstants.GetSingle(24956), CSng(anchoImagen), CSng(altoImagen))
                altoInicial = altoImagen + NumericConstants.GetInt32(24960)
            End If

            ' From here the header lines use an x derived from the printable width, drawn together
            ' with formato.
            anchoInicial = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(24964)
            'aqui se imprime la empresa
            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(36888))) = True, "", lector(StringTable.GetString(36888)))))
            ' Each header field follows one rule: a DBNull column becomes "", AddTextoOnOffNuevo
            ' formats it, and only a non-empty result is drawn, so a missing field leaves no gap.
            ' This first field is drawn in the bold title font at the current altoInicial without
            ' advancing first.
            If strTexto2 <> "" Then e.Graphics.DrawString(strTexto2, fuenteBold, Brushes.Black, anchoInicial, altoInicial, formato)

            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(24985))) = True, "", lector(StringTable.GetString(24985)))))
            If strTexto2 <> "" Then
                ' The second line advances by the title font size plus a constant instead of
                ' separacionVertical, so the gap follows the title font used by the line above.
                altoInicial = CSng(altoInicial + (tamLetra + NumericConstants.GetDouble(24984)))
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            'aquí vamos linea a linea
            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(25004))) = True, "", lector(StringTable.GetString(25004)))))
            ' The next five configuration columns repeat the same pattern with the body font, each
            ' advancing by the normal gap only when it has text.
            If strTexto2 <> "" Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(25042))) = True, "", lector(StringTable.GetString(25042)))))
            If strTexto2 <> "" Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(25108))) = True, "", lector(StringTable.GetString(25108)))))
            If strTexto2 <> "" Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(36685))) = True, "", lector(StringTable.GetString(36685)))))
            If strTexto2 <> "" Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(25122))) = True, "", lector(StringTable.GetString(25122)))))
            If strTexto2 <> "" Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(36692))) = True, "", lector(StringTable.GetString(36692)))))
            If strTexto2 <> "" Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            'fecha
            Dim fecha As String = DateTime.Now.ToString(StringTable.GetString(44996))
            ' The date defaults to the current time in a table pattern, and the series text and
            ' five header suffixes start from table strings; all of them are replaced below when a
            ' stored document is found.
            Dim textoSerie As String = StringTable.GetString(45029)
            Dim sTextoFinCabecera1 As String = StringTable.GetString(45056)
            Dim sTextoFinCabecera2 As String = StringTable.GetString(45099)
            Dim sTextoFinCabecera3 As String = StringTable.GetString(31684)
            Dim sTextoFinCabecera4 As String = StringTable.GetString(45120)
            Dim sTextoFinCabecera5 As String = StringTable.GetString(45195)
            ' Both header flags start from constants; the document row can change at most one of
            ' them below, and mostrarCabeceraPersonalizada is tested first when the header is
            ' drawn.
            Dim mostrarCabeceraPersonalizada As Boolean = NumericConstants.GetInt32(25040) <> 0
            Dim facturaRigurosa As Boolean = NumericConstants.GetInt32(25044) <> 0

            ' A stored document is looked up only when NumVentaPD, read as a number, exceeds the
            ' constant; the query is built by concatenating tablaPD several times with table
            ' fragments and NumVentaPD, so both must already hold usable values.
            If CDbl(NumVentaPD) > NumericConstants.GetDouble(25048) Then
                Dim consultaVenta As String = StringTable.GetString(45248) & tablaPD & StringTable.GetString(45263) & tablaPD _
                    & StringTable.GetString(45296) & tablaPD & StringTable.GetString(45327) & tablaPD _
                    & StringTable.GetString(45362) & tablaPD & StringTable.GetString(45916) & tablaPD _
                    & StringTable.GetString(45963) & tablaPD & StringTable.GetString(46042) & tablaPD _
                    & StringTable.GetString(46085) & NumVentaPD
                Dim lectorVenta As DataTableReader = _database.ConsultaBD_DataTableReader(consultaVenta)
                If lectorVenta.Read() Then
                    ' On a reprint the date shows only the stored value in the table pattern; on a
                    ' first print the current time in a second pattern is appended after a
                    ' separator string, so both moments appear.
                    If esReimpresionPD Then
                        fecha = Format(IIf(IsDBNull(lectorVenta(StringTable.GetString(46102))) = True, "", lectorVenta(StringTable.GetString(46102))), StringTable.GetString(46113))
                    Else
                        fecha = Format(IIf(IsDBNull(lectorVenta(StringTable.GetString(46102))) = True, "", lectorVenta(StringTable.GetString(46102))), StringTable.GetString(46113)) & StringTable.GetString(4697) & DateTime.Now.ToString(StringTable.GetString(46130))
                    End If

                    ' The series text comes from one column when another column exceeds the
                    ' constant, otherwise from a fixed table string.
                    textoSerie = CStr(IIf(lectorVenta(StringTable.GetString(37128)) > NumericConstants.GetInt32(25132), lectorVenta(StringTable.GetString(46141)), StringTable.GetString(46164)))

                    ' The two branches exclude each other: the first needs one of the two country
                    ' checks and a column equal to a constant, sets facturaRigurosa and fills the
                    ' suffixes, with table defaults for the first two when null; otherwise, when
                    ' that column exceeds a constant, mostrarCabeceraPersonalizada is set and the
                    ' suffixes are filled with a table default only for the first.
                    If (esEcuador() Or esRepDom()) And lectorVenta(StringTable.GetString(37145)) = NumericConstants.GetInt32(25140) Then
                        facturaRigurosa = NumericConstants.GetInt32(25148) <> 0
                        sTextoFinCabecera1 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(46181))) = True, StringTable.GetString(46202), lectorVenta(StringTable.GetString(46181))))
                        sTextoFinCabecera2 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(25115))) = True, StringTable.GetString(46235), lectorVenta(StringTable.GetString(25115))))
                        sTextoFinCabecera3 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(25139))) = True, "", lectorVenta(StringTable.GetString(25139))))
                        sTextoFinCabecera4 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(46262))) = True, "", lectorVenta(StringTable.GetString(46262))))
                        sTextoFinCabecera5 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(46291))) = True, "", lectorVenta(StringTable.GetString(46291))))
                    ElseIf lectorVenta(StringTable.GetString(37145)) > NumericConstants.GetInt32(25152) Then
                        mostrarCabeceraPersonalizada = NumericConstants.GetInt32(25160) <> 0
                        sTextoFinCabecera1 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(46181))) = True, StringTable.GetString(46320), lectorVenta(StringTable.GetString(46181))))
                        sTextoFinCabecera2 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(25115))) = True, "", lectorVenta(StringTable.GetString(25115))))
                        sTextoFinCabecera3 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(25139))) = True, "", lectorVenta(StringTable.GetString(25139))))
                        sTextoFinCabecera4 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(46262))) = True, "", lectorVenta(StringTable.GetString(46262))))
                        sTextoFinCabecera5 = CStr(IIf(IsDBNull(lectorVenta(StringTable.GetString(46291))) = True, "", lectorVenta(StringTable.GetString(46291))))
                    End If
                End If
            End If

            ' The document caption defaults to a configuration column and is replaced by a table
            ' string when lower-cased tablaPD matches one of three names; for the third, the
            ' choice also depends on whether lower-cased paisEmp matches either of two strings.
            Dim textoDocumento As String = CStr(IIf(IsDBNull(lector(StringTable.GetString(37109))) = True, "", lector(StringTable.GetString(37109))))
            If LCase(tablaPD) = StringTable.GetString(44780) Then
                textoDocumento = StringTable.GetString(46337)
            ElseIf LCase(tablaPD) = StringTable.GetString(44751) Then
                textoDocumento = StringTable.GetString(46354)
            ElseIf LCase(tablaPD) = StringTable.GetString(44813) Then
                If LCase(paisEmp) = StringTable.GetString(46381) Or LCase(paisEmp) = StringTable.GetString(46390) Then
                    textoDocumento = StringTable.GetString(46401)
                Else
                    textoDocumento = StringTable.GetString(46416)
                End If
            End If

            ' The number-and-date line starts at a fixed x without formato; the caption joined to
            ' NumVentaPD and the date are formatted separately and then joined by a separator
            ' string.
            anchoInicial = NumericConstants.GetSingle(25204)
            strTexto2 = AddTextoOnOffNuevo(textoDocumento & NumVentaPD) & StringTable.GetString(4697) & AddTextoOnOffNuevo(fecha)
            altoInicial += NumericConstants.GetSingle(25208)
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)

            anchoInicial = NumericConstants.GetSingle(25212)
            altoInicial += separacionVertical
            ' The series line joins a configuration column with the textoSerie chosen above.
            strTexto2 = AddTextoOnOffNuevo(CStr(IIf(IsDBNull(lector(StringTable.GetString(11884))) = True, "", lector(StringTable.GetString(11884))) & textoSerie))
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)

            ' The custom header wins when both flags are true. Each line joins a configuration
            ' column with its suffix and is cut by Substring from a constant start to
            ' numCaracteresPD characters; with numCaracteresPD at 30, a 45-character line keeps
            ' 30. The third custom line is drawn without that cut.
            If mostrarCabeceraPersonalizada Then
                Dim lineaCabecera1 As String = CStr(IIf(IsDBNull(lector(StringTable.GetString(46431))) = True, "", lector(StringTable.GetString(46431))) & sTextoFinCabecera1)
                If lineaCabecera1.Length > numCaracteresPD Then lineaCabecera1 = lineaCabecera1.Substring(NumericConstants.GetInt32(25216), numCaracteresPD)
                strTexto2 = AddTextoOnOffNuevo(lineaCabecera1)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)

                ' This row packs two configuration columns and two suffixes, with a table
                ' separator between them, into one line before the cut.
                Dim lineaCabecera2 As String = CStr(IIf(IsDBNull(lector(StringTable.GetString(46446))) = True, "", lector(StringTable.GetString(46446))) & sTextoFinCabecera2 & StringTable.GetString(46467) & IIf(IsDBNull(lector(StringTable.GetString(38907))) = True, "", lector(StringTable.GetString(38907))) & sTextoFinCabecera3)
                If lineaCabecera2.Length > numCaracteresPD Then lineaCabecera2 = lineaCabecera2.Substring(NumericConstants.GetInt32(25220), numCaracteresPD)
                strTexto2 = AddTextoOnOffNuevo(lineaCabecera2)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)

                Dim lineaCabecera3 As String = CStr(IIf(IsDBNull(lector(StringTable.GetString(46474))) = True, "", lector(StringTable.GetString(46474))) & sTextoFinCabecera4)
                strTexto2 = AddTextoOnOffNuevo(lineaCabecera3)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)

                Dim lineaCabecera4 As String = CStr(IIf(IsDBNull(lector(StringTable.GetString(46495))) = True, "", lector(StringTable.GetString(46495))) & sTextoFinCabecera5)
                If lineaCabecera4.Length > numCaracteresPD Then lineaCabecera4 = lineaCabecera4.Substring(NumericConstants.GetInt32(25224), numCaracteresPD)
                strTexto2 = AddTextoOnOffNuevo(lineaCabecera4)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            ElseIf facturaRigurosa Then
                Dim lineaRigurosa1 As String = CStr(IIf(IsDBNull(lector(StringTable.GetString(46431))) = True, "", lector(StringTable.GetString(46431))) & sTextoFinCabecera1)
                If lineaRigurosa1.Length > numCaracteresPD Then lineaRigurosa1 = lineaRigurosa1.Substring(NumericConstants.GetInt32(25228), numCaracteresPD)
                strTexto2 = AddTextoOnOffNuevo(lineaRigurosa1)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)

                Dim lineaRigurosa2 As String = CStr(IIf(IsDBNull(lector(StringTable.GetString(46446))) = True, "", lector(StringTable.GetString(46446))) & sTextoFinCabecera2)
                If lineaRigurosa2.Length > numCaracteresPD Then lineaRigurosa2 = lineaRigurosa2.Substring(NumericConstants.GetInt32(25232), numCaracteresPD)
                strTexto2 = AddTextoOnOffNuevo(lineaRigurosa2)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            End If

            ' An extra gap separates the header from the item table; the configuration reader is
            ' closed only here, inside the branch where it returned a row.
            altoInicial += separacionVertical
            lector.Close()
        End If

        'tablas y campos segun el tipo de documento
        Dim tablaCabecera As String = StringTable.GetString(44718)
        ' Table and key names for the item queries start from defaults and switch on an exact,
        ' case-sensitive match of tablaPD, unlike the LCase comparisons used for the caption, so a
        ' tablaPD in another case gets the default names here.
        Dim tablaLineas As String = StringTable.GetString(10627)
        Dim campoNumero As String = StringTable.GetString(46528)
        Dim esAbono As Boolean = NumericConstants.GetInt32(25236) <> 0
        If tablaPD = StringTable.GetString(44751) Then
            tablaCabecera = StringTable.GetString(44751)
            tablaLineas = StringTable.GetString(46551)
            campoNumero = StringTable.GetString(46578)
            esAbono = NumericConstants.GetInt32(25248) <> 0
        ElseIf tablaPD = StringTable.GetString(44780) Then
            tablaCabecera = StringTable.GetString(44780)
            tablaLineas = StringTable.GetString(46597)
            campoNumero = StringTable.GetString(11087)
        ElseIf tablaPD = StringTable.GetString(44813) Then
            tablaCabecera = StringTable.GetString(44813)
            tablaLineas = StringTable.GetString(10658)
            campoNumero = StringTable.GetString(11087)
        End If

        ' Display settings start from constants and empty strings and are replaced from the
        ' configuration row below; if that query returns no row, totals and footers use these
        ' defaults and no column header is drawn.
        strTexto2 = StringTable.GetString(46628)
        Dim imprimirDetalleIva As Boolean = NumericConstants.GetInt32(25268) <> 0
        Dim mostrarBaseCuota As Boolean = NumericConstants.GetInt32(25272) <> 0
        Dim textoCuota As String = ""
        Dim textoTotal As String = ""
        Dim textoEntrega As String = ""
        Dim textoCambio As String = ""
        Dim imprimirTotalEnLetras As Boolean = NumericConstants.GetInt32(25276) <> 0
        Dim imprimirDesglose As Boolean = NumericConstants.GetInt32(25280) <> 0
        Dim textoDesglose As String = ""
        Dim textoBase As String = ""
        Dim textoFormaPago As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim lineasFinales As Integer = NumericConstants.GetInt32(25284)
        Dim imprimirCodBarras As Boolean = NumericConstants.GetInt32(25288) <> 0
        Dim lineasPartidas As Boolean = NumericConstants.GetInt32(25292) <> 0
        ' PrecioUnit is a shared field reset on every run, so a value from an earlier document
        ' does not carry into the configuration check below.
        PrecioUnit = NumericConstants.GetInt32(25296) <> 0
        Dim numItemsVenta As Integer = NumericConstants.GetInt32(25300)

        'configuracion de impresion
        Dim lectorConfig As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(38858))
        ' The same configuration query as the header runs again; CBool, CStr and CInt are applied
        ' here with no DBNull guard, so these columns must hold values.
        If lectorConfig.Read() Then
            imprimirDetalleIva = CBool(lectorConfig(StringTable.GetString(46635)))
            mostrarBaseCuota = CBool(lectorConfig(StringTable.GetString(46654)))
            textoCuota = CStr(lectorConfig(StringTable.GetString(37533)))
            textoTotal = CStr(lectorConfig(StringTable.GetString(46685)))
            textoEntrega = CStr(lectorConfig(StringTable.GetString(31097)))
            textoCambio = CStr(lectorConfig(StringTable.GetString(37488)))
            imprimirTotalEnLetras = CBool(lectorConfig(StringTable.GetString(46706)))
            ' PrecioUnit changes only when a column equals the constant and the width test on
            ' numCaracteresPD, reduced to 1 or 0, matches its constant; otherwise it keeps the
            ' value set above.
            If lectorConfig(StringTable.GetString(37235)) = NumericConstants.GetInt32(25304) And If(numCaracteresPD < NumericConstants.GetInt32(25312), 1, 0) = NumericConstants.GetInt32(25316) Then PrecioUnit = NumericConstants.GetInt32(25320) <> 0
            imprimirDesglose = CBool(lectorConfig(StringTable.GetString(46743)))
            textoDesglose = CStr(lectorConfig(StringTable.GetString(37501)))
            textoBase = CStr(lectorConfig(StringTable.GetString(37524)))
            textoFormaPago = CStr(lectorConfig(StringTable.GetString(46778)))
            textoPie2 = CStr(lectorConfig(StringTable.GetString(46797)))
            textoPie1 = CStr(lectorConfig(StringTable.GetString(46812)))
            textoPie3 = CStr(lectorConfig(StringTable.GetString(46849)))
            lineasFinales = CInt(lectorConfig(StringTable.GetString(46880)))
            imprimirCodBarras = CBool(lectorConfig(StringTable.GetString(37013)))
            lineasPartidas = CBool(lectorConfig(StringTable.GetString(37058)))

            'cabecera de las lineas
            strTexto2 = LineaDetallesNuevo(lineasPartidas, numCaracteresPD, CStr(lectorConfig(StringTable.GetString(11954))), CStr(StringTable.GetString(4697) & lectorConfig(StringTable.GetString(37399))), CStr(lectorConfig(StringTable.GetString(46911))), CStr(lectorConfig(StringTable.GetString(37441))), PrecioUnit)
            ' The column header built just above takes its labels from configuration, with a
            ' separator string put before the description label, laid out by LineaDetallesNuevo
            ' for the current width and the split-line and unit-price settings; a bold dash line
            ' of numCaracteresPD follows.
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuenteBold2, Brushes.Black, anchoInicial, altoInicial)
            altoInicial += separacionVertical
            strTexto2 = CrearGuiones(numCaracteresPD)
            e.Graphics.DrawString(strTexto2, fuenteBold2, Brushes.Black, anchoInicial, altoInicial)
            lectorConfig.Close()
        End If

        ' Totals start as table strings and constants so that a document not yet stored still
        ' prints placeholder values below.
        Dim importeValeDescuento As Double = NumericConstants.GetDouble(25324)
        Dim importeTarjetaRegalo As Double = NumericConstants.GetDouble(25332)
        Dim baseImponible As String = StringTable.GetString(46930)
        Dim cuota As String = StringTable.GetString(46949)
        Dim descuento As String = ""
        Dim total As String = StringTable.GetString(46930)
        Dim formaPago As String = StringTable.GetString(46962)
        Dim textoLineaDesglose As String = ""
        Dim subtotal As Double = NumericConstants.GetDouble(25340)
        Dim totalImpuestos As Double = NumericConstants.GetDouble(25348)
        Dim precioConIva As Boolean = NumericConstants.GetInt32(25356) <> 0

        ' For a stored document, voucher and gift card payments and the payment method text are
        ' fetched first; then every item line is read by a query that joins tablaLineas to
        ' tablaCabecera on campoNumero and filters on NumVentaPD.
        If CDbl(NumVentaPD) > NumericConstants.GetDouble(25360) Then
            importeValeDescuento = ObtenerImportePagadoEnValeDescuento(tablaPD, CLng(NumVentaPD))
            importeTarjetaRegalo = ObtenerImportePagadoEnValeTarjetaRegalo(tablaPD, CLng(NumVentaPD))
            formaPago = obtenerFormaPago(CLng(NumVentaPD))

            'lineas de la venta
            Dim consultaLineas As String = StringTable.GetString(46977) & tablaLineas & StringTable.GetString(47006) & tablaLineas _
                & StringTable.GetString(47029) & tablaLineas & StringTable.GetString(47239) & tablaCabecera _
                & StringTable.GetString(47264) & tablaLineas & StringTable.GetString(10583) & campoNumero _
                & StringTable.GetString(47273) & tablaCabecera & StringTable.GetString(47280) & campoNumero _
                & StringTable.GetString(47273) & NumVentaPD
            lector = _database.ConsultaBD_DataTableReader(consultaLineas)
            While lector.Read()
                ' Each row adds precioLinea times cantidad to subtotal (2.5 times 3 adds 7.5) and
                ' adds ObtenerValorImpuesto on that same product. precioConIva is overwritten on
                ' every row, so after the loop it holds the last row's flag, and that flag is what
                ' the subtotal line below tests.
                Dim importeLinea As Double = CDbl(lector(StringTable.GetString(11074)))
                Dim precioLinea As Double = CDbl(lector(StringTable.GetString(47311)))
                Dim nombreArticulo As String = CStr(lector(StringTable.GetString(37399)))
                Dim cantidad As Double = CDbl(lector(StringTable.GetString(11044)))
                precioConIva = CBool(lector(StringTable.GetString(47340)))
                subtotal += precioLinea * cantidad
                totalImpuestos += ObtenerValorImpuesto(precioConIva, precioLinea * cantidad, CDbl(lector(StringTable.GetString(47373))))
                ' With barcodes on, a code longer than the constant is put before the item name
                ' with a table separator; a shorter code leaves the name unchanged.
                If imprimirCodBarras Then
                    Dim codBarras As String = ObtenerCodBarras(CLng(lector(StringTable.GetString(47398))), CStr(lector(StringTable.GetString(47411))))
                    nombreArticulo = CStr(IIf(codBarras.Length > NumericConstants.GetInt32(25444), codBarras & StringTable.GetString(47428), "") & nombreArticulo)
                End If
                ' Quantity is passed as the raw column text, while price and amount go through
                ' FormatNumber with numDecimales and TriState flags taken from constants.
                strTexto2 = LineaDetallesNuevo(lineasPartidas, numCaracteresPD, CStr(lector(StringTable.GetString(11044))), nombreArticulo,
                    FormatNumber(precioLinea, numDecimales, CType(NumericConstants.GetInt32(25448), TriState), CType(NumericConstants.GetInt32(25452), TriState), CType(NumericConstants.GetInt32(25456), TriState)),
                    FormatNumber(importeLinea, numDecimales, CType(NumericConstants.GetInt32(25460), TriState), CType(NumericConstants.GetInt32(25464), TriState), CType(NumericConstants.GetInt32(25468), TriState)),
                    PrecioUnit)
                ' In split-line mode, a row containing the marker string is split on a character
                ' code, and the pieces picked by the loop bounds and step are each drawn on their
                ' own line with a second marker removed; rows without the marker, and all rows
                ' outside split mode, are drawn whole at a fixed x.
                If lineasPartidas Then
                    If strTexto2.Contains(StringTable.GetString(27338)) Then
                        Dim partes As String() = strTexto2.Split(ChrW(NumericConstants.GetInt32(25480)))
                        For indiceParte As Integer = NumericConstants.GetInt32(25488) To partes.Length - NumericConstants.GetInt32(25484) Step NumericConstants.GetInt32(25496)
                            Dim parte As String = partes(indiceParte).Replace(StringTable.GetString(27343), "")
                            anchoInicial = NumericConstants.GetSingle(25492)
                            altoInicial += separacionVertical
                            e.Graphics.DrawString(parte, fuente2, Brushes.Black, anchoInicial, altoInicial)
                        Next
                    Else
                        anchoInicial = NumericConstants.GetSingle(25500)
                        altoInicial += separacionVertical
                        e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                    End If
                Else
                    anchoInicial = NumericConstants.GetSingle(25504)
                    altoInicial += separacionVertical
                    e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                End If
            End While

            'totales del documento
            Dim lectorTotales As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(47435) & tablaCabecera & StringTable.GetString(47464) & NumVentaPD)
            ' The header row supplies the total, the tax and the discount; the base is total minus
            ' tax, so a stored total of 121 with tax 21 prints a base of 100.
            If lectorTotales.Read() Then
                total = FormatNumber(lectorTotales(StringTable.GetString(37441)), numDecimales, CType(NumericConstants.GetInt32(25508), TriState), CType(NumericConstants.GetInt32(25512), TriState), CType(NumericConstants.GetInt32(25516), TriState))
                baseImponible = FormatNumber(lectorTotales(StringTable.GetString(37441)) - lectorTotales(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(25520), TriState), CType(NumericConstants.GetInt32(25524), TriState), CType(NumericConstants.GetInt32(25528), TriState))
                If LCase(tablaCabecera) = StringTable.GetString(44751) Then
                    ' The base is formatted again from the same columns with its own set of
                    ' TriState constants.
                    baseImponible = FormatNumber(lectorTotales(StringTable.GetString(37441)) - lectorTotales(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(25540), TriState), CType(NumericConstants.GetInt32(25544), TriState), CType(NumericConstants.GetInt32(25548), TriState))
                    ' For this document type only the total changes sign; baseImponible and
                    ' cuota keep the stored sign. The negated total keeps the FormatNumber
                    ' layout it was read with.
                    total = FormatNumber(-CDbl(total), numDecimales, CType(NumericConstants.GetInt32(25508), TriState), CType(NumericConstants.GetInt32(25512), TriState), CType(NumericConstants.GetInt32(25516), TriState))
                End If
                cuota = FormatNumber(lectorTotales(StringTable.GetString(12632)), numDecimales, CType(NumericConstants.GetInt32(25552), TriState), CType(NumericConstants.GetInt32(25556), TriState), CType(NumericConstants.GetInt32(25560), TriState))
                ' descuento stays "" unless the discount column differs from the constant, and
                ' that empty string is what hides the subtotal and discount lines below.
                If lectorTotales(StringTable.GetString(11774)) <> NumericConstants.GetInt32(25564) Then descuento = FormatNumber(lectorTotales(StringTable.GetString(11774)), numDecimales, CType(NumericConstants.GetInt32(25572), TriState), CType(NumericConstants.GetInt32(25576), TriState), CType(NumericConstants.GetInt32(25580), TriState))
            End If
        Else
            ' Without a stored document, a placeholder column header is drawn through
            ' LineaDetalles rather than LineaDetallesNuevo, with a barcode label when barcodes are
            ' on and a table string appended.
            Dim cabeceraNombre As String = StringTable.GetString(31127)
            If imprimirCodBarras Then cabeceraNombre = StringTable.GetString(39487)
            strTexto2 = LineaDetalles(lineasPartidas, numCaracteresPD, StringTable.GetString(47497), cabeceraNombre, StringTable.GetString(47502), StringTable.GetString(46930), PrecioUnit) & StringTable.GetString(27338)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            altoInicial += separacionVertical
        End If

        ' This dash line is drawn at whatever x the previous block left in anchoInicial.
        strTexto2 = CrearGuiones(numCaracteresPD)
        altoInicial += separacionVertical
        e.Graphics.DrawString(strTexto2, fuenteBold2, Brushes.Black, anchoInicial, altoInicial)

        ' The subtotal line appears only when there is a discount; both branches format subtotal,
        ' each with its own TriState constants, and TextoDerecha places label and value within
        ' numCaracteresPD.
        If descuento.Length > NumericConstants.GetInt32(25584) Then
            anchoInicial = NumericConstants.GetSingle(25588)
            If precioConIva Then
                strTexto = CStr(LineaTotales(FormatNumber(subtotal, numDecimales, CType(NumericConstants.GetInt32(25592), TriState), CType(NumericConstants.GetInt32(25596), TriState), CType(NumericConstants.GetInt32(25600), TriState)), StringTable.GetString(47519)))
            Else
                strTexto = CStr(LineaTotales(FormatNumber(subtotal, numDecimales, CType(NumericConstants.GetInt32(25604), TriState), CType(NumericConstants.GetInt32(25608), TriState), CType(NumericConstants.GetInt32(25612), TriState)), StringTable.GetString(47519)))
            End If
            strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
        End If

        ' The discount line follows under the same condition, right after the subtotal.
        If descuento.Length > NumericConstants.GetInt32(25616) Then
            anchoInicial = NumericConstants.GetSingle(25620)
            strTexto = CStr(LineaTotales(descuento, StringTable.GetString(47558)))
            strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
        End If

        ' Base and tax lines use the configured labels and appear only when mostrarBaseCuota is
        ' set.
        If mostrarBaseCuota Then
            strTexto = CStr(LineaTotales(baseImponible, textoBase))
            strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            strTexto = CStr(LineaTotales(cuota, textoCuota))
            strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
        End If

        ' The total line is printed in every case, in the bold body font.
        strTexto = CStr(LineaTotales(total, textoTotal))
        strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
        altoInicial += separacionVertical
        e.Graphics.DrawString(strTexto2, fuenteBold2, Brushes.Black, anchoInicial, altoInicial)

        'entrega
        If entregaPD.Length > NumericConstants.GetInt32(25624) Then
            ' The amount handed over is shown when entregaPD is non-empty and differs from the
            ' table string; any gift card amount is subtracted first, so 50 handed over with 10 on
            ' a gift card shows 40. The FormatNumber round trip through CDbl rounds to
            ' numDecimales, and CStr then prints the number in its default form.
            If entregaPD <> StringTable.GetString(690) Then
                Dim entrega As Double = CDbl(entregaPD)
                If importeTarjetaRegalo > NumericConstants.GetDouble(25636) Then entrega -= importeTarjetaRegalo
                entrega = CDbl(FormatNumber(entrega, numDecimales, CType(NumericConstants.GetInt32(25644), TriState), CType(NumericConstants.GetInt32(25648), TriState), CType(NumericConstants.GetInt32(25652), TriState)))
                strTexto = CStr(LineaTotales(CStr(entrega), textoEntrega))
                strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            End If
        End If

        'pendiente de pago
        If entregaPD.Length > NumericConstants.GetInt32(25656) Then
            ' The pending line compares the raw entregaPD with the formatted total parsed back by
            ' CDbl; when less was handed over the difference shows, so 20 on a total of 35 shows
            ' 15. Here the gift card amount is not subtracted and the table-string check above is
            ' not applied.
            Dim entregado As Double = CDbl(entregaPD)
            Dim importeTotal As Double = CDbl(total)
            If entregado < importeTotal Then
                Dim pendiente As Double = importeTotal - entregado
                strTexto = CStr(LineaTotales(CStr(pendiente), StringTable.GetString(47577)))
                strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            End If
        End If

        ' Gift card payment line, shown when any amount was paid that way.
        If importeTarjetaRegalo > NumericConstants.GetDouble(25660) Then
            strTexto = CStr(LineaTotales(FormatNumber(importeTarjetaRegalo, numDecimales, CType(NumericConstants.GetInt32(25668), TriState), CType(NumericConstants.GetInt32(25672), TriState), CType(NumericConstants.GetInt32(25676), TriState)), StringTable.GetString(47588)))
            strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
        End If

        'cambio
        If cambioPD.Length > NumericConstants.GetInt32(25680) Then
            ' Change is printed as the text in cambioPD, without reformatting, unless it is empty
            ' or equals the table string.
            If cambioPD <> StringTable.GetString(27066) Then
                strTexto = CStr(LineaTotales(cambioPD, textoCambio))
                strTexto2 = TextoDerecha(strTexto, numCaracteresPD)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            End If
        End If

        'total en letras
        If imprimirTotalEnLetras Then
            ' The total is reformatted, then two Replace passes run: the first deletes one table
            ' string, the second turns another table string into that same string. The order
            ' matters, because if swapped the characters made by the second pass would be deleted
            ' by the first. EnLetras then spells out the result with nomMoneda and the text is
            ' wrapped to numCaracteresPD.
            altoInicial += separacionVertical
            Dim totalEnLetras As String = FormatNumber(total, numDecimales, CType(NumericConstants.GetInt32(25692), TriState), CType(NumericConstants.GetInt32(25696), TriState), CType(NumericConstants.GetInt32(25700), TriState))
            totalEnLetras = Replace(totalEnLetras, StringTable.GetString(10583), "", NumericConstants.GetInt32(25704), NumericConstants.GetInt32(25708), CType(NumericConstants.GetInt32(25712), CompareMethod))
            totalEnLetras = Replace(totalEnLetras, StringTable.GetString(22220), StringTable.GetString(10583), NumericConstants.GetInt32(25716), NumericConstants.GetInt32(25720), CType(NumericConstants.GetInt32(25724), CompareMethod))
            strTexto = EnLetras(totalEnLetras, nomMoneda)
            strTexto = CortarTextoLargo(numCaracteresPD, strTexto)
            ' AddTextoOnOff receives the width plus a flag and an alignment taken from constants.
            strTexto2 = AddTextoOnOff(strTexto, numCaracteresPD, NumericConstants.GetInt32(25728) <> 0, CType(NumericConstants.GetInt32(25732), HorizontalAlignment))
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
        End If
        ' This gap is left whether or not the amount in words was printed.
        altoInicial += separacionVertical

        'desglose de impuestos
        If imprimirDesglose Then
            ' Tax breakdown: a header row with the configured labels and a dash line; when
            ' NumVentaPD equals the constant one placeholder row is drawn, otherwise one row per
            ' result of a grouped query over the document's lines.
            strTexto2 = LineaDesglose(numCaracteresPD, textoDesglose, textoBase, textoCuota)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            strTexto2 = CrearGuiones(numCaracteresPD)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            If CDbl(NumVentaPD) = NumericConstants.GetDouble(25736) Then
                textoLineaDesglose = LineaDesglose(numCaracteresPD, StringTable.GetString(31463), StringTable.GetString(31446), StringTable.GetString(47607))
                altoInicial += separacionVertical
                e.Graphics.DrawString(textoLineaDesglose, fuente2, Brushes.Black, anchoInicial, altoInicial)
            Else
                Dim consultaDesglose As String = StringTable.GetString(47618) & tablaLineas & StringTable.GetString(47669) & tablaLineas _
                    & StringTable.GetString(47778) & tablaLineas & StringTable.GetString(47239) & tablaCabecera _
                    & StringTable.GetString(47264) & tablaLineas & StringTable.GetString(10583) & campoNumero _
                    & StringTable.GetString(47889) & tablaCabecera & StringTable.GetString(47892) & tablaLineas _
                    & StringTable.GetString(10583) & campoNumero & StringTable.GetString(47273) & NumVentaPD _
                    & StringTable.GetString(47921)
                Dim lectorDesglose As DataTableReader = _database.ConsultaBD_DataTableReader(consultaDesglose)
                While lectorDesglose.Read()
                    ' Per group, the base is the total column as is when a flag column equals the
                    ' constant, or the total minus the tax otherwise.
                    Dim cuotaIva As Double = CDbl(lectorDesglose(StringTable.GetString(48044)))
                    Dim baseIva As Double
                    If lectorDesglose(StringTable.GetString(48069)) = NumericConstants.GetInt32(25832) Then
                        baseIva = CDbl(lectorDesglose(StringTable.GetString(37441)))
                    Else
                        baseIva = CDbl(lectorDesglose(StringTable.GetString(37441)) - cuotaIva)
                    End If
                    ' The base is scaled, truncated toward zero and scaled back by two constants,
                    ' so digits past that scale are cut off rather than rounded; only rows passing
                    ' the 1-or-0 comparison on that base are drawn.
                    baseIva = Math.Truncate(NumericConstants.GetDouble(25840) * baseIva) / NumericConstants.GetDouble(25848)
                    If If(baseIva = NumericConstants.GetDouble(25856), 1, 0) = NumericConstants.GetInt32(25864) Then
                        textoLineaDesglose = LineaDesglose(numCaracteresPD, CStr(lectorDesglose(StringTable.GetString(12806)) & StringTable.GetString(48102)),
                            FormatNumber(baseIva, numDecimales, CType(NumericConstants.GetInt32(25868), TriState), CType(NumericConstants.GetInt32(25872), TriState), CType(NumericConstants.GetInt32(25876), TriState)),
                            FormatNumber(cuotaIva, numDecimales, CType(NumericConstants.GetInt32(25880), TriState), CType(NumericConstants.GetInt32(25884), TriState), CType(NumericConstants.GetInt32(25888), TriState)))
                        altoInicial += separacionVertical
                        e.Graphics.DrawString(textoLineaDesglose, fuente2, Brushes.Black, anchoInicial, altoInicial)
                    End If
                End While
            End If
            strTexto2 = CrearGuiones(numCaracteresPD)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            altoInicial += separacionVertical
        End If

        strTexto2 &= StringTable.GetString(46628)

        ' For this document type the footer is assembled in strTexto2: three table strings,
        ' another string, a dash line, then the short date and the time. The time is padded on the
        ' left with a table string until its length is at least numCaracteresPD minus the date
        ' length; with 40 and a 10-character date it grows to at least 30 characters.
        If LCase(tablaPD) = StringTable.GetString(44780) Then
            strTexto2 &= StringTable.GetString(27338)
            strTexto2 &= StringTable.GetString(27338)
            strTexto2 &= StringTable.GetString(27338)
            strTexto2 &= StringTable.GetString(48105)
            strTexto2 = strTexto2 & CrearGuiones(numCaracteresPD) & StringTable.GetString(27338)
            Dim fechaCorta As String = DateTime.Now.ToShortDateString()
            Dim hora As String = Format(DateTime.Now, StringTable.GetString(46130))
            While hora.Length < numCaracteresPD - fechaCorta.Length
                hora = StringTable.GetString(4697) & hora
            End While
            strTexto2 = strTexto2 & fechaCorta & hora & StringTable.GetString(27338)
        Else
            ' For the other document types the footer lines use an x derived from the printable
            ' width and are drawn with formato.
            anchoInicial = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(25900)
            ' For this table the number returned by NumFacturaxNumAbono is printed in bold when it
            ' exceeds the constant.
            If tablaPD = StringTable.GetString(44751) Then
                Dim numFactura As Long = NumFacturaxNumAbono(_database, CLng(NumVentaPD), NumericConstants.GetInt32(25912) <> 0)
                If numFactura > NumericConstants.GetInt32(25916) Then
                    strTexto2 = AddTextoOnOffNuevo(StringTable.GetString(48120) & numFactura)
                    altoInicial += separacionVertical
                    e.Graphics.DrawString(strTexto2, fuenteBold2, Brushes.Black, anchoInicial, altoInicial, formato)
                End If
            End If

            'forma de pago
            strTexto2 = AddTextoOnOffNuevo(textoFormaPago & formaPago)
            ' The payment method line is drawn in every case in this branch, with formaPago
            ' keeping its table default when no stored document was found.
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)

            'textos de pie
            strTexto2 = AddTextoOnOffNuevo(textoPie1)
            ' The first two footer texts are drawn only when non-empty after formatting; textoPie1
            ' is drawn before textoPie2, the reverse of the order in which they were read.
            If strTexto2.Length > NumericConstants.GetInt32(25920) Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            strTexto2 = AddTextoOnOffNuevo(textoPie2)
            If strTexto2.Length > NumericConstants.GetInt32(25924) Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
            End If

            ' The third footer text is wrapped first and drawn with a single DrawString; the loop
            ' below then advances altoInicial once per piece after splitting on a character code,
            ' so the next content moves down by as many gaps as the wrapped text has pieces.
            strTexto = CortarTextoLargo(numCaracteresPD, textoPie3)
            strTexto2 = AddTextoOnOffNuevo(strTexto)
            If strTexto2.Length > NumericConstants.GetInt32(25928) Then
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
                Dim lineasPie As String() = strTexto.Split(ChrW(NumericConstants.GetInt32(25940)))
                For Each lineaPie As String In lineasPie
                    altoInicial += separacionVertical
                Next
            End If

            'observaciones del documento
            strTexto2 = ""
            anchoInicial = NumericConstants.GetSingle(25952)
            ' The document's observations are read by a query keyed by NumVentaPD; a DBNull value
            ' becomes "" and then nothing is drawn.
            Dim consultaObservaciones As String = StringTable.GetString(48157) & NumVentaPD
            Dim lectorObservaciones As DataTableReader = _database.ConsultaBD_DataTableReader(consultaObservaciones)
            If lectorObservaciones.Read() Then
                strTexto = CStr(IIf(IsDBNull(lectorObservaciones(StringTable.GetString(48278))) = True, "", lectorObservaciones(StringTable.GetString(48278))))
                ' A non-empty note gets one line drawn with a table string before it and two
                ' after. Text longer than numCaracteresPD is cut with Mid into chunks of that
                ' size: with a width of 40, a 95-character note starting at position p is drawn
                ' from p, p+40 and p+80 while posicion stays within the length.
                If strTexto.Length > NumericConstants.GetInt32(25956) Then
                    strTexto2 = StringTable.GetString(4697)
                    anchoInicial = NumericConstants.GetSingle(25960)
                    altoInicial += separacionVertical
                    e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                    If strTexto.Length > numCaracteresPD Then
                        Dim posicion As Integer = NumericConstants.GetInt32(25964)
                        While posicion <= strTexto.Length
                            strTexto2 = Mid(strTexto, posicion, numCaracteresPD)
                            anchoInicial = NumericConstants.GetSingle(25968)
                            altoInicial += separacionVertical
                            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                            posicion += numCaracteresPD
                        End While
                    Else
                        strTexto2 = strTexto
                        anchoInicial = NumericConstants.GetSingle(25972)
                        altoInicial += separacionVertical
                        e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                    End If
                    strTexto2 = StringTable.GetString(4697)
                    altoInicial += separacionVertical
                    anchoInicial = NumericConstants.GetSingle(25976)
                    e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                    altoInicial += separacionVertical
                    anchoInicial = NumericConstants.GetSingle(25980)
                    e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                End If
            End If
        End If

        'texto de proteccion de datos
        If MostarTextoProteccionDatos() Then
            ' The data protection text uses its own font at a constant size, is wrapped at
            ' numCaracteresPD plus a constant and drawn as one block with formato, then the cursor
            ' advances once per split piece as for the third footer; that font is disposed at the
            ' end of this block.
            Dim fuenteProteccion As New Font(tipoLetra, NumericConstants.GetSingle(25984))
            Dim textoProteccion As String = ObtenerTextoProteccionDatos()
            strTexto = CortarTextoLargo(numCaracteresPD + NumericConstants.GetInt32(25988), textoProteccion)
            strTexto2 = AddTextoOnOffNuevo(strTexto)
            If strTexto2.Length > NumericConstants.GetInt32(25992) Then
                anchoInicial = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(25996)
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuenteProteccion, Brushes.Black, anchoInicial, altoInicial, formato)
                Dim lineasProteccion As String() = strTexto.Split(ChrW(NumericConstants.GetInt32(26008)))
                For Each lineaProteccion As String In lineasProteccion
                    altoInicial += separacionVertical
                Next
            End If
            fuenteProteccion.Dispose()
        End If

        'texto y codigo QR del documento
        Dim textoTicketBai As String = ""
        ' The QR query changes when tablaPD matches the name in lower case; no row, or DBNull
        ' columns, leave both texts empty, which skips the TicketBai line and the QR image.
        Dim textoQR As String = ""
        Dim consultaQR As String = StringTable.GetString(48289) & NumVentaPD
        If tablaPD.ToLower() = StringTable.GetString(44813) Then consultaQR = StringTable.GetString(48408) & NumVentaPD
        Dim lectorQR As DataTableReader = _database.ConsultaBD_DataTableReader(consultaQR)
        If lectorQR.Read() Then
            textoTicketBai = CStr(IIf(IsDBNull(lectorQR(StringTable.GetString(48527))) = True, "", lectorQR(StringTable.GetString(48527))))
            textoQR = CStr(IIf(IsDBNull(lectorQR(StringTable.GetString(48540))) = True, "", lectorQR(StringTable.GetString(48540))))
        End If
        lectorQR.Close()

        ' The TicketBai text is drawn as stored, not passed through AddTextoOnOffNuevo, with a
        ' width-derived x and formato.
        If textoTicketBai.Length > NumericConstants.GetInt32(26028) Then
            strTexto2 = textoTicketBai
            anchoInicial = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(26032)
            altoInicial += separacionVertical
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial, formato)
        End If

        Dim altoQR As Single = NumericConstants.GetSingle(26036)
        Dim textoCodigoQR As String = textoQR
        ' Colors are built from ARGB constants, turned into integers and back into Color for the
        ' encoder; mode, scale and version are constants cast to the encoder's types.
        If textoCodigoQR.Length > NumericConstants.GetInt32(26040) Then
            Dim colorFondo As Integer = Color.FromArgb(NumericConstants.GetInt32(26044), NumericConstants.GetInt32(26048), NumericConstants.GetInt32(26052), NumericConstants.GetInt32(26056)).ToArgb()
            Dim colorFrente As Integer = Color.FromArgb(NumericConstants.GetInt32(26060), NumericConstants.GetInt32(26064), NumericConstants.GetInt32(26068), NumericConstants.GetInt32(26072)).ToArgb()
            Dim codificadorQR As New QRCodeEncoder()
            codificadorQR.QRCodeEncodeMode = CType(NumericConstants.GetInt32(26076), QRCodeEncoder.ENCODE_MODE)
            codificadorQR.QRCodeScale = NumericConstants.GetInt32(26080)
            codificadorQR.QRCodeVersion = NumericConstants.GetInt32(26084)
            codificadorQR.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
            codificadorQR.QRCodeForegroundColor = Color.FromArgb(colorFrente)
            ' The QR content is encoded as UTF-8 and drawn at a fixed x at its pixel size, after a
            ' constant gap. Any exception from encoding or drawing is caught and ignored, so the
            ' rest of the document still prints, without the image and without the lines that
            ' follow it inside this Try.
            Try
                Dim imagenQR As Image = codificadorQR.Encode(textoCodigoQR, Encoding.UTF8)
                altoQR = imagenQR.Height
                anchoInicial = e.PageSettings.PrintableArea.Width / NumericConstants.GetSingle(26088)
                altoInicial += NumericConstants.GetSingle(26092)
                e.Graphics.DrawImage(imagenQR, NumericConstants.GetSingle(26096), altoInicial, CSng(imagenQR.Width), CSng(imagenQR.Height))
                imagenQR.Dispose()
                ' After the image a fixed run of lines is drawn, with one index picking a
                ' different table string from the others, each line advancing by the normal gap.
                For indiceQR As Integer = NumericConstants.GetInt32(26100) To NumericConstants.GetInt32(26112) Step NumericConstants.GetInt32(26108)
                    If indiceQR = NumericConstants.GetInt32(26104) Then
                        strTexto2 = StringTable.GetString(48567)
                    Else
                        strTexto2 = StringTable.GetString(46628)
                    End If
                    altoInicial += separacionVertical
                    e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
                Next
                altoInicial += separacionVertical
            Catch errorQR As Exception
            End Try
        End If

        'lineas finales de avance
        Dim lineasAvance As Integer = lineasFinales
        ' Feed lines run from a constant up to lineasFinales, taken from configuration or its
        ' default; the last index draws a different table string, and if lineasFinales is below
        ' the start no line is drawn.
        For indiceLinea As Integer = NumericConstants.GetInt32(26116) To lineasAvance Step NumericConstants.GetInt32(26124)
            altoInicial += separacionVertical
            If indiceLinea = lineasAvance Then
                strTexto2 = StringTable.GetString(48567)
            Else
                strTexto2 = StringTable.GetString(46628)
            End If
            anchoInicial = NumericConstants.GetSingle(26120)
            e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
        Next

        ' A non-empty SecuenciaCortePD adds a fixed block of lines in the same pattern, at the x
        ' left by the feed loop.
        If SecuenciaCortePD.Length > NumericConstants.GetInt32(26128) Then
            For indiceCorte As Integer = NumericConstants.GetInt32(26132) To NumericConstants.GetInt32(26144) Step NumericConstants.GetInt32(26140)
                If indiceCorte = NumericConstants.GetInt32(26136) Then
                    strTexto2 = StringTable.GetString(48567)
                Else
                    strTexto2 = StringTable.GetString(46628)
                End If
                altoInicial += separacionVertical
                e.Graphics.DrawString(strTexto2, fuente2, Brushes.Black, anchoInicial, altoInicial)
            Next
        End If

        ' The four fonts and the StringFormat created at the start are released here, after the
        ' last draw that uses them.
        fuente.Dispose()
        fuente2.Dispose()
        fuenteBold.Dispose()
        fuenteBold2.Dispose()
        formato.Dispose()

    End Sub

End Class
