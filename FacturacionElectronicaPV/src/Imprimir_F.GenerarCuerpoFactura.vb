' Builds the body of a fixed-width printed document as one string, from the detail column header
' down to the trailing blank lines, and returns it for the caller to join with the rest of the
' print. GenerarCuerpoFactura reads one configuration row first, and those flags decide which
' blocks follow. It then lists detail rows and totals for the document number, adds optional
' currency, discount, amount-in-words and tax summary blocks, and finishes with a footer. Row
' layout is delegated to helpers such as FormatearLineaDetalle, AlinearTexto and LineaSeparadora.
' The class field formatoAncho is set here and read by those row calls.
Imports FacturacionElectronicaPV.Recursos.CadenasCifradas

Partial Public Class Imprimir_F

    ''' <summary>
    ''' anchoLinea is the printable width in characters and drives every separator, padding and wrap
    ''' below. A nroFactura of -1 or lower prints fixed placeholder lines instead of querying detail
    ''' rows.
    ''' </summary>
    Private Function GenerarCuerpoFactura(ByVal anchoLinea As Integer, ByVal nroFactura As Integer, ByVal cantidadDecimales As Integer, ByVal tipoDocumento As String, ByVal importeMoneda2 As String, ByVal importeMoneda3 As String) As String

        ' Default table name and column prefixes, used when tipoDocumento matches none of the
        ' three values tested below. Each match swaps in its own table and prefixes, and these
        ' feed the SQL built later.
        Dim tablaDocumento As String = Descifrar(10649)
        Dim prefijoDetalle As String = Descifrar(13545)
        Dim prefijoImpuesto As String = Descifrar(14243)
        Dim esNotaCredito As Boolean = False
        If tipoDocumento = Descifrar(11540) Then
            tablaDocumento = Descifrar(11540)
            prefijoDetalle = Descifrar(15250)
            prefijoImpuesto = Descifrar(14819)
            esNotaCredito = True
        ElseIf tipoDocumento = Descifrar(37925) Then
            tablaDocumento = Descifrar(37925)
            prefijoDetalle = Descifrar(49180)
            prefijoImpuesto = Descifrar(15227)
        ElseIf tipoDocumento = Descifrar(10682) Then
            tablaDocumento = Descifrar(10682)
            prefijoDetalle = Descifrar(13576)
            prefijoImpuesto = Descifrar(15227)
        End If

        Dim texto As String = Descifrar(49211)
        Dim resaltarTotales As Boolean = False
        Dim mostrarDesglose As Boolean = False
        Dim etiquetaImpuesto As String = ""
        Dim etiquetaTotal As String = ""
        Dim etiquetaTotal2 As String = ""
        Dim etiquetaTotal3 As String = ""
        Dim mostrarEnLetras As Boolean = False
        Dim mostrarResumenImpuestos As Boolean = False
        Dim encabezadoColumna1 As String = ""
        Dim encabezadoColumna2 As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPie3 As String = ""
        Dim textoAdicional As String = ""
        Dim lineasFinales As Integer = 0
        Dim mostrarNombreProducto As Boolean = False
        Dim formatoDetalle As Boolean = False
        ' formatoAncho is a class field, not a local, so it is reset on every call and only
        ' switched on when the configuration allows it.
        formatoAncho = False
        Dim margen As Integer = 2
        ' Only the first configuration row is used. If there is none, every flag keeps its default
        ' above, no column header line is printed and the reader is not closed.
        Dim rd As DataTableReader = conexion.ConsultaBD_DataTableReader(Descifrar(37830))
        If rd.Read Then
            resaltarTotales = rd(Descifrar(49218))
            mostrarDesglose = rd(Descifrar(49237))
            etiquetaImpuesto = rd(Descifrar(49268))
            etiquetaTotal = rd(Descifrar(49279))
            etiquetaTotal2 = rd(Descifrar(49300))
            etiquetaTotal3 = rd(Descifrar(49315))

            mostrarEnLetras = rd(Descifrar(49328))
            ' The flag column is compared with -1, the numeric form of True in Visual Basic. The
            ' wide layout also needs at least 32 characters per line.
            If rd(Descifrar(49365)) = -1 And anchoLinea >= 32 Then
                formatoAncho = True
            End If

            mostrarResumenImpuestos = rd(Descifrar(49390))
            encabezadoColumna1 = rd(Descifrar(49425))
            encabezadoColumna2 = rd(Descifrar(49448))
            textoPie1 = rd(Descifrar(49457))
            textoPie3 = rd(Descifrar(49476))
            textoPie2 = rd(Descifrar(49491))
            textoAdicional = rd(Descifrar(37879))

            lineasFinales = rd(Descifrar(49528))
            mostrarNombreProducto = rd(Descifrar(49559))
            formatoDetalle = rd(Descifrar(49604))
            ' The column header row uses the same FormatearLineaDetalle layout as the item rows
            ' below, so headings line up with the values.
            texto &= FormatearLineaDetalle(formatoDetalle, anchoLinea, rd(Descifrar(16209)), Descifrar(12931) & rd(Descifrar(14100)), rd(Descifrar(49655)), rd(Descifrar(10968)), formatoAncho) & Descifrar(50067)
            rd.Close()
        End If

        texto &= LineaSeparadora(anchoLinea) & Descifrar(50067)

        Dim subtotal As String = Descifrar(49674)
        Dim impuesto As String = Descifrar(49693)
        Dim descuento As String = ""
        Dim total As String = Descifrar(49674)
        Dim numeroComprobante As String = Descifrar(49706)
        Dim detalleImpuestos As String = ""
        Dim importeDescontado As Double = 0
        ' Initial totals are constant strings, kept whenever no totals row is found or nroFactura
        ' is negative.
        If nroFactura > -1 Then
            numeroComprobante = ObtenerNumeroComprobante(nroFactura)
            ' The query joins the document table with its detail and tax columns through the
            ' prefixes picked at the top. nroFactura is an Integer, so CStr adds only digits and a
            ' possible minus sign.
            Dim sqlDetalle As String = Descifrar(49721) & prefijoDetalle & Descifrar(49750) & prefijoDetalle & Descifrar(64618) & prefijoDetalle & Descifrar(14537) & tablaDocumento & Descifrar(15352) & prefijoDetalle & Descifrar(2222) & prefijoImpuesto & Descifrar(14603) & tablaDocumento & Descifrar(49983) & prefijoImpuesto & Descifrar(14603) & CStr(nroFactura)
            Dim rdDetalle As DataTableReader = conexion.ConsultaBD_DataTableReader(sqlDetalle)
            Dim importeGravado As Double
            Dim importeTotal As Double
            Dim idProducto As String
            While rdDetalle.Read
                importeGravado = rdDetalle(Descifrar(14230))
                importeTotal = rdDetalle(Descifrar(50014))
                idProducto = rdDetalle(Descifrar(14100))
                If mostrarNombreProducto Then
                    ' When enabled, the product name and a separator are put in front of the
                    ' identifier. An empty name leaves the identifier unchanged.
                    Dim nomProducto As String = ObtenerNombreProducto(rdDetalle(Descifrar(16196)), rdDetalle(Descifrar(50043)))
                    idProducto = IIf(nomProducto.Length > 0, nomProducto & Descifrar(50060), "") & idProducto
                End If

                texto &= FormatearLineaDetalle(formatoDetalle, anchoLinea, rdDetalle(Descifrar(3664)), idProducto, FormatNumber(importeTotal, cantidadDecimales), FormatNumber(importeGravado, cantidadDecimales), formatoAncho) & Descifrar(50067)
            End While

            Dim rdTotales As DataTableReader = conexion.ConsultaBD_DataTableReader(Descifrar(10713) & tablaDocumento & Descifrar(36289) & CStr(nroFactura))
            If rdTotales.Read Then
                ' Subtotal is the total minus the tax column. For example, total 121 and tax 21
                ' give subtotal 100.
                total = FormatNumber(rdTotales(Descifrar(10968)), cantidadDecimales)
                subtotal = FormatNumber(rdTotales(Descifrar(10968)) - rdTotales(Descifrar(10979)), cantidadDecimales)
                ' For this table the tax is added instead and the total's sign is flipped: total
                ' 121 and tax 21 give subtotal 142 and total -121.
                If LCase(tablaDocumento) = Descifrar(11540) Then
                    subtotal = FormatNumber(rdTotales(Descifrar(10968)) + rdTotales(Descifrar(10979)), cantidadDecimales)
                    total = -CDbl(total)
                End If

                impuesto = FormatNumber(rdTotales(Descifrar(10979)), cantidadDecimales)
                ' A zero discount leaves descuento empty, and that empty value is what suppresses
                ' the discount block further down.
                If rdTotales(Descifrar(14081)) <> 0 Then
                    descuento = FormatNumber(rdTotales(Descifrar(14081)), cantidadDecimales)
                End If
            End If
        Else
            Dim nomProducto As String = Descifrar(50075)
            If mostrarNombreProducto = True Then
                nomProducto = Descifrar(50200)
            End If

            texto &= FormatearLineaDetalle(formatoDetalle, anchoLinea, Descifrar(50354), nomProducto, Descifrar(50359), Descifrar(49674), formatoAncho) & Descifrar(50067)
        End If

        texto &= LineaSeparadora(anchoLinea) & Descifrar(50067)

        Dim linea As String = ""
        If mostrarDesglose Then
            linea = FormatearEtiquetaImporte(anchoLinea, Descifrar(64800), subtotal)
            texto &= AlinearTexto(linea, anchoLinea, resaltarTotales, System.Windows.Forms.HorizontalAlignment.Left)

            linea = FormatearEtiquetaImporte(anchoLinea, etiquetaImpuesto, impuesto)
            texto &= AlinearTexto(linea, anchoLinea, resaltarTotales, System.Windows.Forms.HorizontalAlignment.Left)
        End If

        If importeDescontado > 0 Then
            total = FormatNumber(CDbl(total) - importeDescontado, cantidadDecimales)
            texto &= LineaSeparadora(anchoLinea) & Descifrar(50067)

            linea = FormatearEtiquetaImporte(anchoLinea, Descifrar(64817), importeDescontado)
            texto &= AlinearTexto(linea, anchoLinea, resaltarTotales, System.Windows.Forms.HorizontalAlignment.Left)
        End If

        ' Total lines pass -1 as the alignment instead of one of the HorizontalAlignment members
        ' used elsewhere, so they rely on how AlinearTexto treats that value.
        linea = FormatearTotal(total, etiquetaTotal)
        texto &= AlinearTexto(linea, anchoLinea, resaltarTotales, -1)
        ' Second and third currency lines print only when their amount differs from the constant
        ' each is compared with.
        If importeMoneda2 <> Descifrar(26591) Then
            linea = FormatearTotal(importeMoneda2, etiquetaTotal2)
            texto &= AlinearTexto(linea, anchoLinea, resaltarTotales, -1)
        End If

        If importeMoneda3 <> Descifrar(50445) Then
            linea = FormatearTotal(importeMoneda3, etiquetaTotal3)
            texto &= AlinearTexto(linea, anchoLinea, resaltarTotales, -1)
        End If

        If descuento.Length > 0 Then
            texto &= LineaSeparadora(anchoLinea) & Descifrar(50067)

            linea = FormatearEtiquetaImporte(anchoLinea, Descifrar(64842), Descifrar(12366) & descuento)
            texto &= AlinearTexto(linea, anchoLinea, resaltarTotales, System.Windows.Forms.HorizontalAlignment.Left)
        End If

        If mostrarEnLetras Then
            texto &= Descifrar(49211)
            ' Replacement order matters: every occurrence of the first character is removed before
            ' the second character is turned into it. Reversing the steps would delete the
            ' converted character too. The result and the class field monedaEnLetras go to
            ' EnLetras.
            Dim totalEnLetras As String = FormatNumber(total, cantidadDecimales)
            totalEnLetras = Replace(totalEnLetras, Descifrar(2222), "")
            totalEnLetras = Replace(totalEnLetras, Descifrar(8735), Descifrar(2222))
            linea = EnLetras(totalEnLetras, monedaEnLetras)

            linea = AjustarTextoAncho(anchoLinea, linea)
            texto &= AlinearTexto(linea, anchoLinea, False, System.Windows.Forms.HorizontalAlignment.Left)
        End If

        If mostrarResumenImpuestos Then
            texto &= LineaSeparadora(anchoLinea) & Descifrar(50067)
            texto &= FormatearColumnasImpuesto(anchoLinea, encabezadoColumna1, encabezadoColumna2, etiquetaImpuesto) & Descifrar(50067)
            ' Only exactly -1 gets the fixed sample tax row. Any other negative number still runs
            ' the tax query below.
            If nroFactura = -1 Then
                detalleImpuestos = FormatearColumnasImpuesto(anchoLinea, Descifrar(50454), Descifrar(50463), Descifrar(50480)) & Descifrar(50067)
            Else
                Dim sqlImpuestos As String = Descifrar(50491) & prefijoDetalle & Descifrar(50542) & prefijoDetalle & Descifrar(50651) & prefijoDetalle & Descifrar(14537) & tablaDocumento & Descifrar(15352) & prefijoDetalle & Descifrar(2222) & prefijoImpuesto & Descifrar(14571) & tablaDocumento & Descifrar(14574) & prefijoDetalle & Descifrar(2222) & prefijoImpuesto & Descifrar(14603) & CStr(nroFactura) & Descifrar(50762)

                Dim rdImpuestos As DataTableReader = conexion.ConsultaBD_DataTableReader(sqlImpuestos)
                Dim importeGravado As Double
                Dim importeTotal As Double

                While rdImpuestos.Read
                    importeGravado = rdImpuestos(Descifrar(14838))
                    ' When the tested column is zero the full amount is taken. Otherwise the
                    ' gravado amount is subtracted from it.
                    If rdImpuestos(Descifrar(14863)) = 0 Then
                        importeTotal = rdImpuestos(Descifrar(10968))
                    Else
                        importeTotal = rdImpuestos(Descifrar(10968)) - importeGravado
                    End If

                    ' Rounding to 3 decimals through FormatNumber and back to Double drops tiny
                    ' remainders, so 0.0004 becomes 0 and the row is skipped.
                    importeTotal = FormatNumber(importeTotal, 3)
                    If importeTotal <> 0 Then
                        detalleImpuestos &= FormatearColumnasImpuesto(anchoLinea, rdImpuestos(Descifrar(14896)) & Descifrar(50885), FormatNumber(importeTotal, cantidadDecimales), FormatNumber(importeGravado, cantidadDecimales)) & Descifrar(50067)
                    End If
                End While
            End If

            texto &= detalleImpuestos
            texto &= LineaSeparadora(anchoLinea) & Descifrar(50067)
        End If

        texto &= Descifrar(49211)

        ' This type compares tipoDocumento lowercased, while the selection at the top compares it
        ' as given. Here the footer is blank lines, a fixed line, a separator, and the date and
        ' time filling the width.
        If LCase(tipoDocumento) = Descifrar(37925) Then
            texto &= Descifrar(50067)
            texto &= Descifrar(50067)
            texto &= Descifrar(50067)
            texto &= Descifrar(50888)
            texto &= LineaSeparadora(anchoLinea) & Descifrar(50067)
            Dim fecha As String = DateTime.Now.ToShortDateString

            Dim hora As String = Format(Date.Now, Descifrar(24171))

            ' Time is left-padded until date plus time equal anchoLinea. With width 32 and a
            ' 10-character date, the time is padded to 22 characters. If the date alone is already
            ' that wide, no padding is added.
            While hora.Length < anchoLinea - fecha.Length
                hora = Descifrar(12931) & hora
            End While

            texto &= fecha & hora & Descifrar(50067)
        Else
            ' The first footer text is followed by the number from ObtenerNumeroComprobante, or by
            ' the constant default when nroFactura is negative.
            texto &= AlinearTexto(textoPie1 & numeroComprobante, anchoLinea, False, System.Windows.Forms.HorizontalAlignment.Center)
            texto &= AlinearTexto(textoPie2, anchoLinea, False, System.Windows.Forms.HorizontalAlignment.Center)
            texto &= AlinearTexto(textoPie3, anchoLinea, False, System.Windows.Forms.HorizontalAlignment.Center)
            texto &= Descifrar(49211)
            linea = AjustarTextoAncho(anchoLinea, textoAdicional)

            texto &= AlinearTexto(linea, anchoLinea, False, System.Windows.Forms.HorizontalAlignment.Left)
            texto &= Descifrar(49211)

            ' The observation lookup also runs when nroFactura is negative, using that number as
            ' it is.
            Dim sqlObservacion As String = Descifrar(50975) & CStr(nroFactura)
            Dim rdObservacion As DataTableReader = conexion.ConsultaBD_DataTableReader(sqlObservacion)
            If rdObservacion.Read Then
                ' A DBNull observation becomes an empty string, so nothing is printed for it.
                linea = IIf(IsDBNull(rdObservacion(Descifrar(37651))), "", rdObservacion(Descifrar(37651)))
                If linea.Length > 0 Then
                    ' Long observations are cut into anchoLinea-sized pieces with Mid, without
                    ' breaking at words. A 70-character text at width 32 gives pieces starting at
                    ' 1, 33 and 65, with lengths 32, 32 and 6.
                    If linea.Length > anchoLinea Then
                        Dim i As Integer = 1
                        While i <= linea.Length
                            texto &= Mid(linea, i, anchoLinea) & Descifrar(50067)
                            i += anchoLinea
                        End While
                    Else
                        texto &= linea & Descifrar(50067)
                    End If
                End If
            End If
        End If

        ' The data protection text is wrapped to the width and added after both footer variants.
        If MostarTextoProteccionDatos() Then
            Dim textoLey As String = ObtenerTextoProteccionDatos()

            linea = AjustarTextoAncho(anchoLinea, textoLey)
            texto &= AlinearTexto(linea, anchoLinea, False, System.Windows.Forms.HorizontalAlignment.Left)
        End If

        ' lineasFinales comes from the configuration row. A value of 0 or less adds no trailing
        ' blank lines.
        For k As Integer = 1 To lineasFinales
            texto &= Descifrar(50067)
        Next

        Return texto
    End Function

End Class
