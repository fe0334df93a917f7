' Builds the item section of a printed receipt as one fixed-width text block.
' ImprimirItemsAFacturar queries the item rows for Desde_Hasta through the shared Con connection
' and writes one line per item. A second query adds the bonus, discount, taxed-amount and total
' lines. Five single-row detail blocks and one multi-row block are then built by
' ImprimirDetallefactura, and the section is padded with the blank-line count from
' NumeroLineasExtras. Con must be assigned before any call, because every query goes through it.
Imports FacturacionElectronicaPV.A.c8bc10cb5d25b7161c1a6f181b2f5607a

Partial Public Class Imprimir_R

    ''' <summary>
    ''' Connection shared by every query in this class part; nothing here assigns it.
    ''' </summary>
    Dim Con As ConexionNet
    ''' <summary>
    ''' The parameter of the same name in ImprimirItemsAFacturar hides this field, so that method
    ''' formats with the caller's value.
    ''' </summary>
    Dim l_decimales As Int32

    ''' <summary>
    ''' When Desde_Hasta is below zero, the item lines and totals are skipped, but the detail blocks
    ''' and trailing blank lines are still appended.
    ''' </summary>
    Private Function ImprimirItemsAFacturar(ColumnasImprimir As Int32, Desde_Hasta As Int32, l_decimales As Int32, Optional l_Comprobante As String = "", Optional l_Servicio As String = "") As String
        Dim l_retorno As String = ""
        Dim l_datareader As DataTableReader
        Dim lBD As Double = 0
        l_retorno = Espacio(ColumnasImprimir) + vbNewLine


        If Desde_Hasta > -1 Then
            Dim l_Where As String = ""
            Dim lCantidadParaFacturar As Double
            Dim lDiferencia As Double
            ' The query text wraps the Desde_Hasta number between two fixed fragments.
            Dim i_consulta = c2116125bdef47f9f4bdc5304693b00c1(60925) + Desde_Hasta.ToString + c2116125bdef47f9f4bdc5304693b00c1(15425)
            l_datareader = Con.ConsultaBD_DataTableReader(i_consulta)

            While l_datareader.Read
                lCantidadParaFacturar = l_datareader.Item("precio")

                ' Scaling by 100 and truncating keeps two decimals without rounding, e.g. 12.349
                ' becomes 1234.9, then 1234, then 12.34. Truncation goes toward zero, so -12.349
                ' gives -12.34.
                lCantidadParaFacturar = 100 * CDec(lCantidadParaFacturar)


                lCantidadParaFacturar = Math.Truncate(lCantidadParaFacturar) / 100


                lDiferencia = l_datareader.Item("total") - lCantidadParaFacturar

                lDiferencia = 100 * lDiferencia
                lDiferencia = Math.Truncate(lDiferencia) / 100


                ' Item lines collect in l_Where and are appended only after the reader is
                ' exhausted. The amount column shows the truncated price formatted with
                ' l_decimales.
                l_Where += FormatearLineaItem(PrefijoItem() & " " & l_datareader.Item("Descripcion") & c2116125bdef47f9f4bdc5304693b00c1(59882), "", FormatNumber(lCantidadParaFacturar, l_decimales), ColumnasImprimir) + vbNewLine
            End While
            l_retorno += l_Where
            Dim l_where2 As String
            l_where2 = c2116125bdef47f9f4bdc5304693b00c1(61185) & Desde_Hasta.ToString
            ' Only the first row of this totals query is read; if it returns no row, no total
            ' lines are printed.
            Dim l_datareader_total = Con.ConsultaBD_DataTableReader(l_where2)
            If l_datareader_total.Read Then
                Dim lRet_Desc As String
                Dim lRow As String
                lBD = l_datareader_total.Item("total")
                ' A Bonificacion line is printed only when the value is non-null and non-zero, so
                ' negative values still appear.
                If Not IsDBNull(l_datareader_total.Item("Bonificacion")) Then
                    If l_datareader_total.Item("Bonificacion") <> 0 Then
                        lRet_Desc = FormatNumber(l_datareader_total.Item("Bonificacion"), l_decimales)
                        lRow = c2116125bdef47f9f4bdc5304693b00c1(59970) & l_datareader_total.Item(c2116125bdef47f9f4bdc5304693b00c1(59981)) & c2116125bdef47f9f4bdc5304693b00c1(59882)
                        ' Spaces are added until label plus amount fill ColumnasImprimir, which
                        ' right-aligns the amount. With 40 columns and "1,250.00" (8 chars), the
                        ' label is padded to 32. A label already longer than that gets no padding,
                        ' and the line overflows.
                        While lRow.Length < ColumnasImprimir - lRet_Desc.Length
                            lRow &= " "
                        End While
                        l_retorno &= lRow & lRet_Desc + vbNewLine
                    End If
                End If
                ' Same rule as the bonus line: printed when non-null and non-zero.
                If Not IsDBNull(l_datareader_total.Item("Descuento")) Then
                    If l_datareader_total.Item("Descuento") <> 0 Then
                        lRet_Desc = FormatNumber(l_datareader_total.Item("Descuento"), l_decimales)
                        Dim lrow2 As String = c2116125bdef47f9f4bdc5304693b00c1(60000) & l_datareader_total.Item(c2116125bdef47f9f4bdc5304693b00c1(60023)) & c2116125bdef47f9f4bdc5304693b00c1(59882)
                        While lrow2.Length < ColumnasImprimir - lRet_Desc.Length
                            lrow2 += " "
                        End While
                        l_retorno &= lrow2 & lRet_Desc + vbNewLine
                    End If
                End If
                ' Unlike the two lines above, this one is printed only for positive values.
                If Not IsDBNull(l_datareader_total.Item("Gravados10")) Then
                    If l_datareader_total.Item("Gravados10") > 0 Then
                        lRet_Desc = FormatNumber(l_datareader_total.Item("Gravados10"), l_decimales)
                        Dim lrow2 As String = c2116125bdef47f9f4bdc5304693b00c1(60064)
                        While lrow2.Length < ColumnasImprimir - lRet_Desc.Length
                            lrow2 += " "
                        End While
                        l_retorno &= lrow2 & lRet_Desc + vbNewLine
                    End If
                End If

                l_retorno &= CompletarLinea(Espacio(11), ColumnasImprimir) + vbNewLine

                Dim l_StringTotal As String = FormatNumber(l_datareader_total.Item("total"), l_decimales)
                ' The total is right-aligned in two steps. With 40 columns and a 7-char label, the
                ' amount is left-padded to 13 chars (40/2 − 7), giving a 20-char
                ' label-plus-amount. That is then left-padded to 40, so it fills the right half.
                ' The division is not integer, so 41 columns pads the amount to 14 chars.
                While l_StringTotal.Length < (ColumnasImprimir / 2) - c2116125bdef47f9f4bdc5304693b00c1(60089).Length
                    l_StringTotal = " " & l_StringTotal
                End While
                l_StringTotal = c2116125bdef47f9f4bdc5304693b00c1(60089) + l_StringTotal
                While l_StringTotal.Length < ColumnasImprimir
                    l_StringTotal = " " & l_StringTotal
                End While
                l_retorno += l_StringTotal + vbNewLine
            End If
        End If

        'Acumula el resto de detalle como en F.E.
        Dim sDato, sDatoValor As String
        sDato = ""
        ' Each of these five blocks reads one field from the first row only. If there is no row or
        ' the field is null, sDato stays empty, but AjustarDetalle still runs and a line break is
        ' still added.
        l_datareader = Con.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(60343))
        If l_datareader.Read Then
            If Not IsDBNull(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))) Then
                sDato = ImprimirDetallefactura(CStr(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))), Desde_Hasta, l_decimales, False, False, False, False)
            End If
        End If
        sDatoValor = AjustarDetalle(sDato, ColumnasImprimir)
        l_retorno += sDatoValor + vbNewLine

        sDato = ""
        l_datareader = Con.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(60440))
        If l_datareader.Read Then
            If Not IsDBNull(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))) Then
                sDato = ImprimirDetallefactura(CStr(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))), Desde_Hasta, l_decimales, False, False, False, False)
            End If
        End If
        sDatoValor = AjustarDetalle(sDato, ColumnasImprimir)
        l_retorno += sDatoValor + vbNewLine

        sDato = ""
        l_datareader = Con.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(60537))
        If l_datareader.Read Then
            If Not IsDBNull(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))) Then
                sDato = ImprimirDetallefactura(CStr(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))), Desde_Hasta, l_decimales, False, False, False, False)
            End If
        End If
        sDatoValor = AjustarDetalle(sDato, ColumnasImprimir)
        l_retorno += sDatoValor + vbNewLine

        sDato = ""
        l_datareader = Con.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(60634))
        If l_datareader.Read Then
            If Not IsDBNull(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))) Then
                sDato = ImprimirDetallefactura(CStr(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))), Desde_Hasta, l_decimales, False, False, False, False)
            End If
        End If
        sDatoValor = AjustarDetalle(sDato, ColumnasImprimir)
        l_retorno += sDatoValor + vbNewLine

        sDato = ""
        l_datareader = Con.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(60731))
        If l_datareader.Read Then
            If Not IsDBNull(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))) Then
                sDato = ImprimirDetallefactura(CStr(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))), Desde_Hasta, l_decimales, False, False, False, False)
            End If
        End If
        sDatoValor = AjustarDetalle(sDato, ColumnasImprimir)
        l_retorno += sDatoValor + vbNewLine

        sDato = ""
        ' Unlike the five blocks above, this one concatenates the field from every row. Its result
        ' is appended without AjustarDetalle.
        l_datareader = Con.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(61276))
        While l_datareader.Read
            If Not IsDBNull(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))) Then
                sDato += ImprimirDetallefactura(CStr(l_datareader.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))), Desde_Hasta, l_decimales, False, False, False, False)
            End If
        End While
        l_retorno += sDato + vbNewLine

        Dim lLineasExtras As Int32 = NumeroLineasExtras()

        ' A count of zero or below adds no lines, because the loop body never runs.
        For contador = 1 To lLineasExtras
            l_retorno += vbNewLine
        Next

        Return l_retorno
    End Function
    ''' <summary>
    ''' Returns 0 when the query yields no row, a null "linea" or empty text. Otherwise "linea" is
    ''' converted implicitly to Int32, so non-numeric text throws InvalidCastException.
    ''' </summary>
    Friend Function NumeroLineasExtras() As Int32
        Dim l_Retorno As Int32 = 0
        Dim l_DR As DataTableReader
        l_DR = Con.ConsultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(61535))
        If l_DR.Read Then
            If Not IsDBNull(l_DR.Item("linea")) Then
                If l_DR.Item("linea").ToString.Length > 0 Then
                    l_Retorno = l_DR.Item("linea")
                End If
            End If
        End If

        Return l_Retorno
    End Function


End Class
