' Builds the text of the debt-collection and gift receipts and sends it to a printer.
' GenerarResumenDeuda assembles a customer's debt summary: one line per sale with unsettled debt,
' the paid and total-debt lines, several text blocks from queries, and trailing blank lines.
' ImprimirTicketCobroDeuda joins header, details and debt totals into one string for
' AbrirCajonEImprimir_NET. ImprimirTicketRegalo either builds such a string as well or, in print
' mode 3, copies its arguments into the class fields and calls ImprimirTextoTicketRegaloPD, whose
' PrintPage handler draws from those fields, so they must be set before that call. All queries go
' through the shared conn field.
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Holds the sale number as text, converted from the Long passed to ImprimirTicketRegalo.
    ''' </summary>
    Dim numVentaImprimirTicketRegalo As String
    Dim impresoraImprimirTicketRegalo As String
    Dim numCaracteresImprimirTicketRegalo As Integer
    Dim conn As ConexionNet

    ''' <summary>
    ''' Decimal places for FormatNumber; GenerarResumenDeuda takes a parameter of the same name that
    ''' hides this field.
    ''' </summary>
    Dim Decimales As Integer
    ''' <summary>
    ''' Set from the company options each time ImprimirTicketCobroDeuda runs; kept unchanged if no
    ''' options row exists.
    ''' </summary>
    Dim empresaConFE As Boolean

    Dim Secuencia_Corte_Ticket_Regalo As String

    Dim listadoProductosTicketRegalo As List(Of String)

    ''' <summary>
    ''' Returns the summary as CRLF-separated lines sized to _numCaracteres; a negative _idcliente
    ''' skips the whole debt section.
    ''' </summary>
    Private Function GenerarResumenDeuda(ByVal _numCaracteres As Integer, ByVal _idcliente As Integer, ByVal Decimales As Integer,
                           Optional numSimulacion As String = "", Optional fechaCierreCaja As String = "") As String

        Dim Tickets As String = ""
        Dim dtr As DataTableReader
        Dim saldoAnterior As Double = 0


        Tickets = GenerarLinea(_numCaracteres) & vbCrLf

        Dim Tickets_4 As String
        Dim numLineasFinales As Integer

        If _idcliente > -1 Then

            Dim Tickets_Predentante As String
            Dim Tickets_ As String
            Tickets_Predentante = ""
            Tickets_ = ""
            Tickets_ = "SELECT  Cnd.NumVenta, sum(Cnd.Total) AS total, SUM(Cnd.Pagado) AS pagado FROM ClientesDeudas as Cnd WHERE Cnd.IdCliente = " & _idcliente & " AND Cnd.Estado = 0 GROUP BY Cnd.NumVenta"

            Dim dtr1 As DataTableReader
            Dim dtr2 As DataTableReader
            Dim TotalPredecessor As Double
            Dim PagadoPredecessor As Double

            dtr1 = conn.ConsultaBD_DataTableReader(Tickets_)
            Do While dtr1.Read
                TotalPredecessor = dtr1.Item("total")
                ' Truncates to two decimals; rounding to 6 places first absorbs binary error, e.g.
                ' 0.29 * 100 = 28.999999999999996 becomes 29, so 0.29 stays 0.29 instead of 0.28.
                TotalPredecessor = Math.Truncate(Math.Round(100 * TotalPredecessor, 6)) / 100
                PagadoPredecessor = dtr1.Item("pagado") - TotalPredecessor
                PagadoPredecessor = Math.Truncate(Math.Round(100 * PagadoPredecessor, 6)) / 100

                ' One summary line per sale that has debt rows with Estado 0, showing the sale
                ' number and its truncated total.
                Tickets_Predentante = Tickets_Predentante & CabeceraResumen(GeneraLineasCentrado() & "Ticket:" & dtr1.Item("Numventa") & "    Total: ", "", FormatNumber(TotalPredecessor, Decimales), _numCaracteres) & vbCrLf
            Loop
            dtr1.Close()
            Tickets = Tickets & Tickets_Predentante

            ' The unsettled debts are summed into a single row, so the Paid and total lines
            ' cover all of them.
            dtr2 = conn.ConsultaBD_DataTableReader("Select SUM(Total) AS Total, SUM(Pagado) AS Pagado from ClientesDeudas where Estado = 0 AND total <>  Pagado AND IdCliente = " & _idcliente & " HAVING COUNT(*) > 0")
            If dtr2.Read Then

                saldoAnterior = dtr2.Item("Total")

                ' SUM over only NULL values gives NULL, hence the check; a zero paid amount prints
                ' no line.
                If Not IsDBNull(dtr2.Item("Pagado")) Then
                    If dtr2.Item("Pagado") > 0 Then
                        Dim importePagado As String
                        Dim lineaPagado As String
                        importePagado = FormatNumber(dtr2.Item("Pagado"), Decimales)
                        lineaPagado = "Pagado: "
                        ' Pads the label so the amount ends at the right edge: with 40 columns and
                        ' "12.50", the label grows to 35 characters.
                        Do While lineaPagado.Length < _numCaracteres - importePagado.Length
                            lineaPagado = lineaPagado & " "
                        Loop
                        Tickets = Tickets & lineaPagado & importePagado & vbCrLf
                    End If
                End If
                Tickets = Tickets & GenerarCadenaCentrado(GenerarLinea(11), _numCaracteres) & vbCrLf

                Dim lineaDeuda As String
                lineaDeuda = FormatNumber(dtr2.Item("Total"), Decimales)
                ' The / yields a Double, so with 40 columns the amount is padded to 8 characters
                ' ("150.00" gets two spaces), the label makes it 20, and the loop below left-pads
                ' it to 40.
                Do While lineaDeuda.Length < _numCaracteres / 2 - "Deuda total:".Length
                    lineaDeuda = " " & lineaDeuda
                Loop
                lineaDeuda = "Deuda total:" & lineaDeuda
                Do While lineaDeuda.Length < _numCaracteres
                    lineaDeuda = " " & lineaDeuda
                Loop
                Tickets = Tickets & lineaDeuda & vbCrLf
            End If
            dtr2.Close()
        End If

        ' Each block like this one uses only the first row returned, runs its Texto_Linea through
        ' ProcesarTextoLinea, then QuitarLineasExcess, and appends a CRLF even when the text is
        ' empty.
        Tickets_4 = ""
        dtr = conn.ConsultaBD_DataTableReader("")
        If dtr.Read Then
            If Not IsDBNull(dtr.Item("Texto_Linea")) Then
                Tickets_4 = ProcesarTextoLinea(dtr.Item("Texto_Linea"), _idcliente, Decimales, False, False, False)
            End If
        End If
        Tickets_4 = QuitarLineasExcess(Tickets_4, _numCaracteres)
        Tickets = Tickets & Tickets_4 & vbCrLf

        Tickets_4 = ""
        dtr = conn.ConsultaBD_DataTableReader("")
        If dtr.Read Then
            If Not IsDBNull(dtr.Item("Texto_Linea")) Then
                Tickets_4 = ProcesarTextoLinea(dtr.Item("Texto_Linea"), _idcliente, Decimales, False, False, False)
            End If
        End If
        Tickets_4 = QuitarLineasExcess(Tickets_4, _numCaracteres)
        Tickets = Tickets & Tickets_4 & vbCrLf

        Tickets_4 = ""
        dtr = conn.ConsultaBD_DataTableReader("")
        If dtr.Read Then
            If Not IsDBNull(dtr.Item("Texto_Linea")) Then
                Tickets_4 = ProcesarTextoLinea(dtr.Item("Texto_Linea"), _idcliente, Decimales, False, False, False)
            End If
        End If
        Tickets_4 = QuitarLineasExcess(Tickets_4, _numCaracteres)
        Tickets = Tickets & Tickets_4 & vbCrLf

        Tickets_4 = ""
        dtr = conn.ConsultaBD_DataTableReader("")
        If dtr.Read Then
            If Not IsDBNull(dtr.Item("Texto_Linea")) Then
                Tickets_4 = ProcesarTextoLinea(dtr.Item("Texto_Linea"), _idcliente, Decimales, False, False, False)
            End If
        End If
        Tickets_4 = QuitarLineasExcess(Tickets_4, _numCaracteres)
        Tickets = Tickets & Tickets_4 & vbCrLf

        Tickets_4 = ""
        dtr = conn.ConsultaBD_DataTableReader("")
        If dtr.Read Then
            If Not IsDBNull(dtr.Item("Texto_Linea")) Then
                Tickets_4 = ProcesarTextoLinea(dtr.Item("Texto_Linea"), _idcliente, Decimales, False, False, False)
            End If
        End If
        Tickets_4 = QuitarLineasExcess(Tickets_4, _numCaracteres)
        Tickets = Tickets & Tickets_4 & vbCrLf

        Tickets_4 = ""
        ' Single quotes in the text arguments are doubled so they stay inside their literals;
        ' every returned row is appended, and unlike the earlier blocks the result is not passed
        ' through QuitarLineasExcess.
        dtr = conn.ConsultaBD_DataTableReader("Exec x_Cobro_Deudas '','" & Replace(numSimulacion, "'", "''") & "', " & _idcliente & ", '" & Replace(fechaCierreCaja, "'", "''") & "'")
        Do While dtr.Read
            If Not IsDBNull(dtr.Item("Texto_Linea")) Then
                Tickets_4 = Tickets_4 & ProcesarTextoLinea(dtr.Item("Texto_Linea"), _idcliente, Decimales, False, False, False)
            End If
        Loop
        Tickets = Tickets & Tickets_4 & vbCrLf

        ' Blank lines added at the end, as many as ObtenerNumeroLineasFinales returns.
        numLineasFinales = ObtenerNumeroLineasFinales()
        For i As Integer = 1 To numLineasFinales
            Tickets = Tickets & vbCrLf
        Next

        Return Tickets

    End Function

    Public Sub ImprimirTicketCobroDeuda(impresora As String, numCaracteres As Integer, numVenta As Long, deudainicial As String, deudapagada As String, pagadohoy As String, pendienteporpagar As String, secuenciaCorte As String, puerto As String)

        Dim dtr3 As DataTableReader
        dtr3 = conn.ConsultaBD_DataTableReader("SELECT * FROM TpvOpcionesEmpresa")
        If dtr3.Read Then
            ' A FE_CodTbai of -1 marks the company as without electronic invoicing; any other
            ' value sets the flag.
            empresaConFE = IIf(dtr3.Item("FE_CodTbai") = -1, False, True)

        End If
        dtr3.Close()

        Dim codBarras As Boolean = Principal.ComprSiEsCodBarras(conn)

        Dim cadenaImprimir As String = GenerarCabecera(numCaracteres, numVenta, Decimales, False, False) &
            GenerarDetallesTicket(numCaracteres, numVenta, Decimales, False, False) &
            GeneraTextoTotales_Cobro_Deuda(numCaracteres, numVenta, Decimales, deudainicial, deudapagada, pagadohoy, pendienteporpagar)

        ' When no barcode is printed, a final line feed ends the text; the flag also goes on to
        ' AbrirCajonEImprimir_NET.
        If codBarras = False Then
            cadenaImprimir = cadenaImprimir & vbLf
        End If

        ' With an empty printer name the text is still built but nothing is sent.
        If impresora.Length > 0 Then
            AbrirCajonEImprimir_NET(cadenaImprimir, impresora, secuenciaCorte, codBarras, numVenta, Nothing)
        End If
    End Sub


    Public Sub ImprimirTicketRegalo(impresora As String, numCaracteres As Integer, numVenta As Long, ListaProductosTicket As List(Of String), secuenciaCorte As String, puerto As String)

        Dim codBarras As Boolean = Principal.ComprSiEsCodBarras(conn)
        Dim ModoImpresion As Integer = ObtenerModoImpresion()

        ' The PrintPage handler gets no arguments of its own, so the values are copied into the
        ' fields first; the cut is sent afterwards only if a cut sequence was given.
        If ModoImpresion = 3 Then
            impresoraImprimirTicketRegalo = impresora
            numCaracteresImprimirTicketRegalo = numCaracteres
            numVentaImprimirTicketRegalo = numVenta
            listadoProductosTicketRegalo = ListaProductosTicket
            Secuencia_Corte_Ticket_Regalo = secuenciaCorte

            ImprimirTextoTicketRegaloPD()
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else
            Dim cadenaImprimir As String = GenerarCabeceraTicketRegalo(numCaracteres, numVenta, Decimales) & GenerarDetallesTicketRegalo(numCaracteres, ListaProductosTicket) & ObtenerCodigoBarras(numCaracteres)

            ' In this branch the flag is reset, so a line feed is always appended and False is
            ' passed on, whatever ComprSiEsCodBarras returned.
            codBarras = False
            If codBarras = False Then
                cadenaImprimir = cadenaImprimir & vbLf
            End If

            If impresora.Length > 0 Then
                AbrirCajonEImprimir_NET(cadenaImprimir, impresora, secuenciaCorte, codBarras, numVenta, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses only the fields set by ImprimirTicketRegalo; printer names containing "roll" in any
    ''' case print nothing here, and an empty name shows a message instead.
    ''' </summary>
    Sub ImprimirTextoTicketRegaloPD()

        If impresoraImprimirTicketRegalo.Length > 0 Then
            If LCase(impresoraImprimirTicketRegalo).Contains("roll") Then

            Else
                Dim prnDoc As New PrintDocument


                prnDoc.PrinterSettings.PrinterName = impresoraImprimirTicketRegalo
                ' StandardPrintController prints without showing the progress dialog.
                prnDoc.PrintController = New StandardPrintController
                Dim pkSize As New PaperSource
                pkSize.SourceName = "Pulabox Tray"
                pkSize.RawKind = 276
                prnDoc.DefaultPageSettings.PaperSource = pkSize

                ' The page itself is drawn by PrintDocument1_PrintPageVentas when Print raises
                ' PrintPage.
                AddHandler prnDoc.PrintPage, AddressOf Me.PrintDocument1_PrintPageVentas
                prnDoc.Print()
            End If
        Else
            MsgBox("No hay impresora definida", MsgBoxStyle.Information)
        End If
    End Sub

End Class
