' Builds a block of invoice header text, one row at a time, for a print width of Lineas
' characters. It first reads one settings row through the shared cBD connection, and each of eight
' columns becomes a wrapped row passed through Centrar. When factura is positive, a second query
' picks an expedient row by tipoDocumento and factura, and that row can supply the date and
' further fields. Label columns from the first row are then joined with those values into the
' number, expedient, series, point and type, vehicle and reference rows. A closing piece always
' ends the text.
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports Microsoft.Reporting.WinForms


Partial Public Class Imprimir_F

    ''' <summary>
    ''' Both queries go through this connection. It is used without a Nothing check, so it must be
    ''' assigned before cargarInformacionFactura runs.
    ''' </summary>
    Dim cBD As ConexionNet

    ''' <summary>
    ''' If the first query returns no row, nothing inside the If runs, and the result is only the
    ''' closing piece added at the end.
    ''' </summary>
    Private Function cargarInformacionFactura(ByVal Lineas As Integer, ByVal factura As Long, ByVal serie As Integer, ByVal tipoDocumento As String) As String
        Dim infoFactura As String = ""
        Dim dr As DataTableReader

        dr = cBD.ConsultaBD_DataTableReader(Textos(37830))
        If dr.Read Then
            ' This flag from the settings row goes to Centrar only for the eight header columns.
            ' Every later row passes False instead.
            Dim b As Boolean = dr(Textos(54261))

            infoFactura &= Textos(65982)

            ' Each null column is turned into an empty string before Centrar sees it. The first
            ' row opens with a different piece than the seven rows after it.
            infoFactura &= Textos(66063) & Centrar(IIf(IsDBNull(dr(Textos(47635))), "", dr(Textos(47635))), Lineas, b, HorizontalAlignment.Left) & Textos(66116)
            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(10127))), "", dr(Textos(10127))), Lineas, b, HorizontalAlignment.Left) & Textos(66188)
            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(18121))), "", dr(Textos(18121))), Lineas, b, HorizontalAlignment.Left) & Textos(66188)
            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(18140))), "", dr(Textos(18140))), Lineas, b, HorizontalAlignment.Left) & Textos(66188)

            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(66209))), "", dr(Textos(66209))), Lineas, b, HorizontalAlignment.Left) & Textos(66188)

            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(18177))), "", dr(Textos(18177))), Lineas, b, HorizontalAlignment.Left) & Textos(66188)
            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(13139))), "", dr(Textos(13139))), Lineas, b, HorizontalAlignment.Left) & Textos(66188)
            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(13156))), "", dr(Textos(13156))), Lineas, b, HorizontalAlignment.Left) & Textos(66188)

            infoFactura &= Textos(49211)


            Dim SDatos As String
            ' The default date is the current time, formatted with the same pattern as the
            ' expedient date. So the printed date falls back to now when factura is zero or no
            ' expedient row is found.
            SDatos = Format(Now, Textos(48701))


            Dim Expediente As String = Textos(47688)
            Dim SerieDocumento As String = Textos(47715)
            Dim Punto As String = Textos(47758)
            Dim Tipo As String = Textos(47779)
            Dim Vehiculo As String = Textos(47798)
            Dim Referencia As String = Textos(47873)
            Dim TotalExpediente As Boolean = False
            If factura > 0 Then
                ' tipoDocumento is spliced into the query text eight times and factura is appended
                ' at the end, so both values become part of the SQL itself.
                Dim sqlExp As String = Textos(21121) & tipoDocumento & Textos(24683) & tipoDocumento & Textos(22053) & tipoDocumento & Textos(47926) & tipoDocumento & Textos(47961) & tipoDocumento & Textos(48515) & tipoDocumento & Textos(48562) & tipoDocumento & Textos(48641) & tipoDocumento & Textos(48684) & factura
                Dim drExp As DataTableReader = cBD.ConsultaBD_DataTableReader(sqlExp)
                If drExp.Read Then
                    SDatos = Format(IIf(IsDBNull(drExp(Textos(10909))), "", drExp(Textos(10909))), Textos(48701))
                    ' The expedient column is used only when the count column is positive.
                    ' Otherwise a fixed text from Textos is shown.
                    Expediente = IIf(drExp(Textos(22477)) > 0, drExp(Textos(48718)), Textos(48741))
                    ' A positive value here sets TotalExpediente, which turns on the extra rows
                    ' further down. Null fields become empty strings, except the series, which
                    ' gets a fixed fallback text.
                    If drExp(Textos(10920)) > 0 Then
                        TotalExpediente = True
                        SerieDocumento = IIf(IsDBNull(drExp(Textos(37289))), Textos(48893), drExp(Textos(37289)))
                        Punto = IIf(IsDBNull(drExp(Textos(18114))), "", drExp(Textos(18114)))
                        Tipo = IIf(IsDBNull(drExp(Textos(48818))), "", drExp(Textos(48818)))
                        Vehiculo = IIf(IsDBNull(drExp(Textos(48835))), "", drExp(Textos(48835)))
                        Referencia = IIf(IsDBNull(drExp(Textos(48864))), "", drExp(Textos(48864)))
                    End If
                End If
            End If


            Dim Numero As String = IIf(IsDBNull(dr(Textos(48910))), "", dr(Textos(48910)))
            If LCase(tipoDocumento) = Textos(37925) Then
                Numero = Textos(48929)
            ElseIf LCase(tipoDocumento) = Textos(11540) Then
                Numero = Textos(48946)
            ElseIf LCase(tipoDocumento) = Textos(10682) Then
                Numero = Textos(66216)
            End If

            Numero = Textos(66229)

            Dim Precio As String = Textos(56355)

            ' The left part is Numero, factura and a suffix, and the right part is Precio and the
            ' date. Centrar_Izquierda fits the two parts into Lineas characters.
            infoFactura &= Textos(66147) & Centrar(Centrar_Izquierda(Lineas, Numero & factura & Textos(66262), Precio & SDatos), Lineas, False, HorizontalAlignment.Left) & Textos(66188)
            infoFactura &= Textos(66147) & Centrar(IIf(IsDBNull(dr(Textos(29009))), "", dr(Textos(29009))) & Expediente, Lineas, False, HorizontalAlignment.Left) & Textos(66188)
            If TotalExpediente Then
                Dim Sfila As String = IIf(IsDBNull(dr(Textos(49052))), "", dr(Textos(49052))) & SerieDocumento
                ' Long rows are cut to the print width. For example, with Lineas at 40, a
                ' 46-character label plus series keeps only its first 40 characters.
                If Sfila.Length > Lineas Then
                    Sfila = Sfila.Substring(0, Lineas)
                End If
                infoFactura &= Textos(66147) & Centrar(Sfila, Lineas, False, HorizontalAlignment.Left) & Textos(66188)
                Dim SfilaP As String = IIf(IsDBNull(dr(Textos(49067))), "", dr(Textos(49067))) & Punto & Textos(66271) & IIf(IsDBNull(dr(Textos(49095))), "", dr(Textos(49095))) & Tipo
                If SfilaP.Length > Lineas Then
                    SfilaP = SfilaP.Substring(0, Lineas)
                End If
                infoFactura &= Textos(66147) & Centrar(SfilaP, Lineas, False, HorizontalAlignment.Left) & Textos(66188)
                Dim SfilaT As String = IIf(IsDBNull(dr(Textos(49126))), "", dr(Textos(49126))) & Vehiculo
                ' The vehicle row is written only when Vehiculo is not empty. It goes through
                ' Justificar instead of being cut to length.
                If Vehiculo.Length > 0 Then
                    SfilaT = Justificar(Lineas, SfilaT)
                    infoFactura &= Textos(66147) & Centrar(SfilaT, Lineas, False, HorizontalAlignment.Left) & Textos(66188)
                End If

                Dim SfilaR As String = IIf(IsDBNull(dr(Textos(49147))), "", dr(Textos(49147))) & Referencia
                ' The reference row is written only when there is a reference, and it is cut to
                ' Lineas like the series row.
                If Referencia.Length > 0 Then
                    If SfilaR.Length > Lineas Then
                        SfilaR = SfilaR.Substring(0, Lineas)
                    End If
                    infoFactura &= Textos(66147) & Centrar(SfilaR, Lineas, False, HorizontalAlignment.Left) & Textos(66188)

                End If

            End If
            ' The reader is closed only after all label columns used by the rows above have been
            ' read from it.
            dr.Close()
        End If


        ' The closing piece is added whether or not the settings row existed.
        infoFactura &= Textos(66282)
        Return infoFactura
    End Function


End Class
