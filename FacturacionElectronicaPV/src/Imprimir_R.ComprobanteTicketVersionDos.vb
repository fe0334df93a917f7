' Builds a printable sales ticket as one accumulated text string, either from a sale stored in the
' database or as a sample layout when no sale number is given. The caller's tipo picks the sale
' table, detail table and key column that the detail, totals and tax queries use. A settings row
' then decides labels, bold text, the price column, the amount in words, the tax table and the
' footer. Sections are appended in a fixed order: header, items, totals and discounts, amount in
' words, taxes, footer, barcode and trailing lines. The shared showPrice field is reset and
' recomputed on each call before any row is generated.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Math
Imports Cadenas = A.c8bc10cb5d25b7161c1a6f181b2f5607a

Partial Public Class Imprimir_R

    ''' <summary>
    ''' ancho is the line width in characters passed to every row helper, cant_dec is the decimal
    ''' count used for every formatted amount, and a num_venta below zero switches both the item
    ''' section and the tax section to sample rows instead of database reads.
    ''' </summary>
    Private Function Generar_Comprobante_TicketV2(ancho As Integer, num_venta As Integer, cant_dec As Integer, tipo As String, razon_social As String, nit_cliente As String) As String

        Dim tabla_venta As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10649)
        Dim tabla_detalle As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(13545)
        Dim campo_id As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14243)
        Dim es_factura As Boolean = False

        ' tipo is compared exactly against four entries; on a match, that same entry becomes the
        ' sale table name, paired with its own detail table and key column. When none matches, the
        ' defaults declared above stay in use.
        If tipo = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(11540) Then
            tabla_venta = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(11540)
            tabla_detalle = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(15250)
            campo_id = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14819)
            es_factura = True
        ElseIf tipo = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(37925) Then
            tabla_venta = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(37925)
            tabla_detalle = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49180)
            campo_id = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(15227)
        ElseIf tipo = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10682) Then
            tabla_venta = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10682)
            tabla_detalle = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(13576)
            campo_id = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(15227)
        ElseIf tipo = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(65939) Then
            tabla_venta = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(65939)
            tabla_detalle = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66399)
            campo_id = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(15227)
        End If

        Dim result As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49211)
        Dim texto_negrita As Boolean = False
        Dim hay_descuento As Boolean = False
        Dim etiqueta_descuento As String = ""
        Dim etiqueta_total As String = ""
        Dim leyenda_1 As String = ""
        Dim leyenda_2 As String = ""
        Dim mostrar_literal As Boolean = False
        Dim mostrar_impuestos As Boolean = False
        Dim titulo_impuesto_1 As String = ""
        Dim titulo_impuesto_2 As String = ""
        Dim etiqueta_ticket As String = ""
        Dim pie_1 As String = ""
        Dim pie_2 As String = ""
        Dim nota_final As String = ""
        Dim lineas_finales As Integer = 0
        Dim usar_codigo_item As Boolean = False
        Dim formato_detalle As Boolean = False

        ' showPrice is a class field, so it is reset here to keep a previous call's value from
        ' leaking into this ticket; only the settings check below can turn it back on.
        showPrice = False

        Dim limite_credito As Integer = 2

        ' When this query returns no row, every setting keeps its default: empty labels, all flags
        ' False, lineas_finales 0, and no detail header row is written.
        Dim rsm_aux As DataTableReader = conexion.ConsultaBD_DataTableReader(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(37830))

        If rsm_aux.Read Then
            texto_negrita = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49218))
            hay_descuento = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49237))
            etiqueta_descuento = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49268))
            etiqueta_total = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49279))
            leyenda_1 = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49300))
            leyenda_2 = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49315))
            mostrar_literal = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49328))
            ' The price column needs the flag to equal -1 and the ticket to be at least 32
            ' characters wide: with the flag at -1, ancho 40 shows prices and ancho 24 does not.
            If rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49365)) = -1 And ancho >= 32 Then showPrice = True
            mostrar_impuestos = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49390))
            titulo_impuesto_1 = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49425))
            titulo_impuesto_2 = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49448))
            etiqueta_ticket = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49457))
            pie_2 = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49476))
            pie_1 = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49491))
            nota_final = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(37879))
            lineas_finales = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49528))
            usar_codigo_item = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49559))
            formato_detalle = rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49604))

            'encabezado del detalle
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66440) + GenerarFilaDetalle(formato_detalle, ancho, rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(16209)), Cadenas.c2116125bdef47f9f4bdc5304693b00c1(12931) & rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14100)), rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49655)), rsm_aux(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10968)), showPrice, True) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66449)

            rsm_aux.Close()
        End If

        ' The same entry is appended after the header, after the items, around the tax table and
        ' before the barcode, marking the break between sections.
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66464)

        ' sub_total and total start as the same entry that the sample row also receives as its
        ' price, so in sample mode the totals print that default value.
        Dim sub_total As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49674)
        Dim monto_ajuste As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49693)
        Dim dcto_bs As String = ""
        Dim dcto_bs_adic As String = ""
        Dim total As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49674)
        Dim num_ticket As String = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49706)
        Dim sin_ajuste As Boolean = True
        Dim tabla_impuestos As String = ""
        Dim linea As String
        Dim lineas As Integer
        Dim consulta As String
        Dim rsm_detalle As DataTableReader, rsm_totales As DataTableReader
        Dim precio As Double, cantidad As Double
        Dim descripcion As String, cod_item As String, texto_ejemplo As String

        ' Any num_venta of 0 or more is treated as a real sale. num_ticket is replaced only here,
        ' so sample tickets show its default entry in the footer.
        If num_venta > -1 Then
            num_ticket = ObtenerNumeroComprobante(num_venta)

            ' The query text is assembled from the tables and key column chosen by tipo plus
            ' num_venta, so adding a tipo branch changes which tables the items come from.
            consulta = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49721) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49750) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(102688) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14537) & tabla_venta & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(15352) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(2222) & campo_id & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14603) & tabla_venta & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49983) & campo_id & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14603) & num_venta
            rsm_detalle = conexion.ConsultaBD_DataTableReader(consulta)

            'detalle de la mercaderia
            While rsm_detalle.Read
                precio = rsm_detalle(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14230))
                cantidad = rsm_detalle(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50014))
                descripcion = rsm_detalle(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14100))
                If usar_codigo_item Then
                    cod_item = getCodItemCAF(rsm_detalle(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(16196)))
                    ' The item code and its separator are prefixed only when getCodItemCAF returns
                    ' non-empty text; otherwise the description is left unchanged.
                    descripcion = IIf(cod_item.Length > 0, cod_item + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50060), "") & descripcion
                End If
                ' Quantity and price are formatted to cant_dec before the call, and the final
                ' False marks a data row, whereas the header row passes True.
                result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66440) + GenerarFilaDetalle(formato_detalle, ancho, rsm_detalle(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(3664)), descripcion, FormatNumber(cantidad, cant_dec), FormatNumber(precio, cant_dec), showPrice, False) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66449)
            End While

            'Totales
            rsm_totales = conexion.ConsultaBD_DataTableReader(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10713) & tabla_venta & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(36289) & num_venta)
            If rsm_totales.Read Then
                total = FormatNumber(rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10968)), cant_dec)
                ' When this field is False, an adjustment applies. monto_ajuste is kept as text
                ' and added numerically to the stored total, so a stored 100 with an adjustment of
                ' 5 gives 105. Setting hay_descuento forces the subtotal line to print.
                If rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14863)) = False Then
                    monto_ajuste = rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10979))
                    total = FormatNumber(rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10968)) + monto_ajuste, cant_dec)
                    sin_ajuste = False
                    hay_descuento = True
                End If
                If Not sin_ajuste Then
                    ' The subtotal is the undiscounted detail total from
                    ' ObtenerTotalSinDescuentos, plus the adjustment when one exists.
                    sub_total = FormatNumber(ObtenerTotalSinDescuentos(conexion, num_venta, tabla_detalle) + CDbl(monto_ajuste), cant_dec)
                Else
                    sub_total = FormatNumber(ObtenerTotalSinDescuentos(conexion, num_venta, tabla_detalle), cant_dec)
                End If
                If rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14081)) <> 0 Then
                    hay_descuento = True
                    dcto_bs = FormatNumber(rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14081)), cant_dec)
                    ' When a discount is stored, sub_total is overwritten as the stored total plus
                    ' the discount, replacing the value computed just above. For example, a stored
                    ' total of 90 with a discount of 10 prints a subtotal of 100.
                    sub_total = FormatNumber(rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10968)) + rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14081)), cant_dec)
                End If
                If rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(61697)) <> 0 Then
                    hay_descuento = True
                    ' The additional discount is only printed. It does not change sub_total or
                    ' total.
                    dcto_bs_adic = FormatNumber(rsm_totales(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(61697)), cant_dec)
                End If
            End If
        Else
            ' In sample mode a single placeholder row from GenerarFilaVacia replaces the item
            ' loop, with a different sample text when item codes are enabled.
            texto_ejemplo = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50075)
            If usar_codigo_item Then texto_ejemplo = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50200)
            result += GenerarFilaVacia(formato_detalle, ancho, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50354), texto_ejemplo, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50359), Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49674), showPrice) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50067)
        End If

        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66464)

        linea = ""
        ' The subtotal prints first, then each discount with its own separator, then the
        ' adjustment, so the amounts read top-down before the total line.
        If hay_descuento Then
            linea = LineaEtiquetaValor(ancho, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(64800), sub_total)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66560) + FormatearTextoHtml(linea, ancho, texto_negrita, HorizontalAlignment.Left) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
        End If
        If dcto_bs.Length > 0 Then
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66560) + LineaSeparadora(ancho) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(114634)
            ' Both discount lines use the same label and prefix entries and differ only in the
            ' amount shown.
            linea = LineaEtiquetaValor(ancho, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(64842), Cadenas.c2116125bdef47f9f4bdc5304693b00c1(12366) + dcto_bs)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66560) + FormatearTextoHtml(linea, ancho, texto_negrita, HorizontalAlignment.Left) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
        End If
        If dcto_bs_adic.Length > 0 Then
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66560) + LineaSeparadora(ancho) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(114634)
            linea = LineaEtiquetaValor(ancho, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(64842), Cadenas.c2116125bdef47f9f4bdc5304693b00c1(12366) + dcto_bs_adic)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66560) + FormatearTextoHtml(linea, ancho, texto_negrita, HorizontalAlignment.Left) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
        End If
        If hay_descuento And Not sin_ajuste Then
            ' The adjustment line is labelled with etiqueta_descuento and shows monto_ajuste as
            ' read from the database, without reformatting to cant_dec.
            linea = LineaEtiquetaValor(ancho, etiqueta_descuento, monto_ajuste)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66560) + FormatearTextoHtml(linea, ancho, texto_negrita, HorizontalAlignment.Left) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
        End If

        ' total holds the formatted text here, so CDbl parses it back with the current
        ' culture. The stored total already excludes the discount and, as in the sibling
        ' tickets, holds the second amount, so it is only kept at cant_dec places.
        If dcto_bs.Length > 0 Or dcto_bs_adic.Length > 0 Then total = FormatNumber(CDbl(total), cant_dec)

        linea = CStr(LineaTotal(total, etiqueta_total))
        ' The alignment is -1 cast to HorizontalAlignment, which is none of Left, Right or Center,
        ' so how the total line is placed depends entirely on how FormatearTextoHtml treats that
        ' value.
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66629) + FormatearTextoHtml(linea, ancho, texto_negrita, CType(-1, HorizontalAlignment)) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66704)

        'LITERAL EN LA FACTURA
        Dim son As String
        If mostrar_literal Then
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66733)
            ' total is formatted again to cant_dec before being spelled out.
            son = FormatNumber(total, cant_dec)
            ' One entry is stripped everywhere first and another is then turned into it. Swapping
            ' the two steps would delete the characters just converted, so the text EnLetras reads
            ' depends on this order.
            son = Replace(son, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(2222), "")
            son = Replace(son, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(8735), Cadenas.c2116125bdef47f9f4bdc5304693b00c1(2222))
            ' EnLetras spells the normalised amount using the moneda_1 field, and
            ' AjustarTextoAncho wraps the result to the ticket width before it is laid out
            ' left-aligned.
            linea = EnLetras(son, moneda_1)
            linea = AjustarTextoAncho(ancho, linea)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66147) + FormatearTextoHtml(linea, ancho, False, HorizontalAlignment.Left) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
        End If

        'impuestos
        Dim consulta_impuestos As String
        Dim rsm_impuestos As DataTableReader
        Dim monto_impuesto As Double, base_imponible As Double
        If mostrar_impuestos Then
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66464)
            ' The tax header uses etiqueta_descuento as its third column title, next to the two
            ' tax titles from the settings row.
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66440) + FilaTresColumnas(ancho, titulo_impuesto_1, titulo_impuesto_2, etiqueta_descuento) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66449)
            If num_venta < 0 Then
                ' In sample mode the tax table is a single fixed three-column row and no tax query
                ' runs.
                tabla_impuestos = FilaTresColumnas(ancho, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50454), Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50463), Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50480)) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50067)
            Else
                ' Like the item query, this is built from the tipo tables, the key column and
                ' num_venta.
                consulta_impuestos = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50491) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50542) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(103041) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(114659) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14537) & tabla_venta & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(15352) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(2222) & campo_id & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14571) & tabla_venta & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14574) & tabla_detalle & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(2222) & campo_id & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14603) & num_venta & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50762)
                rsm_impuestos = conexion.ConsultaBD_DataTableReader(consulta_impuestos)
                While rsm_impuestos.Read
                    monto_impuesto = rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14838))
                    ' This is the same field that flags the adjustment in the totals, compared
                    ' with 0 here. When it is 0, the base is total plus one field minus another;
                    ' otherwise the tax amount is also subtracted. With a total of 113, both extra
                    ' fields 0 and a tax of 13, the base is 113 in the first case and 100 in the
                    ' second.
                    If rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14863)) = 0 Then
                        base_imponible = rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10968)) + rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(103232)) - rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(92444))
                    Else
                        base_imponible = rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(10968)) + rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(103232)) - rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(92444)) - monto_impuesto
                    End If
                    base_imponible = 100 * base_imponible / 100
                    ' Assigning FormatNumber's text to a Double parses it back, which rounds the
                    ' base to cant_dec places; 12.3456 with cant_dec 2 becomes 12.35.
                    base_imponible = FormatNumber(base_imponible, cant_dec)
                    ' Rows whose rounded base is zero are skipped, so when every base is zero no
                    ' tax rows are appended.
                    If Not base_imponible = 0 Then tabla_impuestos += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66440) + FilaTresColumnas(ancho, rsm_impuestos(Cadenas.c2116125bdef47f9f4bdc5304693b00c1(14896)) & Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50885), FormatNumber(base_imponible, cant_dec), FormatNumber(monto_impuesto, cant_dec)) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66449)
                End While
            End If
            ' tabla_impuestos holds either the sample row or the rows accumulated from the query,
            ' and is empty if the query returned nothing.
            result += tabla_impuestos
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66464)
        End If

        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(49211)

        'PIE
        Dim fecha As String, hora As String
        ' Here tipo is lowercased before comparing, unlike the exact comparison used for table
        ' selection. A match prints blank lines and a separator, then a date and time row. Any
        ' other tipo prints the ticket number, the footers and the final note.
        If LCase(tipo) = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(37925) Then
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50067)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50067)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50067)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50888)
            result += LineaSeparadora(ancho) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50067)
            fecha = DateTime.Now.ToShortDateString()
            hora = Format(DateTime.Now, Cadenas.c2116125bdef47f9f4bdc5304693b00c1(24171))
            ' hora is left-padded until it is at least ancho minus the date's length long, pushing
            ' the time to the right edge. With ancho 40 and a 10-character date, hora grows to 30
            ' characters. If the date is already as wide as ancho, no padding is added.
            Do While hora.Length < ancho - fecha.Length
                hora = Cadenas.c2116125bdef47f9f4bdc5304693b00c1(12931) + hora
            Loop
            result += fecha + hora + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(50067)
        Else
            ' The ticket label and number are centred, followed by pie_1 and then pie_2, each on
            ' its own centred line.
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66800) + FormatearTextoHtml(etiqueta_ticket + num_ticket, ancho, False, HorizontalAlignment.Center) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66800) + FormatearTextoHtml(pie_1, ancho, False, HorizontalAlignment.Center) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66800) + FormatearTextoHtml(pie_2, ancho, False, HorizontalAlignment.Center) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66871)
            ' nota_final is wrapped to the ticket width and laid out left-aligned, like the amount
            ' in words.
            linea = AjustarTextoAncho(ancho, nota_final)
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66147) + FormatearTextoHtml(linea, ancho, False, HorizontalAlignment.Left) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66188)
        End If

        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66464)
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(114762)
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(115018)
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(115286)
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(115548)
        ' The barcode encodes num_venta's text, so in sample mode it carries the negative number,
        ' for example "-1".
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(66938) + GenerarCodigoBarras(num_venta.ToString()) + Cadenas.c2116125bdef47f9f4bdc5304693b00c1(67094)

        lineas = lineas_finales
        ' lineas_finales copies of this entry are appended after the barcode. A value of 0 or less
        ' adds none, since the loop does not run.
        For i As Integer = 1 To lineas
            result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(67139)
        Next
        ' The closing entry is appended last, after the trailing lines, so everything above sits
        ' inside it.
        result += Cadenas.c2116125bdef47f9f4bdc5304693b00c1(67204)

        Return result

    End Function

End Class
