' Builds the complete plain-text receipt for one ticket as a single string, with every row sized
' to nChars columns. Data is read through conexion.ConsultaBD_DataTableReader and each row is laid
' out by helpers such as FormatearLinea, JustificarTexto, FormatearLineaProducto, AjustarTexto and
' FormatearTotal. Control runs in a fixed order: header and customer block, product column format
' and detail lines, totals, then tip and salon surcharge adjustments, caller overrides, optional
' total in words and tax breakdown, the per-diner amount, the footer, the delivery block and
' trailing blank lines. The method reads class state such as conexion, esReimpresion,
' modoCompacto, moneda and numeroComensales, and it resets and sets columnasAnchas. Amounts are
' carried as FormatNumber strings and turned back into numbers with CDbl at each later step, so
' they must stay parseable in the current culture.
Partial Public Class Imprimir_R

    Private Function ConstruirTicketCdp(ByVal nChars As Integer, ByVal nroTicket As Integer, ByVal decimales As Integer, ByVal tipoTicket As String, ByVal tipoOperacion As String, ByVal tipo_doc As String, Optional ByVal montoSubtotal As Double = 0, Optional ByVal montoImpuesto As Double = 0, Optional ByVal montoRecargo As Double = 0, Optional ByVal montoDescuento As Double = 0) As String
        Dim tablaCabecera As String = ""
        Dim tablaDetalle As String = ""
        Dim tablaArticulos As String = ""
        Dim esTipoBase As Boolean = False
        ' tipoTicket chooses which header, detail and article table names the later SQL texts are
        ' built from. When no branch matches, the three names keep their initial values.
        If tipoTicket = "" Then
            tablaCabecera = ""
            tablaDetalle = ""
            tablaArticulos = ""
            esTipoBase = True
        ElseIf tipoTicket = "" Then
            tablaCabecera = ""
            tablaDetalle = ""
            tablaArticulos = ""
        ElseIf tipoTicket = "" Then
            tablaCabecera = ""
            tablaDetalle = ""
            tablaArticulos = ""
        ElseIf tipoTicket = "" Then
            tablaCabecera = ""
            tablaDetalle = ""
            tablaArticulos = ""
        End If

        ' These start as the current date and time and are replaced by the ticket's stored values
        ' when its customer row is read.
        Dim fecha As String = Format(Now, "")
        Dim hora As String = Format(Now, "")
        Dim textoMesa As String = ""
        Dim nombreCliente As String = ""
        Dim documentoCliente As String = ""
        Dim telefonoCliente As String = ""
        Dim direccionCliente As String = ""
        Dim emailCliente As String = ""
        Dim hayCliente As Boolean = False
        Dim idTipoServicio As Integer
        Dim descripcionServicio As String = ""
        Dim referencia As String = ""
        Dim tipoServicio As String = ""
        Dim numeroEntrega As String = ""
        Dim calleEntrega As String = ""
        Dim pisoEntrega As String = ""
        Dim referenciaEntrega As String = ""
        Dim zonaEntrega As String = ""
        Dim ciudadCliente As String = ""
        ' -1 means no courier and is passed on unchanged to ObtenerNomRepartidor in the delivery
        ' block.
        Dim idRepartidor As Integer = -1
        Dim codigoPostal As String = ""
        Dim texto As String = ""
        Dim negrita As Boolean = False
        Dim mostrarSubtotal As Boolean = False
        Dim etiquetaIva As String = ""
        Dim etiquetaTotal As String = ""
        Dim etiquetaCantidad As String = ""
        Dim etiquetaPrecio As String = ""
        Dim imprimirEnLetras As Boolean = False
        Dim desglosarImpuestos As Boolean = False
        Dim etiquetaTasa As String = ""
        Dim etiquetaBase As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim mensajeFinal As String = ""
        ' Filled from the format row and used as the count of trailing blank lines. It stays 0
        ' when there is no format row.
        Dim lineasFinales As Integer = 0
        Dim mostrarCodigoArticulo As Boolean = False
        Dim formatoExtendido As Boolean = False
        Dim esDomicilio As Boolean = False
        Dim linea As String = ""

        ' esDomicilio depends on which header table the ticket type selected. It turns on the
        ' tip-concept path, the salon surcharge on totals and on each tax line, and the extra tip
        ' total line. It also stops the final step from adding recargo to total a second time.
        If tablaCabecera = "" Then esDomicilio = True

        'Cabecera del ticket
        Dim rdrDatos As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader("")
        ' The whole header, customer, title and service section is built only when the
        ' configuration query returns a row. Without a row, the product and totals sections still
        ' run but the customer fields stay blank. rdrDatos is closed only inside this branch.
        If rdrDatos.Read Then
            ' This bold flag applies to the eight header lines. It is replaced at the format row
            ' if one exists, and the total lines use whichever value is current then.
            negrita = rdrDatos("")
            ' A DBNull configuration field becomes an empty string before formatting, so missing
            ' fields print as blank lines instead of failing.
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= FormatearLinea(IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")), nChars, negrita, HorizontalAlignment.Left)
            texto &= ""

            'Datos del cliente
            If nroTicket > 0 Then
                ' The query text repeats tipoTicket between its fragments and ends with the ticket
                ' number, so the ticket type decides which tables the customer lookup reads. It
                ' runs only for positive ticket numbers.
                Dim sqlCliente As String = "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & nroTicket
                Dim rdrCliente As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(sqlCliente)
                ' When no row comes back, the service type, date, table text and all customer
                ' fields keep their defaults and hayCliente stays False.
                If rdrCliente.Read Then
                    tipoServicio = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                    idRepartidor = IIf(IsDBNull(rdrCliente("")), -1, rdrCliente(""))
                    ' The stored ticket date overrides the current-time default set at the top of
                    ' the method.
                    fecha = Format(IIf(IsDBNull(rdrCliente("")), "", rdrCliente("")), "")
                    hora = Format(IIf(IsDBNull(rdrCliente("")), "", rdrCliente("")), "")
                    textoMesa = IIf(rdrCliente("") > 0, rdrCliente(""), "")
                    idTipoServicio = IIf(IsDBNull(rdrCliente("")), -1, rdrCliente(""))
                    ' A null service id maps to -1, so ObtenerDescripcionServicio is called only
                    ' for real positive ids.
                    If idTipoServicio > 0 Then descripcionServicio = ObtenerDescripcionServicio(idTipoServicio)
                    Dim idReferencia As Integer = IIf(IsDBNull(rdrCliente("")), -1, rdrCliente(""))
                    ' This reference can still be overwritten further down by the reference or
                    ' table queries for some service types.
                    If idReferencia > 0 Then referencia = ObtenerReferencia(idReferencia)
                    ' The name, address and delivery fields are read only when this column is
                    ' positive, and that same test sets hayCliente, which later gates the customer
                    ' lines.
                    If rdrCliente("") > 0 Then
                        hayCliente = True
                        nombreCliente = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        documentoCliente = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        telefonoCliente = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        direccionCliente = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        emailCliente = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        calleEntrega = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        pisoEntrega = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        numeroEntrega = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        referenciaEntrega = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        zonaEntrega = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        ciudadCliente = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                        codigoPostal = IIf(IsDBNull(rdrCliente("")), "", rdrCliente(""))
                    End If
                End If
            End If

            'Titulo del documento
            Dim titulo As String = IIf(IsDBNull(rdrDatos("")), "", rdrDatos(""))
            If LCase(tipoTicket) = "" Then
                titulo = ""
            ElseIf LCase(tipoTicket) = "" Then
                titulo = ""
            ElseIf LCase(tipoTicket) = "" Then
                titulo = IIf(esReimpresion, "", "")
            ElseIf LCase(tipoTicket) = "" Then
                titulo = ""
            End If

            ' With its own numbering, the printed number comes from a separate numbering query. A
            ' type code from 1 to 4 replaces the title; any other code keeps the title chosen
            ' above.
            If UsaNumeracionPropia() Then
                Dim rdrNumeracion As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader("" & nroTicket)
                If rdrNumeracion.Read Then
                    If Not IsDBNull(rdrNumeracion("")) Then
                        Select Case rdrNumeracion("")
                            Case 1
                                titulo = ""
                            Case 2
                                titulo = ""
                            Case 3
                                titulo = ""
                            Case 4
                                titulo = ""
                        End Select
                    End If
                    ' A null document number falls back to nroTicket. Number and date are then
                    ' printed on separate lines, unlike the single justified line used on the
                    ' other paths.
                    Dim numeroDocumento As String = IIf(IsDBNull(rdrNumeracion("")), nroTicket, rdrNumeracion(""))
                    texto &= FormatearLinea(titulo & numeroDocumento, nChars, False, HorizontalAlignment.Left)
                    texto &= FormatearLinea("" & fecha, nChars, False, HorizontalAlignment.Left)
                Else
                    texto &= FormatearLinea(JustificarTexto(nChars, titulo & nroTicket, fecha), nChars, False, HorizontalAlignment.Left)
                End If
                rdrNumeracion.Close()
            Else
                texto &= FormatearLinea(JustificarTexto(nChars, titulo & nroTicket, fecha), nChars, False, HorizontalAlignment.Left)
            End If
            ' The configured label plus the table text goes on the left and the time goes on the
            ' right of this line.
            texto &= FormatearLinea(JustificarTexto(nChars, IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")) & textoMesa, hora), nChars, False, HorizontalAlignment.Left)

            'Referencia del servicio
            If tipoServicio = "" Or tipoServicio = "" Or tipoServicio = "" Or tipoServicio = "" Then
                ' For the listed service types, the reference is fetched again with this query and
                ' overrides the one from ObtenerReferencia.
                Dim sqlReferencia As String = "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & nroTicket & ""
                Dim rdrReferencia As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(sqlReferencia)
                If rdrReferencia.Read Then referencia = rdrReferencia("")
                rdrReferencia.Close()
                ' With no customer and a matching ticket type, the reference is taken from the
                ' table query instead, and a null value there becomes an empty string.
                If Not hayCliente Then
                    If tipoTicket.ToLower() = "" Or tipoTicket.ToLower() = "" Then
                        Dim sqlMesa As String = "" & tipoTicket & "" & nroTicket
                        Dim rdrMesa As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(sqlMesa)
                        If rdrMesa.Read Then referencia = IIf(IsDBNull(rdrMesa("")), "", rdrMesa(""))
                        rdrMesa.Close()
                    End If
                End If
            End If

            ' Delivery observations are loaded only for two service types and only when the ticket
            ' type also matches.
            Dim observacionesEntrega As String = ""
            ' Each service branch prints the service description and appends the reference only
            ' when it is not empty. Three branches use LineaResaltada. The fourth branch prints a
            ' plain line followed by the customer's name and phone. Unmatched types print only
            ' when a description was found.
            If tipoServicio = "" Then
                descripcionServicio = ""
                texto &= LineaResaltada(descripcionServicio & "" & IIf(referencia.Length > 0, "" & referencia, ""))
            ElseIf tipoServicio = "" Then
                descripcionServicio = ""
                texto &= LineaResaltada(descripcionServicio & "" & IIf(referencia.Length > 0, "" & referencia, ""))
            ElseIf tipoServicio = "" Then
                If tipoTicket.ToLower() = "" Then observacionesEntrega = ObtenerObservacionesEntrega(conexion, nroTicket)
                descripcionServicio = ""
                texto &= LineaResaltada(descripcionServicio & "" & IIf(referencia.Length > 0, "" & referencia, ""))
            ElseIf tipoServicio = "" Then
                If tipoTicket.ToLower() = "" Then observacionesEntrega = ObtenerObservacionesEntrega(conexion, nroTicket)
                descripcionServicio = ""
                texto &= FormatearLinea(descripcionServicio, nChars, False, HorizontalAlignment.Left)
                If hayCliente Then texto &= FormatearLinea(nombreCliente & "" & telefonoCliente, nChars, False, HorizontalAlignment.Left)
            Else
                If descripcionServicio.Length > 0 Then texto &= FormatearLinea(descripcionServicio & "" & IIf(referencia.Length > 0, "" & referencia, ""), nChars, False, HorizontalAlignment.Left)
            End If
            If observacionesEntrega.Length > 0 Then texto &= FormatearLinea(observacionesEntrega, nChars, False, HorizontalAlignment.Left)

            If tipoServicio <> "" Then
                If hayCliente Then
                    ' The name line is cut to nChars with Substring, while the address line below
                    ' is passed through AjustarTexto instead of being truncated.
                    Dim lineaNombre As String = IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")) & nombreCliente
                    If lineaNombre.Length > nChars Then lineaNombre = lineaNombre.Substring(0, nChars)
                    texto &= FormatearLinea(lineaNombre, nChars, False, HorizontalAlignment.Left)
                    Dim lineaDocumento As String = IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")) & documentoCliente & "" & IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")) & telefonoCliente
                    If lineaDocumento.Length > nChars Then lineaDocumento = lineaDocumento.Substring(0, nChars)
                    texto &= FormatearLinea(lineaDocumento, nChars, False, HorizontalAlignment.Left)
                    linea = IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")) & direccionCliente
                    linea = AjustarTexto(nChars, linea)
                    texto &= FormatearLinea(linea, nChars, False, HorizontalAlignment.Left)
                    ' In compact mode the e-mail line is left out.
                    If Not modoCompacto Then
                        Dim lineaEmail As String = IIf(IsDBNull(rdrDatos("")), "", rdrDatos("")) & emailCliente
                        If lineaEmail.Length > nChars Then lineaEmail = lineaEmail.Substring(0, nChars)
                        texto &= FormatearLinea(lineaEmail, nChars, False, HorizontalAlignment.Left)
                    End If
                End If
            End If
            rdrDatos.Close()
        End If
        texto &= ""
        texto &= ""

        'Formato de las lineas de productos
        columnasAnchas = False
        Dim numOrden As Integer
        numOrden = 2
        Dim rdrFormato As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader("")
        ' Without a format row, the labels stay blank, the subtotal flag starts False, article
        ' codes and extended format stay off, and no column header line is printed.
        If rdrFormato.Read Then
            negrita = rdrFormato("")
            mostrarSubtotal = rdrFormato("")
            etiquetaIva = rdrFormato("")
            etiquetaTotal = rdrFormato("")
            etiquetaCantidad = rdrFormato("")
            etiquetaPrecio = rdrFormato("")
            imprimirEnLetras = rdrFormato("")
            If rdrFormato("") = -1 And nChars >= 32 Then columnasAnchas = True
            desglosarImpuestos = rdrFormato("")
            etiquetaTasa = rdrFormato("")
            etiquetaBase = rdrFormato("")
            textoPie1 = rdrFormato("")
            textoPie3 = rdrFormato("")
            textoPie2 = rdrFormato("")
            mensajeFinal = rdrFormato("")
            lineasFinales = rdrFormato("")
            ' Compact mode keeps article codes and the extended line format off, whatever the
            ' format row says.
            If Not modoCompacto Then
                mostrarCodigoArticulo = rdrFormato("")
                formatoExtendido = rdrFormato("")
            End If
            ' The column header row for products is built from the format row's labels through the
            ' same FormatearLineaProducto call used for each item.
            texto = texto & FormatearLineaProducto(formatoExtendido, nChars, rdrFormato(""), "" & rdrFormato(""), rdrFormato(""), rdrFormato(""), columnasAnchas) & ""
            rdrFormato.Close()
        End If
        texto = texto & LineaSeparadora(nChars) & ""

        Dim idSalon As Long = -1
        Dim subtotal As String = ""
        Dim impuesto As String = ""
        Dim descuento As String = ""
        Dim total As String = ""
        Dim textoPie As String = ""
        Dim recargo As String = ""
        Dim lineasImpuestos As String = ""
        ' Prices count as tax-inclusive unless the totals row says otherwise. That choice controls
        ' whether tax is added to total and whether a tax line is printed.
        Dim preciosConImpuesto As Boolean = True
        Dim anticipo As Double = 0

        'Lineas de productos
        If nroTicket > -1 Then
            ' The footer text is appended to the first footer line. The advance payment is shown
            ' and then subtracted from the total later.
            textoPie = ObtenerTextoPie(nroTicket)
            anticipo = ObtenerMontoAnticipo(tablaCabecera, nroTicket)
            Dim sqlDetalle As String = "" & tablaDetalle & "" & tablaDetalle & "" & tablaDetalle & "" & tablaCabecera & "" & tablaDetalle & "" & tablaArticulos & "" & tablaCabecera & "" & tablaArticulos & "" & nroTicket & ""
            ' rdrDatos is reused here for the detail lines after being closed in the header
            ' section.
            rdrDatos = conexion.ConsultaBD_DataTableReader(sqlDetalle)
            While rdrDatos.Read
                ' Rows failing this positive check are skipped entirely.
                If rdrDatos("") > 0 Then
                    Dim importe As Double = rdrDatos("")
                    Dim precio As Double = rdrDatos("")
                    Dim descripcion As String = rdrDatos("")
                    ' The article code is put in front of the description only when
                    ' ObtenerCodigoArticulo returns text.
                    If mostrarCodigoArticulo Then
                        Dim codigo As String = ObtenerCodigoArticulo(rdrDatos(""))
                        descripcion = IIf(codigo.Length > 0, codigo & "", "") & descripcion
                    End If
                    ' Zero-amount rows print their description without price or amount columns.
                    If importe = 0 Then
                        texto = texto & FormatearLineaProducto(formatoExtendido, nChars, rdrDatos(""), descripcion, "", "", columnasAnchas) & ""
                    Else
                        texto = texto & FormatearLineaProducto(formatoExtendido, nChars, rdrDatos(""), descripcion, FormatNumber(precio, decimales), FormatNumber(importe, decimales), columnasAnchas) & ""
                    End If
                End If
            End While

            'Totales
            Dim rdrTotales As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader("" & tablaCabecera & "" & nroTicket)
            If rdrTotales.Read Then
                ' The total starts as the header's stored total. Each later adjustment reparses
                ' this string with CDbl.
                total = FormatNumber(rdrTotales(""), decimales)
                idSalon = IIf(IsDBNull(rdrTotales("")), -1, rdrTotales(""))
                ' For tax-exclusive tickets, the stored tax is added to the base to form the
                ' total, the tax line is enabled and the subtotal is forced on. Example: base 100
                ' and tax 21 give a total of 121.
                If rdrTotales("") = False Then
                    impuesto = rdrTotales("")
                    total = FormatNumber(rdrTotales("") + impuesto, decimales)
                    preciosConImpuesto = False
                    mostrarSubtotal = True
                End If
                ' Either branch takes the subtotal from ObtenerTotalSinDescuentos, formatted to
                ' decimales.
                If Not preciosConImpuesto Then
                    subtotal = FormatNumber(ObtenerTotalSinDescuentos(conexion, nroTicket, tablaDetalle), decimales)
                Else
                    subtotal = FormatNumber(ObtenerTotalSinDescuentos(conexion, nroTicket, tablaDetalle), decimales)
                End If
                ' A nonzero discount forces the subtotal line. The discount string is subtracted
                ' from total near the end.
                If rdrTotales("") <> 0 Then
                    mostrarSubtotal = True
                    descuento = FormatNumber(rdrTotales(""), decimales)
                End If
                ' A stored surcharge forces the subtotal line and is added to total at the end
                ' only when esDomicilio is False.
                If rdrTotales("") <> 0 Then
                    mostrarSubtotal = True
                    recargo = FormatNumber(rdrTotales(""), decimales)
                End If
            End If
        Else
            ' The template row uses an alternate placeholder description when article codes are
            ' enabled.
            Dim descripcionVacia As String = ""
            If mostrarCodigoArticulo Then descripcionVacia = ""
            texto = texto & FormatearLineaProducto(formatoExtendido, nChars, "", descripcionVacia, "", "", columnasAnchas) & ""
        End If
        texto = texto & LineaSeparadora(nChars) & ""

        'Propina
        Dim conceptoPropinaBase As String = ""
        Dim porcentajePropina As Double
        Dim conceptoPropina As String
        Dim propina As Double = 0
        ' ObtenerPropina is called even for the blank template ticket, and its result drives both
        ' tip paths below.
        Dim propinaSugerida As Double = ObtenerPropina(conexion, nroTicket)
        ' The percentage tip applies only when a concept, a positive percentage and a subtotal are
        ' all present. Example: subtotal 50.00 at 10% adds 5.00, so total 50.00 becomes 55.00. Any
        ' tip turns the tax breakdown off.
        If propinaSugerida > 0 Or esDomicilio Then
            conceptoPropina = ""
            conceptoPropina = ObtenerConceptoPropina(porcentajePropina, conceptoPropinaBase)
            If Len(conceptoPropina) > 0 And porcentajePropina > 0 And subtotal.Length > 0 Then
                propina = CDbl(subtotal) * (porcentajePropina / 100)
                total = FormatNumber(propina + CDbl(total), decimales)
                mostrarSubtotal = True
                desglosarImpuestos = False
            End If
        End If
        ' A suggested tip replaces any percentage tip: the earlier tip is backed out and the
        ' suggestion is added. Example: total 55 with tip 5 and suggestion 8 becomes 55 + 8 − 5 =
        ' 58. The concept label is reassigned whether or not suggestions load.
        If propinaSugerida > 0 Then
            conceptoPropina = ""
            If CargarSugerenciasPropina() Then
                total = FormatNumber(propinaSugerida - propina + CDbl(total), decimales)
                propina = propinaSugerida
                mostrarSubtotal = True
                desglosarImpuestos = False
            End If
        End If

        'Recargo del salon
        If esDomicilio Then
            ' The salon surcharge is a percentage of the subtotal after discount, and it also adds
            ' the same share of the tax. Example: subtotal 100, discount 10 and 5% give a
            ' surcharge of 4.50; tax 21 adds 1.05, so tax becomes 22.05.
            Dim porcentajeRecargo As Double = 0
            Dim recargoCalculado As Double = 0
            porcentajeRecargo = ObtenerRecargoSalon(idSalon)
            If porcentajeRecargo > 0 Then
                ' On tax-inclusive tickets the tax string is still empty here, so it is set to "0"
                ' before CDbl reads it.
                If impuesto.Length = 0 Then impuesto = "0"
                Dim recargoImpuesto As Double = CDbl(impuesto) * (porcentajeRecargo / 100)
                If descuento.Length > 0 Then
                    recargoCalculado = (CDbl(subtotal) - CDbl(descuento)) * (porcentajeRecargo / 100)
                Else
                    recargoCalculado = CDbl(subtotal) * (porcentajeRecargo / 100)
                End If
                recargo = FormatNumber(recargoCalculado, decimales)
                ' Tax-inclusive totals add only the surcharge. Tax-exclusive totals also add the
                ' surcharge's tax share, because their total was built as base plus tax.
                If preciosConImpuesto Then
                    total = FormatNumber(CDbl(recargo) + CDbl(total), decimales)
                    impuesto = FormatNumber(CDbl(impuesto) + recargoImpuesto, decimales)
                Else
                    total = FormatNumber(CDbl(recargo) + CDbl(total) + recargoImpuesto, decimales)
                    impuesto = FormatNumber(CDbl(impuesto) + recargoImpuesto, decimales)
                End If
                mostrarSubtotal = True
            End If
        End If

        'Pie de totales
        If montoSubtotal > 0 Then
            ' A positive caller subtotal overrides the computed one and turns off the tax
            ' breakdown. A value of 0 means keep the computed amount.
            desglosarImpuestos = False
            subtotal = FormatNumber(montoSubtotal, decimales)
            mostrarSubtotal = True
        End If
        If mostrarSubtotal Then
            linea = JustificarTexto(nChars, "", subtotal)
            texto &= FormatearLinea(linea, nChars, negrita, HorizontalAlignment.Left)
        End If
        ' Caller-supplied discount, surcharge and tax override the computed strings only when they
        ' are positive.
        If montoDescuento > 0 Then descuento = FormatNumber(montoDescuento, decimales)
        If descuento.Length > 0 Then
            ' The discount is printed negated, so "10.00" shows as -10.
            linea = JustificarTexto(nChars, "", CStr(-CDbl(descuento)))
            texto &= FormatearLinea(linea, nChars, negrita, HorizontalAlignment.Left)
        End If
        If anticipo > 0 Then
            linea = JustificarTexto(nChars, "", CStr(anticipo))
            texto &= FormatearLinea(linea, nChars, negrita, HorizontalAlignment.Left)
        End If
        If montoRecargo > 0 Then recargo = FormatNumber(montoRecargo, decimales)
        If recargo.Length > 0 Then
            ' The surcharge label is looked up by salon id, which is -1 when the header had none.
            Dim nombreRecargo As String = ObtenerNombreRecargoSalon(idSalon)
            linea = JustificarTexto(nChars, nombreRecargo, recargo)
            texto &= FormatearLinea(linea, nChars, negrita, HorizontalAlignment.Left)
        End If
        If propina > 0 Then
            linea = JustificarTexto(nChars, conceptoPropina, FormatNumber(propina, decimales))
            texto &= FormatearLinea(linea, nChars, negrita, HorizontalAlignment.Left)
        End If
        If montoImpuesto > 0 Then impuesto = FormatNumber(montoImpuesto, decimales)
        ' The tax line appears only for tax-exclusive tickets that show a subtotal.
        If mostrarSubtotal And Not preciosConImpuesto Then
            linea = JustificarTexto(nChars, "", FormatNumber(impuesto, decimales))
            texto &= FormatearLinea(linea, nChars, negrita, HorizontalAlignment.Left)
        End If
        ' Discount and advance are subtracted in this order, and the surcharge is added last only
        ' when esDomicilio is False, because the domicile path already added it. Example: 121 − 10
        ' − 20 = 91.
        If descuento.Length > 0 Then total = FormatNumber(CDbl(total) - CDbl(descuento), decimales)
        If anticipo > 0 Then total = FormatNumber(CDbl(total) - anticipo, decimales)
        If Not esDomicilio Then
            If recargo.Length > 0 Then total = CStr(CDbl(total) + CDbl(recargo))
        End If
        linea = FormatearTotal(total, etiquetaTotal)
        ' The alignment argument is -1, which is none of HorizontalAlignment's named members, so
        ' FormatearLinea's handling of that value decides the total line's layout.
        texto &= FormatearLinea(linea, nChars, negrita, CType(-1, HorizontalAlignment))
        If esDomicilio Then
            ' For domicile tickets an extra total-style line is added when PonerLineaPropina
            ' allows it.
            If PonerLineaPropina() Then
                linea = FormatearTotal("", "")
                texto &= FormatearLinea(linea, nChars, negrita, CType(-1, HorizontalAlignment))
            End If
        End If

        'Total en letras
        If imprimirEnLetras Then
            ' The total is formatted and two Replace calls rewrite it before EnLetras spells it in
            ' moneda. The result is wrapped to nChars.
            texto &= ""
            Dim totalEnNumero As String = FormatNumber(total, decimales)
            totalEnNumero = Replace(totalEnNumero, "", "")
            totalEnNumero = Replace(totalEnNumero, "", "")
            linea = EnLetras(totalEnNumero, moneda)
            linea = AjustarTexto(nChars, linea)
            texto &= FormatearLinea(linea, nChars, False, HorizontalAlignment.Left)
        End If

        'Desglose de impuestos
        If desglosarImpuestos Then
            ' The breakdown starts with a separator and a header row built from the configured
            ' rate, base and tax labels.
            texto = texto & LineaSeparadora(nChars) & ""
            texto = texto & FormatearLineaImpuesto(nChars, etiquetaTasa, etiquetaBase, etiquetaIva) & ""
            ' The blank template prints one placeholder tax row instead of querying.
            If nroTicket = -1 Then
                lineasImpuestos = FormatearLineaImpuesto(nChars, "", "", "") & ""
            Else
                Dim sqlImpuestos As String = "" & tablaDetalle & "" & tablaDetalle & "" & tablaDetalle & "" & tablaDetalle & "" & tablaCabecera & "" & tablaDetalle & "" & tablaArticulos & "" & tablaCabecera & "" & tablaDetalle & "" & tablaArticulos & "" & nroTicket & ""
                Dim rdrImpuestos As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(sqlImpuestos)
                While rdrImpuestos.Read
                    ' The tax amount is rounded to two decimals regardless of decimales. Example:
                    ' 12.3456 becomes 1235/100, which is 12.35.
                    Dim montoIva As Double = Math.Round(rdrImpuestos("") * 100) / 100
                    Dim baseImponible As Double
                    ' When the tested column is zero, the base is the sum of two columns minus a
                    ' third. Otherwise montoIva is also subtracted to leave the net taxable base.
                    If rdrImpuestos("") = 0 Then
                        baseImponible = rdrImpuestos("") + rdrImpuestos("") - rdrImpuestos("")
                    Else
                        baseImponible = rdrImpuestos("") + rdrImpuestos("") - rdrImpuestos("") - montoIva
                    End If
                    baseImponible = 100 * baseImponible / 100
                    ' The base is rounded to decimales by formatting and reparsing it.
                    baseImponible = CDbl(FormatNumber(baseImponible, decimales))
                    ' On domicile tickets each tax row absorbs the salon surcharge on its base and
                    ' on its tax. Example: base 100 and tax 21 at 10% become 110 and 23.10.
                    If esDomicilio Then
                        Dim porcentajeRecargoLinea As Double = 0
                        Dim recargoLinea As Double = 0
                        porcentajeRecargoLinea = ObtenerRecargoSalon(idSalon)
                        If porcentajeRecargoLinea > 0 Then
                            Dim recargoIvaLinea As Double = montoIva * (porcentajeRecargoLinea / 100)
                            recargoLinea = baseImponible * (porcentajeRecargoLinea / 100)
                            recargo = FormatNumber(recargoLinea, decimales)
                            If preciosConImpuesto Then
                                baseImponible = CDbl(FormatNumber(CDbl(recargo) + baseImponible, decimales))
                                montoIva = CDbl(FormatNumber(montoIva + recargoIvaLinea, decimales))
                            Else
                                baseImponible = CDbl(FormatNumber(CDbl(recargo) + baseImponible, decimales))
                                montoIva = CDbl(FormatNumber(montoIva + recargoIvaLinea, decimales))
                            End If
                            mostrarSubtotal = True
                        End If
                    End If
                    ' Rows whose base comes out as zero are not printed. The rate column is
                    ' printed with a suffix appended.
                    If Not baseImponible = 0 Then lineasImpuestos = lineasImpuestos & FormatearLineaImpuesto(nChars, rdrImpuestos("") & "", FormatNumber(baseImponible, decimales), FormatNumber(montoIva, decimales)) & ""
                End While
            End If
            texto &= lineasImpuestos
            texto = texto & LineaSeparadora(nChars) & ""
        End If
        texto &= ""

        'Importe por comensal
        If numeroComensales > 1 Then
            ' The per-diner share is the final total divided by numeroComensales and rounded to
            ' decimales. Example: 91 split among 4 gives 22.75. It is printed only for more than
            ' one diner.
            Dim porPersona As Double = CDbl(FormatNumber(CDbl(total) / numeroComensales, decimales))
            Dim etiquetaPorPersona As String = "" & numeroComensales & ""
            linea = FormatearTotal(CStr(porPersona), etiquetaPorPersona)
            texto &= FormatearLinea(linea, nChars, negrita, CType(-1, HorizontalAlignment))
        End If

        'Pie del ticket
        If LCase(tipoTicket) = "" Then
            ' One ticket type gets a fixed footer ending in the current date and time. horaActual
            ' is padded on the left until the date and time together span nChars.
            texto &= ""
            texto &= ""
            texto &= ""
            texto &= ""
            texto = texto & LineaSeparadora(nChars) & ""
            Dim fechaActual As String = DateTime.Now.ToShortDateString()
            Dim horaActual As String = Format(DateTime.Now, "")
            Do While horaActual.Length < nChars - fechaActual.Length
                horaActual = "" & horaActual
            Loop
            texto = texto & fechaActual & horaActual & ""
        Else
            ' Other types print the three centered footer texts, with the ticket's footer text
            ' appended to the first, followed by the wrapped final message.
            texto &= FormatearLinea(textoPie1 & textoPie, nChars, False, HorizontalAlignment.Center)
            texto &= FormatearLinea(textoPie2, nChars, False, HorizontalAlignment.Center)
            texto &= FormatearLinea(textoPie3, nChars, False, HorizontalAlignment.Center)
            texto &= ""
            linea = AjustarTexto(nChars, mensajeFinal)
            texto &= FormatearLinea(linea, nChars, False, HorizontalAlignment.Left)
            ' For two ticket types, a print-count line is added when ObtenerNumeroImpresiones
            ' returns a positive count.
            If LCase(tipoTicket) = "" Or LCase(tipoTicket) = "" Then
                Dim numeroImpresiones As Integer = ObtenerNumeroImpresiones(nroTicket, tipoTicket)
                If numeroImpresiones > 0 Then texto &= FormatearLinea("" & numeroImpresiones, nChars, False, HorizontalAlignment.Center)
            End If
        End If

        'Datos de entrega a domicilio
        If LCase(tipoTicket) = "" Then
            ' The delivery block prints for the matching service type or for service id 100. Each
            ' line is appended only when FormatearLinea returns text, and the address is wrapped
            ' with AjustarTexto instead.
            If tipoServicio = "" Or idTipoServicio = 100 Then
                linea = FormatearLinea("", nChars, False, HorizontalAlignment.Center)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & nombreCliente, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & telefonoCliente, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & codigoPostal, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = AjustarTexto(nChars, "" & direccionCliente)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & calleEntrega & "" & numeroEntrega & "" & pisoEntrega, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & emailCliente, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & ciudadCliente, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & zonaEntrega, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("" & referenciaEntrega, nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                texto = texto & LineaSeparadora(nChars) & ""
                texto &= ""
                ' Delivery observations are fetched with the ticket number as a string and
                ' appended only when there are any.
                Dim observacionesDomicilio As String = ObtenerobservacionesServDomi(conexion, CStr(nroTicket))
                If observacionesDomicilio.Length > 0 Then texto = texto & observacionesDomicilio & ""
                texto &= ""
                texto &= ""
                texto &= ""
                texto &= ""
                texto &= ""
                ' The courier name is looked up with idRepartidor, which is -1 when the ticket row
                ' had none.
                linea = FormatearLinea("" & ObtenerNomRepartidor(conexion, idRepartidor), nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                linea = FormatearLinea("", nChars, False, HorizontalAlignment.Left)
                If linea.Length > 0 Then texto &= linea
                texto &= ""
                texto &= ""
            End If
        End If

        Dim lineasAlFinal As Integer
        lineasAlFinal = lineasFinales
        ' Trailing blank lines come from the format row's count. A count of 0 skips the loop.
        For indice As Integer = 1 To lineasAlFinal
            texto &= ""
        Next
        ' Only the text is returned; sending it to the printer is left to the caller.
        Return texto

    End Function

End Class
