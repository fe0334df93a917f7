' Prints wardrobe entry tickets and custody receipts to a ticket printer by one of two routes
' chosen at run time. ImpresionRopero and ImpresionResguardo read the print mode and a design
' flag. Mode 1 builds a text string with brace tokens and sends it raw; any other mode copies the
' arguments into class fields and prints through a PrintDocument whose PrintPage handler reads
' those fields back. The fields must be set before Print is called, and the cut sequence, when
' configured, is sent after either route.
Imports System.Drawing.Printing

Partial Public Class Imprimir_R

#Region "Declaraciones Globales"
    ''' <summary>
    ''' Item text kept for the custody receipt; it is assigned only by ImpresionResguardo, before
    ''' ImprimirResguardo runs.
    ''' </summary>
    Dim ConceptoPrendas As String
    ''' <summary>
    ''' Concept line shown on the drawn tickets. The public entry points set it before Print because
    ''' the PrintPage handlers take no arguments of their own.
    ''' </summary>
    Dim ConceptoOperacionTXT As String
    ''' <summary>
    ''' Ticket width in characters, passed to GenerarCaracteres for the separator lines. The
    ''' handlers change this field in place: one less for Courier New, three less for any other
    ''' font.
    ''' </summary>
    Dim numCaracteresTicket As Integer
    ''' <summary>
    ''' Connection queried by every handler and by EstablecerLineaticketRopero to get the local
    ''' code, so it has to be assigned before any of them runs.
    ''' </summary>
    Dim ClsConexionNet As ConexionNet
    ''' <summary>
    ''' Font family name, reloaded from configuration at the start of each page. It is also compared
    ''' with "Courier New" to choose the width adjustment.
    ''' </summary>
    Dim sFuente As String
    ''' <summary>
    ''' Point size for headings and separators, which works out to 16 here (160 / 10).
    ''' </summary>
    Dim fontSize As Single
    ''' <summary>
    ''' Point size for body lines: the configured spacing value divided by 10. The same value also
    ''' selects the vertical step intEsp.
    ''' </summary>
    Dim EspacioEntreLineas As Single
#End Region


#Region "Ropero"

    ''' <summary>
    ''' Prints the entry ticket through PrintDocument to NombreImpresora, which the caller must set.
    ''' An empty name shows a message and prints nothing; a name containing "scam" in any letter
    ''' case is skipped without a message. Print raises PrintPage synchronously, so
    ''' ImprimirEntradaPD_R draws before Dispose runs in the Finally block.
    ''' </summary>
    Public Sub ImprimirEntradaPD()
        If NombreImpresora.Length > 0 Then
            If Not LCase(NombreImpresora).Contains("scam") Then
                Dim pd As New PrintDocument()
                ' Configuramos la impresora que queremos utilizar. Debe estar registrada en el sistema.
                pd.PrinterSettings.PrinterName = NombreImpresora
                ' No queremos ver ningún cuadro de dialogo, simplemente que imprima.
                pd.PrintController = New StandardPrintController
                ' Custom paper source named "ticket", set as the default so every page of this
                ' document requests that source.
                Dim fuente As PaperSource = New PaperSource()
                fuente.SourceName = "ticket"
                fuente.RawKind = 276
                pd.DefaultPageSettings.PaperSource = fuente
                AddHandler pd.PrintPage, New PrintPageEventHandler(AddressOf ImprimirEntradaPD_R)

                Try
                    pd.Print()
                Finally
                    pd.Dispose()
                End Try
            End If
        Else
            MsgBox("Se necesita obtener el nombre de la impresora, revise su configuración.", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Draws the entry ticket on one page; HasMorePages is never set, so the document ends after
    ''' this call. Lines are stacked downward from y = 0 at x = 0, and y is advanced before each
    ''' DrawString.
    ''' </summary>
    Private Sub ImprimirEntradaPD_R(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        sFuente = ObtenerNombreFuente()
        fontSize = 160
        ' 160 / 10 gives a 16-point heading font.
        fontSize = fontSize / 10
        fontSize = Convert.ToSingle(fontSize)

        EspacioEntreLineas = Convert.ToSingle(ObtenerEspaciadoEntreLineas())

        ' The configured spacing is in tenths: a stored 85 gives 8.5 points for fuente8.
        EspacioEntreLineas = EspacioEntreLineas / 10
        EspacioEntreLineas = Convert.ToSingle(EspacioEntreLineas)

        Dim x As Single = 0
        Dim y As Single = 0

        Dim fuente As Font = New System.Drawing.Font(sFuente, fontSize)
        Dim fuente8 As Font = New System.Drawing.Font(sFuente, EspacioEntreLineas)
        Dim fuenteN As Font = New System.Drawing.Font(sFuente, fontSize, FontStyle.Bold)
        Dim fuente8N As Font = New System.Drawing.Font(sFuente, EspacioEntreLineas, FontStyle.Bold)

        Dim formato As StringFormat = New StringFormat()
        formato.Alignment = StringAlignment.Center

        'Iniciamos la impresión de la orden
        'Espacio Entre Lineas
        Dim intEsp As Integer = 10
        ' Map the body size to a vertical step. 8.5 falls in (8, 9] and gives intEsp = 14;
        ' anything above 9 gives 15, and 7 or less gives 10.
        If EspacioEntreLineas <= 7 Then
            intEsp = 10
        ElseIf (EspacioEntreLineas > 7 And EspacioEntreLineas <= 8) Then
            intEsp = 12
        ElseIf (EspacioEntreLineas > 8 And EspacioEntreLineas <= 9) Then
            intEsp = 14
        ElseIf (EspacioEntreLineas > 9) Then
            intEsp = 15
        End If

        ' Width adjustment for the font: with numCaracteresTicket = 40, Courier New leaves 39
        ' separator characters and any other font leaves 37. The field itself is changed, so the
        ' caller sets it again before each print.
        If sFuente = "Courier New" Then
            numCaracteresTicket = numCaracteresTicket - 1
        Else
            numCaracteresTicket = numCaracteresTicket - 3
        End If

        Dim texto As String = ""
        Dim texto1 As String = ""
        Dim cdLocalCoci As DataTableReader = Nothing
        Dim LocalCOCI = ""
        ' Reads the local code from configuration. With no row it stays "", and a DBNull value
        ' also becomes "".
        cdLocalCoci = ClsConexionNet.ConsultaBD_DataTableReader(SQLObtenerCodigoLocalCOCI)
        If cdLocalCoci.Read() Then LocalCOCI = IIf(IsDBNull(cdLocalCoci("ValorConfiguracion")), "", cdLocalCoci("ValorConfiguracion"))

        texto = ConceptoOperacionTXT
        ' Heading lines advance by fontSize plus intEsp; with spacing 8.5 that is 16 + 14 = 30
        ' units.
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        texto = GenerarCaracteres(numCaracteresTicket)
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        texto = AlinearTexto(LocalCOCI)
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        ' Two extra steps of blank space between the header block and the body.
        y = y + intEsp
        y = y + intEsp

        '----------------------------------------------------------ENTRADA Y SALIDA PRENDAS-----------------------------------------------------------------------
        texto = "Fecha: " + Date.Now.ToShortDateString() + " " + Date.Now.ToShortTimeString()
        y = y + intEsp
        e.Graphics.DrawString(texto, fuente8, Brushes.Black, x, y)

        ' The step is added twice, so the concept line sits 2 × intEsp below the date line.
        y = y + intEsp
        texto = "Concepto: " + ConceptoOperacionTXT
        y = y + intEsp
        e.Graphics.DrawString(texto, fuente8, Brushes.Black, x, y)

        texto = "Entrada Prendas:"
        y = y + intEsp
        e.Graphics.DrawString(texto, fuente8, Brushes.Black, x, y)

        texto = GenerarCaracteres(numCaracteresTicket)
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        ' When a cut sequence is configured, five more intEsp steps are drawn below the last
        ' separator, and the fifth holds "FIN PRUEBA IMPRESION". With an empty sequence the ticket
        ' ends at the separator.
        If secuenciaCorte.Length > 0 Then
            For i As Integer = 1 To 5
                y = y + intEsp
                If i = 5 Then
                    texto = "FIN PRUEBA IMPRESION"
                Else
                    texto = vbCrLf
                End If
                e.Graphics.DrawString(texto, fuente8, Brushes.Yellow, x, y)
            Next
        End If

        '----------------------------------------------------------FIN ENTRADA SALIDA PRENDAS-----------------------------------------------------------------------

        x = 0
        ' The fonts and the format object are created for each page and released here once drawing
        ' ends.
        fuente.Dispose()
        fuente8.Dispose()
        fuenteN.Dispose()
        fuente8N.Dispose()
        formato.Dispose()
    End Sub

    ''' <summary>
    ''' Entry point for the wardrobe ticket. When the design flag is true, neither route runs and
    ''' nothing is printed. secuenciaCorte is refreshed first, so both the drawn handler and the cut
    ''' below see the current value.
    ''' </summary>
    Public Sub ImpresionRopero(ByVal numCaracteres As Integer, ByVal impticket As String, ByVal Concepto As String)
        Dim Impresora As Integer = ObtenerModoImpresion(impticket)
        Dim iDisenoEcuador As Boolean = ObtenerDiseñoEcuador()
        secuenciaCorte = obtenerSecuenciaCorte(2)
        If iDisenoEcuador = False Then
            ' Mode 1 writes the tagged string straight to the printer; any other mode draws
            ' through PrintDocument.
            If Impresora = 1 Then
                Dim se As String = EstablecerLineaticketRopero(numCaracteres, impticket, Concepto)
                se &= vbCrLf
                RawPrinterHelper.SendStringToPrinter(impticket, se)
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, secuenciaCorte, "")
                End If
            Else
                ' Order matters: these fields must hold the new values before ImprimirTicketRopero
                ' starts, because its handler reads them during Print.
                ConceptoOperacionTXT = Concepto
                NombreImpresora = impticket
                numCaracteresTicket = numCaracteres
                ImprimirTicketRopero()
                ' The cut is requested only after Print has returned, so it follows the drawn
                ' ticket.
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, secuenciaCorte, "")
                End If
            End If
        Else

        End If

    End Sub

    ''' <summary>
    ''' Same printer checks and paper set-up as ImprimirEntradaPD, but the page is drawn by
    ''' ImprimirTicketRopero_R.
    ''' </summary>
    Private Sub ImprimirTicketRopero()
        If NombreImpresora.Length > 0 Then
            If Not LCase(NombreImpresora).Contains("scam") Then
                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = NombreImpresora
                pd.PrintController = New StandardPrintController
                Dim fuente As PaperSource = New PaperSource
                fuente.SourceName = "ticket"
                fuente.RawKind = 276
                pd.DefaultPageSettings.PaperSource = fuente
                AddHandler pd.PrintPage, New PrintPageEventHandler(AddressOf ImprimirTicketRopero_R)

                pd.Print()
                pd.Dispose()
            End If
        Else
            MsgBox("Se necesita obtener el nombre de la impresora, revise su configuración.", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Draws the custody-by-account ticket with the same sizing, spacing and width rules as
    ''' ImprimirEntradaPD_R. It differs in its fixed heading and in an extra "Prendas: " label line
    ''' placed before the concept.
    ''' </summary>
    Private Sub ImprimirTicketRopero_R(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        sFuente = ObtenerNombreFuente()
        fontSize = 160
        fontSize = fontSize / 10
        fontSize = Convert.ToSingle(fontSize)

        EspacioEntreLineas = Convert.ToSingle(ObtenerEspaciadoEntreLineas())

        EspacioEntreLineas = EspacioEntreLineas / 10
        EspacioEntreLineas = Convert.ToSingle(EspacioEntreLineas)

        Dim x As Single = 0
        Dim y As Single = 0

        Dim fuente As Font = New System.Drawing.Font(sFuente, fontSize)
        Dim fuente8 As Font = New System.Drawing.Font(sFuente, EspacioEntreLineas)
        Dim fuenteN As Font = New System.Drawing.Font(sFuente, fontSize, FontStyle.Bold)
        Dim fuente8N As Font = New System.Drawing.Font(sFuente, EspacioEntreLineas, FontStyle.Bold)

        Dim formato As StringFormat = New StringFormat()
        formato.Alignment = StringAlignment.Center

        'Iniciamos la impresión de la orden
        'Espacio Entre Lineas
        Dim intEsp As Integer = 10
        If EspacioEntreLineas <= 7 Then
            intEsp = 10
        ElseIf (EspacioEntreLineas > 7 And EspacioEntreLineas <= 8) Then
            intEsp = 12
        ElseIf (EspacioEntreLineas > 8 And EspacioEntreLineas <= 9) Then
            intEsp = 14
        ElseIf (EspacioEntreLineas > 9) Then
            intEsp = 15
        End If

        If sFuente = "Courier New" Then
            numCaracteresTicket = numCaracteresTicket - 1
        Else
            numCaracteresTicket = numCaracteresTicket - 3
        End If

        Dim texto As String = ""
        Dim texto1 As String = ""
        Dim cdLocalCoci As DataTableReader = Nothing
        Dim LocalCOCI = ""
        cdLocalCoci = ClsConexionNet.ConsultaBD_DataTableReader(SQLObtenerCodigoLocalCOCI)
        If cdLocalCoci.Read() Then LocalCOCI = IIf(IsDBNull(cdLocalCoci("ValorConfiguracion")), "", cdLocalCoci("ValorConfiguracion"))

        texto = "RESGUARDO POR CUENTA"
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        texto = GenerarCaracteres(numCaracteresTicket)
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        texto = AlinearTexto(LocalCOCI)
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        y = y + intEsp
        y = y + intEsp

        '----------------------------------------------------------ENTRADA Y SALIDA PRENDAS-----------------------------------------------------------------------
        texto = "Fecha: " + Date.Now.ToShortDateString() + " " + Date.Now.ToShortTimeString()
        y = y + intEsp
        e.Graphics.DrawString(texto, fuente8, Brushes.Black, x, y)

        y = y + intEsp
        ' Label line only; the concept line and the entry line each follow one intEsp step further
        ' down.
        texto = "Prendas: "
        y = y + intEsp
        e.Graphics.DrawString(texto, fuente8, Brushes.Black, x, y)

        texto = "Concepto: " + ConceptoOperacionTXT
        y = y + intEsp
        e.Graphics.DrawString(texto, fuente8, Brushes.Black, x, y)

        texto = "Entrada Prendas:"
        y = y + intEsp
        e.Graphics.DrawString(texto, fuente8, Brushes.Black, x, y)

        texto = GenerarCaracteres(numCaracteresTicket)
        y = y + fontSize + intEsp
        e.Graphics.DrawString(texto, fuenteN, Brushes.Black, x, y)

        ' Same trailing block as the entry ticket, drawn only when a cut sequence exists.
        If secuenciaCorte.Length > 0 Then
            For i As Integer = 1 To 5
                y = y + intEsp
                If i = 5 Then
                    texto = "FIN PRUEBA IMPRESION"
                Else
                    texto = vbCrLf
                End If
                e.Graphics.DrawString(texto, fuente8, Brushes.Yellow, x, y)
            Next
        End If

        '----------------------------------------------------------FIN ENTRADA SALIDA PRENDAS-----------------------------------------------------------------------

        x = 0
        fuente.Dispose()
        fuente8.Dispose()
        fuenteN.Dispose()
        fuente8N.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the raw-mode ticket as one string. Brace tokens are embedded as plain text and go to
    ''' the printer unchanged. The separators use the full numCaracteres width, not the reduced
    ''' width used by the drawn handlers. The string runs: header tokens, separator, local code,
    ''' date, concept, entry label, closing separator and two line breaks.
    ''' </summary>
    Private Function EstablecerLineaticketRopero(ByVal numCaracteres As Integer, ByVal impticket As String, ByVal Concepto As String) As String
        Dim Linea As String = ""
        Dim Descripcion As String = ""
        Dim LocalCOCI = ""
        Dim cdLocalCoci As DataTableReader = Nothing

        ' Same configuration lookup as the handlers; a missing row or a null value leaves the
        ' local code blank.
        cdLocalCoci = ClsConexionNet.ConsultaBD_DataTableReader(SQLObtenerCodigoLocalCOCI)
        If cdLocalCoci.Read() Then LocalCOCI = IIf(IsDBNull(cdLocalCoci("ValorConfiguracion")), "", cdLocalCoci("ValorConfiguracion"))

        Linea = "{f e}{f h}{f v}{f so}{f s}{f f2 6}{f b}"
        Linea = Linea + GenerarCaracteres(numCaracteres) + "{f f1 6}"
        ' Unlike the drawn tickets, the local code is aligned with the overload that takes the
        ' width and HorizontalAlignment.Left.
        Linea = Linea + AlinearTexto(LocalCOCI, numCaracteres, False, HorizontalAlignment.Left) + "{f f1 6}"
        Linea = Linea + vbCrLf
        Linea = Linea + vbCrLf
        Linea = Linea + "Fecha: " + Date.Now.ToShortDateString() + " " + Date.Now.ToShortTimeString() + "{f f1 6}"
        Linea = Linea + vbCrLf
        Linea = Linea + "{f e}"
        Linea = Linea + vbCrLf
        Linea = Linea + "Concepto: " + Concepto + "{f f1 6}"
        Linea = Linea + "{f e}Entrada Prendas: {f f1 6}"
        Linea = Linea + GenerarCaracteres(numCaracteres) + "{f f1 6}"
        Linea = Linea + vbCrLf
        Linea = Linea + vbCrLf
        Return Linea
    End Function

#End Region

#Region "Resguardo Ropero"

    ''' <summary>
    ''' Entry point for the custody receipt, following ImpresionRopero: same mode and design-flag
    ''' checks and same cut handling. prendas is stored in ConceptoPrendas for the drawn route and
    ''' passed directly to EstablecerTicketResguardoRopero for the raw route.
    ''' </summary>
    Public Sub ImpresionResguardo(ByVal numCaracteres As Integer, ByVal impticket As String, ByVal Concepto As String, ByVal prendas As String)
        Dim Impresora As Integer = ObtenerModoImpresion(impticket)
        Dim iDisenoEcuador As Boolean = ObtenerDiseñoEcuador()
        secuenciaCorte = obtenerSecuenciaCorte(2)
        If iDisenoEcuador = False Then
            If Impresora = 1 Then
                Dim se As String = EstablecerTicketResguardoRopero(numCaracteres, impticket, Concepto, prendas)
                se &= vbCrLf
                RawPrinterHelper.SendStringToPrinter(impticket, se)
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, secuenciaCorte, "")
                End If
            Else
                ' These fields are set before ImprimirResguardo so that its PrintPage handler can
                ' read them.
                ConceptoPrendas = prendas
                ConceptoOperacionTXT = Concepto
                NombreImpresora = impticket
                numCaracteresTicket = numCaracteres
                ImprimirResguardo()
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, secuenciaCorte, "")
                End If
            End If
        Else

        End If

    End Sub

    ''' <summary>
    ''' PrintDocument set-up is the same as in ImprimirTicketRopero, with
    ''' ImpresionTicketResguardoRopero drawing the page.
    ''' </summary>
    Private Sub ImprimirResguardo()
        If NombreImpresora.Length > 0 Then
            If Not LCase(NombreImpresora).Contains("scam") Then
                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = NombreImpresora
                pd.PrintController = New StandardPrintController
                Dim fuente As PaperSource = New PaperSource
                fuente.SourceName = "ticket"
                fuente.RawKind = 276
                pd.DefaultPageSettings.PaperSource = fuente
                AddHandler pd.PrintPage, New PrintPageEventHandler(AddressOf ImpresionTicketResguardoRopero)

                pd.Print()
                pd.Dispose()
            End If
        Else
            MsgBox("Se necesita obtener el nombre de la impresora, revise su configuración.", MsgBoxStyle.Information)
        End If

    End Sub

#End Region

End Class
