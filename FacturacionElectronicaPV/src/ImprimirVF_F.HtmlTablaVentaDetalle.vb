' Builds the HTML body of an A4 invoice printout by appending table rows, aligned text lines and a
' folio image to one growing string. A single configuration row decides which blocks appear:
' subtotal and tax lines, the total in words, the tax breakdown, footer texts, and how many blank
' lines close the output. The sale type picks the concept and column titles that are spliced into
' the detail, totals and tax queries. The invoice id picks between real detail rows and a single
' legend row. Helpers such as FilaDetalle, AlinearTexto, EtiquetaImporte and FilaImpuesto lay out
' each piece to the character width gCtd.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util.QRCodeUtility
Imports System.Web.HttpUtility
Imports Newtonsoft.Json

Partial Public Class ImprimirVF_F
    ''' <summary>
    ''' gCtd is the line width in characters and drives every alignment, wrap and padding below. An
    ''' id above -1 loads detail rows, totals and observations; any lower id prints a legend row
    ''' instead. Returns the accumulated HTML and also sets the class field bFormatoAmplio as a side
    ''' effect.
    ''' </summary>
    Private Function Html_TablaVentaDetalle_FacturaA4(gCtd As Integer, giID_Factura As Integer, gnDecimales As Integer, gTpoCs As String, gsPagoTpoNom As String, gsCliente As String) As String
        Dim tCtoCliente As String = ""     'Concepto que se tratara como suministro para los calculos
        Dim tTitCpto As String = ""        'Titulo en la tabla de detalle
        Dim tTitImporte As String = ""     'Titulo en la tabla de detalle
        Dim bEsIVA As Boolean = False

        '----------------------------------------------------------------------------------------------------------------
        If gTpoCs = "IVA" Then
            ' A sale type outside these four leaves concept and titles empty, so the queries built
            ' later get empty pieces where these values go.
            tCtoCliente = "IVA"
            tTitCpto = "IMPUESTO AL VALOR AGREGADO"
            tTitImporte = ""
            bEsIVA = True
        ElseIf gTpoCs = "MARKETING" Then
            tCtoCliente = "MARKETING"
            tTitCpto = ""
            tTitImporte = "IMPORTE"
        ElseIf gTpoCs = "DEPOSITO" Then
            tCtoCliente = "DEPOSITO"
            tTitCpto = ""
            tTitImporte = "IMPORTE"
        ElseIf gTpoCs = "EXCEDENTE" Then
            tCtoCliente = "EXCEDENTE"
            tTitCpto = ""
            tTitImporte = "IMPORTE"
        End If

        Dim tabla_html As String = ""
        Dim nFEAnulado As Boolean = False
        Dim nMarcaAgua_FA As Boolean = False
        Dim sMarcaAgua_FA As String = ""
        Dim sMarcaAgua_FA_xcnt As String = ""
        Dim sMarcaAgua_FA_ycnt As String = ""
        Dim sMarcaAgua_FA_ymls As String = ""
        Dim bMarcaAgua_xmls As Boolean = False
        Dim bMarcaAgua_Obs As Boolean = False
        Dim sMarcaAgua_Ctro As String = ""
        Dim sMarcaAgua_Obs_Txt As String = ""
        Dim sMarcaAgua_Ctro_Txt As String = ""
        Dim sMarcaAgua_Ctro_xmls As String = ""
        Dim sMarcaAgua_Obs_xmls As String = ""
        Dim sMarcaAgua_Text_xmls As String = ""
        Dim nMarcaAgua_Tot1 As Integer = 0
        Dim bMarcaAgua_Num_Ctrls As Boolean = False
        Dim bRef_CF_Cta As Boolean = False
        ' The shared field is reset on every call so a wide layout chosen by an earlier invoice
        ' does not carry over; only the configuration check below can turn it on.
        bFormatoAmplio = False
        Dim sMarcaAgua_Ctas As Integer = 2

        'CONSULTAR DATOS DE LA CONFIGURACION---------------------------------------------------------------------
        Dim dataReader As Data.DataTableReader = ConsultaBD_DataTableReader("")
        ' Only the first configuration row is used. With no row, every setting keeps its default:
        ' narrow format, no subtotal block, no total in words, no tax block and no trailing blank
        ' lines.
        If dataReader.Read Then
            nFEAnulado = dataReader("FEAnulado")
            nMarcaAgua_FA = dataReader("Ajuste_M_Agua")
            sMarcaAgua_FA = dataReader("Texto_M_Agua")
            sMarcaAgua_FA_xcnt = dataReader("Ajuste_M_Agua_xcnt")
            sMarcaAgua_FA_ycnt = dataReader("Ajuste_M_Agua_ycnt")
            sMarcaAgua_FA_ymls = dataReader("Ajuste_M_Agua_ymls")
            bMarcaAgua_xmls = dataReader("Ajuste_M_Agua_xmls")

            ' The wide layout needs both the column setting at -1 and a width of at least 32. With
            ' gCtd 40 it turns on; with gCtd 30 it stays off.
            If dataReader("Ajuste_M_Agua_Col") = -1 And gCtd >= 32 Then bFormatoAmplio = True

            bMarcaAgua_Obs = dataReader("Ajuste_M_Agua_Obs")
            sMarcaAgua_Ctro = dataReader("Ajuste_M_Agua_Ctro")
            sMarcaAgua_Obs_Txt = dataReader("Ajuste_M_Agua_Obs_Txt")
            sMarcaAgua_Ctro_Txt = dataReader("Ajuste_M_Agua_Ctro_Txt")
            sMarcaAgua_Obs_xmls = dataReader("Ajuste_M_Agua_Obs_xmls")
            sMarcaAgua_Ctro_xmls = dataReader("Ajuste_M_Agua_Ctro_xmls")

            sMarcaAgua_Text_xmls = dataReader("xmls")

            nMarcaAgua_Tot1 = dataReader("Ajuste_M_Agua_Tot1")
            bMarcaAgua_Num_Ctrls = dataReader("M_Agua_Num_Ctrls")
            bRef_CF_Cta = dataReader("Ref_CF_Cta")

            ' The header row is drawn from the configuration row and passes True as the last
            ' argument, unlike the item rows below, which pass False.
            tabla_html = tabla_html & "<tr>" & FilaDetalle(bRef_CF_Cta, gCtd, dataReader("ID_DF_Detalle"), " " & dataReader("Concepto_CS"), dataReader(""), dataReader(""), bFormatoAmplio, True) & "</tr>"
            dataReader.Close()
        End If
        tabla_html += "</table>"

        Dim sSubTotal As String = ""
        Dim sImpuesto As String = ""
        Dim sDescuento As String = ""
        Dim sObservaciones As String = ""
        Dim sTotal As String = ""
        Dim sFolio As String = ""
        Dim bPrimeraVez As Boolean = True
        Dim sDetalle_Imp As String = ""
        Dim sLinea As String
        Dim nLineas As Integer

        If giID_Factura > -1 Then
            sFolio = ObtieneFolio(giID_Factura)

            'DETALLE DE LA VENTA-------------------------------------------------------------
            Dim sConsulta As String = "" & tTitCpto & "" & tTitCpto & "" & tTitCpto & "" & tCtoCliente & "" & tTitCpto & "," & tTitImporte & "" & tCtoCliente & "" & tTitImporte & "" & giID_Factura
            Dim rsDetalle As Data.DataTableReader = ConsultaBD_DataTableReader(sConsulta)
            While rsDetalle.Read
                Dim fImporte As Double = rsDetalle("")
                Dim fCantidad As Double = rsDetalle("")
                Dim sConcepto As String = rsDetalle("Concepto_CS")
                ' Quantity and amount are formatted with gnDecimales before reaching FilaDetalle;
                ' with 2 decimals, 3.5 becomes "3.50".
                tabla_html = tabla_html & "<tr>" & FilaDetalle(bRef_CF_Cta, gCtd, rsDetalle(""), sConcepto, FormatNumber(fCantidad, gnDecimales), FormatNumber(fImporte, gnDecimales), bFormatoAmplio, False) & "</tr>"
            End While

            'TOTALES-------------------------------------------------------------------------
            Dim rsTotales As Data.DataTableReader = ConsultaBD_DataTableReader("" & tCtoCliente & "" & giID_Factura)
            If rsTotales.Read Then
                sTotal = FormatNumber(rsTotales(""), gnDecimales)
                ' The subtotal is normally the difference of two total fields. For the IVA sale
                ' type it is replaced by their sum, and the total is negated and stored back as
                ' plain number text without FormatNumber grouping.
                sSubTotal = FormatNumber(rsTotales("") - rsTotales(""), gnDecimales)
                If LCase(tCtoCliente) = "iva" Then
                    sSubTotal = FormatNumber(rsTotales("") + rsTotales(""), gnDecimales)
                    sTotal = -CDbl(sTotal)
                End If
                sImpuesto = FormatNumber(rsTotales(""), gnDecimales)
                ' The discount string is filled only when the amount is nonzero, and its length
                ' later decides whether the discount block is printed.
                If rsTotales("") <> 0 Then sDescuento = FormatNumber(rsTotales(""), gnDecimales)
            End If
        Else
            Dim sLeyenda As String = ""
            If bMarcaAgua_Num_Ctrls Then sLeyenda = ""
            ' Without an invoice the totals strings stay empty, so the lines printed below show
            ' labels with empty amounts.
            tabla_html = tabla_html & FilaLeyenda(bRef_CF_Cta, gCtd, "", sLeyenda, "", "", bFormatoAmplio) & ""
        End If
        tabla_html += "</table>"

        'SUBTOTAL E IMPUESTO------------------------------------------------------------------
        sLinea = ""
        ' This setting gates the subtotal and tax lines, and the watermark text doubles as the tax
        ' label.
        If nMarcaAgua_FA Then
            sLinea = EtiquetaImporte(gCtd, "", sSubTotal)
            tabla_html = tabla_html & "" & AlinearTexto(sLinea, gCtd, nFEAnulado, HorizontalAlignment.Left) & "</p>"
            sLinea = EtiquetaImporte(gCtd, sMarcaAgua_FA, sImpuesto)
            tabla_html = tabla_html & "" & AlinearTexto(sLinea, gCtd, nFEAnulado, HorizontalAlignment.Left) & "</p>"
        End If

        'TOTAL-------------------------------------------------------------------------------
        sLinea = UnirEtiqueta(sTotal, sMarcaAgua_FA_xcnt)
        ' The alignment passed is the value -1, which is not one of the enum's named members, so
        ' AlinearTexto receives a value distinct from Left, Right and Center.
        tabla_html = tabla_html & "" & AlinearTexto(sLinea, gCtd, nFEAnulado, CType(-1, HorizontalAlignment)) & ""

        ' The payment type and client lines appear only when their text is non-empty.
        If gsPagoTpoNom <> "" Then
            sLinea = UnirEtiqueta(gsPagoTpoNom, sMarcaAgua_FA_ycnt)
            tabla_html = tabla_html & "" & AlinearTexto(sLinea, gCtd, nFEAnulado, CType(-1, HorizontalAlignment)) & ""
        End If

        If gsCliente <> "" Then
            sLinea = UnirEtiqueta(gsCliente, sMarcaAgua_FA_ymls)
            tabla_html = tabla_html & "" & AlinearTexto(sLinea, gCtd, nFEAnulado, CType(-1, HorizontalAlignment)) & ""
        End If

        If sDescuento.Length > 0 Then
            tabla_html += "</table>"
            sLinea = EtiquetaImporte(gCtd, "", "" & sDescuento)
            tabla_html = tabla_html & "" & AlinearTexto(sLinea, gCtd, nFEAnulado, CType(-1, HorizontalAlignment)) & ""
        End If

        'CONVERTIR TOTAL A LETRA----------------------------------------
        If bMarcaAgua_xmls Then
            tabla_html += ""
            ' An empty total is treated as "0". A total of "1,234.50" becomes "1234.50" and then
            ' "1234,50", the comma-decimal form handed to EnLetras along with the currency name
            ' field.
            Dim sNumero As String = FormatNumber(If(sTotal = "", "0", sTotal), gnDecimales)
            sNumero = Replace(sNumero, ",", "")             'QUITA COMAS
            sNumero = Replace(sNumero, ".", ",")            'CAMBIA EL PUNTO DECIMAL POR LA COMA DECIMAL
            sLinea = EnLetras(sNumero, gsMonedaLetras)
            sLinea = AjustarTexto(gCtd, sLinea)
            tabla_html = tabla_html & "<p>" & AlinearTexto(sLinea, gCtd, False, HorizontalAlignment.Left) & "</p>"
        End If

        'IMPUESTOS---------------------------------------------------------------------------
        If bMarcaAgua_Obs Then
            tabla_html += "</table>"
            tabla_html = tabla_html & "<tr>" & FilaImpuesto(gCtd, sMarcaAgua_Ctro, sMarcaAgua_Obs_Txt, sMarcaAgua_FA) & "</tr>"
            ' Without an invoice, the block gets one FilaImpuesto row with empty values in place
            ' of the real breakdown.
            If giID_Factura = -1 Then
                sDetalle_Imp = FilaImpuesto(gCtd, "", "", "") & ""
            Else
                Dim sConsulta_Imp As String = "" & tTitCpto & "" & tTitCpto & "" & tTitCpto & "" & tCtoCliente & "" & tTitCpto & "," & tTitImporte & "" & tCtoCliente & "" & tTitCpto & "," & tTitImporte & "" & giID_Factura & ""
                Dim rsImpuestos As Data.DataTableReader = ConsultaBD_DataTableReader(sConsulta_Imp)
                While rsImpuestos.Read
                    Dim fImpuesto As Double = rsImpuestos("")
                    Dim fBase As Double
                    ' When the checked field is zero, the base is read directly. Otherwise it is
                    ' that field minus the tax; for example, 116 - 16 gives a base of 100.
                    If rsImpuestos("") = 0 Then
                        fBase = rsImpuestos("")
                    Else
                        fBase = rsImpuestos("") - fImpuesto
                    End If
                    ' Rounding to 3 decimals through FormatNumber and CDbl turns tiny residues
                    ' such as 0.0001 into 0, so those rows are skipped by the check below.
                    fBase = CDbl(FormatNumber(fBase, 3))
                    If fBase <> 0 Then
                        sDetalle_Imp = sDetalle_Imp & "<tr>" & FilaImpuesto(gCtd, rsImpuestos("") & "", FormatNumber(fBase, gnDecimales), FormatNumber(fImpuesto, gnDecimales)) & "</tr>"
                    End If
                End While
            End If
            tabla_html += sDetalle_Imp
            tabla_html += "</table>"
        End If
        tabla_html += ""

        ' The marketing type replaces the folio and footer texts with a separator line plus the
        ' current date and time.
        If LCase(gTpoCs) = "marketing" Then
            tabla_html += ""
            tabla_html += ""
            tabla_html += ""
            tabla_html += ""
            tabla_html = tabla_html & LineaSeparadora(gCtd) & ""
            Dim sFecha As String = Now.ToShortDateString
            Dim sHora As String = Format(Now, "")
            ' The time is left-padded so date plus time fill gCtd exactly. A 10-character date
            ' with gCtd 40 pads the time to 30 characters; a time that is already long enough is
            ' left unpadded.
            While sHora.Length < gCtd - sFecha.Length
                sHora = " " & sHora
            End While
            tabla_html = tabla_html & sFecha & sHora & ""
        Else
            ' The footer texts are centered, and the folio fetched earlier is appended to the
            ' first one; it stays empty when there is no invoice.
            tabla_html = tabla_html & "" & AlinearTexto(sMarcaAgua_Ctro_Txt & sFolio, gCtd, False, HorizontalAlignment.Center) & "</p>"
            tabla_html = tabla_html & "" & AlinearTexto(sMarcaAgua_Ctro_xmls, gCtd, False, HorizontalAlignment.Center) & "</p>"
            tabla_html = tabla_html & "" & AlinearTexto(sMarcaAgua_Obs_xmls, gCtd, False, HorizontalAlignment.Center) & "</p>"
            tabla_html += ""
            sLinea = AjustarTexto(gCtd, sMarcaAgua_Text_xmls)
            tabla_html = tabla_html & "<p>" & AlinearTexto(sLinea, gCtd, False, HorizontalAlignment.Left) & "</p>"
            tabla_html += ""

            'OBSERVACIONES DE LA FACTURA-----------------------------------------------------
            Dim sConsulta_Obs As String = "" & giID_Factura
            Dim rsObs As Data.DataTableReader = ConsultaBD_DataTableReader(sConsulta_Obs)
            If rsObs.Read Then
                sLinea = IIf(IsDBNull(rsObs("")), "", rsObs(""))
                If sLinea.Length > 0 Then
                    ' Longer observations are cut into fixed chunks of gCtd characters with Mid,
                    ' which counts from 1. For 95 characters and gCtd 40, chunks start at 1, 41
                    ' and 81, giving 40, 40 and 15 characters.
                    If sLinea.Length > gCtd Then
                        Dim nPos As Integer
                        nPos = 1
                        While nPos <= sLinea.Length
                            tabla_html = tabla_html & "<tr>" & Mid(sLinea, nPos, gCtd) & "</tr>"
                            nPos = nPos + gCtd
                        End While
                    Else
                        tabla_html = tabla_html & "<tr>" & sLinea & "</tr>"
                    End If
                End If
            End If
        End If
        tabla_html += "</table>"
        ' The folio image is built from the invoice id as text, so -1 is passed as-is when there
        ' is no invoice.
        tabla_html = tabla_html & "" & ImagenCodigoFolio(giID_Factura.ToString()) & ""

        'LINEAS EN BLANCO AL FINAL-----------------------------------------------------------
        nLineas = nMarcaAgua_Tot1
        ' The count of trailing blank lines comes from configuration; zero or a negative value
        ' adds none.
        For nFila As Integer = 1 To nLineas
            tabla_html += ""
        Next
        tabla_html += ""
        Return tabla_html
    End Function

End Class
