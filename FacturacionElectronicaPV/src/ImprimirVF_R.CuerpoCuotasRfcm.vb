' Builds two plain-text receipt sections from database rows looked up by document number, padded
' or cut to the printer width passed as Lns_MaxFilImprimi. cuerpoFac_Rfcm writes a separator, one
' line per detail row with its truncated gross amount, the VAT subtotals and total from the header
' row, a thank-you line and the current date and time. cuotasFC_Rfcm writes the legend lines, a
' centred client, date, time and seller block, the instalment detail lines and a footer text from
' the parameters table. Every query goes through conexion.ConsultaBD_DataTableReader, and both
' methods end with longFilaImprimi() blank lines.
Partial Public Class ImprimirVF_R
#Region "REMITO C  Y  SEGUNDO ORIGINAL"

#End Region

    Private Function cuerpoFac_Rfcm(Lns_MaxFilImprimi As Integer, numero As Integer, decimales As Integer) As String
        Dim vXCuerpoFac As String = ""
        Dim vXReaderRs As DataTableReader
        Dim xMontoNR As Double = 0
        '
        vXCuerpoFac = vXCuerpoFac & pintaLineaFactR_Rfcm(Lns_MaxFilImprimi) & vbNewLine 'REMITO  C 

        Dim vXTextDetalle As String = ""
        Dim vXAuxSQL As String = ""
        vXAuxSQL = "Select * from DetallesFC where numero = " & numero
        '
        vXReaderRs = conexion.ConsultaBD_DataTableReader(vXAuxSQL)
        '
        Dim vXReaderFC As DataTableReader
        Dim vXFecha As String
        Dim vXHora As String
        Dim auxXSaltos As Integer
        Dim xBrutoRF As Double
        Dim xIVARF As Double
        Do While vXReaderRs.Read()
            '
            xBrutoRF = CDbl(vXReaderRs("BrutoRF"))
            ' Keeps two decimals by truncation, not rounding: BrutoRF 12.3456 gives 1234.56,
            ' truncated to 1234, so 12.34. Rounding to 6 places first absorbs binary error, so a
            ' 12.35 stored as 1234.99999999 after scaling becomes 1235 and is not cut down to
            ' 12.34.
            xBrutoRF = Math.Truncate(Math.Round(100 * xBrutoRF, 6)) / 100
            xIVARF = CDbl(vXReaderRs("NetoRF") - xBrutoRF)
            xIVARF = Math.Truncate(Math.Round(100 * xIVARF, 6)) / 100
            '
            vXTextDetalle = vXTextDetalle & linea_Resumen01_Rfcm(CStr(linea_Resumen_eanCod() & " " & vXReaderRs("ArtCodigo") & ")"), "", FormatNumber(xBrutoRF, decimales), Lns_MaxFilImprimi) & vbNewLine
            '
        Loop

        ' The detail lines go after the opening separator line and before the VAT block.
        vXCuerpoFac = vXCuerpoFac & vXTextDetalle

        '
        'PIE DE FACTURA - Subtotales de IVA DE REMITO  C 

        vXReaderFC = conexion.ConsultaBD_DataTableReader("Select * from fcenca where numero = " & numero)
        Dim vXTotal As String
        Dim resul_IVA10importe As String
        Dim vXTextoIVA10 As String
        Dim resul_IVA5importe As String
        Dim vXTextoIVA5 As String
        Dim resul_TotIVAimporte As String
        Dim vXTextoTotIVA As String
        '	
        If vXReaderFC.Read() Then
            xMontoNR = CDbl(vXReaderFC("NetoRF"))

            'SUBTOTALES IVA
            ''''''''''''''''''''''''''
            If Not IsDBNull(vXReaderFC("IVA10BImporteOri")) Then
                ' The DBNull check has to come first, because comparing DBNull with 0 would fail.
                ' A zero amount also leaves out the whole subtotal line.
                If vXReaderFC("IVA10BImporteOri") <> 0 Then
                    resul_IVA10importe = FormatNumber(vXReaderFC("IVA10BImporteOri"), decimales)
                    vXTextoIVA10 = "IVA 10% s/BI (" & vXReaderFC("IVA10BaseImpon") & ")"   'REMITO  C 
                    ' Right-aligns the amount by padding the label until label plus amount fill
                    ' the width. At width 40 with an 8-character amount, the label is padded to
                    ' 32. A label that is already longer gets no padding, and the line runs past
                    ' the width.
                    Do While vXTextoIVA10.Length < Lns_MaxFilImprimi - resul_IVA10importe.Length
                        vXTextoIVA10 = vXTextoIVA10 & " "
                    Loop
                    vXCuerpoFac = vXCuerpoFac & vXTextoIVA10 & resul_IVA10importe & vbNewLine
                End If
            End If

            If Not IsDBNull(vXReaderFC("IVA5BImporteOri")) Then
                If vXReaderFC("IVA5BImporteOri") <> 0 Then
                    resul_IVA5importe = FormatNumber(vXReaderFC("IVA5BImporteOri"), decimales)
                    vXTextoIVA5 = "IVA 5% s/BI (" & vXReaderFC("IVA5BaseImpon") & ")"   'REMITO  C 
                    Do While vXTextoIVA5.Length < Lns_MaxFilImprimi - resul_IVA5importe.Length
                        vXTextoIVA5 = vXTextoIVA5 & " "
                    Loop
                    vXCuerpoFac = vXCuerpoFac & vXTextoIVA5 & resul_IVA5importe & vbNewLine
                End If
            End If

            'TOTAL IVA
            ''''''''''''''''''''''
            If Not IsDBNull(vXReaderFC("TotalIVA")) Then
                ' Unlike the subtotals, which test for nonzero, the total line needs a positive
                ' value, so a negative TotalIVA is not printed.
                If vXReaderFC("TotalIVA") > 0 Then
                    resul_TotIVAimporte = FormatNumber(vXReaderFC("TotalIVA"), decimales)
                    vXTextoTotIVA = "Total IVA"
                    Do While vXTextoTotIVA.Length < Lns_MaxFilImprimi - resul_TotIVAimporte.Length
                        vXTextoTotIVA = vXTextoTotIVA & " "
                    Loop
                    vXCuerpoFac = vXCuerpoFac & vXTextoTotIVA & resul_TotIVAimporte & vbNewLine
                End If
            End If

            ' A short 11-character rule, right-aligned, marks off the sum above the TOTAL line.
            vXCuerpoFac = vXCuerpoFac & alineaDerecha_Rfcm(pintaLineaFactR_Rfcm(11), Lns_MaxFilImprimi) & vbNewLine

            'TOTAL
            vXTotal = FormatNumber(vXReaderFC("NetoRF"), decimales)
            ' The total is aligned in two stages. At width 40, Lns_MaxFilImprimi / 2 is 20, so the
            ' amount is left-padded to 15 characters, and "TOTAL" before it makes 20. The second
            ' loop then left-pads to 40, so the label and amount sit together in the right half.
            Do While vXTotal.Length < Lns_MaxFilImprimi / 2 - "TOTAL".Length
                vXTotal = " " & vXTotal
            Loop
            vXTotal = "TOTAL" & vXTotal
            Do While vXTotal.Length < Lns_MaxFilImprimi
                vXTotal = " " & vXTotal
            Loop
            vXCuerpoFac = vXCuerpoFac & vXTotal & vbNewLine
            '
        End If

        vXCuerpoFac = vXCuerpoFac & vbNewLine
        vXCuerpoFac = vXCuerpoFac & vbNewLine
        vXCuerpoFac = vXCuerpoFac & vbNewLine
        vXCuerpoFac = vXCuerpoFac & "Gracias por su compra" & vbNewLine
        vXCuerpoFac = vXCuerpoFac & pintaLineaFactR_Rfcm(Lns_MaxFilImprimi) & vbNewLine

        ' Date and time come from the clock at printing time, not from the document row. The time
        ' is right-aligned against the date on one line.
        vXFecha = Now.ToShortDateString()
        vXHora = Format(Now, "HH:mm")
        Do While vXHora.Length < Lns_MaxFilImprimi - vXFecha.Length
            vXHora = " " & vXHora
        Loop
        vXCuerpoFac = vXCuerpoFac & vXFecha & vXHora & vbNewLine

        ' If longFilaImprimi returns zero or less, the loop below adds no lines.
        auxXSaltos = longFilaImprimi()

        For aux12 As Integer = 1 To auxXSaltos
            vXCuerpoFac = vXCuerpoFac & vbNewLine
        Next
        '
        Return vXCuerpoFac
        '
    End Function

    Private Function cuotasFC_Rfcm(Lns_MaxFilImprimi As Integer, numero As Long) As String
        Dim textoRet As String = ""
        Dim xReaderFC As DataTableReader
        Dim xAuxSql As String = "Select * from CuotasFC where numero = " & numero

        xReaderFC = conexion.ConsultaBD_DataTableReader(xAuxSql)

        Dim auxXSaltos As Integer
        Dim xTexto As String
        Dim xReaderLeyendas As DataTableReader
        Dim xLinea As String
        Dim xPos As Integer
        ' All the text depends on at least one CuotasFC row existing. Without one, only the
        ' trailing blank lines are returned.
        If xReaderFC.Read Then
            xReaderLeyendas = conexion.ConsultaBD_DataTableReader("Select * from LeyendasFC")
            ' A legend that ajustaTexto_Rfcm turns into blanks is skipped, so empty legends leave
            ' no blank lines.
            Do While xReaderLeyendas.Read
                xLinea = ajustaTexto_Rfcm(CStr(xReaderLeyendas("Leyenda")), Lns_MaxFilImprimi)
                If Trim(xLinea).Length > 0 Then
                    textoRet = textoRet & xLinea & vbNewLine
                End If
            Loop
            textoRet = textoRet & vbNewLine

            xTexto = "Cliente: " & xReaderFC("ClienteCodigo") & " " & xReaderFC("ClienteNombre")
            textoRet = textoRet & centraTexto_Rfcm(xTexto, Lns_MaxFilImprimi) & vbNewLine
            ' Fecha and Hora must be convertible by CDate. A DBNull or other unconvertible value
            ' in either column raises an exception here.
            xTexto = "Fecha: " & FormatDateTime(CDate(xReaderFC("Fecha")), DateFormat.ShortDate)
            textoRet = textoRet & centraTexto_Rfcm(xTexto, Lns_MaxFilImprimi) & vbNewLine
            xTexto = "Hora: " & FormatDateTime(CDate(xReaderFC("Hora")), DateFormat.ShortTime)
            textoRet = textoRet & centraTexto_Rfcm(xTexto, Lns_MaxFilImprimi) & vbNewLine
            xTexto = "Vendedor: " & xReaderFC("VendedorCodigo") & " " & xReaderFC("VendedorNombre")
            textoRet = textoRet & centraTexto_Rfcm(xTexto, Lns_MaxFilImprimi) & vbNewLine
            textoRet = textoRet & vbNewLine

            xTexto = ajustaTexto_Rfcm("DOCUMENTO NO VALIDO COMO FACTURA", Lns_MaxFilImprimi)
            textoRet = textoRet & centraTexto_Rfcm(xTexto, Lns_MaxFilImprimi) & vbNewLine
            textoRet = textoRet & pintaLineaFactR_Rfcm(Lns_MaxFilImprimi) & vbNewLine    'REMITO  C 

            ' The first row was already consumed by the If above, so its Detalle is printed before
            ' the loop reads the remaining rows. Starting straight with the loop would drop the
            ' first instalment.
            xTexto = CStr(xReaderFC("Detalle"))
            textoRet = textoRet & centraTexto_Rfcm(xTexto, Lns_MaxFilImprimi) & vbNewLine
            Do While xReaderFC.Read
                xTexto = CStr(xReaderFC("Detalle"))
                textoRet = textoRet & centraTexto_Rfcm(xTexto, Lns_MaxFilImprimi) & vbNewLine
            Loop
            textoRet = textoRet & pintaLineaFactR_Rfcm(Lns_MaxFilImprimi) & vbNewLine 'remito c

            xAuxSql = "Select * from ParametrosFC"
            ' The same reader variable is reused for the parameters query. Only its first row is
            ' consulted.
            xReaderFC = conexion.ConsultaBD_DataTableReader(xAuxSql)
            If xReaderFC.Read Then
                If Not IsDBNull(xReaderFC("PieRemito")) Then
                    If xReaderFC("PieRemito").ToString().Length > 0 Then
                        ' A footer longer than the width is cut into fixed slices with Mid. At
                        ' width 32, a 70-character footer yields slices starting at 1, 33 and 65,
                        ' giving lines of 32, 32 and 6 characters. Words may be split.
                        If xReaderFC("PieRemito").ToString().Length > Lns_MaxFilImprimi Then
                            xPos = 1
                            Do While xPos <= xReaderFC("PieRemito").ToString().Length
                                textoRet = textoRet & Mid(CStr(xReaderFC("PieRemito")), xPos, Lns_MaxFilImprimi) & vbNewLine
                                xPos = xPos + Lns_MaxFilImprimi
                            Loop
                        Else
                            ' A footer that fits the width is printed as is, without centring.
                            textoRet = textoRet & xReaderFC("PieRemito") & vbNewLine
                        End If
                    End If
                End If
            End If
        End If

        ' The trailing blank lines are added even when no instalment rows were found.
        auxXSaltos = longFilaImprimi()
        For aux12 As Integer = 1 To auxXSaltos
            textoRet = textoRet & vbNewLine
        Next

        Return textoRet
    End Function

End Class
