' Builds the text header of a printed batch sheet as one string of fixed-width lines, then pads it
' with the blank lines that precede the cut. When a batch number is given, it first lists one line
' per company name with its summed item total, then prints the discount, surcharge and rounding
' lines, a separator and the right-aligned batch total. It then appends lines built from the first
' row of each of five comment queries, followed by the title query's rows. Every query goes
' through the shared oConexion, which must be set before either method runs.
Partial Public Class ImprimirVF_R
    Private oConexion As ConexionNet
    Private MaximoCaracteresPorRegistro As Integer
    Private Function EncabezadoPlanillaTexto(iMaximoCaracter As Integer, nroPlanilla As Integer, PuntoVenta As Integer, Optional ByVal RazonSocial As String = "", Optional ByVal sDatosConexion As String = "") As String
        Dim sCadenaON As String = ""
        Dim dTReader As DataTableReader

        Dim TotalPlanilla As Double = 0
        ' The output always opens with this line, whether or not a batch number is given.
        sCadenaON = Cad(iMaximoCaracter) & lRs
        ' A batch number of -1 or lower skips the whole totals block, so only the comment-based
        ' lines and the trailing blank lines are produced.
        If nroPlanilla > -1 Then
            Dim CadComprobantes As String = ""
            ' Rows are grouped per company name and batch fields and ordered by name, so each name
            ' prints once with the sum of its items; batches whose Procesado is 6 return no rows.
            Dim SQLRendidos = "select L.Procesado, L.Numero, I.RazonSocial, L.Cliente, L.Version, Sum(E.TotalItem)as TotalComp from LoteDeComprobantes as L join items as E on L.Numero = E.LoteDeComprobantes_Numero join ItemsVariosDeLote as I on E.Id=I.Id where L.Procesado <> 6 and L.Numero= " & nroPlanilla & " group by L.Procesado, L.Numero, I.RazonSocial, L.Cliente, L.Version Order By I.RazonSocial "
            dTReader = oConexion.ConsultaBD_DataTableReader(SQLRendidos)
            Dim DescMonto As Double
            Dim TotalConDesc As Double
            While dTReader.Read
                DescMonto = dTReader("TotalComp")
                ' Truncates toward zero to two decimals; rounding to six places first stops float
                ' noise such as 1234.5599999 from losing a cent. Example: 12.3456 becomes 1234.56,
                ' then 1234, then 12.34.
                DescMonto = Fix(Math.Round(100 * DescMonto, 6)) / 100
                TotalConDesc = dTReader("TotalComp") - DescMonto
                TotalConDesc = Fix(Math.Round(100 * TotalConDesc, 6)) / 100
                ' The name line is indented and the truncated amount is formatted with PuntoVenta,
                ' then fitted to the full width by RellenaString.
                CadComprobantes = CadComprobantes & RellenaString(Sangria() & Cad(17) & dTReader("RazonSocial") & " ", "", FormatNumber(DescMonto, PuntoVenta), iMaximoCaracter) & lRs
            End While
            sCadenaON = sCadenaON & CadComprobantes
            Dim SQLCliente = "select Cliente, TotalComp, Descuento, PorcentajeDescuento, Recargo, PorcentajeRecargo, Redondeo from LoteDeComprobantes where Numero=" & nroPlanilla
            Dim dTReader1 As DataTableReader = oConexion.ConsultaBD_DataTableReader(SQLCliente)
            ' Only the first row of the batch is read; if the batch is missing, no discount,
            ' surcharge, rounding, separator or total lines are printed.
            If dTReader1.Read Then
                TotalPlanilla = dTReader1("TotalComp")
                'Descuento
                If Not IsDBNull(dTReader1("Descuento")) Then
                    If dTReader1("Descuento") <> 0 Then
                        Dim sDescuento As String = FormatNumber(dTReader1("Descuento"), PuntoVenta)
                        Dim sTextoDescuento As String = "Descuento " & dTReader1("PorcentajeDescuento") & " "
                        ' Pads the label until it is at least the width minus the amount length,
                        ' which right-aligns the amount. With width 40 and "150.00", the label
                        ' grows to 34 characters.
                        While sTextoDescuento.Length < iMaximoCaracter - sDescuento.Length
                            sTextoDescuento = sTextoDescuento & Cad(17)
                        End While
                        sCadenaON = sCadenaON & sTextoDescuento & sDescuento & lRs
                    End If
                End If
                'Recargo
                If Not IsDBNull(dTReader1("Recargo")) Then
                    If dTReader1("Recargo") <> 0 Then
                        Dim sRecargo As String = FormatNumber(dTReader1("Recargo"), PuntoVenta)
                        Dim sTextoRecargo As String = "Recargo " & dTReader1("PorcentajeRecargo") & " "
                        While sTextoRecargo.Length < iMaximoCaracter - sRecargo.Length
                            sTextoRecargo = sTextoRecargo & Cad(17)
                        End While
                        sCadenaON = sCadenaON & sTextoRecargo & sRecargo & lRs
                    End If
                End If
                'Redondeo
                If Not IsDBNull(dTReader1("Redondeo")) Then
                    ' Unlike discount and surcharge, which print for any nonzero value, rounding
                    ' prints only when it is positive.
                    If dTReader1("Redondeo") > 0 Then
                        Dim sRedondeo As String = FormatNumber(dTReader1("Redondeo"), PuntoVenta)
                        Dim sTextoRedondeo As String = "Redondeo"
                        While sTextoRedondeo.Length < iMaximoCaracter - sRedondeo.Length
                            sTextoRedondeo = sTextoRedondeo & Cad(17)
                        End While
                        sCadenaON = sCadenaON & sTextoRedondeo & sRedondeo & lRs
                    End If
                End If
                sCadenaON = sCadenaON & CentraCadena(Cad(11), iMaximoCaracter) & lRs
                'Total de la planilla
                Dim total As String
                total = FormatNumber(dTReader1("TotalComp"), PuntoVenta)
                ' The VB "/" operator gives a Double, so odd widths compare against a half value.
                ' First the amount is padded to reach half the width once Cad(93) is prefixed;
                ' then a second loop pads on the left up to the full width, which places the total
                ' in the right half.
                While total.Length < iMaximoCaracter / 2 - Cad(93).Length
                    total = Cad(17) & total
                End While
                total = Cad(93) & total
                While total.Length < iMaximoCaracter
                    total = Cad(17) & total
                End While
                sCadenaON = sCadenaON & total & lRs
            End If
        End If

        Dim sFacBoleta As String = ""
        dTReader = oConexion.ConsultaBD_DataTableReader(SqlFacBoleta1)
        If dTReader.Read Then
            If Not IsDBNull(dTReader("Comentario")) Then
                ' Only the first row is used. A null comment or an empty result still adds an
                ' empty justified line, so this block always adds exactly one line.
                sFacBoleta = EncabezadatoLinea1(dTReader("Comentario"), nroPlanilla, PuntoVenta, False, False, False, False)
            End If
        End If
        sFacBoleta = JustificaCadena(sFacBoleta, iMaximoCaracter)
        sCadenaON = sCadenaON & sFacBoleta & lRs


        Dim sFacBoleta2 As String = ""
        dTReader = oConexion.ConsultaBD_DataTableReader(SqlFacBoleta2)
        If dTReader.Read Then
            If Not IsDBNull(dTReader("Comentario")) Then
                sFacBoleta2 = EncabezadatoLinea1(dTReader("Comentario"), nroPlanilla, PuntoVenta, False, False, False, False)
            End If
        End If
        sFacBoleta2 = JustificaCadena(sFacBoleta2, iMaximoCaracter)
        sCadenaON = sCadenaON & sFacBoleta2 & lRs



        Dim sFacSoloCliente1 As String = ""
        dTReader = oConexion.ConsultaBD_DataTableReader(SqlFacSoloCliente1)
        If dTReader.Read Then
            If Not IsDBNull(dTReader("Comentario")) Then
                sFacSoloCliente1 = EncabezadatoLinea1(dTReader("Comentario"), nroPlanilla, PuntoVenta, False, False, False, False)
            End If
        End If
        sFacSoloCliente1 = JustificaCadena(sFacSoloCliente1, iMaximoCaracter)
        sCadenaON = sCadenaON & sFacSoloCliente1 & lRs

        Dim sFacSoloCliente2 As String = ""
        dTReader = oConexion.ConsultaBD_DataTableReader(SqlFacSoloCliente2)
        If dTReader.Read Then
            If Not IsDBNull(dTReader("Comentario")) Then
                sFacSoloCliente2 = EncabezadatoLinea1(dTReader("Comentario"), nroPlanilla, PuntoVenta, False, False, False, False)
            End If
        End If
        sFacSoloCliente2 = JustificaCadena(sFacSoloCliente2, iMaximoCaracter)
        sCadenaON = sCadenaON & sFacSoloCliente2 & lRs

        Dim sSoloVentas As String = ""
        dTReader = oConexion.ConsultaBD_DataTableReader(SqlSoloVentas)
        If dTReader.Read Then
            If Not IsDBNull(dTReader("Comentario")) Then
                sSoloVentas = EncabezadatoLinea1(dTReader("Comentario"), nroPlanilla, PuntoVenta, False, False, False, False)
            End If
        End If
        sSoloVentas = JustificaCadena(sSoloVentas, iMaximoCaracter)
        sCadenaON = sCadenaON & sSoloVentas & lRs


        Dim sTituloEncabezado As String = ""
        dTReader = oConexion.ConsultaBD_DataTableReader(SqlTituloEncabezado)
        ' Unlike the blocks above, every row is used, and the pieces are joined with no separator
        ' between them, so they end up on a single output line.
        While dTReader.Read
            If Not IsDBNull(dTReader("Comentario")) Then
                sTituloEncabezado = sTituloEncabezado & EncabezadatoLinea1(dTReader("Comentario"), nroPlanilla, PuntoVenta, False, False, False, False)
            End If
        End While
        sCadenaON = sCadenaON & sTituloEncabezado & lRs

        ' Adds the configured number of blank lines after the header; when the parameter is zero
        ' or missing, none are added.
        Dim Renglones As Integer = DevuelveValorParámetroIntId()
        Dim a As Integer
        For a = 1 To Renglones
            sCadenaON = sCadenaON & lRs
        Next
        Return sCadenaON
    End Function

    ''' <summary>
    ''' Reads the integer stored for the parameter that sets the lines before the cut. It returns 0
    ''' when there is no row, when Entero is null, or when Entero's text is empty.
    ''' </summary>
    Friend Function DevuelveValorParámetroIntId() As Integer
        Dim ValorParm As Integer = 0
        Dim dTRParm As DataTableReader = oConexion.ConsultaBD_DataTableReader(SqlParametroFAB & ValorParametroFAB.RenglonesAntesDeCorte)
        If dTRParm.Read Then
            If Not IsDBNull(dTRParm("Entero")) Then
                If dTRParm("Entero").ToString.Length > 0 Then
                    ValorParm = dTRParm("Entero")
                End If
            End If
        End If
        Return ValorParm
    End Function

End Class
