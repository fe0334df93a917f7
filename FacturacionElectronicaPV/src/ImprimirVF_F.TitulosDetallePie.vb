' Builds the text blocks of a printed sales ticket as single strings, with each printed line ended
' by comando.Hr and every column width taken from iLongCol. GeneraTitulosDetallePie builds the
' footer: one line per payment form, then the cash-expense, change and tax lines, the total, a
' bold separator and the print date and time. CabeceraCliente builds the customer block: company
' lines, customer, date, time and shop lines, one line per detail row and an optional footer text.
' Each query string is a comando prefix with the numeric id appended, run through cConexion. Both
' methods finish with one extra blank line per copy that getCopiasTicket reports.
Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Inside GeneraTitulosDetallePie the parameter with this same name hides this field, so that
    ''' method formats with the value passed in.
    ''' </summary>
    Private iNumDecimalesP As Integer

    Private Function GeneraTitulosDetallePie(ByVal iLongCol As Integer, ByVal iLong As Integer, ByVal iNumDecimalesP As Integer) As String
        Dim sDatos As String = ""
        Dim oDr As DataTableReader
        Dim dEfectivo As Double = 0

        sDatos = LineaSeparadora(iLongCol) & _
                 comando.Hr
        Dim sCadenaFmT As String = ""
        Dim sSqlFmT As String = ""

        sSqlFmT = comando.Formas_de_pago_efectivo & CStr(iLong) & comando.Cierre_formas_pago
        oDr = cConexion.ConsultaBD_DataTableReader(sSqlFmT)
        Dim dTotalFPag As Double
        Dim dResto As Double
        While oDr.Read
            dTotalFPag = oDr(comando.TotalDenominacionFmT)
            ' Cuts the amount to two decimals instead of rounding it: 12.349 becomes 1234.9,
            ' truncates to 1234, and gives 12.34. Negative amounts are cut toward zero.
            dTotalFPag = CDbl(Math.Truncate(100 * CDec(dTotalFPag)) / 100)
            dResto = oDr(comando.Campo_Total) - dTotalFPag
            dResto = CDbl(Math.Truncate(100 * CDec(dResto)) / 100)

            ' Each row the query returns adds exactly one payment line, so an empty result adds
            ' nothing between the separator and the cash section.
            sCadenaFmT = sCadenaFmT & _
                        AlineadoSize(FormasDePago() & " " & _
                                     oDr(comando.ConcatDenominacionFmtNombreTPagoCambioNombre2) & _
                                     comando.Sufijo_concepto, _
                                     "", _
                                     FormatNumber(dTotalFPag, iNumDecimalesP), _
                                     iLongCol) & _
                          comando.Hr

        End While

        sDatos = sDatos & sCadenaFmT

        '--Gasto en efectivo
        Dim sSql As String = comando.Gasto_efectivo_estado_100_TPAG_1_NUMREG & CStr(iLong)
        oDr = cConexion.ConsultaBD_DataTableReader(sSql)
        dEfectivo = 0
        ' Only the first row is used, and every line from here to the total is printed only when
        ' that row exists.
        If oDr.Read Then
            dEfectivo = oDr(comando.Campo_Total)


            If Not IsDBNull(oDr.Item(comando.CampoImporte)) Then
                ' Any non-zero amount prints, negative ones included; a zero or null amount leaves
                ' the line out.
                If oDr.Item(comando.CampoImporte) <> 0 Then
                    Dim dES As String = FormatNumber(oDr.Item(comando.CampoImporte), iNumDecimalesP)
                    Dim dPS As String = comando.Gasto_en_efectivo & oDr.Item(comando.CampoConcepto) & comando.Sufijo_concepto
                    ' Pads the label on the right so label plus amount fill iLongCol and the
                    ' amount sits flush right. With a width of 40 and "12,50", the label grows to
                    ' 35 characters. A label already wider than that is left as it is, so the line
                    ' runs past the width.
                    While dPS.Length < iLongCol - dES.Length
                        dPS = dPS & " "
                    End While
                    sDatos = sDatos & dPS & dES & comando.Hr
                End If
            End If

            If Not IsDBNull(oDr.Item(comando.CampoCambio)) Then
                If oDr.Item(comando.CampoCambio) <> 0 Then
                    Dim dCS As String = FormatNumber(oDr.Item(comando.CampoCambio), iNumDecimalesP)
                    Dim dPC As String = comando.Cambio & oDr.Item(comando.CampoConceptoCambio) & comando.Sufijo_concepto
                    While dPC.Length < iLongCol - dCS.Length
                        dPC = dPC & " "
                    End While

                    sDatos = sDatos & dPC & dCS & comando.Hr
                End If
            End If

            If Not IsDBNull(oDr.Item(comando.CampoImpuestoRepercutido)) Then
                ' Unlike the two lines above, only a positive tax amount is printed.
                If oDr.Item(comando.CampoImpuestoRepercutido) > 0 Then
                    Dim dImp As String = FormatNumber(oDr.Item(comando.CampoImpuestoRepercutido), iNumDecimalesP)
                    Dim dRepercutido As String = comando.Impuesto_repercutido
                    While dRepercutido.Length < iLongCol - dImp.Length
                        dRepercutido = dRepercutido & " "
                    End While
                    sDatos = sDatos & dRepercutido & dImp & comando.Hr
                End If
            End If

            sDatos = sDatos & AlineadoRight(LineaSeparadora(11), iLongCol) & comando.Hr

            '--Total
            Dim sTotal As String = FormatNumber(oDr.Item(comando.Campo_Total), iNumDecimalesP)
            ' The division gives a Double, so this compares against half the width. With width 40
            ' and a prefix of 3 characters, the amount is left-padded to 17 characters. The prefix
            ' then brings it to 20, and the loop below pads it out to 40, so the total fills the
            ' right half of the line.
            While sTotal.Length < iLongCol / 2 - comando.Barra_espacio_importe.Length
                sTotal = " " & sTotal
            End While
            sTotal = comando.Barra_espacio_importe & sTotal
            While sTotal.Length < iLongCol
                sTotal = " " & sTotal
            End While

            sDatos = sDatos & sTotal & comando.Hr


        End If

        sDatos = sDatos & comando.Hr
        sDatos = sDatos & comando.Hr
        sDatos = sDatos & comando.Hr
        ' Switches to bold before the closing separator and the date line, and nothing after it
        ' switches back.
        sDatos = sDatos & comando.ModoNegrita
        sDatos = sDatos & LineaSeparadora(iLongCol) & comando.Hr

        '--Pie
        Dim dFechaImpre As String = DateTime.Now.ToShortDateString
        Dim dHoraImpre As String = Format(DateTime.Now, comando.FormatoHora)

        ' Left-pads the time so the date starts at the left margin and the time ends at the right
        ' one.
        While dHoraImpre.Length < iLongCol - dFechaImpre.Length
            dHoraImpre = " " & dHoraImpre
        End While

        sDatos = sDatos & dFechaImpre & dHoraImpre & comando.Hr

        Dim nCopias As Integer = getCopiasTicket()

        ' A copy count of zero or less runs no iteration, so no blank lines are added.
        For venta = 1 To nCopias
            sDatos = sDatos & comando.Hr
        Next

        Return sDatos
    End Function

    Private Function CabeceraCliente(ByVal iLongCol As Integer, ByVal iNumVen As Long) As String
        Dim sDatos As String = ""
        Dim ods As DataTableReader
        Dim sSql As String = comando.SelectDatosClienteTicket & CStr(iNumVen)

        ods = cConexion.ConsultaBD_DataTableReader(sSql)

        ' If the customer query returns no rows, the result is only the trailing blank lines.
        If ods.Read Then
            Dim oDr1 As DataTableReader = cConexion.ConsultaBD_DataTableReader(comando.SelectCamposDatosEmpresaTicket)
            While oDr1.Read
                Dim sEmpresa As String = TratarDatosEmpresaTicket(CStr(oDr1.Item(comando.CampoDatos)), iLongCol)
                ' Company lines that are blank after trimming are skipped, so they leave no empty
                ' line.
                If Trim(sEmpresa).Length > 0 Then
                    sDatos = sDatos & sEmpresa & comando.Hr
                End If
            End While

            sDatos = sDatos & comando.Hr
            Dim sCadena As String = comando.Cliente_text & ods.Item(comando.CampoNIFTitular) & " " & ods.Item(comando.CampoNombreTitular)
            sDatos = sDatos & TextoEs_nFactura(sCadena, iLongCol) & comando.Hr

            sCadena = comando.DireccionNGeneral & FormatDateTime(CDate(ods.Item(comando.CampoFecha)), DateFormat.ShortDate)
            sDatos = sDatos & TextoEs_nFactura(sCadena, iLongCol) & comando.Hr


            sCadena = comando.NFacturaNGeneral & FormatDateTime(CDate(ods.Item(comando.CampoHora)), DateFormat.ShortTime)
            sDatos = sDatos & TextoEs_nFactura(sCadena, iLongCol) & comando.Hr

            sCadena = comando.Tienda_en & ods.Item(comando.CampoDireccionNTienda) & " " & ods.Item(comando.CampoNombreTienda)
            sDatos = sDatos & TextoEs_nFactura(sCadena, iLongCol) & comando.Hr

            sDatos = sDatos & comando.Hr

            sCadena = TratarDatosEmpresaTicket(comando.CampoNTicket, iLongCol)
            sDatos = sDatos & TextoEs_nFactura(sCadena, iLongCol) & comando.Hr

            sDatos = sDatos & LineaSeparadora(iLongCol) & comando.Hr

            ' The first row was already consumed by the If above, so its line is printed here
            ' before the loop goes on with the remaining rows. This gives one printed line per row
            ' returned.
            sCadena = CStr(ods.Item(comando.CampoLinea))
            sDatos = sDatos & TextoEs_nFactura(sCadena, iLongCol) & comando.Hr
            While ods.Read
                sCadena = CStr(ods.Item(comando.CampoLinea))
                sDatos = sDatos & TextoEs_nFactura(sCadena, iLongCol) & comando.Hr
            End While

            sDatos = sDatos & LineaSeparadora(iLongCol) & comando.Hr

            sSql = comando.SelectDatosNombreThorasTPVIDNombre
            ods = cConexion.ConsultaBD_DataTableReader(sSql)
            If ods.Read Then
                If Not IsDBNull(ods.Item(comando.CampoTextoPie)) Then
                    If ods.Item(comando.CampoTextoPie).ToString.Length > 0 Then
                        ' A footer wider than the paper is split into chunks with the 1-based Mid.
                        ' A 95-character text at width 40 gives chunks starting at 1, 41 and 81,
                        ' of 40, 40 and 15 characters.
                        If ods.Item(comando.CampoTextoPie).ToString.Length > iLongCol Then
                            Dim q As Integer = 1
                            While q <= ods.Item(comando.CampoTextoPie).ToString.Length
                                sDatos = sDatos & Mid(CStr(ods.Item(comando.CampoTextoPie)), q, iLongCol) & comando.Hr
                                q = q + iLongCol
                            End While
                        Else
                            sDatos = sDatos & ods.Item(comando.CampoTextoPie) & comando.Hr
                        End If
                    End If
                End If
            End If
        End If

        Dim nCopias As Integer = getCopiasTicket()

        For venta = 1 To nCopias
            sDatos = sDatos & comando.Hr
        Next

        Return sDatos
    End Function

End Class
