' Builds the text of the lower part of a sales ticket as one string: a column header, the item
' lines, the totals, an optional tax breakdown and a footer, sized to a printer width of
' numCaracteres characters. The tabla argument picks which pair of document and line tables is
' queried. One row of the Configuracion table supplies labels and on/off switches for every later
' section. Each section is appended in print order to detallesTotales using the class's formatting
' helpers, and the class field PrecioUnit is set here and then passed to every LineaDetalles call.
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports Configuracion.Configuraciones
Imports ThoughtWorks.QRCode.Codec
Imports FacturacionElectronicaPV

Partial Public Class Imprimir

    Private Function CrearDetallesTotalesTicketOnOff(numCaracteres As Integer, numVenta As Integer, numDecimales As Integer, tabla As String, entrega As String, cambio As String) As String
        ' These defaults apply to plain tickets and to any tabla value not matched below; the
        ' three names are combined into every later join and filter.
        Dim tablaVentas As String = "ventasyabonos"
        Dim tablaLineas As String = "lineasticketventa"
        Dim campoNumero As String = "NumTicket"

        If tabla = "clientes" Then
            tablaVentas = "clientes"
            tablaLineas = "lineasclientes"
            campoNumero = "NumCliente"
        ElseIf tabla = "facturasenconsultaventas" Then
            tablaVentas = "facturasenconsultaventas"
            tablaLineas = "lineasfacturas"
            campoNumero = "NumFactura"
        ElseIf tabla = "abonosenconsultaventas" Then
            tablaVentas = "abonosenconsultaventas"
            tablaLineas = "lineasabonos"
            campoNumero = "NumFactura"
        End If

        ' The text starts with a bare line feed, while most later lines end in vbCrLf, so both
        ' line endings appear in the result.
        Dim detallesTotales As String = vbLf
        Dim resaltarTotales As Boolean = False
        Dim mostrarSubtotales As Boolean = False
        Dim etiquetaCuota As String = ""
        Dim etiquetaTotal As String = ""
        Dim etiquetaEntregado As String = ""
        Dim etiquetaCambio As String = ""
        Dim mostrarTotalEnLetras As Boolean = False
        Dim mostrarDesgloseIva As Boolean = False
        Dim etiquetaBase As String = ""
        Dim etiquetaTipo As String = ""
        Dim etiquetaFormaPago As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoDespedida As String = ""
        ' Two trailing blank lines are used if the configuration row is missing, because the loop
        ' at the end reads this value.
        Dim lineasFinales As Integer = 2
        Dim mostrarRef As Boolean = True
        Dim mostrarCodigoBarras As Boolean = False
        ' PrecioUnit is a class field, so it is reset here to stop a value from an earlier call
        ' carrying over when the configuration row is missing or Precio is not 1.
        PrecioUnit = False

        Dim queryDto As String = "SELECT * FROM Configuracion"

        Dim readerConfDescuento As DataTableReader = _database.ConsultaBD_DataTableReader(queryDto)

        ' Only the first configuration row is read. If there is none, every label stays empty,
        ' every switch stays at its default, and no column header is printed.
        If readerConfDescuento.Read Then
            resaltarTotales = CBool(readerConfDescuento.Item("ResaltarTotales"))
            mostrarSubtotales = CBool(readerConfDescuento.Item("MostrarSubtotales"))
            etiquetaCuota = CStr(readerConfDescuento.Item("TextoCuota"))
            etiquetaTotal = CStr(readerConfDescuento.Item("TextoTotal"))
            etiquetaEntregado = CStr(readerConfDescuento.Item("TextoEntregado"))
            etiquetaCambio = CStr(readerConfDescuento.Item("TextoCambio"))
            mostrarTotalEnLetras = CBool(readerConfDescuento.Item("MostrarTotalEnLetras"))
            ' A unit-price column is shown only when it is enabled and the paper is at least 40
            ' characters wide; a 32-character printer never gets it.
            If readerConfDescuento.Item("Precio") = 1 And numCaracteres >= 40 Then PrecioUnit = True
            mostrarDesgloseIva = CBool(readerConfDescuento.Item("MostrarDesgloseIva"))
            etiquetaBase = CStr(readerConfDescuento.Item("TextoBase"))
            etiquetaTipo = CStr(readerConfDescuento.Item("TextoTipo"))
            etiquetaFormaPago = CStr(readerConfDescuento.Item("TextoFormaPago"))
            textoPie2 = CStr(readerConfDescuento.Item("TextoPie2"))
            textoPie1 = CStr(readerConfDescuento.Item("TextoPie1"))
            textoDespedida = CStr(readerConfDescuento.Item("TextoDespedida"))
            lineasFinales = CInt(readerConfDescuento.Item("NumLineasFinal"))
            mostrarRef = CBool(readerConfDescuento.Item("MostrarReferencia"))
            mostrarCodigoBarras = CBool(readerConfDescuento.Item("MostrarCodigoBarras"))

            ' The column header uses the configured caption texts in place of quantity,
            ' description, price and total, with a space in front of the description caption.
            detallesTotales &= LineaDetalles(mostrarCodigoBarras,
                                             numCaracteres,
                                             CStr(readerConfDescuento.Item("TextoCantidad")),
                                             CStr(" " & readerConfDescuento.Item("Descripcion")),
                                             CStr(readerConfDescuento.Item("TextoPrecio")),
                                             CStr(readerConfDescuento.Item("Total")),
                                             PrecioUnit) & vbCrLf

            readerConfDescuento.Close()
        End If

        detallesTotales &= CrearGuiones(numCaracteres) & vbCrLf

        Dim subTotal As String = "0"
        Dim impImpuestos As String = "0"
        Dim importeDescuento As String = ""
        Dim totalVentaTabla As String = "0"
        Dim pagoIntroducido As String = "Contado"
        Dim lineasDesglose As String = ""

        ' A positive number prints the real document. Zero or a negative number prints one
        ' placeholder row and keeps the zero totals set above.
        If numVenta > 0 Then
            pagoIntroducido = obtenerFormaPago(numVenta)

            ' Every line that belongs to numVenta in the chosen line table is read, joined to its
            ' header table through the number column picked at the top.
            Dim instruccionLineas As String = "SELECT " & tablaLineas & ".Cantidad, " & tablaLineas & ".PrecioUnitario, Importe, Descripcion, IdArticulo, Referencia FROM " & tablaLineas & " INNER JOIN " & tablaVentas & " ON " & tablaLineas & "." & campoNumero & " = " & tablaVentas & ".Numero WHERE " & campoNumero & " = " & numVenta

            Dim readerLineas As DataTableReader = _database.ConsultaBD_DataTableReader(instruccionLineas)

            While readerLineas.Read()
                Dim importe As Double = CDbl(readerLineas.Item("Importe"))
                Dim precioUnitario As Double = CDbl(readerLineas.Item("PrecioUnitario"))
                Dim descripcion As String = CStr(readerLineas.Item("Descripcion"))

                If mostrarRef Then
                    Dim codBarras As String = ObtenerCodBarras(CLng(readerLineas.Item("IdArticulo")), CStr(readerLineas.Item("Referencia")))
                    ' The code from ObtenerCodBarras is put in front of the description with " - "
                    ' only when it is not empty. For example, code 8400 and "Pan" print as "8400 -
                    ' Pan".
                    descripcion = CStr(IIf(codBarras.Length > 0, codBarras & " - ", "") & descripcion)
                End If

                detallesTotales &= LineaDetalles(mostrarCodigoBarras,
                                                 numCaracteres,
                                                 CStr(readerLineas.Item("Cantidad")),
                                                 descripcion,
                                                 FormatNumber(precioUnitario, numDecimales, False, TriState.False, TriState.False),
                                                 FormatNumber(importe, numDecimales, False, TriState.False, TriState.False),
                                                 PrecioUnit) & vbCrLf
            End While

            ' Totals come from the document header row, not from the sum of the lines printed
            ' above.
            Dim readerTotales As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT Total, Iva, Descuento FROM " & tablaVentas & " WHERE Numero = " & numVenta)

            If readerTotales.Read Then
                totalVentaTabla = FormatNumber(readerTotales.Item("Total"), numDecimales, False, TriState.False, TriState.False)
                ' By default the subtotal is Total minus Iva. For example, Total 121 and Iva 21
                ' give a subtotal of 100.
                subTotal = FormatNumber(readerTotales.Item("Total") - readerTotales.Item("Iva"), numDecimales, False, TriState.False, TriState.False)

                If LCase(tablaVentas) = "clientes" Then
                    ' For the clientes table the subtotal is Total plus Iva and the printed total
                    ' has its sign flipped. For example, Total -121 and Iva 21 print a subtotal of
                    ' -100 and a total of 121.
                    subTotal = FormatNumber(readerTotales.Item("Total") + readerTotales.Item("Iva"), numDecimales, False, TriState.False, TriState.False)
                    totalVentaTabla = FormatNumber(-CDbl(totalVentaTabla), numDecimales, False, TriState.False, TriState.False)
                End If

                impImpuestos = FormatNumber(readerTotales.Item("Iva"), numDecimales, False, TriState.False, TriState.False)

                ' The discount line further down is printed only when this string is filled, that
                ' is, when Descuento is not zero.
                If readerTotales.Item("Descuento") <> 0 Then importeDescuento = FormatNumber(readerTotales.Item("Descuento"), numDecimales, False, TriState.False, TriState.False)
            End If

        Else

            Dim refProducto As String = "Producto"

            If mostrarRef Then
                refProducto = "Ref"
            End If

            ' The placeholder row shows "Ref" or "Producto" depending on the MostrarReferencia
            ' setting, with "Ud" and "Importe" as the other captions.
            detallesTotales &= LineaDetalles(mostrarCodigoBarras,
                                             numCaracteres,
                                             "Ud",
                                             refProducto,
                                             "Importe",
                                             "0",
                                             PrecioUnit) & vbCrLf

        End If

        detallesTotales &= CrearGuiones(numCaracteres) & vbCrLf

        Dim lineaTotalesBases As String = ""

        ' The subtotal and tax lines are printed only when enabled. The tax line reuses the
        ' tax-amount caption that also heads the breakdown column.
        If mostrarSubtotales Then
            lineaTotalesBases = LineaExtremos(numCaracteres, "SUBTOTAL", subTotal)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, resaltarTotales, HorizontalAlignment.Left)
            lineaTotalesBases = LineaExtremos(numCaracteres, etiquetaCuota, impImpuestos)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, resaltarTotales, HorizontalAlignment.Left)
        End If

        lineaTotalesBases = LineaTotales(totalVentaTabla, etiquetaTotal)
        detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, resaltarTotales, HorizontalAlignment.Left)

        ' Entrega and cambio are compared with the literal text "0", so a caller passing "0,00"
        ' still gets these lines.
        If entrega <> "0" Then
            lineaTotalesBases = LineaTotales(entrega, etiquetaEntregado)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, resaltarTotales, HorizontalAlignment.Left)
        End If

        If cambio <> "0" Then
            lineaTotalesBases = LineaTotales(cambio, etiquetaCambio)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, resaltarTotales, HorizontalAlignment.Left)
        End If

        If importeDescuento.Length > 0 Then
            detallesTotales &= CrearGuiones(numCaracteres) & vbCrLf
            lineaTotalesBases = LineaExtremos(numCaracteres, "DESCUENTOS", "-" & importeDescuento)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, resaltarTotales, HorizontalAlignment.Left)
        End If

        If mostrarTotalEnLetras Then
            detallesTotales &= vbLf
            ' The total is reformatted and its comma is turned into a point before it is spelled
            ' out. For example, "1234,50" becomes "1234.50", which is then passed to EnLetras with
            ' nomMoneda.
            Dim totalEnLetras As String = FormatNumber(totalVentaTabla, numDecimales, False, TriState.False, TriState.False)
            totalEnLetras = Replace(totalEnLetras, ".", "")
            totalEnLetras = Replace(totalEnLetras, ",", ".")

            lineaTotalesBases = EnLetras(totalEnLetras, nomMoneda)
            lineaTotalesBases = CortarTextoLargo(numCaracteres, lineaTotalesBases)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, False, HorizontalAlignment.Left)
        End If

        If mostrarDesgloseIva Then
            detallesTotales &= CrearGuiones(numCaracteres) & vbCrLf
            detallesTotales &= LineaDesglose(numCaracteres, etiquetaTipo, etiquetaBase, etiquetaCuota) & vbCrLf

            ' With no document, the breakdown shows a single all-zero row at "0 %".
            If numVenta = 0 Then
                lineasDesglose = LineaDesglose(numCaracteres, "0 %", "0,00", "0,00") & vbCrLf
            Else
                ' Line amounts and tax amounts are summed per tax rate and per ConImpuestos flag,
                ' so one rate can produce two rows when lines with and without tax-included prices
                ' are mixed.
                Dim IvasDeVenta As String = "SELECT Impuesto, ConImpuestos, SUM(" & tablaLineas & ".Importe) AS Total, SUM(" & tablaLineas & ".Cuota) AS Cuota FROM " & tablaLineas & " INNER JOIN " & tablaVentas & " ON " & tablaLineas & "." & campoNumero & "=" & tablaVentas & ".Numero AND " & tablaLineas & "." & campoNumero & " = " & numVenta & " GROUP BY Impuesto, ConImpuestos"

                Dim readerIvasDeLasVentas As DataTableReader = _database.ConsultaBD_DataTableReader(IvasDeVenta)

                'MUESTRA LAS LINEAS DE BASES DE TICKET, BASE, TIPO Y CUOTA
                While readerIvasDeLasVentas.Read()
                    Dim cuota As Double = CDbl(readerIvasDeLasVentas.Item("Cuota"))
                    Dim baseImponible As Double

                    ' When ConImpuestos is 0, the summed Importe is already the taxable base.
                    ' Otherwise the tax is included and subtracted. For example, Total 121 and
                    ' Cuota 21 give a base of 100.
                    If readerIvasDeLasVentas.Item("ConImpuestos") = 0 Then
                        baseImponible = CDbl(readerIvasDeLasVentas.Item("Total"))
                    Else
                        baseImponible = CDbl(readerIvasDeLasVentas.Item("Total") - cuota)
                    End If

                    ' The base is rounded to two decimals so that tiny leftovers count as zero.
                    ' For example, 10.00 minus 9.996 gives 0.004, which rounds to 0, and that row
                    ' is skipped at the next check.
                    baseImponible = CDbl(FormatNumber(baseImponible, 2, False, TriState.False, TriState.False))

                    If baseImponible <> 0 Then
                        lineasDesglose &= LineaDesglose(numCaracteres,
                                                        CStr(readerIvasDeLasVentas.Item("Impuesto") & " %"),
                                                        FormatNumber(baseImponible, numDecimales, False, TriState.False, TriState.False),
                                                        FormatNumber(cuota, numDecimales, False, TriState.False, TriState.False)) & vbCrLf
                    End If
                End While
            End If

            detallesTotales &= lineasDesglose
            detallesTotales &= CrearGuiones(numCaracteres) & vbCrLf
        End If

        detallesTotales &= vbLf

        ' Invoices get a signature area, the print date and time, and the invoice's FacturadoA
        ' text. Every other table gets the payment, footer and farewell lines instead.
        If LCase(tabla) = "facturasenconsultaventas" Then
            detallesTotales &= vbCrLf
            detallesTotales &= vbCrLf
            detallesTotales &= vbCrLf
            detallesTotales &= "Firma:" & vbCrLf
            detallesTotales &= CrearGuiones(numCaracteres) & vbCrLf

            Dim dateString As String = DateTime.Now.ToShortDateString()
            Dim timeString As String = Format(DateTime.Now, "HH:mm")

            ' Spaces are added in front of the time so that date plus time fill the whole width.
            ' For example, a 10-character date and "14:05" on 40 columns give 25 spaces before the
            ' time.
            While timeString.Length < numCaracteres - dateString.Length
                timeString = " " & timeString
            End While

            detallesTotales &= dateString & timeString & vbCrLf

            detallesTotales &= vbLf

            Dim queryInfoCli As String = "SELECT FacturadoA FROM FacturasEnConsultaVentas WHERE NumFactura = " & numVenta

            Dim readerInfoCli As DataTableReader = _database.ConsultaBD_DataTableReader(queryInfoCli)

            ' FacturadoA is printed only when the column is not null and not empty.
            If readerInfoCli.Read() Then

                lineaTotalesBases = CStr(IIf(IsDBNull(readerInfoCli.Item("FacturadoA")), "", readerInfoCli.Item("FacturadoA")))

                If lineaTotalesBases.Length > 0 Then
                    If lineaTotalesBases.Length > numCaracteres Then
                        Dim i As Integer = 1
                        ' Long text is cut into fixed-width pieces without regard to word breaks.
                        ' For example, 70 characters at width 32 are printed from positions 1, 33
                        ' and 65, giving pieces of 32, 32 and 6 characters.
                        While i <= lineaTotalesBases.Length
                            detallesTotales &= Mid(lineaTotalesBases, i, numCaracteres) & vbCrLf
                            i += numCaracteres
                        End While
                    Else
                        detallesTotales &= lineaTotalesBases & vbCrLf
                    End If
                End If

            End If
        Else
            If LCase(tabla) = "clientes" Then
                ' Only for the clientes table, the invoice number linked to this document is
                ' looked up, and the "FAC:" line is printed only when that number is positive.
                Dim numFactura As Long = NumFacturaxNumAbono(_database, numVenta, False)
                If numFactura > 0 Then detallesTotales &= AddTextoOnOff("FAC: " & numFactura, numCaracteres, False, HorizontalAlignment.Left)
            End If

            ' The payment method comes from obtenerFormaPago for real documents, or stays as
            ' "Contado" when numVenta is zero or negative.
            detallesTotales &= AddTextoOnOff(etiquetaFormaPago & pagoIntroducido, numCaracteres, False, HorizontalAlignment.Left)
            detallesTotales &= AddTextoOnOff(textoPie1, numCaracteres, False, HorizontalAlignment.Left)
            detallesTotales &= AddTextoOnOff(textoPie2, numCaracteres, False, HorizontalAlignment.Left)
            detallesTotales &= vbLf
            lineaTotalesBases = CortarTextoLargo(numCaracteres, textoDespedida)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, False, HorizontalAlignment.Left)
            detallesTotales &= vbLf

            ' For every table other than invoices, this lookup searches VentasYAbonos by NumTicket
            ' with numVenta, whichever tabla was passed in.
            Dim queryInfoVenta As String = "SELECT FacturadoA FROM VentasYAbonos WHERE NumTicket = " & numVenta

            Dim readerInfoVenta As DataTableReader = _database.ConsultaBD_DataTableReader(queryInfoVenta)

            If readerInfoVenta.Read() Then

                lineaTotalesBases = CStr(IIf(IsDBNull(readerInfoVenta.Item("FacturadoA")), "", readerInfoVenta.Item("FacturadoA")))

                If lineaTotalesBases.Length > 0 Then
                    If lineaTotalesBases.Length > numCaracteres Then
                        Dim i As Integer = 1
                        ' The same fixed-width cutting as in the invoice branch is applied here.
                        While i <= lineaTotalesBases.Length
                            detallesTotales &= Mid(lineaTotalesBases, i, numCaracteres) & vbCrLf
                            i += numCaracteres
                        End While
                    Else
                        detallesTotales &= lineaTotalesBases & vbCrLf
                    End If
                End If

            End If
        End If

        ' The data-protection text is added after both branches, so it prints on invoices and on
        ' tickets alike whenever it is enabled.
        If MostarTextoProteccionDatos() Then
            Dim textoProteccionDatos As String = ObtenerTextoProteccionDatos()
            lineaTotalesBases = CortarTextoLargo(numCaracteres, textoProteccionDatos)
            detallesTotales &= AddTextoOnOff(lineaTotalesBases, numCaracteres, False, HorizontalAlignment.Left)
        End If

        ' The trailing empty lines give feed space at the end of the printout; a configured value
        ' of 0 or less adds none.
        Dim numLineas As Integer = lineasFinales

        For linea As Integer = 1 To numLineas
            detallesTotales &= vbCrLf
        Next

        Return detallesTotales

    End Function
End Class
