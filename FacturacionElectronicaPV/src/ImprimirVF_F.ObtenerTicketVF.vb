' Builds the full text of a receipt ticket for a sale, credit note, self-invoice or delivery note
' as one string of printer commands and lines, ready to send to a receipt printer. ObtenerTicketVF
' first reads the print settings row, then the document's item lines and totals, and appends
' blocks in a fixed order: header, items, totals, identifiers, discount, amount in words, tax
' breakdown, footer and blank lines for the paper cut. Layout and padding are delegated to helper
' methods such as ObtenerLineaTicket and ProcesarLineaAlineada. The class-level ConfigImp flag is
' reset and set here, and every item line reads it.
Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' maxCaracteres is the paper width in characters and drives every layout helper. idVta = -1
    ''' produces a sample ticket with placeholder values instead of reading a document.
    ''' </summary>
    Private Function ObtenerTicketVF(maxCaracteres As Integer, idVta As Integer, cantDecimalesMonto As Integer, tablaDocumento As String, CDC As String, CDC2 As String) As String
        Dim tablaVentas As String = "ventas"
        Dim tablaDetalle As String = "ventasdetalle"
        Dim campoIdVenta As String = "idtanda"
        ' Picks the header table, detail table and id column for the document type. Any other
        ' value, for example "ventas", keeps the sales defaults.
        If tablaDocumento = "notascredito" Then
            tablaVentas = "notascredito"
            tablaDetalle = "notascreditodetalle"
            campoIdVenta = "idnotacredito"
        ElseIf tablaDocumento = "autofacturas" Then
            tablaVentas = "autofacturas"
            tablaDetalle = "autofacturasdetalle"
            campoIdVenta = "iddocumento"
        ElseIf tablaDocumento = "remisiones" Then
            tablaVentas = "remisiones"
            tablaDetalle = "remisionesdetalle"
            campoIdVenta = "iddocumento"
        End If

        ' ESC @ is the ESC/POS printer-initialise command, so each ticket starts with default
        ' formatting. It is sent again below to clear bold or size changes before plain blocks.
        Dim cad As String = Chr(27) + Chr(64)
        Dim resaltarTotales As Boolean = False
        Dim mostrarSubtotal As Boolean = False
        Dim textoIva As String = ""
        Dim textoTotal As String = ""
        Dim textoCDC As String = ""
        Dim textoCDC2 As String = ""
        Dim mostrarTotalLetras As Boolean = False
        Dim mostrarLiquidacionIva As Boolean = False
        Dim textoLiquidacion As String = ""
        Dim textoGravado As String = ""
        Dim textoNroVenta As String = ""
        Dim mensajePie As String = ""
        Dim mensajePie2 As String = ""
        Dim mensajeVencimiento As String = ""
        Dim nroCopias As Integer = 0
        Dim mostrarDatosCliente As Boolean = False
        Dim mostrarUnidadMedida As Boolean = False
        ' Reset before reading settings so a value from an earlier ticket does not carry over when
        ' the settings row is missing.
        ConfigImp = False
        Dim DR As DataTableReader = Globales.ConsultaBD_DataTableReader("SELECT * FROM ConfiguracionImpresion")
        If DR.Read Then
            resaltarTotales = DR!TICKET_FACTURA_RESALTAR_TOTALES
            mostrarSubtotal = DR!TICKET_FACTURA_MOSTRAR_SUBTOTAL
            textoIva = DR!TICKET_FACTURA_TEXTO_IVA
            textoTotal = DR!TICKET_FACTURA_TEXTO_TOTAL
            textoCDC = DR!TICKET_FACTURA_TEXTO_CDC
            textoCDC2 = DR!TICKET_FACTURA_TEXTO_CDC2
            mostrarTotalLetras = DR!TICKET_FACTURA_MOSTRAR_TOTAL_LETRAS
            ' The -1 comparison matches a stored boolean True. Narrow paper under 32 characters
            ' never turns the flag on, whatever the setting says.
            If DR!MostrarProductosPesables = -1 And maxCaracteres >= 32 Then
                ConfigImp = True
            End If
            mostrarLiquidacionIva = DR!TICKET_FACTURA_MOSTRAR_LIQUIDACION_IVA
            textoLiquidacion = DR!TICKET_FACTURA_TEXTO_LIQUIDACION
            textoGravado = DR!TICKET_FACTURA_TEXTO_GRAVADO
            textoNroVenta = DR!TICKET_FACTURA_TEXTO_NRO_VENTA
            mensajePie2 = DR!TICKET_FACTURA_MENSAJE_PIE_2
            mensajePie = DR!TICKET_FACTURA_MENSAJE_PIE
            mensajeVencimiento = DR!TICKET_FACTURA_MENSAJE_VENCIMIENTO
            nroCopias = DR!TICKET_FACTURA_NRO_COPIAS
            mostrarDatosCliente = DR!TICKET_FACTURA_MOSTRAR_DATOS_CLIENTE
            mostrarUnidadMedida = DR!MostrarUnidadMedida
            ' The column titles go through the same line builder as the items, so the header lines
            ' up with the item columns.
            cad += ObtenerLineaTicket(mostrarUnidadMedida, maxCaracteres, DR!TituloCantidad, " " & DR!Descripcion, DR!TituloPrecio, DR!totalfinal, ConfigImp) & Chr(10)
            DR.Close()
        End If
        cad += ProcesarSeparador(maxCaracteres) & Chr(10)

        Dim totalSinIva As String = "0"
        Dim totalIva As String = "0,00"
        Dim descuento As String = ""
        Dim totalVenta As String = "0"
        Dim textoVenta As String = "VENTA NRO:  "
        Dim lineasLiquidacion As String = ""
        Dim linea As String
        Dim copias As Integer
        ' With a real document id, the item lines and totals come from the database. Otherwise the
        ' totals keep the defaults declared above.
        If idVta > -1 Then
            textoVenta = ObtenerTextoVenta(idVta)
            Dim consv As String = "SELECT " & tablaDetalle & ".Cantidad, " & tablaDetalle & ".pcoGraN10, productos.Descripcion, productos.serieNro, productos.nombre_producto, " & tablaDetalle & ".pcoFinal FROM " & tablaVentas & " INNER JOIN productos ON " & tablaDetalle & "." & campoIdVenta & " = " & tablaVentas & ".idtanda WHERE " & campoIdVenta & " = " & idVta

            Dim DRv As DataTableReader = Globales.ConsultaBD_DataTableReader(consv)
            While DRv.Read
                Dim importe As Double = DRv!pcoGraN10
                Dim precioUnitario As Double = DRv!pcoFinal
                Dim descripcion As String = DRv!Descripcion
                ' Optionally puts the text built from serieNro and nombre_producto in front of the
                ' product description, separated by one space and only when that text is not
                ' empty.
                If mostrarDatosCliente Then
                    Dim descClientes As String = ObtenerTextoDescClientes(DRv!serieNro, DRv!nombre_producto)
                    descripcion = IIf(descClientes.Length > 0, descClientes & " ", "") & descripcion
                End If
                cad += ObtenerLineaTicket(mostrarUnidadMedida, maxCaracteres, DRv!Cantidad, descripcion, FormatNumber(precioUnitario, cantDecimalesMonto), FormatNumber(importe, cantDecimalesMonto), ConfigImp) & Chr(10)
            End While

            Dim DRTotales As DataTableReader = Globales.ConsultaBD_DataTableReader("SELECT totalfinal, TOTALIVA5, descuento FROM " & tablaVentas & " WHERE idtanda = " & idVta)

            If DRTotales.Read Then
                ' Net total is totalfinal minus TOTALIVA5; for example 110000 and 10000 give
                ' 100000.
                totalVenta = FormatNumber(DRTotales!totalfinal, cantDecimalesMonto)
                totalSinIva = FormatNumber(DRTotales!totalfinal - DRTotales!TOTALIVA5, cantDecimalesMonto)

                ' For credit notes the net total adds the tax instead, and the total is negated
                ' before printing.
                If LCase(tablaVentas) = "notascredito" Then
                    totalSinIva = FormatNumber(DRTotales!totalfinal + DRTotales!TOTALIVA5, cantDecimalesMonto)
                    totalVenta = -totalVenta
                End If

                totalIva = FormatNumber(DRTotales!TOTALIVA5, cantDecimalesMonto)
                ' A zero discount leaves descuento empty, which later suppresses the whole
                ' discount block.
                If DRTotales!descuento <> 0 Then
                    descuento = FormatNumber(DRTotales!descuento, cantDecimalesMonto)
                End If
            End If
        Else
            ' Sample ticket: one placeholder item line whose description depends on the
            ' customer-data setting.
            Dim condiciones As String = "A CREDITO"
            If mostrarDatosCliente Then
                condiciones = "  CONTADO"
            End If
            cad += ObtenerLineaTicket(mostrarUnidadMedida, maxCaracteres, "1", condiciones, "0,00", "0", ConfigImp) & Chr(10)
        End If
        cad += ProcesarSeparador(maxCaracteres) & Chr(10)

        linea = ""
        If mostrarSubtotal Then
            linea = ProcesarTextoAlineado(maxCaracteres, "SUBTOTAL: ", totalSinIva)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, resaltarTotales, HorizontalAlignment.Left)
            linea = ProcesarTextoAlineado(maxCaracteres, textoIva, totalIva)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, resaltarTotales, HorizontalAlignment.Left)
        End If

        linea = ObtenerLineaEtiqueta(totalVenta, textoTotal)
        cad += ProcesarLineaAlineada(linea, maxCaracteres, resaltarTotales, CType(-1, HorizontalAlignment))

        ' A CDC argument equal to "(" means no identifier line is printed. The same rule applies
        ' to CDC2 below.
        If CDC <> "(" Then
            linea = ObtenerLineaEtiqueta(CDC, textoCDC)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, resaltarTotales, CType(-1, HorizontalAlignment))
        End If

        If CDC2 <> "(" Then
            linea = ObtenerLineaEtiqueta(CDC2, textoCDC2)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, resaltarTotales, CType(-1, HorizontalAlignment))
        End If

        If descuento.Length > 0 Then
            cad += ProcesarSeparador(maxCaracteres) & Chr(10)
            linea = ProcesarTextoAlineado(maxCaracteres, "DESCUENTO: ", "-" & descuento)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, resaltarTotales, HorizontalAlignment.Left)
        End If

        If mostrarTotalLetras Then
            cad += Chr(27) + Chr(64)
            ' Turns the formatted total into a plain decimal for EnLetras. Under a culture with
            ' dot grouping and a comma decimal, "1.234,50" loses its dots to give "1234,50", then
            ' the comma becomes a point to give "1234.50".
            Dim strPrecio As String = FormatNumber(totalVenta, cantDecimalesMonto)
            strPrecio = Replace(strPrecio, ".", "")
            strPrecio = Replace(strPrecio, ",", ".")
            linea = EnLetras(strPrecio, Moneda)
            linea = AjustarTextoAncho(maxCaracteres, linea)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, False, HorizontalAlignment.Left)
        End If

        ' Tax breakdown table: a title row of three columns, then one row per tax group, framed by
        ' separators.
        If mostrarLiquidacionIva Then
            cad += ProcesarSeparador(maxCaracteres) & Chr(10)
            cad += ProcesarLineaTresColumnas(maxCaracteres, textoLiquidacion, textoGravado, textoIva) & Chr(10)
            ' The sample ticket shows a single zero row instead of querying.
            If idVta = -1 Then
                lineasLiquidacion = ProcesarLineaTresColumnas(maxCaracteres, "10%", "0", "0") & Chr(10)
            Else
                ' Detail rows are grouped by tax description, rate and final unit price, so one
                ' tax rate can produce several breakdown rows.
                Dim consLiq As String = "SELECT descripcioniva, SUM(totalfinal) AS totalfinal, SUM(" & tablaDetalle & ".iva) AS iva, " & tablaDetalle & ".porcentajeiva, " & tablaDetalle & ".pcoFinal FROM " & tablaVentas & " INNER JOIN productos ON " & tablaDetalle & "." & campoIdVenta & " = " & tablaVentas & ".idtanda AND " & tablaDetalle & "." & campoIdVenta & " = " & idVta & " GROUP BY descripcioniva, porcentajeiva, pcoFinal"
                Dim DRLiq As DataTableReader = Globales.ConsultaBD_DataTableReader(consLiq)
                While DRLiq.Read
                    Dim iva As Double = DRLiq!iva
                    Dim gravado As Double
                    ' Exempt rows (rate 0) count their whole total as taxable base. Otherwise the
                    ' tax is subtracted, for example 110000 with tax 10000 gives a base of 100000.
                    If DRLiq!porcentajeiva = 0 Then
                        gravado = DRLiq!totalfinal
                    Else
                        gravado = DRLiq!totalfinal - iva
                    End If
                    ' Rounds the base to three decimals, so tiny remainders become exactly zero
                    ' and the row is skipped.
                    gravado = FormatNumber(gravado, 3)
                    If Not gravado = 0 Then
                        lineasLiquidacion += ProcesarLineaTresColumnas(maxCaracteres, DRLiq!descripcioniva & ":", FormatNumber(gravado, cantDecimalesMonto), FormatNumber(iva, cantDecimalesMonto)) & Chr(10)
                    End If
                End While
            End If
            cad += lineasLiquidacion
            cad += ProcesarSeparador(maxCaracteres) & Chr(10)
        End If

        cad += Chr(27) + Chr(64)

        ' Self-invoices end with a signature line and the current date and time instead of the
        ' sale footer.
        If LCase(tablaDocumento) = "autofacturas" Then
            cad += Chr(10)
            cad += Chr(10)
            cad += Chr(10)
            cad += "FIRMA: ______________________" & Chr(10)
            cad += ProcesarSeparador(maxCaracteres) & Chr(10)
            Dim fecha As String = DateTime.Now.ToShortDateString()
            Dim hora As String = Format(DateTime.Now, "HH:mm:ss")
            ' Left-pads the time so date plus time fill the width exactly. For example, a
            ' 10-character date on 40-character paper pads the time to 30 characters, which pushes
            ' it to the right edge.
            While hora.Length < maxCaracteres - fecha.Length
                hora = " " & hora
            End While
            cad += fecha & hora & Chr(10)
        Else
            ' Footer: document number text and two configured messages, centred. The due-date
            ' message follows as wrapped, left-aligned text.
            cad += ProcesarLineaAlineada(textoNroVenta & textoVenta, maxCaracteres, False, HorizontalAlignment.Center)
            cad += ProcesarLineaAlineada(mensajePie, maxCaracteres, False, HorizontalAlignment.Center)
            cad += ProcesarLineaAlineada(mensajePie2, maxCaracteres, False, HorizontalAlignment.Center)
            cad += Chr(27) + Chr(64)
            linea = AjustarTextoAncho(maxCaracteres, mensajeVencimiento)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, False, HorizontalAlignment.Left)
            cad += Chr(27) + Chr(64)
            ' Remarks are read from the sales table using the same id, and a NULL value is treated
            ' as an empty string.
            Dim consObs As String = "SELECT observaciones FROM ventas WHERE idtanda = " & idVta
            Dim DRObs As DataTableReader = Globales.ConsultaBD_DataTableReader(consObs)
            If DRObs.Read Then
                linea = IIf(IsDBNull(DRObs!observaciones), "", DRObs!observaciones)
                If linea.Length > 0 Then
                    ' Long remarks are cut into fixed-width pieces without regard to words. For
                    ' example, 70 characters on 32-character paper give pieces starting at 1, 33
                    ' and 65, of lengths 32, 32 and 6.
                    If linea.Length > maxCaracteres Then
                        Dim pos As Integer = 1
                        While pos <= linea.Length
                            cad += Mid(linea, pos, maxCaracteres) & Chr(10)
                            pos += maxCaracteres
                        End While
                    Else
                        cad += linea & Chr(10)
                    End If
                End If
            End If
        End If

        ' Adds the data-protection text, wrapped to the paper width, when the helper says it is
        ' enabled.
        If MostarTextoProteccionDatos() Then
            Dim textoProteccionDatos As String = ObtenerTextoProteccionDatos()
            linea = AjustarTextoAncho(maxCaracteres, textoProteccionDatos)
            cad += ProcesarLineaAlineada(linea, maxCaracteres, False, HorizontalAlignment.Left)
        End If

        ' The configured copy count only sets how many line feeds are appended at the end. No
        ' extra copy of the ticket body is produced here.
        copias = nroCopias
        For i As Integer = 1 To copias
            ' Le agregamos las filas vacias al final para que el corte de papel
            ' guillotina se realice antes del inicio del siguiente ticket
            cad += Chr(10)
        Next

        Return cad

    End Function

End Class
