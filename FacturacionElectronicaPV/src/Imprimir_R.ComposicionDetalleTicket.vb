' Builds the header block of a POS ticket as one string, with every line passed through TextoPOS
' at AnchoCaracteres width. One row from a first query supplies eight header fields, the label
' prefixes and the default CodRazon. When Nro_Comprobante_Interno is positive, a second query,
' whose text is assembled from pTipo and that number, supplies the voucher date, letter, sale
' point, number and optional customer data. The method then appends the code, letter, sale-point
' and customer lines. ConexionBD must be assigned before ComposicionDetalleTicket is called.
Partial Public Class Imprimir_R
    Private ConexionBD As ConexionNet
    ''' <summary>
    ''' If the first query returns no row, the result holds only the closing string from
    ''' Cadenas.Obtener(66282).
    ''' </summary>
    Private Function ComposicionDetalleTicket(ByVal AnchoCaracteres As Integer, ByVal Nro_Comprobante_Interno As Long, ByVal UsaCodInterno As Integer, pTipo As String) As String
        Dim impresionPOS As String = ""
        ' Only the first row is read. It feeds the header lines, every label prefix used later and
        ' the default CodRazon.
        Dim DR As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(Cadenas.Obtener(37830))
        If DR.Read Then
            ' PrecioSinIva is passed to TextoPOS only for the eight header lines below; every
            ' later line passes False.
            Dim PrecioSinIva As Boolean = CBool(DR(Cadenas.Obtener(54261)))
            impresionPOS = impresionPOS + Cadenas.Obtener(65982)
            ' DBNull becomes an empty string before TextoPOS, so a null column prints a blank line
            ' instead of throwing. Only this first line uses the 66063/66116 wrappers; the rest
            ' use 66147/66188.
            impresionPOS = impresionPOS + Cadenas.Obtener(66063) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(47635))), "", DR(Cadenas.Obtener(47635)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66116)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(10127))), "", DR(Cadenas.Obtener(10127)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(18121))), "", DR(Cadenas.Obtener(18121)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(18140))), "", DR(Cadenas.Obtener(18140)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(113994))), "", DR(Cadenas.Obtener(113994)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(18177))), "", DR(Cadenas.Obtener(18177)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(13139))), "", DR(Cadenas.Obtener(13139)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(13156))), "", DR(Cadenas.Obtener(13156)))), AnchoCaracteres, PrecioSinIva, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(49211)
            ' These defaults (the current time, fixed letter and Dato strings, empty sale point
            ' and number) stay in force when there is no internal number or the second query
            ' returns no row.
            Dim Fecha_Comprobante As String = Format(Now, Cadenas.Obtener(48701))
            Dim Letra_Comprobante As String = Cadenas.Obtener(47688)
            Dim Dato1 As String = Cadenas.Obtener(47715)
            Dim Dato2 As String = Cadenas.Obtener(47758)
            Dim Dato3 As String = Cadenas.Obtener(47779)
            Dim Dato4 As String = Cadenas.Obtener(47798)
            Dim Dato5 As String = Cadenas.Obtener(47873)
            Dim MostrarDatos As Boolean = False
            Dim PuntoVenta As Integer
            Dim Punto_Venta_Comprobante As String = ""
            Dim NumeroComp As Integer
            Dim Numero_Comprobante As String = ""
            Dim CodRazon As String

            If Nro_Comprobante_Interno > 0 Then
                Dim DR_Prod1 As DataTableReader
                ' pTipo is concatenated into ten places of the query text, and the internal number
                ' is appended last, so the same statement serves each pTipo value.
                Dim SqlProductos As String = Cadenas.Obtener(32997) + pTipo + Cadenas.Obtener(24683) + pTipo + Cadenas.Obtener(22053) + pTipo + Cadenas.Obtener(47926) + pTipo + Cadenas.Obtener(112741) + pTipo + Cadenas.Obtener(100443) + pTipo + Cadenas.Obtener(114001) + pTipo + Cadenas.Obtener(48515) + pTipo + Cadenas.Obtener(113803) + pTipo + Cadenas.Obtener(48641) + pTipo + Cadenas.Obtener(48684) + CStr(Nro_Comprobante_Interno)
                DR_Prod1 = ConexionBD.ConsultaBD_DataTableReader(SqlProductos)

                If DR_Prod1.Read Then
                    ' A null date column formats an empty string rather than falling back to Now.
                    Fecha_Comprobante = Format(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(10909))), "", DR_Prod1(Cadenas.Obtener(10909))), Cadenas.Obtener(48701))
                    ' IIf evaluates both branches, so the columns from Cadenas.Obtener(113896) and
                    ' Cadenas.Obtener(48718) must both be present in the row. A positive flag
                    ' picks the row's letter; otherwise the fixed string from 48741 is used.
                    Letra_Comprobante = CStr(IIf(DR_Prod1(Cadenas.Obtener(113896)) > 0, DR_Prod1(Cadenas.Obtener(48718)), Cadenas.Obtener(48741)))
                    ' Null maps to -1, and only positive values are formatted. Zero or null leaves
                    ' Punto_Venta_Comprobante empty, which later drops the whole sale-point line.
                    PuntoVenta = CInt(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(101842))), -1, DR_Prod1(Cadenas.Obtener(101842))))
                    If PuntoVenta > 0 Then Punto_Venta_Comprobante = CadenaNumeroCompSinPV(PuntoVenta)
                    ' The same -1 rule applies. An empty number keeps the sale-point line but
                    ' omits the number part.
                    NumeroComp = CInt(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(101863))), -1, DR_Prod1(Cadenas.Obtener(101863))))
                    If NumeroComp > 0 Then Numero_Comprobante = CadenaNumeroComprobante(NumeroComp)
                    ' Customer data prints only when this column is positive. Null Dato1 and Dato2
                    ' fall back to fixed strings, while Dato3 to Dato5 fall back to empty.
                    If DR_Prod1(Cadenas.Obtener(10920)) > 0 Then
                        MostrarDatos = True
                        Dato1 = CStr(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(37289))), Cadenas.Obtener(48893), DR_Prod1(Cadenas.Obtener(37289))))
                        Dato2 = CStr(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(18114))), Cadenas.Obtener(12366), DR_Prod1(Cadenas.Obtener(18114))))
                        Dato3 = CStr(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(48818))), "", DR_Prod1(Cadenas.Obtener(48818))))
                        Dato4 = CStr(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(10127))), "", DR_Prod1(Cadenas.Obtener(10127))))
                        Dato5 = CStr(IIf(IsDBNull(DR_Prod1(Cadenas.Obtener(101872))), "", DR_Prod1(Cadenas.Obtener(101872))))
                    End If
                End If
            End If
            ' CodRazon comes from the first query but is replaced when the lowercased pTipo
            ' matches one of three values. Two of those values map to the same string from
            ' Cadenas.Obtener(66216).
            CodRazon = CStr(IIf(IsDBNull(DR(Cadenas.Obtener(48910))), "", DR(Cadenas.Obtener(48910))))
            If LCase(pTipo) = Cadenas.Obtener(37925) Then
                CodRazon = Cadenas.Obtener(48929)
            ElseIf LCase(pTipo) = Cadenas.Obtener(11540) Then
                CodRazon = Cadenas.Obtener(66216)
            ElseIf LCase(pTipo) = Cadenas.Obtener(10682) Then
                CodRazon = Cadenas.Obtener(66216)
            End If
            ' The code text is CodRazon followed by the internal number. For example, "X" and 125
            ' give "X125", which is passed with the voucher date to ArmaCodigoComprobante.
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(ArmaCodigoComprobante(AnchoCaracteres, CodRazon + CStr(Nro_Comprobante_Interno), Fecha_Comprobante), AnchoCaracteres, False, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(IIf(IsDBNull(DR(Cadenas.Obtener(29009))), "", DR(Cadenas.Obtener(29009))) & Letra_Comprobante), AnchoCaracteres, False, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            ' This line prints only when a positive sale point was found. The separator from
            ' 102673 and the number are added only when Numero_Comprobante is non-empty.
            If Punto_Venta_Comprobante.Length > 0 Then impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(CStr(Punto_Venta_Comprobante + Cadenas.Obtener(12931) & IIf(Numero_Comprobante.Length > 0, Cadenas.Obtener(102673) + Numero_Comprobante, "")), AnchoCaracteres, False, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
            If MostrarDatos Then
                Dim Linea1 As String = CStr(IIf(IsDBNull(DR(Cadenas.Obtener(49052))), "", DR(Cadenas.Obtener(49052))) & Dato1)
                If Linea1.Length > AnchoCaracteres Then Linea1 = Linea1.Substring(0, AnchoCaracteres)
                impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(Linea1, AnchoCaracteres, False, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
                Dim Linea2 As String = CStr(IIf(IsDBNull(DR(Cadenas.Obtener(49067))), "", DR(Cadenas.Obtener(49067))) & Dato2 & Cadenas.Obtener(49088) & IIf(IsDBNull(DR(Cadenas.Obtener(49095))), "", DR(Cadenas.Obtener(49095))) & Dato3)
                If Linea2.Length > AnchoCaracteres Then Linea2 = Linea2.Substring(0, AnchoCaracteres)
                impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(Linea2, AnchoCaracteres, False, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
                Dim Linea3 As String = CStr(IIf(IsDBNull(DR(Cadenas.Obtener(49126))), "", DR(Cadenas.Obtener(49126))) & Dato4)
                If Dato4.Length > 0 Then
                    Linea3 = AjustaTextoAncho(AnchoCaracteres, Linea3)
                    impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(Linea3, AnchoCaracteres, False, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
                End If
                Dim Linea4 As String = CStr(IIf(IsDBNull(DR(Cadenas.Obtener(49147))), "", DR(Cadenas.Obtener(49147))) & Dato5)
                If Dato5.Length > 0 Then
                    If Linea4.Length > AnchoCaracteres Then Linea4 = Linea4.Substring(0, AnchoCaracteres)
                    impresionPOS = impresionPOS + Cadenas.Obtener(66147) + TextoPOS(Linea4, AnchoCaracteres, False, HorizontalAlignment.Left) + Cadenas.Obtener(66188)
                End If
            End If
            DR.Close()
        End If
        ' The closing string is appended in every case, including when the first query returns no
        ' row.
        impresionPOS = impresionPOS + Cadenas.Obtener(66282)
        Return impresionPOS
    End Function
End Class
