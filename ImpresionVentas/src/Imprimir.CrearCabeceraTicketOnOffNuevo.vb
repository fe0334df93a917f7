' Builds and prints a sales ticket, and returns a text string built alongside it. The function
' drives an impresionTicket object from InicioImpresion to FinImpresion; every font, alignment and
' write call between those two calls lands on the same ticket. Data comes from several queries:
' the shop header row, read twice (once for the letterhead, once for print options), the sale
' record and its line items, its totals, its tax breakdown and a per-sale free text. When numVenta
' is not positive, sample constants replace the sale's detail line so the layout can be printed as
' a test. The ticket runs in this order: letterhead, sale and customer block, column titles and
' items, totals, tax table, footer texts, data-protection notice and an optional barcode.
Imports System.Drawing
Imports System.Drawing.Printing
Imports Redimensionar
Imports System.Drawing.Text
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Util
Imports ConexionBD
Imports Configuracion.Opciones
Imports System.Data.SqlClient

Partial Public Class Imprimir

#Region "CabeceraTicket"

    ''' <summary>
    ''' numCaracteres is the ticket width in characters and is narrowed before use. tabla selects
    ''' the document kind and drives both labels and queries. entrega and cambio are printed only
    ''' when they differ from CADENA_VACIA. The return value is whatever linea holds at the end,
    ''' followed by lineCantidad + 1 LINEA_VACIA lines.
    ''' </summary>
    Private Function CrearCabeceraTicketOnOffNuevo(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal numdecimales As Integer, ByVal tabla As String, impticket As String, ByVal entrega As String, ByVal cambio As String, ImpCodBarras As Boolean, Optional ByVal numeroCodBarras As Long = -1, Optional ByVal esReimpresion As Boolean = False, Optional ByVal imagen As Image = Nothing) As String

        ' The font name and sizes go into class fields, so other Imprimir helpers called later see
        ' the values chosen here.
        tipoLetra = obtenerTipoLetra()

        tamLetraTitulo = Convert.ToSingle(obtenerTamLetraTitulo())
        ' The configured size is divided by three; for example, a stored 30 gives 10.
        tamLetraTitulo = tamLetraTitulo / 3

        tamLetraCuerpo = Convert.ToSingle(obtenerTamLetraCuerpo())
        tamLetraCuerpo = tamLetraCuerpo / 3

        ' The usable width is narrowed by 2 characters for the DASQKI__.TTF font and by 3 for any
        ' other, so 48 becomes 46 or 45. Every truncation and wrap below uses the narrowed value.
        If tipoLetra = "DASQKI__.TTF" Then
            numCaracteres = numCaracteres - 2
        Else
            numCaracteres = numCaracteres - 3
        End If

        Dim impresion As New impresionTicket

        Dim linea As String = ""
        Dim linea_aux As String = ""

        ' If the header query returns no row, the whole letterhead and customer block is skipped.
        ' Its cod_vendedor, nom_empresa, direccion, ciudad and contacto values are also used as
        ' prefixes for the sale data printed below.
        Dim reader As DataTableReader = _database.ConsultaBD_DataTableReader(SELECT_CABECERAS)
        'Print ticket header

        If reader.Read Then
            ' Opens the print job with impticket. Later impresion calls add to this job until
            ' FinImpresion.
            impresion.InicioImpresion(impticket)
            impresion.FontName = tipoLetra
            impresion.AsignarTamFuente(tamLetraTitulo)

            ' The optional image is drawn first, sized and placed by the class fields anchoImagen,
            ' altoImagen and posImagen.
            If IsNothing(imagen) = False Then
                impresion.ImprimirImagen(imagen, anchoImagen, altoImagen, posImagen)
            End If

            impresion.EscogerDiseno(0)
            impresion.Bold = True
            impresion.AlignCenter()

            ' Each header field passes through AddTextoOnOffNuevo and is written only when the
            ' result is non-empty, so a NULL or blank column leaves no gap on the ticket.
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Imagen ticket")), "", reader("Imagen ticket")))

            If (linea <> "") Then
                impresion.EscribirLinea(linea)
            End If

            ' Nombre del comercio
            impresion.AsignarTamFuente(tamLetraCuerpo)
            impresion.Bold = True

            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Nombre del comercio")), "", reader("Nombre del comercio")))

            If linea <> "" Then
                impresion.EscribirLinea(linea)
            End If

            ' Titular cabecera 1
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Titular cabecera")), "", reader("Titular cabecera")))
            If linea <> "" Then
                impresion.EscribirLinea(linea)
            End If

            ' Cabecera 1
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Cabecera 1")), "", reader("Cabecera 1")))
            If linea <> "" Then
                impresion.EscribirLinea(linea)
            End If

            ' Cabecera 2
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Cabecera 2")), "", reader("Cabecera 2")))
            If linea <> "" Then
                impresion.EscribirLinea(linea)
            End If

            ' Cabecera 3
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Cabecera 3")), "", reader("Cabecera 3")))
            If linea <> "" Then
                impresion.EscribirLinea(linea)
            End If

            ' Titular cabecera 2
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Titular cabecera 2")), "", reader("Titular cabecera 2")))
            If linea <> "" Then
                impresion.EscribirLinea(linea)
            End If

            ' Telefono
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("Línea de teléfono 1")), "", reader("Línea de teléfono 1")))
            If linea <> "" Then
                impresion.EscribirLinea(linea)
            End If

            ' The locality line is printed only when the connection string, compared in upper
            ' case, contains REPDOM.
            If UCase(_database.conexion.ConnectionString).Contains("REPDOM") Then
                ' Localidad
                linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("localidad")), "", reader("localidad")))
                If linea <> "" Then
                    impresion.EscribirLinea(linea)
                End If
            End If

            ' These are the defaults when no sale record is found: today's date and empty customer
            ' data.
            Dim fecha As String = DateTime.Now.ToString("dd/MM/yyyy")
            Dim cadenaNumTicket As String = ""
            Dim nombreCliente As String = ""
            Dim direccion As String = ""
            Dim direccion2 As String = ""
            Dim ciudad As String = ""
            Dim contacto As String = ""

            Dim esclientegeneral As Boolean = False
            Dim esVentaNormal As Boolean = False

            Dim cadenaCliente As String = ""

            ' Sale data is looked up only for a positive sale number. The query text joins tabla
            ' with the quoted numVenta.
            If numVenta > 0 Then
                Dim consulta As String = SELECT_FACTURARECTIFICATIVAS & " '" & tabla & SELECT_FACTURARECTIFICATIVAS_AND & " num_fact='" & numVenta & "'"

                Dim reader2 As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
                If reader2.Read Then
                    ' A reprint keeps only the stored date. A new print adds the current time on
                    ' the 24-hour clock.
                    If esReimpresion Then
                        fecha = Format(IIf(IsDBNull(reader2(CAMPO_FECHA_FAC_REC)), "", reader2(CAMPO_FECHA_FAC_REC)), "dd/MM/yyyy")
                    Else
                        fecha = Format(IIf(IsDBNull(reader2(CAMPO_FECHA_FAC_REC)), "", reader2(CAMPO_FECHA_FAC_REC)), "dd/MM/yyyy") & " " & DateTime.Now.ToString("HH:mm")
                    End If

                    ' If Estado is above zero, the Abono column is shown; otherwise the literal
                    ' Vale. IIf evaluates both arms, so Abono is read even when it is not shown.
                    cadenaNumTicket = IIf(reader2("Estado") > 0, reader2("Abono"), "Vale")

                    ' Customer data is taken in two cases. The first is an Ecuador or Dominican
                    ' Republic sale whose tipo equals VENTA_NORMAL. The second is any sale whose
                    ' tipo is above VENTA_NORMAL, where a missing name becomes CLIENTE CONTADO. A
                    ' normal sale elsewhere sets neither flag, so no customer block is printed.
                    If (esEcuador() Or esRepDom()) And reader2("tipo") = VENTA_NORMAL Then
                        esVentaNormal = True
                        nombreCliente = IIf(IsDBNull(reader2("nombre")), CADENA_VACIA, reader2("nombre"))
                        direccion = IIf(IsDBNull(reader2("direccion")), CADENA_VACIA, reader2("direccion"))
                        direccion2 = IIf(IsDBNull(reader2(CAMPO_DIRECCION_2_CLIENTE)), "", reader2(CAMPO_DIRECCION_2_CLIENTE))
                        ciudad = IIf(IsDBNull(reader2("ciudad")), "", reader2("ciudad"))
                        contacto = IIf(IsDBNull(reader2("contacto")), "", reader2("contacto"))
                    ElseIf reader2("tipo") > VENTA_NORMAL Then
                        esclientegeneral = True
                        nombreCliente = IIf(IsDBNull(reader2("nombre")), "CLIENTE CONTADO", reader2("nombre"))
                        direccion = IIf(IsDBNull(reader2("direccion")), "", reader2("direccion"))
                        direccion2 = IIf(IsDBNull(reader2(CAMPO_DIRECCION_2_CLIENTE)), "", reader2(CAMPO_DIRECCION_2_CLIENTE))
                        ciudad = IIf(IsDBNull(reader2("ciudad")), "", reader2("ciudad"))
                        contacto = IIf(IsDBNull(reader2("contacto")), "", reader2("contacto"))
                    End If
                End If
            End If

            ' The header's cod_vendedor text is the default label before the sale number. For the
            ' quote, simplified-invoice and order tables (tabla compared in lower case), a name
            ' constant replaces it.
            Dim cadenaFecha As String = IIf(IsDBNull(reader("cod_vendedor")), "", reader("cod_vendedor"))

            If LCase(tabla) = TABLA_PRESUPUESTO Then
                cadenaFecha = NOMBRE_PRESUPUESTO_1
            ElseIf LCase(tabla) = TABLA_FACTURA_SIMPLIFICADA_1 Then
                cadenaFecha = NOMBRE_PEDIDO_1
            ElseIf LCase(tabla) = TABLA_PEDIDO Then
                ' For orders, the label also depends on the company country: one constant for
                ' Spain or Malta, another for everyone else.
                If LCase(paisEmp) = PAIS_CODIGO_ESPAÑA Or LCase(paisEmp) = PAIS_CODIGO_MALTA Then
                    cadenaFecha = NOMBRE_FACTURA_SIMPLIFICADA_1
                Else
                    cadenaFecha = NOMBRE_FACTURA_2
                End If
            End If

            impresion.AlignLeft()
            impresion.Bold = True

            ' The label and number go at the tab position and the date at column TAL_COLUMNA on
            ' the same line. The EscribirLinea call with an empty string then ends that line.
            impresion.IrTabs()
            linea = AddTextoOnOffNuevo(cadenaFecha & numVenta)
            impresion.EscribirLetras(linea)

            impresion.IrColum(TAL_COLUMNA)
            linea = AddTextoOnOffNuevo(fecha)
            impresion.EscribirLetras(linea)
            impresion.EscribirLinea("")

            ' This second line holds the header's cod_vendedor text followed by the Abono value or
            ' Vale.
            linea = AddTextoOnOffNuevo(IIf(IsDBNull(reader("cod_vendedor")), "", reader("cod_vendedor")) & cadenaNumTicket)
            impresion.EscribirLinea(linea)

            If esclientegeneral Then
                cadenaCliente = IIf(IsDBNull(reader("nom_empresa")), "", reader("nom_empresa")) & nombreCliente
                ' Each customer line is cut to the narrowed width; for example, 50 characters on a
                ' 45-character ticket keeps the first 45.
                If cadenaCliente.Length > numCaracteres Then
                    cadenaCliente = cadenaCliente.Substring(0, numCaracteres)
                End If
                linea = AddTextoOnOffNuevo(cadenaCliente)
                impresion.EscribirLinea(linea)

                ' The address line joins the header prefix, the customer address,
                ' CADENA_COMA_ESPACIO and the second address pair, and only then is truncated.
                cadenaCliente = IIf(IsDBNull(reader("direccion")), "", reader("direccion")) & direccion & CADENA_COMA_ESPACIO & IIf(IsDBNull(reader(CAMPO_DIRECCION_2)), "", reader(CAMPO_DIRECCION_2)) & direccion2
                If cadenaCliente.Length > numCaracteres Then
                    cadenaCliente = cadenaCliente.Substring(0, numCaracteres)
                End If
                impresion.IrTabs()
                linea = AddTextoOnOffNuevo(cadenaCliente)
                impresion.EscribirLinea(linea)

                ' The city line is not truncated, and it is written through Escribirdireccion
                ' rather than EscribirLinea.
                cadenaCliente = IIf(IsDBNull(reader("ciudad")), "", reader("ciudad")) & ciudad
                linea = AddTextoOnOffNuevo(cadenaCliente)
                impresion.Escribirdireccion(linea)

                cadenaCliente = IIf(IsDBNull(reader("contacto")), "", reader("contacto")) & contacto
                If cadenaCliente.Length > numCaracteres Then
                    cadenaCliente = cadenaCliente.Substring(0, numCaracteres)
                End If
                linea = AddTextoOnOffNuevo(cadenaCliente)
                impresion.EscribirLinea(linea)
            ElseIf esVentaNormal Then
                cadenaCliente = IIf(IsDBNull(reader("nom_empresa")), "", reader("nom_empresa")) & nombreCliente
                If cadenaCliente.Length > numCaracteres Then
                    cadenaCliente = cadenaCliente.Substring(0, numCaracteres)
                End If
                linea = AddTextoOnOffNuevo(cadenaCliente)
                impresion.EscribirLinea(linea)

                cadenaCliente = IIf(IsDBNull(reader("direccion")), "", reader("direccion")) & direccion
                If cadenaCliente.Length > numCaracteres Then
                    cadenaCliente = cadenaCliente.Substring(0, numCaracteres)
                End If
                impresion.IrTabs()
                linea = AddTextoOnOffNuevo(cadenaCliente)
                impresion.EscribirLinea(linea)
            End If

            impresion.FeedPaper(1)

            ' The header reader is closed inside this branch, after its last use.
            reader.Close()
        End If

        ' These defaults point at the full invoice table. tabla switches them to the simplified
        ' invoice, quote or order table, whose totals are summed below.
        Dim tablaDestino As String = TABLA_FACTURA
        Dim textoCuenta As String = TEXTO_CUENTAS & TABLA_FACTURA_COMPLETO
        Dim textoFormaPago As String = TEXTO_FORMAS_PAGOS_COMPLETO

        If tabla = TABLA_FACTURA_SIMPLIFICADA_1 Then
            tablaDestino = TABLA_FACTURA_SIMPLIFICADA_1
            textoCuenta = TEXTO_CUENTAS & TABLA_FACTURA_SIMPLIFICADA_COMPLETO
            textoFormaPago = TEXTO_FORMAS_PAGOS_SIMPLIFICADA_COMPLETO
        ElseIf tabla = TABLA_PRESUPUESTO Then
            tablaDestino = TABLA_PRESUPUESTO
            textoCuenta = TEXTO_CUENTAS & TABLA_PRESUPUESTO_COMPLETO
            textoFormaPago = CADENA_VACIA
        ElseIf tabla = TABLA_PEDIDO Then
            tablaDestino = TABLA_PEDIDO
            textoCuenta = TEXTO_CUENTAS & TABLA_PEDIDO_COMPLETO
            textoFormaPago = CADENA_VACIA
        End If

        linea = CADENA_ESPACIO_LINEA

        Dim printVariosImpuestos As Boolean = False
        Dim desglosarIva As Boolean = False

        Dim totaliva As String = ""
        Dim textoTotalNeto As String = ""
        Dim textoEntrega As String = ""
        Dim textoCambio As String = ""

        Dim printEnLetras As Boolean = False
        Dim printTitulosImpuestos As Boolean = False

        Dim tituloImpuesto As String = ""
        Dim totalImponible As String = ""
        Dim textoPago As String = ""
        Dim textoNumCuenta As String = ""
        Dim textoComentario As String = ""
        Dim textoPie As String = ""

        Dim lineCantidad As Integer = 2

        Dim printCantidad As Boolean = False
        Dim printPrecioFormatoUnit As Boolean = False

        ' PrecioUnit is a class field, reset on each call so a previous ticket cannot leave it
        ' set.
        PrecioUnit = False

        ' The header row is read again for the print options. These columns are assigned without
        ' IsDBNull checks, so each must hold a value that converts to its variable's type.
        Dim reader1 As DataTableReader = _database.ConsultaBD_DataTableReader(SELECT_CABECERAS)

        If reader1.Read Then
            printVariosImpuestos = reader1(CAMPO_VARIOS_IMPUESTOS)
            desglosarIva = reader1(CAMPO_DESGLOSE_IVA)
            totaliva = reader1(CAMPO_TEXTO_IVA)
            textoTotalNeto = reader1(CAMPO_TEXTO_TOTAL)
            textoEntrega = reader1(CAMPO_TEXTO_ENTREGA)
            textoCambio = reader1(CAMPO_TEXTO_CAMBIO)
            printEnLetras = reader1(CAMPO_IMPORTE_LETRAS)
            ' The unit-price layout is switched on only when the option column is 0 and the
            ' narrowed width is below NUM_CARACTERES_MINIMO.
            If reader1(CAMPO_PRECIO_UNITARIO) = 0 And numCaracteres < NUM_CARACTERES_MINIMO Then
                PrecioUnit = True
            End If
            printTitulosImpuestos = reader1(CAMPO_TITULOS_IMPUESTOS)
            tituloImpuesto = reader1(CAMPO_TITULO_IMPUESTO)
            totalImponible = reader1(CAMPO_TEXTO_BASE_IMPONIBLE)
            textoPago = reader1(CAMPO_TEXTO_FORMA_PAGO)
            textoComentario = reader1(CAMPO_TEXTO_COMENTARIO)
            textoNumCuenta = reader1(CAMPO_TEXTO_CUENTA)
            textoPie = reader1(CAMPO_TEXTO_PIE)
            ' lineCantidad sets how many blank lines are appended to the returned text at the end.
            lineCantidad = reader1(CAMPO_LINEAS_FINALES)
            printCantidad = reader1(CAMPO_CODIGO_BARRAS_LINEA)
            printPrecioFormatoUnit = reader1(CAMPO_FORMATO_PRECIO_UNIT)

            ' The column-title line uses the same helper as the item lines, fed with the header
            ' row's descripcion, ean, unidades and IMPORTE texts, so titles and items share one
            ' layout.
            linea = LineaDetallesNuevo(printPrecioFormatoUnit, numCaracteres, reader1("descripcion"), " " & reader1("ean"), reader1("unidades"), reader1("IMPORTE"), PrecioUnit)

            impresion.Bold = True
            impresion.IrTabs()
            impresion.EscribirLetras(linea)
            impresion.Bold = False
            impresion.EscribirLinea("")
            impresion.DrawLine()

            reader1.Close()
        End If

        Dim total As String = "0"
        Dim totalLinea As String = "0"
        Dim numFG1 As String = ""
        Dim totalLineaAbonoVale As String = "0"
        Dim formaPago As String = CADENA_VACIA
        Dim textoDesglose As String = ""

        ' For a real sale, this fetches the payment method, writes one row per line item, then
        ' reads the totals.
        If numVenta > 0 Then
            formaPago = obtenerFormaPago(numVenta)

            Dim consulta5 As String = SELECT_IMPORTE_NUM_ZERO & numVenta

            Dim reader5 As DataTableReader = _database.ConsultaBD_DataTableReader(consulta5)

            While reader5.Read
                Dim num As Double = reader5(CAMPO_UNIDADES_LINEA)
                Dim imp As Double = reader5(CAMPO_IMPORTE_LINEA)
                Dim ean As String = reader5("ean")

                ' When enabled, the article's barcode number is prefixed to the ean text as
                ' "number - ". An empty lookup leaves ean unchanged.
                If printCantidad Then
                    Dim num_mostrar As String = ObtenerCodBarras(reader5("numarticulo"), reader5("tabla"))
                    ean = IIf(num_mostrar.Length > 0, num_mostrar & " - ", "") & ean
                End If
                ' FormatNumber with three False flags gives numdecimales places with no digit
                ' grouping, no parentheses and no forced leading zero; 3 units at 2 decimals print
                ' as 3 followed by two zero decimals.
                linea = LineaDetallesNuevo(printPrecioFormatoUnit, numCaracteres, reader5(CAMPO_DESCRIPCION), ean, FormatNumber(num, numdecimales, False, False, False), FormatNumber(imp, numdecimales, False, False, False), PrecioUnit)
                impresion.IrTabs()
                impresion.EscribirLetras(linea)
                impresion.EscribirLinea("")
            End While

            Dim readerUtil1 As DataTableReader = _database.ConsultaBD_DataTableReader(SELECT_IMPORTE_TOTAL_SINABONOVALE_TABLA & tablaDestino & SELECT_IMPORTE_TOTAL_SINABONOVALE_TABLA_AND & numVenta)

            If readerUtil1.Read Then
                ' For the full invoice, total holds the taxable base (IMPORTE minus impuestos, so
                ' 121 and 21 give 100), and totalLineaAbonoVale holds the gross amount.
                totalLineaAbonoVale = FormatNumber(readerUtil1("IMPORTE"), numdecimales, False, False, False)
                total = FormatNumber(readerUtil1("IMPORTE") - readerUtil1(CAMPO_IMPUESTOS), numdecimales, False, False, False)

                ' For the simplified invoice, total becomes IMPORTE plus impuestos (121 and 21
                ' give 142), and the net total is negated. The negated number goes back into the
                ' string by implicit conversion, without the numdecimales formatting.
                If LCase(tablaDestino) = TABLA_FACTURA_SIMPLIFICADA_1 Then
                    total = FormatNumber(readerUtil1("IMPORTE") + readerUtil1(CAMPO_IMPUESTOS), numdecimales, False, False, False)
                    totalLineaAbonoVale = -CDbl(totalLineaAbonoVale)
                End If

                totalLinea = FormatNumber(readerUtil1(CAMPO_IMPUESTOS), numdecimales, False, False, False)
                ' The surcharge text is filled only for a non-zero surcharge; otherwise numFG1
                ' stays empty and no surcharge line is printed.
                If readerUtil1(CAMPO_RECARGO) <> 0 Then
                    numFG1 = FormatNumber(readerUtil1(CAMPO_RECARGO), numdecimales, False, False, False)
                End If
            End If
        Else
            ' Without a sale, one sample line from the PRUEBA constants shows the layout. It uses
            ' LineaDetalles rather than LineaDetallesNuevo and is written without the tab step.
            Dim textoCodigo As String = PRUEBA_CODIGO
            If printCantidad Then
                textoCodigo = PRUEBA_CODIGO_BARRAS
            End If
            linea = LineaDetalles(printPrecioFormatoUnit, numCaracteres, PRUEBA_DESCRIPCION, textoCodigo, PRUEBA_UNIDADES, "0", PrecioUnit) & LINEA_VACIA
            impresion.EscribirLetras(linea)
            impresion.EscribirLinea("")
        End If

        impresion.DrawLine()

        ' Each total line right-aligns its label and value to the narrowed width through
        ' LineaTotales and TextoDerecha.
        If numFG1.Length > 0 Then
            impresion.IrTabs()
            linea_aux = LineaTotales(numFG1, TEXTO_TOTAL_RECARGO)
            linea = TextoDerecha(linea_aux, numCaracteres)
            impresion.EscribirLetras(linea)
            impresion.EscribirLinea("")
        End If

        ' The base and tax lines appear only when the header asks for an IVA breakdown.
        If desglosarIva Then
            impresion.IrTabs()
            linea_aux = LineaTotales(total, totalImponible)
            linea = TextoDerecha(linea_aux, numCaracteres)
            impresion.EscribirLetras(linea)
            impresion.EscribirLinea("")
            linea_aux = LineaTotales(totalLinea, totaliva)
            linea = TextoDerecha(linea_aux, numCaracteres)
            impresion.EscribirLetras(linea)
            impresion.EscribirLinea("")
        End If

        impresion.IrTabs()
        impresion.Bold = True
        linea_aux = LineaTotales(totalLineaAbonoVale, textoTotalNeto)
        linea = TextoDerecha(linea_aux, numCaracteres)
        impresion.EscribirLetras(linea)
        impresion.Bold = False
        impresion.EscribirLinea("")
        ' The tendered amount and the change come from the caller and are skipped when empty.
        If entrega <> CADENA_VACIA Then
            linea_aux = LineaTotales(entrega, textoEntrega)
            linea = TextoDerecha(linea_aux, numCaracteres)
            impresion.EscribirLetras(linea)
            impresion.EscribirLinea("")
        End If
        If cambio <> CADENA_VACIA Then
            linea_aux = LineaTotales(cambio, textoCambio)
            linea = TextoDerecha(linea_aux, numCaracteres)
            impresion.EscribirLetras(linea)
            impresion.EscribirLinea("")
        End If

        ' For the amount in words, grouping separators are removed and the decimal separator is
        ' replaced by SEPARADOR_MILES; EnLetras then converts the amount with the currency name
        ' nomMoneda. The printed text is linea_aux, wrapped to the width by CortarTextoLargo.
        If printEnLetras Then
            linea &= CADENA_ESPACIO_LINEA
            Dim importeLetras As String = FormatNumber(totalLineaAbonoVale, numdecimales, False, False, False)
            importeLetras = Replace(importeLetras, SEPARADOR_MILES, "")
            importeLetras = Replace(importeLetras, SEPARADOR_DECIMAL, SEPARADOR_MILES)
            linea_aux = EnLetras(importeLetras, nomMoneda)
            linea_aux = CortarTextoLargo(numCaracteres, linea_aux)
            linea = AddTextoOnOff(linea_aux, numCaracteres)
            impresion.EscribirLinea(linea_aux)
        End If

        ' The tax-table titles go into linea, and to the printer after CINCO_LINEAS lines of paper
        ' feed.
        If printTitulosImpuestos Then
            linea = linea & CrearGuiones(numCaracteres) & LINEA_VACIA
            linea = linea & LineaDesglose(numCaracteres, tituloImpuesto, totalImponible, totaliva) & LINEA_VACIA
            impresion.FeedPaper(CINCO_LINEAS)
            impresion.CabeceraImpuestos(tituloImpuesto, totalImponible, totaliva)

            ' When numVenta equals VACIO, one sample row of constant texts replaces the breakdown
            ' query.
            If numVenta = VACIO Then
                textoDesglose = LineaDesglose(numCaracteres, DESGLOCE_IVA, BASE_IMPONIBLE, IMPORTES_IMPUESTOS) & LINEA_VACIA
                impresion.DetalleImpuestos(DESGLOCE_IVA, BASE_IMPONIBLE, IMPORTES_IMPUESTOS)
            Else

                Dim consulta6 As String = SELECT_DESGLOSE_IMPORTES & tabla & FORMATO
                Dim reader6 As DataTableReader = _database.ConsultaBD_DataTableReader(consulta6)

                While reader6.Read
                    Dim importecuota As Double = reader6("cuota")
                    Dim importeBase As Double

                    ' For the exempt tax code, the whole amount is the base; otherwise the base is
                    ' IMPORTE minus cuota.
                    If reader6("Codiva") = CODIGO_IVA_EXENTO Then
                        importeBase = reader6("IMPORTE")
                    Else
                        importeBase = reader6("IMPORTE") - importecuota
                    End If
                    ' The base is cut, not rounded, to two decimals in Decimal arithmetic: 12.349
                    ' gives 1234.9, which truncates to 1234 and divides back to 12.34.
                    importeBase = CDbl(Math.Truncate(100D * CDec(importeBase)) / 100D)

                    ' Rows whose base equals CAMPO_SIN_VALOR are left out of both the returned
                    ' text and the printout.
                    If importeBase <> CAMPO_SIN_VALOR Then
                        textoDesglose = textoDesglose & LineaDesglose(numCaracteres, reader6("TIpo") & PORCENTAJE, FormatNumber(importeBase, numdecimales, False, False, False), FormatNumber(importecuota, numdecimales, False, False, False)) & LINEA_VACIA
                        impresion.DetalleImpuestos(reader6("TIpo") & PORCENTAJE, FormatNumber(importeBase, numdecimales, False, False, False), FormatNumber(importecuota, numdecimales, False, False, False))
                    End If
                End While

            End If

            impresion.DrawLine()
        End If

        linea &= CADENA_ESPACIO_LINEA

        ' Quotes end with a date-and-time line in linea, followed by the sale's free text. Other
        ' documents get the payment and footer texts before their free text.
        If LCase(tabla) = TABLA_PRESUPUESTO Then
            linea &= LINEA_VACIA
            linea &= LINEA_VACIA
            linea &= LINEA_VACIA
            linea &= LINEA_VACIA
            linea = linea & CrearGuiones(numCaracteres) & LINEA_VACIA

            Dim fecha1 As String = DateTime.Now.ToShortDateString
            ' The hh format gives the 12-hour clock, unlike the HH used for the sale date above.
            Dim hora As String = Format(DateTime.Now, "hh:mm")

            ' The time is left-padded until date plus time fill the width; with width 45 and a
            ' 10-character date, the 5-character time is padded to 35.
            While hora.Length < (numCaracteres - fecha1.Length)
                hora = " " & hora
            End While

            linea = linea & fecha1 & hora & LINEA_VACIA

            ' linea restarts empty, so from here the returned text carries only what is written
            ' below.
            linea = ""

            impresion.AlignLeft()
            impresion.IrTabs()

            Dim consulta4 As String = SELECT_FECHAS_STARTUP_LIQ_BY_CODIGO & numVenta
            Dim reader2 As DataTableReader = _database.ConsultaBD_DataTableReader(consulta4)
            If reader2.Read Then
                ' Long free text is split into width-sized pieces with 1-based Mid. At width 45,
                ' 100 characters give pieces starting at 1, 46 and 91, of 45, 45 and 10
                ' characters; linea keeps only the last piece.
                linea_aux = IIf(IsDBNull(reader2("textoTicket")), "", reader2("textoTicket"))
                If linea_aux.Length > 0 Then
                    If (linea_aux.Length > numCaracteres) Then
                        Dim i As Integer = 1
                        While i <= linea_aux.Length
                            linea = Mid(linea_aux, i, numCaracteres)

                            impresion.EscribirLinea(linea)

                            i += numCaracteres
                        End While
                    Else
                        linea = linea_aux
                        impresion.EscribirLinea(linea)
                    End If
                End If
            End If

        Else
            impresion.AlignCenter()
            If LCase(tabla) = TABLA_FACTURA_SIMPLIFICADA_1 Then
                ' The credit-note number is looked up from the class field NumVentaPD, not from
                ' numVenta, and is printed only when the lookup returns more than -1.
                Dim ValorNumAbono As Long = NumFacturaxNumAbono(_database, CLng(NumVentaPD), True)
                If ValorNumAbono > -1 Then
                    linea = AddTextoOnOffNuevo(TEXT_NUM_FACTURA_ABONO & ValorNumAbono)
                    impresion.EscribirLinea(linea)
                End If
            End If

            ' The payment line is always printed, even when both parts are empty. The account,
            ' comment and footer lines are printed only when non-empty.
            linea = AddTextoOnOffNuevo(textoPago & formaPago)
            impresion.EscribirLinea(linea)

            linea = AddTextoOnOffNuevo(textoNumCuenta)
            If (linea.Length > 0) Then
                impresion.EscribirLinea(linea)
            End If

            linea = AddTextoOnOffNuevo(textoComentario)
            If (linea.Length > 0) Then
                impresion.EscribirLinea(linea)
            End If

            ' The footer text is wrapped to the narrowed width by CortarTextoLargo before
            ' printing.
            linea_aux = CortarTextoLargo(numCaracteres, textoPie)
            linea = AddTextoOnOffNuevo(linea_aux)
            If (linea.Length > 0) Then
                impresion.EscribirLinea(linea)
            End If

            linea = ""

            impresion.AlignLeft()
            impresion.IrTabs()

            ' The free text is wrapped the same way as for quotes, but fetched by the sale query
            ' instead of the code query.
            Dim consulta4 As String = SELECT_FECHAS_STARTUP_LIQ_BY_VENTAS & numVenta
            Dim reader2 As DataTableReader = _database.ConsultaBD_DataTableReader(consulta4)
            If reader2.Read Then
                linea_aux = IIf(IsDBNull(reader2("textoTicket")), "", reader2("textoTicket"))
                If linea_aux.Length > 0 Then
                    If (linea_aux.Length > numCaracteres) Then
                        Dim i As Integer = 1
                        While i <= linea_aux.Length
                            linea = Mid(linea_aux, i, numCaracteres)

                            impresion.EscribirLinea(linea)

                            i += numCaracteres
                        End While
                    Else
                        linea = linea_aux
                        impresion.EscribirLinea(linea)
                    End If
                End If
            End If
        End If

        If MostarTextoProteccionDatos() Then
            Dim textoProteccion As String = ObtenerTextoProteccionDatos()
            ' The notice is wrapped at the narrowed width plus 3, which equals the width before
            ' narrowing for any font except DASQKI__.TTF. It is printed centred at font size 1.
            linea_aux = CortarTextoLargo(numCaracteres + 3, textoProteccion)
            linea = AddTextoOnOffNuevo(linea_aux)

            If (linea.Length > 0) Then
                impresion.AlignCenter()
                impresion.AsignarTamFuente(1)
                impresion.EscribirLinea(linea)
            End If

        End If

        ' The loop runs from 0 to lineCantidad inclusive, so a lineCantidad of 2 appends three
        ' LINEA_VACIA.
        For i As Integer = 0 To lineCantidad Step 1
            linea &= LINEA_VACIA
        Next

        If ImpCodBarras Then

            ' The default -1 means no number was passed, and it is printed as 0.
            If numeroCodBarras = -1 Then
                numeroCodBarras = 0
            End If

            ' The number is zero-padded by AñadirCerosAcodBarras before it is printed.
            Dim stringCodigo As String = AñadirCerosAcodBarras(numeroCodBarras.ToString)

            impresion.AsignarTamFuente(tamLetraCuerpo)

            impresion.FeedPaper(1)

            impresion.AlignCenter()

            ' The barcode uses a fixed font at size 18, set after the body size so it overrides it
            ' for this last element.
            impresion.FontName = "C39HrP24DhXt"
            impresion.FontSize = 18

            impresion.ImprimirCodBarras(stringCodigo)

        End If

        ' FinImpresion closes the job opened by InicioImpresion; the ticket is complete only after
        ' this call.
        impresion.FinImpresion()

        Return linea
    End Function

#End Region

End Class
