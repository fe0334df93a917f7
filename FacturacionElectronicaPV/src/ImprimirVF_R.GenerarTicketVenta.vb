' Builds the complete plain-text receipt for one sale as a single string sized to a printer line
' of anchoLinea characters. It reads business header and print-format settings from a
' configuration query, then the sale header and customer data, the item rows and the totals row.
' Tip, delivery surcharge and manual overrides are applied before the total, followed by an
' optional tax breakdown, footer legends and, for one document type, a delivery slip. Layout goes
' through class helpers such as FormatearLinea, AlinearExtremos, AjustarTexto,
' FormatearRenglonDetalle and FormatearTotal, and class-level fields such as columnasAnchas,
' modoCompacto, numeroPersonas, usarTituloAlterno and monedaLetras change the output. Amounts pass
' between steps as formatted strings and are turned back into numbers with CDbl when a later step
' adds to them.
Partial Public Class ImprimirVF_R

    ''' <summary>
    ''' Returns the receipt text and prints nothing itself. idVenta decides how much is loaded:
    ''' above 0 reads the sale header, above -1 reads items and totals, so 0 gets items but no
    ''' header, and -1 gets a default item row. tipoDocumento both selects the table suffixes and is
    ''' pasted into query text. Each of the four optional manual amounts replaces the computed
    ''' figure only when it is greater than zero.
    ''' </summary>
    Private Function GenerarTicketVenta(ByVal anchoLinea As Integer, ByVal idVenta As Integer, ByVal decimales As Integer, ByVal tipoDocumento As String, ByVal serie As String, ByVal tipoImpresion As String, Optional ByVal subtotalManual As Double = 0, Optional ByVal impuestoManual As Double = 0, Optional ByVal recargoManual As Double = 0, Optional ByVal descuentoManual As Double = 0) As String

        ' Default suffixes for the main, detail and tax tables. The If chain below overwrites all
        ' three when tipoDocumento equals one of four Cadenas.Obtener values, and the item, totals
        ' and tax queries later splice these suffixes into their text.
        Dim sufijoTabla As String = Cadenas.Obtener(10649)
        Dim sufijoDetalle As String = Cadenas.Obtener(13545)
        Dim sufijoImpuesto As String = Cadenas.Obtener(14243)
        Dim bFacturaA As Boolean = False

        ' This comparison is case-sensitive, while the title, footer and delivery-slip choices
        ' further down compare LCase(tipoDocumento). A document type that differs only in case
        ' therefore keeps the default suffixes here but can still match those later lowercase
        ' checks.
        If tipoDocumento = Cadenas.Obtener(11540) Then
            sufijoTabla = Cadenas.Obtener(11540)
            sufijoDetalle = Cadenas.Obtener(15250)
            sufijoImpuesto = Cadenas.Obtener(14819)
            bFacturaA = True
        ElseIf tipoDocumento = Cadenas.Obtener(37925) Then
            sufijoTabla = Cadenas.Obtener(37925)
            sufijoDetalle = Cadenas.Obtener(49180)
            sufijoImpuesto = Cadenas.Obtener(15227)
        ElseIf tipoDocumento = Cadenas.Obtener(10682) Then
            sufijoTabla = Cadenas.Obtener(10682)
            sufijoDetalle = Cadenas.Obtener(13576)
            sufijoImpuesto = Cadenas.Obtener(15227)
        ElseIf tipoDocumento = Cadenas.Obtener(65939) Then
            sufijoTabla = Cadenas.Obtener(65939)
            sufijoDetalle = Cadenas.Obtener(66399)
            sufijoImpuesto = Cadenas.Obtener(15227)
        End If

        ' Date and time start from the current clock. They are replaced by the stored sale values
        ' only when the sale header query returns a row.
        Dim fechaVenta As String = Format(Now, Cadenas.Obtener(101821))
        Dim horaVenta As String = Format(Now, Cadenas.Obtener(24171))
        ' The customer fields start with Cadenas.Obtener defaults, so a sale without a linked
        ' customer still prints text in these slots. The delivery slip near the end prints
        ' nombreCliente and telefonoCliente even when no customer was read.
        Dim atendidoPor As String = Cadenas.Obtener(47688)
        Dim nombreCliente As String = Cadenas.Obtener(47715)
        Dim identificacionCliente As String = Cadenas.Obtener(47758)
        Dim telefonoCliente As String = Cadenas.Obtener(47779)
        Dim direccionCliente As String = Cadenas.Obtener(47798)
        Dim correoCliente As String = Cadenas.Obtener(47873)

        Dim tieneCliente As Boolean = False
        Dim idSalon As Integer
        Dim descripcionServicio As String = ""
        Dim idDetalle As Integer
        Dim detalleServicio As String = ""
        ' Service modality decides which heading is printed and whether the extra service query
        ' runs. It is overwritten from the sale header, and a NULL there gives a different default
        ' from this one.
        Dim modalidadServicio As String = Cadenas.Obtener(12931)
        Dim direccionNumero As String = ""
        Dim direccionCalle As String = ""
        Dim direccionColonia As String = ""
        Dim referenciaEntrega As String = ""
        Dim ciudadEntrega As String = ""
        Dim telefonoEntrega As String = ""
        ' Stays -1 when no sale header is read or the courier column is NULL, and is passed as-is
        ' to ObtenerNomRepartidor on the delivery slip.
        Dim idRepartidor As Integer = -1
        Dim notasCliente As String = ""
        Dim ticket As String = ""
        Dim negritas As Boolean = False
        Dim mostrarSubtotal As Boolean = False
        Dim encabezadoMonto As String = ""
        Dim etiquetaTotal As String = ""
        Dim leyendaAuxiliar1 As String = ""
        Dim leyendaAuxiliar2 As String = ""
        Dim imprimirTotalLetras As Boolean = False
        Dim desglosarImpuestos As Boolean = False
        Dim encabezadoImpuesto As String = ""
        Dim encabezadoBase As String = ""
        Dim leyendaFolio As String = ""
        Dim leyendaPie1 As String = ""
        Dim leyendaPie2 As String = ""
        Dim mensajeFinal As String = ""
        ' Count of trailing line terminators appended at the very end. It stays 0, so nothing is
        ' added, when the format query returns no row.
        Dim lineasFinales As Integer = 0
        Dim mostrarClave As Boolean = False
        Dim detalleAmpliado As Boolean = False
        Dim esDomicilio As Boolean = False
        Dim linea As String = ""

        ' Derived from sufijoTabla, so it is true only when tipoDocumento matched the fourth
        ' branch exactly. It later turns on tip calculation even without a registered tip, and the
        ' percentage surcharge. It also stops the surcharge from being added to the total a second
        ' time near the end.
        If sufijoTabla = Cadenas.Obtener(65939) Then esDomicilio = True

        ' First read of the configuration query. If it returns no row, the whole business header,
        ' sale header, title and customer block is skipped, and the receipt starts directly with
        ' the spacers at 249. The lectorConfig variable is reused at 296 for the item rows.
        Dim lectorConfig As DataTableReader = conexionBD.ConsultaBD_DataTableReader(Cadenas.Obtener(37830))
        If lectorConfig.Read Then
            ' This bold flag applies to the header lines only. It is reassigned from a different
            ' configuration column at 257 and then governs the subtotal and total lines.
            negritas = lectorConfig(Cadenas.Obtener(54261))
            ' Eight configuration columns each become one left-aligned line. IIf turns a NULL into
            ' an empty string so FormatearLinea always receives text. Because IIf evaluates both
            ' branches, every column is read whether or not it is NULL.
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(47635))), "", lectorConfig(Cadenas.Obtener(47635))), anchoLinea, negritas, HorizontalAlignment.Left)
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(10127))), "", lectorConfig(Cadenas.Obtener(10127))), anchoLinea, negritas, HorizontalAlignment.Left)
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(18121))), "", lectorConfig(Cadenas.Obtener(18121))), anchoLinea, negritas, HorizontalAlignment.Left)
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(18140))), "", lectorConfig(Cadenas.Obtener(18140))), anchoLinea, negritas, HorizontalAlignment.Left)
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(13381))), "", lectorConfig(Cadenas.Obtener(13381))), anchoLinea, negritas, HorizontalAlignment.Left)
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(18177))), "", lectorConfig(Cadenas.Obtener(18177))), anchoLinea, negritas, HorizontalAlignment.Left)
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(13139))), "", lectorConfig(Cadenas.Obtener(13139))), anchoLinea, negritas, HorizontalAlignment.Left)
            ticket &= FormatearLinea(IIf(IsDBNull(lectorConfig(Cadenas.Obtener(13156))), "", lectorConfig(Cadenas.Obtener(13156))), anchoLinea, negritas, HorizontalAlignment.Left)
            ' The Cadenas.Obtener(49211) text is used as a spacer block here and at several later
            ' section breaks.
            ticket &= Cadenas.Obtener(49211)

            ' The sale header is read only for positive ids. For 0 or -1, the current date and
            ' time, the default modality and the default customer texts all remain.
            If idVenta > 0 Then
                ' The query is built by concatenating fixed fragments, with tipoDocumento repeated
                ' between them and idVenta appended last. The document type therefore steers which
                ' tables the query names.
                Dim consultaVenta As String = Cadenas.Obtener(21121) & tipoDocumento & Cadenas.Obtener(24683) & tipoDocumento & Cadenas.Obtener(22053) & tipoDocumento & Cadenas.Obtener(47926) & tipoDocumento & Cadenas.Obtener(100443) & tipoDocumento & Cadenas.Obtener(112741) & tipoDocumento & Cadenas.Obtener(100472) & tipoDocumento & Cadenas.Obtener(112782) & tipoDocumento & Cadenas.Obtener(100668) & tipoDocumento & Cadenas.Obtener(112833) & tipoDocumento & Cadenas.Obtener(48515) & tipoDocumento & Cadenas.Obtener(113803) & tipoDocumento & Cadenas.Obtener(48641) & tipoDocumento & Cadenas.Obtener(48684) & idVenta
                Dim lectorVenta As DataTableReader = conexionBD.ConsultaBD_DataTableReader(consultaVenta)
                If lectorVenta.Read Then
                    ' Each field maps NULL to a default through IIf: -1 for the numeric ids, empty
                    ' text for strings, and Cadenas.Obtener(2254) for the modality.
                    modalidadServicio = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(101802))), Cadenas.Obtener(2254), lectorVenta(Cadenas.Obtener(101802)))
                    idRepartidor = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(101781))), -1, lectorVenta(Cadenas.Obtener(101781)))
                    fechaVenta = Format(IIf(IsDBNull(lectorVenta(Cadenas.Obtener(10909))), "", lectorVenta(Cadenas.Obtener(10909))), Cadenas.Obtener(101821))
                    horaVenta = Format(IIf(IsDBNull(lectorVenta(Cadenas.Obtener(22494))), "", lectorVenta(Cadenas.Obtener(22494))), Cadenas.Obtener(24171))
                    ' When the numeric column is positive, the attendant name comes from a second
                    ' column; otherwise a fixed Cadenas.Obtener text is printed. IIf reads both
                    ' columns in either case.
                    atendidoPor = IIf(lectorVenta(Cadenas.Obtener(113896)) > 0, lectorVenta(Cadenas.Obtener(48718)), Cadenas.Obtener(48741))
                    idSalon = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(101842))), -1, lectorVenta(Cadenas.Obtener(101842)))
                    ' Only a positive salon id fetches a name. A NULL id becomes -1 and is
                    ' skipped. idSalon is checked again at 543, where the value 100 forces the
                    ' delivery slip.
                    If idSalon > 0 Then
                        descripcionServicio = ObtenerNombreSalon(idSalon)
                    End If

                    idDetalle = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(101863))), -1, lectorVenta(Cadenas.Obtener(101863)))
                    If idDetalle > 0 Then
                        detalleServicio = ObtenerDetalleServicio(idDetalle)
                    End If

                    ' Customer fields are filled only when this column is positive. Otherwise
                    ' tieneCliente stays false, which suppresses the customer lines below and lets
                    ' the address query at 178 supply the service detail.
                    If lectorVenta(Cadenas.Obtener(10920)) > 0 Then
                        tieneCliente = True
                        nombreCliente = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(37289))), Cadenas.Obtener(48893), lectorVenta(Cadenas.Obtener(37289)))
                        identificacionCliente = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(18114))), "", lectorVenta(Cadenas.Obtener(18114)))
                        telefonoCliente = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(48818))), "", lectorVenta(Cadenas.Obtener(48818)))
                        direccionCliente = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(10127))), "", lectorVenta(Cadenas.Obtener(10127)))
                        correoCliente = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(101872))), "", lectorVenta(Cadenas.Obtener(101872)))
                        direccionCalle = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(95392))), "", lectorVenta(Cadenas.Obtener(95392)))
                        direccionColonia = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(95413))), "", lectorVenta(Cadenas.Obtener(95413)))
                        direccionNumero = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(95426))), "", lectorVenta(Cadenas.Obtener(95426)))

                        ' Delivery-specific fields are read only here, inside the customer branch.
                        ' They are printed only on the delivery slip at the end.
                        referenciaEntrega = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(101891))), "", lectorVenta(Cadenas.Obtener(101891)))
                        ciudadEntrega = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(87777))), "", lectorVenta(Cadenas.Obtener(87777)))
                        telefonoEntrega = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(18140))), "", lectorVenta(Cadenas.Obtener(18140)))
                        notasCliente = IIf(IsDBNull(lectorVenta(Cadenas.Obtener(26164))), "", lectorVenta(Cadenas.Obtener(26164)))
                    End If

                End If
                ' Closed whether or not a row was read.
                lectorVenta.Close()
            End If

            ' The title starts from a configuration column and is replaced for each of the four
            ' known document types. For the third type, the class field usarTituloAlterno picks
            ' between two titles. Any other type keeps the configuration value.
            Dim tituloDocumento As String = IIf(IsDBNull(lectorConfig(Cadenas.Obtener(48910))), "", lectorConfig(Cadenas.Obtener(48910)))
            If LCase(tipoDocumento) = Cadenas.Obtener(37925) Then
                tituloDocumento = Cadenas.Obtener(48929)
            ElseIf LCase(tipoDocumento) = Cadenas.Obtener(11540) Then
                tituloDocumento = Cadenas.Obtener(66216)
            ElseIf LCase(tipoDocumento) = Cadenas.Obtener(10682) Then
                tituloDocumento = IIf(usarTituloAlterno, Cadenas.Obtener(49022), Cadenas.Obtener(49037))
            ElseIf LCase(tipoDocumento) = Cadenas.Obtener(65939) Then
                tituloDocumento = Cadenas.Obtener(101929)
            End If

            ' With fiscal folios enabled and a folio row found, a numeric type 1–4 overrides the
            ' title, and any other value keeps it. The folio, or idVenta when the folio column is
            ' NULL, is then printed on one line and the date on a second. Without a folio row, or
            ' with the feature off, a single line puts title plus idVenta on the left and the date
            ' on the right.
            If TieneFolioFiscal() Then
                Dim lectorFolio As DataTableReader = conexionBD.ConsultaBD_DataTableReader(Cadenas.Obtener(101950) & idVenta)
                If lectorFolio.Read Then
                    If Not IsDBNull(lectorFolio(Cadenas.Obtener(102049))) Then
                        Select Case lectorFolio(Cadenas.Obtener(102049))
                            Case 1
                                tituloDocumento = Cadenas.Obtener(102058)
                            Case 2
                                tituloDocumento = Cadenas.Obtener(102089)
                            Case 3
                                tituloDocumento = Cadenas.Obtener(102118)
                            Case 4
                                tituloDocumento = Cadenas.Obtener(102149)
                        End Select
                    End If

                    ' IIf returns either the Integer idVenta or the column value, and assigning
                    ' either to a String converts it. A sale without a stored folio therefore
                    ' shows its internal id.
                    Dim folioFiscal As String = IIf(IsDBNull(lectorFolio(Cadenas.Obtener(102168))), idVenta, lectorFolio(Cadenas.Obtener(102168)))
                    ticket &= FormatearLinea(tituloDocumento & folioFiscal, anchoLinea, False, HorizontalAlignment.Left)
                    ticket &= FormatearLinea(Cadenas.Obtener(102175) & fechaVenta, anchoLinea, False, HorizontalAlignment.Left)
                Else
                    ticket &= FormatearLinea(AlinearExtremos(anchoLinea, tituloDocumento & idVenta, fechaVenta), anchoLinea, False, HorizontalAlignment.Left)
                End If
                lectorFolio.Close()
            Else
                ticket &= FormatearLinea(AlinearExtremos(anchoLinea, tituloDocumento & idVenta, fechaVenta), anchoLinea, False, HorizontalAlignment.Left)
            End If

            ' The attendant line holds the configuration label plus atendidoPor on the left and
            ' the sale time on the right edge.
            ticket &= FormatearLinea(AlinearExtremos(anchoLinea, IIf(IsDBNull(lectorConfig(Cadenas.Obtener(29009))), "", lectorConfig(Cadenas.Obtener(29009))) & atendidoPor, horaVenta), anchoLinea, False, HorizontalAlignment.Left)
            ' For these four modalities a further query overwrites detalleServicio when it returns
            ' a row. The value from ObtenerDetalleServicio at 105 is then lost. The query ends
            ' with idVenta followed by a Cadenas.Obtener fragment.
            If modalidadServicio = Cadenas.Obtener(26591) Or modalidadServicio = Cadenas.Obtener(2504) Or modalidadServicio = Cadenas.Obtener(64890) Or modalidadServicio = Cadenas.Obtener(64893) Then
                Dim consultaServicio As String = Cadenas.Obtener(102188) & tipoDocumento & Cadenas.Obtener(102265) & tipoDocumento & Cadenas.Obtener(102336) & tipoDocumento & Cadenas.Obtener(102375) & tipoDocumento & Cadenas.Obtener(102402) & idVenta & Cadenas.Obtener(12931)
                Dim lectorServicio As DataTableReader = conexionBD.ConsultaBD_DataTableReader(consultaServicio)
                If lectorServicio.Read Then
                    detalleServicio = lectorServicio(Cadenas.Obtener(102423))
                End If
                lectorServicio.Close()

                ' When no customer is linked and the lowercase document type is one of two values,
                ' an address query can replace detalleServicio again. It sets the detail to empty
                ' text when the checked column is NULL.
                If Not tieneCliente Then
                    If tipoDocumento.ToLower = Cadenas.Obtener(10649) Or tipoDocumento.ToLower = Cadenas.Obtener(10682) Then
                        Dim consultaDomicilio As String = Cadenas.Obtener(102450) & tipoDocumento & Cadenas.Obtener(10742) & idVenta
                        Dim lectorDomicilio As DataTableReader = conexionBD.ConsultaBD_DataTableReader(consultaDomicilio)
                        If lectorDomicilio.Read Then
                            detalleServicio = IIf(IsDBNull(lectorDomicilio(Cadenas.Obtener(102503))), "", lectorDomicilio(Cadenas.Obtener(102530)))
                        End If
                        lectorDomicilio.Close()
                    End If
                End If
            End If

            ' Filled only for the two delivery modalities, and only when the lowercase document
            ' type is the delivery type. It stays empty otherwise and is then not printed.
            Dim observacionesEntrega As String = ""

            ' The first three modalities replace descriptionServicio with a fixed heading and
            ' print it through FormatearTitulo, followed by the detail when the detail is
            ' non-empty. This discards any salon name loaded at 100. The fourth modality prints a
            ' plain line, plus customer name and phone when a customer exists. Any other modality
            ' prints the salon name only when it is non-empty.
            If modalidadServicio = Cadenas.Obtener(26591) Then
                descripcionServicio = Cadenas.Obtener(102557)
                ticket &= FormatearTitulo(descripcionServicio & Cadenas.Obtener(12931) & IIf(detalleServicio.Length > 0, detalleServicio & "", ""))
            ElseIf modalidadServicio = Cadenas.Obtener(2504) Then
                descripcionServicio = Cadenas.Obtener(102584)
                ticket &= FormatearTitulo(descripcionServicio & Cadenas.Obtener(12931) & IIf(detalleServicio.Length > 0, detalleServicio & "", ""))
            ElseIf modalidadServicio = Cadenas.Obtener(64890) Then
                If tipoDocumento.ToLower = Cadenas.Obtener(65939) Then
                    observacionesEntrega = ObtenerObservacionesEntrega(conexionBD, idVenta)
                End If
                descripcionServicio = Cadenas.Obtener(102607)
                ticket &= FormatearTitulo(descripcionServicio & Cadenas.Obtener(12931) & IIf(detalleServicio.Length > 0, detalleServicio & "", ""))
            ElseIf modalidadServicio = Cadenas.Obtener(64893) Then
                If tipoDocumento.ToLower = Cadenas.Obtener(65939) Then
                    observacionesEntrega = ObtenerObservacionesEntrega(conexionBD, idVenta)
                End If
                descripcionServicio = Cadenas.Obtener(102636)
                ticket &= FormatearLinea(descripcionServicio, anchoLinea, False, HorizontalAlignment.Left)
                If tieneCliente Then
                    ticket &= FormatearLinea(nombreCliente & Cadenas.Obtener(12931) & telefonoCliente, anchoLinea, False, HorizontalAlignment.Left)
                End If
            Else
                If descripcionServicio.Length > 0 Then
                    ' Here the detail gets an extra Cadenas.Obtener prefix that the
                    ' FormatearTitulo headings above do not use.
                    ticket &= FormatearLinea(descripcionServicio & Cadenas.Obtener(12931) & IIf(detalleServicio.Length > 0, Cadenas.Obtener(102673) & detalleServicio, ""), anchoLinea, False, HorizontalAlignment.Left)
                End If
            End If
            If observacionesEntrega.Length > 0 Then
                ticket &= FormatearLinea(observacionesEntrega, anchoLinea, False, HorizontalAlignment.Left)
            End If
            ' The fourth modality already printed name and phone at 209, so the customer block is
            ' skipped for it.
            If modalidadServicio <> Cadenas.Obtener(64893) Then
                ' Each line is a configuration label plus a value. Name, id/phone and email lines
                ' are cut with Substring to exactly anchoLinea characters; for example, a
                ' 40-character line on a 32-column printer keeps its first 32. The address line
                ' instead goes through AjustarTexto.
                If tieneCliente Then
                    Dim lineaCliente As String = IIf(IsDBNull(lectorConfig(Cadenas.Obtener(49052))), "", lectorConfig(Cadenas.Obtener(49052))) & nombreCliente
                    If lineaCliente.Length > anchoLinea Then
                        lineaCliente = lineaCliente.Substring(0, anchoLinea)
                    End If
                    ticket &= FormatearLinea(lineaCliente, anchoLinea, False, HorizontalAlignment.Left)

                    Dim lineaDireccion As String = IIf(IsDBNull(lectorConfig(Cadenas.Obtener(49067))), "", lectorConfig(Cadenas.Obtener(49067))) & identificacionCliente & Cadenas.Obtener(49088) & IIf(IsDBNull(lectorConfig(Cadenas.Obtener(49095))), "", lectorConfig(Cadenas.Obtener(49095))) & telefonoCliente
                    If lineaDireccion.Length > anchoLinea Then
                        lineaDireccion = lineaDireccion.Substring(0, anchoLinea)
                    End If
                    ticket &= FormatearLinea(lineaDireccion, anchoLinea, False, HorizontalAlignment.Left)

                    linea = IIf(IsDBNull(lectorConfig(Cadenas.Obtener(49126))), "", lectorConfig(Cadenas.Obtener(49126))) & direccionCliente
                    linea = AjustarTexto(anchoLinea, linea)
                    ticket &= FormatearLinea(linea, anchoLinea, False, HorizontalAlignment.Left)

                    ' Compact mode leaves out the email line.
                    If Not modoCompacto Then
                        Dim lineaCorreo As String = IIf(IsDBNull(lectorConfig(Cadenas.Obtener(49147))), "", lectorConfig(Cadenas.Obtener(49147))) & correoCliente
                        If lineaCorreo.Length > anchoLinea Then
                            lineaCorreo = lineaCorreo.Substring(0, anchoLinea)
                        End If
                        ticket &= FormatearLinea(lineaCorreo, anchoLinea, False, HorizontalAlignment.Left)
                    End If
                End If
            End If
            ' Closed only inside the row branch. Nothing from this first configuration read is
            ' used after this point.
            lectorConfig.Close()
        End If

        ticket &= Cadenas.Obtener(49211)
        ticket &= Cadenas.Obtener(49211)

        ' columnasAnchas is a class field reset for every receipt. It becomes true only when the
        ' configuration column equals -1 and the line is at least 32 characters; for example, a
        ' 40-column printer with the flag set gets wide columns, while a 30-column one does not.
        ' Other class methods can see the value after this call.
        columnasAnchas = False
        Dim numeroColumnas As Integer
        numeroColumnas = 2
        ' A second read of the same configuration query, this time for the totals and item layout
        ' settings. With no row, every flag keeps its default: no forced subtotal, empty labels,
        ' no tax breakdown, no final feed lines and no column header row.
        Dim lectorFormato As DataTableReader = conexionBD.ConsultaBD_DataTableReader(Cadenas.Obtener(37830))
        If lectorFormato.Read Then
            negritas = lectorFormato(Cadenas.Obtener(49218))
            mostrarSubtotal = lectorFormato(Cadenas.Obtener(49237))
            encabezadoMonto = lectorFormato(Cadenas.Obtener(49268))
            etiquetaTotal = lectorFormato(Cadenas.Obtener(49279))
            leyendaAuxiliar1 = lectorFormato(Cadenas.Obtener(49300))
            leyendaAuxiliar2 = lectorFormato(Cadenas.Obtener(49315))
            imprimirTotalLetras = lectorFormato(Cadenas.Obtener(49328))
            ' The column is compared with -1, the numeric form of True in VB, and the line must be
            ' at least 32 characters wide.
            If lectorFormato(Cadenas.Obtener(49365)) = -1 And anchoLinea >= 32 Then columnasAnchas = True
            desglosarImpuestos = lectorFormato(Cadenas.Obtener(49390))
            encabezadoImpuesto = lectorFormato(Cadenas.Obtener(49425))
            encabezadoBase = lectorFormato(Cadenas.Obtener(49448))
            leyendaFolio = lectorFormato(Cadenas.Obtener(49457))
            leyendaPie2 = lectorFormato(Cadenas.Obtener(49476))
            leyendaPie1 = lectorFormato(Cadenas.Obtener(49491))
            mensajeFinal = lectorFormato(Cadenas.Obtener(37879))
            lineasFinales = lectorFormato(Cadenas.Obtener(49528))
            ' In compact mode, product keys and the extended row layout stay off whatever the
            ' configuration says.
            If Not modoCompacto Then
                mostrarClave = lectorFormato(Cadenas.Obtener(49559))
                detalleAmpliado = lectorFormato(Cadenas.Obtener(49604))
            End If
            ' Prints the column header row with four configuration labels, the second prefixed by
            ' the Cadenas.Obtener(12931) text. Every row in this section ends with the same
            ' Cadenas.Obtener(50067) terminator.
            ticket &= FormatearRenglonDetalle(detalleAmpliado, anchoLinea, lectorFormato(Cadenas.Obtener(16209)), Cadenas.Obtener(12931) & lectorFormato(Cadenas.Obtener(14100)), lectorFormato(Cadenas.Obtener(49655)), lectorFormato(Cadenas.Obtener(10968)), columnasAnchas) & Cadenas.Obtener(50067)
            lectorFormato.Close()
        End If

        ticket &= LineaSeparadora(anchoLinea) & Cadenas.Obtener(50067)

        ' Defaults used when no totals row is read. Subtotal and total start from the same
        ' Cadenas.Obtener text that the default item row at 348 prints as its amount.
        ' impuestoIncluido stays true unless the totals row says otherwise.
        Dim idSalonTotal As Long = -1
        Dim subtotal As String = Cadenas.Obtener(49674)
        Dim impuesto As String = Cadenas.Obtener(49693)
        Dim descuento As String = ""
        Dim total As String = Cadenas.Obtener(49674)
        Dim codigoVenta As String = Cadenas.Obtener(49706)
        Dim recargo As String = ""
        Dim desgloseImpuestos As String = ""
        Dim impuestoIncluido As Boolean = True

        ' Any non-negative id, including 0, loads items and totals. Only -1 or lower takes the
        ' default-row branch at 344.
        If idVenta > -1 Then
            codigoVenta = ObtenerCodigoVenta(idVenta)
            ' The item query is spliced from the detail, main and tax suffixes chosen at the top,
            ' plus idVenta.
            Dim consultaDetalle As String = Cadenas.Obtener(49721) & sufijoDetalle & Cadenas.Obtener(49750) & sufijoDetalle & Cadenas.Obtener(102688) & sufijoDetalle & Cadenas.Obtener(14537) & sufijoTabla & Cadenas.Obtener(15352) & sufijoDetalle & Cadenas.Obtener(2222) & sufijoImpuesto & Cadenas.Obtener(14603) & sufijoTabla & Cadenas.Obtener(49983) & sufijoImpuesto & Cadenas.Obtener(14603) & idVenta & Cadenas.Obtener(102910)
            lectorConfig = conexionBD.ConsultaBD_DataTableReader(consultaDetalle)
            Do While lectorConfig.Read
                ' Rows whose value in this column is 0 or negative are skipped. That value is also
                ' passed as the first argument to FormatearRenglonDetalle.
                If lectorConfig(Cadenas.Obtener(3664)) > 0 Then
                    Dim importe As Double = lectorConfig(Cadenas.Obtener(14230))
                    Dim precio As Double = lectorConfig(Cadenas.Obtener(50014))
                    Dim descripcion As String = lectorConfig(Cadenas.Obtener(14100))

                    ' The product key, with a separator text, is prefixed to the description only
                    ' when ObtenerClaveProducto returns non-empty text.
                    If mostrarClave Then
                        Dim clave As String = ObtenerClaveProducto(lectorConfig(Cadenas.Obtener(16196)))
                        descripcion = IIf(clave.Length > 0, clave & Cadenas.Obtener(50060), "") & descripcion
                    End If

                    ' A zero-amount line prints the Cadenas.Obtener(12931) text in both price and
                    ' amount positions instead of figures. Other lines use FormatNumber with the
                    ' requested number of decimals.
                    If importe = 0 Then
                        ticket &= FormatearRenglonDetalle(detalleAmpliado, anchoLinea, lectorConfig(Cadenas.Obtener(3664)), descripcion, Cadenas.Obtener(12931), Cadenas.Obtener(12931), columnasAnchas) & Cadenas.Obtener(50067)
                    Else
                        ticket &= FormatearRenglonDetalle(detalleAmpliado, anchoLinea, lectorConfig(Cadenas.Obtener(3664)), descripcion, FormatNumber(precio, decimales), FormatNumber(importe, decimales), columnasAnchas) & Cadenas.Obtener(50067)
                    End If
                End If
            Loop
            lectorConfig.Close()

            ' Totals come from one row of the main table. When the tax-included column is False,
            ' the tax is added to the stored total and the subtotal line is forced. For example, a
            ' total of 100 and tax of 16 with decimales 2 gives "116.00". The subtotal always
            ' comes from ObtenerTotalSinDescuentos.
            Dim lectorTotales As DataTableReader = conexionBD.ConsultaBD_DataTableReader(Cadenas.Obtener(10713) & sufijoTabla & Cadenas.Obtener(36289) & idVenta)
            If lectorTotales.Read Then
                total = FormatNumber(lectorTotales(Cadenas.Obtener(10968)), decimales)
                idSalonTotal = IIf(IsDBNull(lectorTotales(Cadenas.Obtener(101842))), -1, lectorTotales(Cadenas.Obtener(101842)))
                If lectorTotales(Cadenas.Obtener(14863)) = False Then
                    ' impuesto keeps the raw column value here; it is formatted only when it is
                    ' printed or changed later.
                    impuesto = lectorTotales(Cadenas.Obtener(10979))
                    total = FormatNumber(lectorTotales(Cadenas.Obtener(10968)) + impuesto, decimales)
                    impuestoIncluido = False
                    mostrarSubtotal = True
                End If
                If Not impuestoIncluido Then
                    subtotal = FormatNumber(ObtenerTotalSinDescuentos(conexionBD, idVenta, sufijoDetalle), decimales)
                Else
                    subtotal = FormatNumber(ObtenerTotalSinDescuentos(conexionBD, idVenta, sufijoDetalle), decimales)
                End If
                ' A nonzero discount or surcharge also forces the subtotal line, and each is
                ' stored as formatted text so a later Length check can tell it was set.
                If lectorTotales(Cadenas.Obtener(14081)) <> 0 Then
                    mostrarSubtotal = True
                    descuento = FormatNumber(lectorTotales(Cadenas.Obtener(14081)), decimales)
                End If

                If lectorTotales(Cadenas.Obtener(61697)) <> 0 Then
                    mostrarSubtotal = True
                    recargo = FormatNumber(lectorTotales(Cadenas.Obtener(61697)), decimales)
                End If
            End If
            lectorTotales.Close()
        Else
            ' When no sale is given, one default item row is printed, with a different description
            ' text when product keys are shown.
            Dim descripcionVacia As String = Cadenas.Obtener(50075)
            If mostrarClave Then
                descripcionVacia = Cadenas.Obtener(50200)
            End If
            ticket &= FormatearRenglonDetalle(detalleAmpliado, anchoLinea, Cadenas.Obtener(50354), descripcionVacia, Cadenas.Obtener(50359), Cadenas.Obtener(49674), columnasAnchas) & Cadenas.Obtener(50067)
        End If

        ticket &= LineaSeparadora(anchoLinea) & Cadenas.Obtener(50067)

        ' porcentajePropina is never assigned in this method except through the
        ' ObtenerConceptoPropina call. The percentage tip applies only when that call leaves a
        ' positive percentage and non-empty concept text.
        Dim textoPorcentaje As String = Cadenas.Obtener(93212)
        Dim montoPropina As Double = 0.0R
        Dim propinaRegistrada As Double = ObtenerPropina(conexionBD, idVenta)
        Dim conceptoPropina As String
        Dim porcentajePropina As Double

        ' The percentage tip is subtotal × percentage / 100, added to the total. For example, a
        ' subtotal of 200 at 10% adds 20, taking a total of 232 to 252. Any tip turns off the tax
        ' breakdown.
        If propinaRegistrada > 0 Or esDomicilio Then
            conceptoPropina = Cadenas.Obtener(93221)
            conceptoPropina = ObtenerConceptoPropina(porcentajePropina, textoPorcentaje)
            If Len(conceptoPropina) > 0 And porcentajePropina > 0 Then
                montoPropina = CDbl(subtotal) * (porcentajePropina / 100)
                total = FormatNumber(montoPropina + CDbl(total), decimales)
                mostrarSubtotal = True
                desglosarImpuestos = False
            End If
        End If
        ' When CargarSugerenciasPropina returns true, a registered tip replaces the percentage tip
        ' instead of stacking on it. The total adds the registered amount minus montoPropina. For
        ' example, 252 with a registered 25 and an earlier 20 becomes 257, and montoPropina
        ' becomes 25.
        If propinaRegistrada > 0 Then
            conceptoPropina = Cadenas.Obtener(93221)
            If CargarSugerenciasPropina() Then
                total = FormatNumber((propinaRegistrada - montoPropina + CDbl(total)), decimales)
                montoPropina = propinaRegistrada
                mostrarSubtotal = True
                desglosarImpuestos = False
            End If
        End If
        ' The delivery surcharge percentage comes from the salon id of the totals row. Its base is
        ' the subtotal minus any discount. Its tax, impuesto × percentage, is added to impuesto
        ' and also to the total when tax is not included. For example, subtotal 200, discount 20,
        ' 10% and tax 16 give a surcharge of 18.00 and tax of 17.60, with a total of +18 or +19.6.
        If esDomicilio Then
            Dim porcentajeRecargo As Double = 0.0R
            Dim montoRecargo As Double = 0.0R
            porcentajeRecargo = ObtenerRecargoSalon(idSalonTotal)
            If porcentajeRecargo > 0 Then
                Dim recargoImpuesto As Double = CDbl(impuesto) * (porcentajeRecargo / 100)
                If descuento.Length > 0 Then
                    montoRecargo = (CDbl(subtotal) - CDbl(descuento)) * (porcentajeRecargo / 100)
                Else
                    montoRecargo = CDbl(subtotal) * (porcentajeRecargo / 100)
                End If
                recargo = FormatNumber(montoRecargo, decimales)
                If impuestoIncluido Then
                    total = FormatNumber(CDbl(recargo) + CDbl(total), decimales)
                    impuesto = FormatNumber(CDbl(impuesto) + recargoImpuesto, decimales)
                Else
                    total = FormatNumber(CDbl(recargo) + CDbl(total) + recargoImpuesto, decimales)
                    impuesto = FormatNumber(CDbl(impuesto) + recargoImpuesto, decimales)
                End If
                mostrarSubtotal = True
            End If
        End If
        ' A manual subtotal replaces only the printed subtotal and turns off the tax breakdown.
        ' The total is not recalculated from it.
        If subtotalManual > 0 Then
            desglosarImpuestos = False
            subtotal = FormatNumber(subtotalManual, decimales)
            mostrarSubtotal = True
        End If
        ' Label on the left, amount on the right, using the bold flag read at 257.
        If mostrarSubtotal Then
            linea = AlinearExtremos(anchoLinea, Cadenas.Obtener(64800), subtotal)
            ticket &= FormatearLinea(linea, anchoLinea, negritas, HorizontalAlignment.Left)
        End If
        ' The discount is printed as a negative number. For example, "20.00" becomes -20 passed to
        ' AlinearExtremos.
        If descuentoManual > 0 Then descuento = FormatNumber(descuentoManual, decimales)
        If descuento.Length > 0 Then
            linea = AlinearExtremos(anchoLinea, Cadenas.Obtener(8800), -CDbl(descuento))
            ticket &= FormatearLinea(linea, anchoLinea, negritas, HorizontalAlignment.Left)
        End If
        ' A manual surcharge replaces the displayed one. Its label comes from
        ' ObtenerNombreRecargoSalon with the totals-row salon id, which is -1 when no totals row
        ' was read.
        If recargoManual > 0 Then recargo = FormatNumber(recargoManual, decimales)
        If recargo.Length > 0 Then
            Dim nombreRecargo As String = ObtenerNombreRecargoSalon(idSalonTotal)
            linea = AlinearExtremos(anchoLinea, nombreRecargo, recargo)
            ticket &= FormatearLinea(linea, anchoLinea, negritas, HorizontalAlignment.Left)
        End If

        ' Printed only when one of the tip branches above produced a positive amount, so
        ' conceptoPropina has been set by then.
        If montoPropina > 0 Then
            linea = AlinearExtremos(anchoLinea, conceptoPropina, FormatNumber(montoPropina, decimales))
            ticket &= FormatearLinea(linea, anchoLinea, negritas, HorizontalAlignment.Left)
        End If
        ' The tax line appears only when the subtotal block is shown and tax was added on top,
        ' that is, not included in prices.
        If impuestoManual > 0 Then impuesto = FormatNumber(impuestoManual, decimales)
        If mostrarSubtotal And Not impuestoIncluido Then
            linea = AlinearExtremos(anchoLinea, Cadenas.Obtener(102990), FormatNumber(impuesto, decimales))
            ticket &= FormatearLinea(linea, anchoLinea, negritas, HorizontalAlignment.Left)
        End If
        If descuento.Length > 0 Then total = FormatNumber(CDbl(total) - CDbl(descuento), decimales)
        If Not esDomicilio Then
            If recargo.Length > 0 Then total = CDbl(total) + CDbl(recargo)
        End If
        ' The total line is passed -1 instead of a HorizontalAlignment member, so its alignment is
        ' whatever FormatearLinea does with that value.
        linea = FormatearTotal(total, etiquetaTotal)
        ticket &= FormatearLinea(linea, anchoLinea, negritas, -1)
        ' Delivery receipts can add an extra total-style line made of two fixed Cadenas.Obtener
        ' texts when PonerLineaPropina returns true.
        If esDomicilio Then
            If PonerLineaPropina() Then
                linea = FormatearTotal(Cadenas.Obtener(103028), Cadenas.Obtener(93221))
                ticket &= FormatearLinea(linea, anchoLinea, negritas, -1)
            End If
        End If
        ' The total in words starts from the final total. Two Replace calls run in sequence: the
        ' first deletes every occurrence of one Cadenas.Obtener text, then the second turns
        ' another text into that same one. EnLetras then converts the result using the class field
        ' monedaLetras, and AjustarTexto fits it to the line.
        If imprimirTotalLetras Then
            ticket &= Cadenas.Obtener(49211)
            Dim totalTexto As String = FormatNumber(total, decimales)
            totalTexto = Replace(totalTexto, Cadenas.Obtener(2222), "")
            totalTexto = Replace(totalTexto, Cadenas.Obtener(8735), Cadenas.Obtener(2222))

            linea = EnLetras(totalTexto, monedaLetras)
            linea = AjustarTexto(anchoLinea, linea)
            ticket &= FormatearLinea(linea, anchoLinea, False, HorizontalAlignment.Left)
        End If

        ' The tax breakdown is printed only if no tip or manual subtotal turned it off. It has a
        ' header row, then either a fixed default row when idVenta is -1 or one row per query
        ' result.
        If desglosarImpuestos Then
            ticket &= LineaSeparadora(anchoLinea) & Cadenas.Obtener(50067)
            ticket &= FormatearRenglonImpuesto(anchoLinea, encabezadoImpuesto, encabezadoBase, encabezadoMonto) & Cadenas.Obtener(50067)

            If idVenta = -1 Then
                desgloseImpuestos = FormatearRenglonImpuesto(anchoLinea, Cadenas.Obtener(50454), Cadenas.Obtener(50463), Cadenas.Obtener(50480)) & Cadenas.Obtener(50067)
            Else

                Dim consultaImpuestos As String = Cadenas.Obtener(50491) & sufijoDetalle & Cadenas.Obtener(50542) & sufijoDetalle & Cadenas.Obtener(103041) & sufijoDetalle & Cadenas.Obtener(103112) & sufijoDetalle & Cadenas.Obtener(14537) & sufijoTabla & Cadenas.Obtener(15352) & sufijoDetalle & Cadenas.Obtener(2222) & sufijoImpuesto & Cadenas.Obtener(14571) & sufijoTabla & Cadenas.Obtener(14574) & sufijoDetalle & Cadenas.Obtener(2222) & sufijoImpuesto & Cadenas.Obtener(14603) & idVenta & Cadenas.Obtener(50762)
                Dim lectorImpuestos As DataTableReader = conexionBD.ConsultaBD_DataTableReader(consultaImpuestos)
                Do While lectorImpuestos.Read
                    ' Rounds the tax to two decimals by scaling. For example, 16.456 → 1645.6 →
                    ' 1646 → 16.46, independent of decimales.
                    Dim montoImpuesto As Double = Math.Round(lectorImpuestos(Cadenas.Obtener(14838)) * 100) / 100
                    Dim baseImpuesto As Double
                    ' When the tax-included column is 0, the base is total + one column − another.
                    ' Otherwise the tax is also subtracted; for example, 116 + 0 − 0 − 16 = 100.
                    If lectorImpuestos(Cadenas.Obtener(14863)) = 0 Then
                        baseImpuesto = lectorImpuestos(Cadenas.Obtener(10968)) + lectorImpuestos(Cadenas.Obtener(103232)) - lectorImpuestos(Cadenas.Obtener(92444))
                    Else
                        baseImpuesto = lectorImpuestos(Cadenas.Obtener(10968)) + lectorImpuestos(Cadenas.Obtener(103232)) - lectorImpuestos(Cadenas.Obtener(92444)) - montoImpuesto
                    End If
                    baseImpuesto = 100 * baseImpuesto / 100
                    ' Assigning FormatNumber's text back to the Double rounds the base to
                    ' decimales places.
                    baseImpuesto = FormatNumber(baseImpuesto, decimales)

                    ' For delivery sales each row gets the surcharge on its base and the surcharge
                    ' tax on its tax, and both branches compute this the same way. For example,
                    ' base 100, tax 16 at 10% become 110 and 17.6. This total was already printed
                    ' above, so the changed recargo does not affect it.
                    If esDomicilio Then
                        Dim porcentajeRecargo As Double = 0.0R
                        Dim montoRecargo As Double = 0.0R
                        porcentajeRecargo = ObtenerRecargoSalon(idSalonTotal)
                        If porcentajeRecargo > 0 Then
                            Dim recargoImpuesto As Double = montoImpuesto * (porcentajeRecargo / 100)
                            montoRecargo = baseImpuesto * (porcentajeRecargo / 100)
                            recargo = FormatNumber(montoRecargo, decimales)
                            If impuestoIncluido Then
                                baseImpuesto = FormatNumber(CDbl(recargo) + baseImpuesto, decimales)
                                montoImpuesto = FormatNumber(montoImpuesto + recargoImpuesto, decimales)
                            Else
                                baseImpuesto = FormatNumber(CDbl(recargo) + baseImpuesto, decimales)
                                montoImpuesto = FormatNumber(montoImpuesto + recargoImpuesto, decimales)
                            End If
                            mostrarSubtotal = True
                        End If
                    End If

                    ' Rows with a zero base are left out. The label is the tax-name column plus a
                    ' Cadenas.Obtener suffix.
                    If Not baseImpuesto = 0 Then
                        desgloseImpuestos &= FormatearRenglonImpuesto(anchoLinea, lectorImpuestos(Cadenas.Obtener(14896)) & Cadenas.Obtener(50885), FormatNumber(baseImpuesto, decimales), FormatNumber(montoImpuesto, decimales)) & Cadenas.Obtener(50067)
                    End If
                Loop
                lectorImpuestos.Close()
            End If

            ticket &= desgloseImpuestos
            ticket &= LineaSeparadora(anchoLinea) & Cadenas.Obtener(50067)
        End If

        ' Spacer before the split-per-person line and footer.
        ticket &= Cadenas.Obtener(49211)

        ' numeroPersonas is a class field. Above 1, the final total is divided evenly and rounded
        ' to decimales. For example, 257 for 2 people prints 128.50 when decimales is 2.
        If numeroPersonas > 1 Then
            Dim montoPorPersona As Double = FormatNumber(CDbl(total) / numeroPersonas, decimales)
            Dim textoPersonas As String = Cadenas.Obtener(103655) & numeroPersonas & Cadenas.Obtener(14603)
            linea = FormatearTotal(montoPorPersona, textoPersonas)
            ticket &= FormatearLinea(linea, anchoLinea, negritas, -1)
        End If
        ' This document type gets a short footer: three terminators, a fixed text, a separator,
        ' and a line with today's date and the current clock time, not the sale time. The loop
        ' keeps prepending the Cadenas.Obtener(12931) text while the time is shorter than
        ' anchoLinea minus the date length. For example, width 32 and a 10-character date stop
        ' once the time text reaches 22 characters.
        If LCase(tipoDocumento) = Cadenas.Obtener(37925) Then
            ticket &= Cadenas.Obtener(50067)
            ticket &= Cadenas.Obtener(50067)
            ticket &= Cadenas.Obtener(50067)
            ticket &= Cadenas.Obtener(50888)
            ticket &= LineaSeparadora(anchoLinea) & Cadenas.Obtener(50067)
            Dim fechaActual As String = System.DateTime.Now.ToShortDateString()
            Dim horaActual As String = Format(System.DateTime.Now, Cadenas.Obtener(24171))
            Do While horaActual.Length < anchoLinea - fechaActual.Length
                horaActual = Cadenas.Obtener(12931) & horaActual
            Loop
            ticket &= fechaActual & horaActual & Cadenas.Obtener(50067)

        Else
            ' All other types print the folio legend with codigoVenta, two centered legends, and
            ' the configuration closing message fitted by AjustarTexto. codigoVenta is the
            ' Cadenas.Obtener default when idVenta is -1.
            ticket &= FormatearLinea(leyendaFolio & codigoVenta, anchoLinea, False, HorizontalAlignment.Center)
            ticket &= FormatearLinea(leyendaPie1, anchoLinea, False, HorizontalAlignment.Center)
            ticket &= FormatearLinea(leyendaPie2, anchoLinea, False, HorizontalAlignment.Center)

            ticket &= Cadenas.Obtener(49211)
            linea = AjustarTexto(anchoLinea, mensajeFinal)
            ticket &= FormatearLinea(linea, anchoLinea, False, HorizontalAlignment.Left)

            ' For two document types, a centered reprint count is added when
            ' ObtenerNumeroImpresiones returns more than zero.
            If LCase(tipoDocumento) = Cadenas.Obtener(10649) Or LCase(tipoDocumento) = Cadenas.Obtener(10682) Then
                Dim numeroImpresiones As Integer = ObtenerNumeroImpresiones(idVenta, tipoDocumento)
                If numeroImpresiones > 0 Then
                    ticket &= FormatearLinea(Cadenas.Obtener(103785) & numeroImpresiones, anchoLinea, False, HorizontalAlignment.Center)
                End If
            End If
        End If

        If LCase(tipoDocumento) = Cadenas.Obtener(65939) Then
            If modalidadServicio = Cadenas.Obtener(64893) Or idSalon = 100 Then
                linea = FormatearLinea(Cadenas.Obtener(103802), anchoLinea, False, HorizontalAlignment.Center)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(57228) & nombreCliente, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(57247) & telefonoCliente, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(103855) & notasCliente, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                ' The free-form address uses AjustarTexto alone, without FormatearLinea, unlike
                ' the other slip lines.
                linea = AjustarTexto(anchoLinea, Cadenas.Obtener(103870) & direccionCliente)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(103893) & direccionCalle & Cadenas.Obtener(103910) & direccionNumero & Cadenas.Obtener(103925) & direccionColonia, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(113927) & correoCliente, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(103965) & telefonoEntrega, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(103988) & ciudadEntrega, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(104011) & referenciaEntrega, anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                ticket &= LineaSeparadora(anchoLinea) & Cadenas.Obtener(50067)

                ' The delivery observations from ObtenerobservacionesServDomi are printed between
                ' fixed texts, followed by five copies of the same fixed line.
                ticket &= Cadenas.Obtener(113950)
                Dim observacionesDomicilio As String = ObtenerobservacionesServDomi(conexionBD, idVenta)
                If observacionesDomicilio.Length > 0 Then
                    ticket &= observacionesDomicilio & Cadenas.Obtener(50067)

                End If
                ticket &= Cadenas.Obtener(113985)
                ticket &= Cadenas.Obtener(113985)
                ticket &= Cadenas.Obtener(113985)
                ticket &= Cadenas.Obtener(113985)
                ticket &= Cadenas.Obtener(113985)

                ' The courier name comes from ObtenerNomRepartidor, called with -1 when the sale
                ' header had no courier.
                linea = FormatearLinea(Cadenas.Obtener(104062) & ObtenerNomRepartidor(conexionBD, idRepartidor), anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                linea = FormatearLinea(Cadenas.Obtener(104087), anchoLinea, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then
                    ticket &= linea
                End If
                ticket &= Cadenas.Obtener(49211)
                ticket &= Cadenas.Obtener(49211)
            End If
        End If

        ' Feeds lineasFinales extra terminators. A value of 0 or less adds none because the For
        ' loop does not run.
        Dim lineasAvance As Integer
        lineasAvance = lineasFinales
        For i As Integer = 1 To lineasAvance
            ticket &= Cadenas.Obtener(50067)
        Next
        Return ticket
    End Function

End Class
