' Builds the full text of a sales ticket as one string, joining fragments from Textos.Obtener with
' rows produced by the class's formatting helpers. The document type picks which sale, detail and
' product tables are read. Printer settings read from the database then drive the header row, the
' totals labels, the legends and the footer. A sale id of -1 or lower makes the ticket use
' placeholder rows instead of queried items. The class field
' ClsP_LimpiaRepLegacy_LencezuelasActivas is reset and set here, then passed to each row
' formatter, so it has to be decided before any row is built.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util

Partial Public Class Imprimir_T

    ''' <summary>
    ''' Returns the finished ticket text. nPAnchoImp is a width in characters, since the date and
    ''' hour padding near the end compares it with string lengths, and every layout helper receives
    ''' it. nPDecimales sets how amounts and quantities are rounded for display.
    ''' </summary>
    Private Function func_GenerarTicket(ByVal nPAnchoImp As Integer, ByVal nPIdVenta As Integer, ByVal nPDecimales As Integer, ByVal sPTipoDocumento As String, ByVal sPParametro1 As String, ByVal sPParametro2 As String) As String

        ' These defaults are kept when sPTipoDocumento matches none of the four types checked
        ' below. Each match swaps in its own sale, detail and product table names, which every
        ' later query concatenates.
        Dim sTablaVenta As String = Textos.Obtener(10649)
        Dim sTablaDetalle As String = Textos.Obtener(13545)
        Dim sTablaProducto As String = Textos.Obtener(14243)

        If sPTipoDocumento = Textos.Obtener(11540) Then
            sTablaVenta = Textos.Obtener(11540)
            sTablaDetalle = Textos.Obtener(15250)
            sTablaProducto = Textos.Obtener(14819)
        ElseIf sPTipoDocumento = Textos.Obtener(37925) Then
            sTablaVenta = Textos.Obtener(37925)
            sTablaDetalle = Textos.Obtener(49180)
            sTablaProducto = Textos.Obtener(15227)
        ElseIf sPTipoDocumento = Textos.Obtener(10682) Then
            sTablaVenta = Textos.Obtener(10682)
            sTablaDetalle = Textos.Obtener(13576)
            sTablaProducto = Textos.Obtener(15227)
        ElseIf sPTipoDocumento = Textos.Obtener(65939) Then
            sTablaVenta = Textos.Obtener(65939)
            sTablaDetalle = Textos.Obtener(66399)
            sTablaProducto = Textos.Obtener(15227)
        End If

        Dim sTicket As String = Textos.Obtener(49211)
        Dim bNegritaTotales As Boolean = False
        Dim bMostrarSubtotal As Boolean = False
        Dim sEtiquetaImpuesto As String = ""
        Dim sEtiquetaTotal As String = ""
        Dim sLeyenda1 As String = ""
        Dim sLeyenda2 As String = ""
        Dim bImporteLetras As Boolean = False
        Dim bDesgloseImpuestos As Boolean = False
        Dim sEncabezadoImpuesto1 As String = ""
        Dim sEncabezadoImpuesto2 As String = ""
        Dim sPie1 As String = ""
        Dim sPie2 As String = ""
        Dim sPie3 As String = ""
        Dim sLeyendaFinal As String = ""
        Dim nLineasFinales As Integer = 0
        Dim bTextoAlterno As Boolean = False
        Dim bFormatoRenglon As Boolean = False

        ' The class field is cleared on every call, so a value set while building an earlier
        ' ticket cannot change this ticket's rows.
        ClsP_LimpiaRepLegacy_LencezuelasActivas = False

        ' Reads only the first configuration row. If there is none, every setting keeps its
        ' default above and no header row is added.
        Dim DT_ConfImpresora As DataTableReader = ConsultaBD_DataTableReader(Textos.Obtener(37830))

        If DT_ConfImpresora.Read Then

            bNegritaTotales = DT_ConfImpresora(Textos.Obtener(49218))
            bMostrarSubtotal = DT_ConfImpresora(Textos.Obtener(49237))
            sEtiquetaImpuesto = DT_ConfImpresora(Textos.Obtener(49268))
            sEtiquetaTotal = DT_ConfImpresora(Textos.Obtener(49279))
            sLeyenda1 = DT_ConfImpresora(Textos.Obtener(49300))
            sLeyenda2 = DT_ConfImpresora(Textos.Obtener(49315))
            bImporteLetras = DT_ConfImpresora(Textos.Obtener(49328))

            ' The flag is raised only when the stored setting equals -1 and the width is at least
            ' 32. At a width of 30 it stays False even if the setting is on.
            If DT_ConfImpresora(Textos.Obtener(49365)) = -1 And nPAnchoImp >= 32 Then ClsP_LimpiaRepLegacy_LencezuelasActivas = True

            bDesgloseImpuestos = DT_ConfImpresora(Textos.Obtener(49390))
            sEncabezadoImpuesto1 = DT_ConfImpresora(Textos.Obtener(49425))
            sEncabezadoImpuesto2 = DT_ConfImpresora(Textos.Obtener(49448))
            sPie1 = DT_ConfImpresora(Textos.Obtener(49457))
            sPie3 = DT_ConfImpresora(Textos.Obtener(49476))
            sPie2 = DT_ConfImpresora(Textos.Obtener(49491))
            sLeyendaFinal = DT_ConfImpresora(Textos.Obtener(37879))
            nLineasFinales = DT_ConfImpresora(Textos.Obtener(49528))
            bTextoAlterno = DT_ConfImpresora(Textos.Obtener(49559))
            bFormatoRenglon = DT_ConfImpresora(Textos.Obtener(49604))

            ' The header row goes through the same row formatter as the items. It passes True as
            ' the last argument, while item rows pass False.
            sTicket = sTicket & Textos.Obtener(66440) & func_FormatoRenglon(bFormatoRenglon, nPAnchoImp, DT_ConfImpresora(Textos.Obtener(16209)), Textos.Obtener(12931) & DT_ConfImpresora(Textos.Obtener(14100)), DT_ConfImpresora(Textos.Obtener(49655)), DT_ConfImpresora(Textos.Obtener(10968)), ClsP_LimpiaRepLegacy_LencezuelasActivas, True) & Textos.Obtener(66449)

        End If

        DT_ConfImpresora.Close()

        sTicket &= Textos.Obtener(66464)

        Dim sSubtotal As String = Textos.Obtener(49674)
        Dim sImpuesto As String = Textos.Obtener(49693)
        Dim sDescuento As String = ""
        Dim sCargo As String = ""
        Dim sTotal As String = Textos.Obtener(49674)
        Dim sFolio As String = Textos.Obtener(49706)
        Dim bImpuestoIncluido As Boolean = True
        Dim sDesgloseImpuestos As String = ""
        Dim sLinea As String
        Dim nLineas As Integer

        ' Any id of -1 or lower skips all sale queries. The folio, subtotal, tax and total then
        ' keep the defaults set just above.
        If nPIdVenta > -1 Then

            sFolio = func_ObtenerFolio(nPIdVenta, sTablaVenta)

            ' The detail query is built by joining the chosen table names and the sale id, so each
            ' document type reads its own tables.
            Dim sConsultaDetalle As String = Textos.Obtener(49721) & sTablaDetalle & Textos.Obtener(49750) & sTablaDetalle & Textos.Obtener(102688) & sTablaDetalle & Textos.Obtener(14537) & sTablaVenta & Textos.Obtener(15352) & sTablaDetalle & Textos.Obtener(2222) & sTablaProducto & Textos.Obtener(14603) & sTablaVenta & Textos.Obtener(49983) & sTablaProducto & Textos.Obtener(14603) & nPIdVenta

            Dim rsDetalle As DataTableReader = ConsultaBD_DataTableReader(sConsultaDetalle)
            Dim nImporte As Double
            Dim nCantidad As Double
            Dim sDescripcion As String

            While rsDetalle.Read
                nImporte = rsDetalle(Textos.Obtener(14230))
                nCantidad = rsDetalle(Textos.Obtener(50014))
                sDescripcion = rsDetalle(Textos.Obtener(14100))
                ' Quantity and amount are turned into text with nPDecimales decimal places before
                ' the row formatter lays out the line.
                sTicket = sTicket & Textos.Obtener(66440) & func_FormatoRenglon(bFormatoRenglon, nPAnchoImp, rsDetalle(Textos.Obtener(3664)), sDescripcion, FormatNumber(nCantidad, nPDecimales), FormatNumber(nImporte, nPDecimales), ClsP_LimpiaRepLegacy_LencezuelasActivas, False) & Textos.Obtener(66449)
            End While

            rsDetalle.Close()

            Dim rsTotales As DataTableReader = ConsultaBD_DataTableReader(Textos.Obtener(10713) & sTablaVenta & Textos.Obtener(36289) & nPIdVenta)

            If rsTotales.Read Then

                sTotal = FormatNumber(rsTotales(Textos.Obtener(10968)), nPDecimales)

                ' When the sale's flag says tax is not included, tax is added on top of the stored
                ' amount and the subtotal is forced to show. For example, a stored amount of 100
                ' with tax of 16 gives a total of 116 and a subtotal of 100.
                If rsTotales(Textos.Obtener(14863)) = False Then
                    sImpuesto = rsTotales(Textos.Obtener(10979))
                    sTotal = FormatNumber(rsTotales(Textos.Obtener(10968)) + sImpuesto, nPDecimales)
                    bImpuestoIncluido = False
                    bMostrarSubtotal = True
                End If

                sSubtotal = FormatNumber(rsTotales(Textos.Obtener(10968)), nPDecimales)

                ' A discount forces the subtotal line and adds the discount back. A stored amount
                ' of 90 with a discount of 10 shows a subtotal of 100.
                If rsTotales(Textos.Obtener(14081)) <> 0 Then
                    bMostrarSubtotal = True
                    sDescuento = FormatNumber(rsTotales(Textos.Obtener(14081)), nPDecimales)
                    sSubtotal = FormatNumber(rsTotales(Textos.Obtener(10968)) + rsTotales(Textos.Obtener(14081)), nPDecimales)
                End If

                ' A charge is subtracted from the subtotal. A stored amount of 105, no discount
                ' and a charge of 5 gives a subtotal of 100. This recomputation replaces the one
                ' made for the discount.
                If rsTotales(Textos.Obtener(61697)) <> 0 Then
                    bMostrarSubtotal = True
                    sCargo = FormatNumber(rsTotales(Textos.Obtener(61697)), nPDecimales)
                    sSubtotal = FormatNumber(rsTotales(Textos.Obtener(10968)) + rsTotales(Textos.Obtener(14081)) - rsTotales(Textos.Obtener(61697)), nPDecimales)
                End If

            End If

            rsTotales.Close()

        Else

            ' The placeholder row for a ticket with no sale. bTextoAlterno picks which placeholder
            ' description is used.
            Dim sTextoVacio As String = Textos.Obtener(50075)
            If bTextoAlterno Then sTextoVacio = Textos.Obtener(50200)
            sTicket = sTicket & func_FormatoRenglonVacio(bFormatoRenglon, nPAnchoImp, Textos.Obtener(50354), sTextoVacio, Textos.Obtener(50359), Textos.Obtener(66533), ClsP_LimpiaRepLegacy_LencezuelasActivas) & Textos.Obtener(50067)

        End If

        sTicket &= Textos.Obtener(66464)

        'SUBTOTAL
        sLinea = ""
        ' bMostrarSubtotal may come from the printer setting, or be forced by the tax, discount or
        ' charge checks above.
        If bMostrarSubtotal Then
            sLinea = func_EtiquetaValor(nPAnchoImp, Textos.Obtener(64800), sSubtotal)
            sTicket = sTicket & Textos.Obtener(66560) & func_FormatoLinea(sLinea, nPAnchoImp, bNegritaTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        If sDescuento.Length > 0 Then
            sTicket = sTicket & Textos.Obtener(66560) & func_LineaSeparadora(nPAnchoImp) & Textos.Obtener(114634)
            sLinea = func_EtiquetaValor(nPAnchoImp, Textos.Obtener(64842), Textos.Obtener(12366) & sDescuento)
            sTicket = sTicket & Textos.Obtener(66560) & func_FormatoLinea(sLinea, nPAnchoImp, bNegritaTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        If sCargo.Length > 0 Then
            sTicket = sTicket & Textos.Obtener(66560) & func_LineaSeparadora(nPAnchoImp) & Textos.Obtener(114634)
            sLinea = func_EtiquetaValor(nPAnchoImp, Textos.Obtener(64842), Textos.Obtener(12366) & sCargo)
            sTicket = sTicket & Textos.Obtener(66560) & func_FormatoLinea(sLinea, nPAnchoImp, bNegritaTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        ' The tax line appears only when tax was added on top. In that case bMostrarSubtotal is
        ' already True.
        If bMostrarSubtotal And Not bImpuestoIncluido Then
            sLinea = func_EtiquetaValor(nPAnchoImp, sEtiquetaImpuesto, sImpuesto)
            sTicket = sTicket & Textos.Obtener(66560) & func_FormatoLinea(sLinea, nPAnchoImp, bNegritaTotales, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        'TOTAL
        sLinea = func_TextoTotal(sTotal, sEtiquetaTotal)
        ' Unlike the other totals lines, the alignment here is passed as the literal -1 rather
        ' than a HorizontalAlignment member.
        sTicket = sTicket & Textos.Obtener(66629) & func_FormatoLinea(sLinea, nPAnchoImp, bNegritaTotales, -1) & Textos.Obtener(66704)

        'IMPORTE A LETRAS
        If bImporteLetras Then
            sTicket &= Textos.Obtener(66733)
            ' sTotal is already formatted text. It is formatted again, and two Replace calls
            ' rewrite it, before EnLetras turns it into words using the class's currency type.
            Dim sImporte As String = FormatNumber(sTotal, nPDecimales)
            sImporte = Replace(sImporte, Textos.Obtener(2222), "")
            sImporte = Replace(sImporte, Textos.Obtener(8735), Textos.Obtener(2222))
            sLinea = EnLetras(sImporte, ClsP_LimpiaRepLegacy_TipoMoneda)
            sLinea = func_AjustarTexto(nPAnchoImp, sLinea)
            sTicket = sTicket & Textos.Obtener(66147) & func_FormatoLinea(sLinea, nPAnchoImp, False, HorizontalAlignment.Left) & Textos.Obtener(66188)
        End If

        If bDesgloseImpuestos Then

            sTicket &= Textos.Obtener(66464)
            sTicket = sTicket & Textos.Obtener(66440) & func_RenglonImpuesto(nPAnchoImp, sEncabezadoImpuesto1, sEncabezadoImpuesto2, sEtiquetaImpuesto) & Textos.Obtener(66449)

            ' With no sale, one placeholder breakdown row is used instead of querying.
            If nPIdVenta = -1 Then
                sDesgloseImpuestos = func_RenglonImpuesto(nPAnchoImp, Textos.Obtener(50454), Textos.Obtener(50463), Textos.Obtener(50480)) & Textos.Obtener(50067)
            Else
                Dim sConsultaImpuestos As String = Textos.Obtener(50491) & sTablaDetalle & Textos.Obtener(50542) & sTablaDetalle & Textos.Obtener(103041) & sTablaDetalle & Textos.Obtener(114659) & sTablaDetalle & Textos.Obtener(14537) & sTablaVenta & Textos.Obtener(15352) & sTablaDetalle & Textos.Obtener(2222) & sTablaProducto & Textos.Obtener(14571) & sTablaVenta & Textos.Obtener(14574) & sTablaDetalle & Textos.Obtener(2222) & sTablaProducto & Textos.Obtener(14603) & nPIdVenta & Textos.Obtener(50762)

                Dim rsImpuestos As DataTableReader = ConsultaBD_DataTableReader(sConsultaImpuestos)

                While rsImpuestos.Read

                    Dim nDescuentoImp As Double = rsImpuestos(Textos.Obtener(14838))
                    Dim nBaseImp As Double

                    ' A flag value of 0 leaves the group's discount out of the base. Otherwise the
                    ' discount is subtracted. With an amount of 100, plus 5, minus 2, and a
                    ' discount of 10, the base is 103 or 93.
                    If rsImpuestos(Textos.Obtener(14863)) = 0 Then
                        nBaseImp = rsImpuestos(Textos.Obtener(10968)) + rsImpuestos(Textos.Obtener(103232)) - rsImpuestos(Textos.Obtener(92444))
                    Else
                        nBaseImp = rsImpuestos(Textos.Obtener(10968)) + rsImpuestos(Textos.Obtener(103232)) - rsImpuestos(Textos.Obtener(92444)) - nDescuentoImp
                    End If

                    nBaseImp = 100 * nBaseImp / 100
                    ' Assigning the formatted text back to a Double rounds the base to nPDecimales
                    ' places. The zero check below then drops any group whose rounded base is
                    ' zero.
                    nBaseImp = FormatNumber(nBaseImp, nPDecimales)

                    If Not nBaseImp = 0 Then sDesgloseImpuestos = sDesgloseImpuestos & Textos.Obtener(66440) & func_RenglonImpuesto(nPAnchoImp, rsImpuestos(Textos.Obtener(14896)) & Textos.Obtener(50885), FormatNumber(nBaseImp, nPDecimales), FormatNumber(nDescuentoImp, nPDecimales)) & Textos.Obtener(66449)

                End While

                rsImpuestos.Close()
            End If

            sTicket &= sDesgloseImpuestos
            sTicket &= Textos.Obtener(66464)

        End If

        sTicket &= Textos.Obtener(49211)

        ' The document type is lowercased before this comparison, so this branch replaces the
        ' folio and pie lines with blank lines, a separator and the current date and time.
        If LCase(sPTipoDocumento) = Textos.Obtener(37925) Then

            sTicket &= Textos.Obtener(50067)
            sTicket &= Textos.Obtener(50067)
            sTicket &= Textos.Obtener(50067)
            sTicket &= Textos.Obtener(50888)
            sTicket = sTicket & func_LineaSeparadora(nPAnchoImp) & Textos.Obtener(50067)

            Dim sFecha As String = DateTime.Now.ToShortDateString
            Dim sHora As String = Format(DateTime.Now, Textos.Obtener(24171))

            ' Each pass prefixes the hour with a fragment until the hour is at least as long as
            ' the width left after the date. At a width of 32 with a 10-character date, it stops
            ' at 22 characters or more.
            While sHora.Length < nPAnchoImp - sFecha.Length : sHora = Textos.Obtener(12931) & sHora : End While

            sTicket = sTicket & sFecha & sHora & Textos.Obtener(50067)

        Else

            ' Folio and pie texts are centred. The folio is read from the database only when a
            ' sale id was given, and otherwise keeps its default text.
            sTicket = sTicket & Textos.Obtener(66800) & func_FormatoLinea(sPie1 & sFolio, nPAnchoImp, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            sTicket = sTicket & Textos.Obtener(66800) & func_FormatoLinea(sPie2, nPAnchoImp, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            sTicket = sTicket & Textos.Obtener(66800) & func_FormatoLinea(sPie3, nPAnchoImp, False, HorizontalAlignment.Center) & Textos.Obtener(66188)
            sTicket &= Textos.Obtener(66871)

            sLinea = func_AjustarTexto(nPAnchoImp, sLeyendaFinal)
            sTicket = sTicket & Textos.Obtener(66147) & func_FormatoLinea(sLinea, nPAnchoImp, False, HorizontalAlignment.Left) & Textos.Obtener(66188)

        End If

        sTicket &= Textos.Obtener(66464)
        ' The sale id is passed as text, so a ticket without a sale sends "-1".
        sTicket = sTicket & Textos.Obtener(66938) & func_GenerarCodigo(nPIdVenta.ToString()) & Textos.Obtener(67094)

        ' The number of trailing lines comes from the printer settings. At 0 the loop does not
        ' run.
        nLineas = nLineasFinales
        For nLinea As Integer = 1 To nLineas
            sTicket &= Textos.Obtener(67139)
        Next

        sTicket &= Textos.Obtener(67204)

        Return sTicket

    End Function

End Class
