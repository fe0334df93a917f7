' Builds the printable text of a summary ticket as one string laid out for a line width of tam.
' GenerarNotaVentaResumen starts from EncabezadoTicket and reads one totals row for the cash
' account through the shared miConexionBD connection, then right-aligns the amounts found in it.
' It then adds folio and date lines through NombreEmpTicket, five single-row texts and one
' multi-row text, each formatted by FormatearDetalleTicket. It ends with as many trailing
' separators as LineasFinTicket reports, and miConexionBD must be assigned before any call.
Partial Public Class ImprimirVF_R
    ''' <summary>
    ''' Every query in this class part goes through this connection; if it is Nothing, the first
    ''' ConsultaBD_DataTableReader call throws NullReferenceException.
    ''' </summary>
    Dim miConexionBD As ConexionNet

#Region "Generación Ticket Resumen"

    Private Function GenerarNotaVentaResumen(tam As Integer, cta_caja As Integer, lngnumDecimales As Integer, cadnum_punto_venta As String, cadcod_cliente As String, cadsec_folio As String, cadfecha As String) As String
        Dim fila As String = ""
        Dim faltante As String
        Dim lnea_imprimir2 As String
        Dim ireader As System.Data.DataTableReader
        Dim subtotal As Double = 0
        fila = EncabezadoTicket(tam) + A.ObtenerValorMC(50067)
        Dim cadidt_factura As String = A.ObtenerValorMC(59908)
        Dim oDATOCLNETE As String = A.ObtenerValorMC(59941) + cadidt_factura + A.ObtenerValorMC(36289) + CStr(cta_caja)
        ' The query text is built by concatenating lookup values with cta_caja, so the totals come
        ' from the row selected for that cash account; if no row is read, every amount line is
        ' skipped and only the header precedes the folio section.
        ireader = miConexionBD.ConsultaBD_DataTableReader(oDATOCLNETE)

        If ireader.Read() Then

            subtotal = ireader.Item(A.ObtenerValorMC(10968))

            ' Each optional amount prints only when its column is non-null and positive, so zero
            ' or negative values leave no line on the ticket.
            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(61697))) Then
                If ireader.Item(A.ObtenerValorMC(61697)) > 0 Then
                    lnea_imprimir2 = FormatNumber(ireader.Item(A.ObtenerValorMC(61697)), lngnumDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    faltante = A.ObtenerValorMC(61712)
                    ' The label grows one pad value per pass until label plus amount reach tam,
                    ' which right-aligns the amount: with tam 40, a one-character pad and
                    ' "125.50", the label is padded to 34. If the label is already longer, no
                    ' padding is added and the line exceeds tam.
                    Do While faltante.Length < tam - lnea_imprimir2.Length
                        faltante = faltante + A.ObtenerValorMC(12931)
                    Loop
                    fila = fila + faltante + lnea_imprimir2 + A.ObtenerValorMC(50067)
                End If
            End If

            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(14081))) Then
                If ireader.Item(A.ObtenerValorMC(14081)) > 0 Then
                    lnea_imprimir2 = FormatNumber(ireader.Item(A.ObtenerValorMC(14081)), lngnumDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    faltante = A.ObtenerValorMC(60064)
                    Do While faltante.Length < tam - lnea_imprimir2.Length
                        faltante = faltante + A.ObtenerValorMC(12931)
                    Loop
                    fila = fila + faltante + lnea_imprimir2 + A.ObtenerValorMC(50067)
                End If
            End If

            ' This column is printed without a null check, so a DBNull here makes FormatNumber
            ' throw.
            lnea_imprimir2 = FormatNumber(ireader.Item(A.ObtenerValorMC(10968)), lngnumDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            ' tam / 2 is floating-point division; the amount is left-padded until it plus the
            ' label fills half the width, then the whole line is left-padded to tam, so label and
            ' amount sit in the right half. For example, tam 40 with a 7-character label puts a
            ' 13-character amount after the label at columns 21–40.
            While lnea_imprimir2.Length < tam / 2 - A.ObtenerValorMC(60089).Length
                lnea_imprimir2 = A.ObtenerValorMC(12931) + lnea_imprimir2
            End While
            lnea_imprimir2 = A.ObtenerValorMC(60089) + lnea_imprimir2
            While lnea_imprimir2.Length < tam
                lnea_imprimir2 = A.ObtenerValorMC(12931) + lnea_imprimir2
            End While

            fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)

            ' Only when this column equals 3 are two more amount lines added, using the same
            ' right-half layout as the total line.
            If ireader.Item(A.ObtenerValorMC(61733)) = 3 Then
                Dim valor_efectivo As String = FormatNumber(ireader.Item(A.ObtenerValorMC(61742)), lngnumDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                While valor_efectivo.Length < tam / 2 - A.ObtenerValorMC(61759).Length
                    valor_efectivo = A.ObtenerValorMC(12931) + valor_efectivo
                End While
                valor_efectivo = A.ObtenerValorMC(61759) + valor_efectivo
                While valor_efectivo.Length < tam
                    valor_efectivo = A.ObtenerValorMC(12931) + valor_efectivo
                End While
                fila = fila + valor_efectivo + A.ObtenerValorMC(50067)


                Dim valor_cambio As String = FormatNumber(ireader.Item(A.ObtenerValorMC(61778)), lngnumDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                While valor_cambio.Length < tam / 2 - A.ObtenerValorMC(61793).Length
                    valor_cambio = A.ObtenerValorMC(12931) + valor_cambio
                End While
                valor_cambio = A.ObtenerValorMC(61793) + valor_cambio
                While valor_cambio.Length < tam
                    valor_cambio = A.ObtenerValorMC(12931) + valor_cambio
                End While
                fila = fila + valor_cambio + A.ObtenerValorMC(50067)
            End If

        End If

        ' An extra separator after the amounts section is written whether or not the totals row
        ' existed.
        fila = fila + A.ObtenerValorMC(50067)

        lnea_imprimir2 = NombreEmpTicket(A.ObtenerValorMC(61810) + cadsec_folio, tam)
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)
        lnea_imprimir2 = NombreEmpTicket(A.ObtenerValorMC(61833) + cadfecha, tam)
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)

        lnea_imprimir2 = ""
        ' Each of these five lookups uses only the first row; when there is no row or the column
        ' is null, an empty string still goes through NombreEmpTicket, so every lookup always
        ' contributes one line.
        ireader = miConexionBD.ConsultaBD_DataTableReader(A.ObtenerValorMC(60343))
        If ireader.Read() Then
            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(55819))) Then
                lnea_imprimir2 = FormatearDetalleTicket(ireader.Item(A.ObtenerValorMC(55819)), cta_caja, lngnumDecimales, False, False, False, False)
            End If
        End If
        lnea_imprimir2 = NombreEmpTicket(lnea_imprimir2, tam)
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)

        lnea_imprimir2 = ""
        ireader = miConexionBD.ConsultaBD_DataTableReader(A.ObtenerValorMC(60440))
        If ireader.Read() Then
            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(55819))) Then
                lnea_imprimir2 = FormatearDetalleTicket(ireader.Item(A.ObtenerValorMC(55819)), cta_caja, lngnumDecimales, False, False, False, False)
            End If
        End If
        lnea_imprimir2 = NombreEmpTicket(lnea_imprimir2, tam)
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)

        lnea_imprimir2 = ""
        ireader = miConexionBD.ConsultaBD_DataTableReader(A.ObtenerValorMC(60537))
        If ireader.Read() Then
            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(55819))) Then
                lnea_imprimir2 = FormatearDetalleTicket(ireader.Item(A.ObtenerValorMC(55819)), cta_caja, lngnumDecimales, False, False, False, False)
            End If
        End If
        lnea_imprimir2 = NombreEmpTicket(lnea_imprimir2, tam)
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)

        lnea_imprimir2 = ""
        ireader = miConexionBD.ConsultaBD_DataTableReader(A.ObtenerValorMC(60634))
        If ireader.Read() Then
            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(55819))) Then
                lnea_imprimir2 = FormatearDetalleTicket(ireader.Item(A.ObtenerValorMC(55819)), cta_caja, lngnumDecimales, False, False, False, False)
            End If
        End If
        lnea_imprimir2 = NombreEmpTicket(lnea_imprimir2, tam)
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)

        lnea_imprimir2 = ""
        ireader = miConexionBD.ConsultaBD_DataTableReader(A.ObtenerValorMC(60731))
        If ireader.Read() Then
            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(55819))) Then
                lnea_imprimir2 = FormatearDetalleTicket(ireader.Item(A.ObtenerValorMC(55819)), cta_caja, lngnumDecimales, False, False, False, False)
            End If
        End If
        lnea_imprimir2 = NombreEmpTicket(lnea_imprimir2, tam)
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)

        lnea_imprimir2 = ""
        ' Unlike the previous lookups, every row is read and its formatted text concatenated, and
        ' the result is appended without NombreEmpTicket.
        ireader = miConexionBD.ConsultaBD_DataTableReader(A.ObtenerValorMC(61276))
        While ireader.Read()
            If Not IsDBNull(ireader.Item(A.ObtenerValorMC(55819))) Then
                lnea_imprimir2 = lnea_imprimir2 + FormatearDetalleTicket(ireader.Item(A.ObtenerValorMC(55819)), cta_caja, lngnumDecimales, False, False, False, False)
            End If
        End While
        fila = fila + lnea_imprimir2 + A.ObtenerValorMC(50067)
        ' A count of zero or less adds no trailing separators, since the For loop body does not
        ' run.
        Dim cant_lin_fin As Integer = LineasFinTicket()
        For i As Integer = 1 To cant_lin_fin
            fila = fila + A.ObtenerValorMC(50067)
        Next

        Return fila
    End Function


#End Region

End Class
