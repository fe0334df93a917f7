' Builds ticket text for appointment receipts, technical sheets and sales headers, and sends it to
' a printer or shows it on screen. Line breaks, rulers and cuts are written as tls tags. The two
' public print methods get a ticket body from shared builders and add a closing ruler. The private
' header builders query Configuracion, FichaTecnica and the database function dbo.getticketcab
' through ObjSQL, which must be set before any of them runs. Each lookup opens a reader and
' appends text only when the value is neither null nor blank, then closes the reader before the
' next query.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_T
    ''' <summary>
    ''' Connection used by every header builder below; it is only read here, so it must be assigned
    ''' elsewhere before they run.
    ''' </summary>
    Private ObjSQL As ConexionNet
    ''' <summary>
    ''' Picks the document label in CabeceraTexto: True prints PRESUPUESTO and False prints NOTA
    ''' PROFORMA.
    ''' </summary>
    Private datosFacSII As Boolean

#Region "Funciones Privadas"

    ''' <summary>
    ''' Right-aligns text to three characters. The loop runs from the text length up to 2 and adds
    ''' one leading space per pass, so "7" becomes "  7", "12" becomes " 12" and an empty string
    ''' becomes three spaces. Text of three or more characters comes back unchanged.
    ''' </summary>
    Private Function AniadirEspaciosDelante(ByVal textoIni As String) As String
        Dim texto As String = textoIni
        Dim i As Integer

        For i = Len(textoIni) To 2
            texto = " " + texto
        Next

        Return texto
    End Function

#End Region

#Region "Imprimir Cita"

    ''' <summary>
    ''' Builds the appointment ticket and ends it with a ruler. A non-empty printer name sends it to
    ''' ComandosImpresora with the cut sequence. An empty name opens the on-screen ticket form
    ''' modally and disposes it once closed.
    ''' </summary>
    Public Sub ImprimirCita(impresora As String, numCaracteres As Integer, numCita As Long, secuenciaCorte As String, puerto As String)
        Dim contenidoTicket As String

        contenidoTicket = FuncionesComunesImpresionTicket(numCaracteres, numCita)
        contenidoTicket += tls.HtmlTagRegleta
        ' The match ignores case. The cut tag is added only for names containing "pantalla", and
        ' since those names are non-empty they still go through ComandosImpresora; the empty-name
        ' screen path never gets the tag.
        If LCase(impresora).Contains("pantalla") Then
            contenidoTicket += tls.HtmlTagCorteTicket
        End If
        If impresora.Length > 0 Then
            ComandosImpresora(contenidoTicket, impresora, secuenciaCorte, False, -1, Nothing)
        Else
            Dim FormImprTicket As New frmTicketPantalla(contenidoTicket)
            FormImprTicket.ShowDialog()
            FormImprTicket.Dispose()
        End If
    End Sub

#End Region

#Region "Imprimir Ficha Tecnica"

    ''' <summary>
    ''' Routes exactly like ImprimirCita, but the body comes from the technical-sheet builder.
    ''' </summary>
    Public Sub ImprimirFichaTecnica(impresora As String, numCaracteres As Integer, numCita As Long, secuenciaCorte As String, puerto As String)
        Dim contenidoTicket As String

        contenidoTicket = FuncionesComunesImpresionFichaTecnica(numCaracteres, numCita)
        contenidoTicket += tls.HtmlTagRegleta
        If LCase(impresora).Contains("pantalla") Then
            contenidoTicket += tls.HtmlTagCorteTicket
        End If

        If impresora.Length > 0 Then
            ComandosImpresora(contenidoTicket, impresora, secuenciaCorte, False, -1, Nothing)
        Else
            Dim FormImprTicket As New frmTicketPantalla(contenidoTicket)
            FormImprTicket.ShowDialog()
            FormImprTicket.Dispose()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Handles PrintPage by creating a 10-point generic monospace font, drawing an empty string at
    ''' the page origin and then disposing the font, so each page event creates and releases its own
    ''' font.
    ''' </summary>
    Private Sub AsignacionFuentes_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim myFont As Font
        Dim xPos As Single = 0.0F
        Dim yPos As Single = 0.0F
        myFont = New Font(FontFamily.GenericMonospace, 10)
        e.Graphics.DrawString("", myFont, System.Drawing.Brushes.Black, xPos, yPos)
        myFont.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a sales header in this order: configured header rows, a blank line, the client's
    ''' name, address, postcode with town and province, and NIF, then a ruler, the right-aligned
    ''' document label and the extra text line.
    ''' </summary>
    Private Function CabeceraTexto(numCaracteres As Integer, numCita As Long, anchoCodigoArticulo As Integer,
                                   esFichaTecnica As Boolean, Optional isGartevioVenta As Boolean = False) As String
        Dim ticket As String = ""
        Dim cabeceras As System.Data.DataTableReader
        Dim texto As String
        'Pintar cabecera
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT TextoCabecera_VF as ticket from Configuracion;")
        ' Each configured row becomes one aligned line. Rows that are blank after alignment are
        ' skipped rather than printed as empty lines.
        While cabeceras.Read
            texto = AlinearTexto(cabeceras("ticket"), numCaracteres)
            If Trim(texto).Length > 0 Then
                ticket = ticket & texto & tls.HtmlTagRetornoCarro
            End If
        End While
        ' The reader is closed before the variable is reused; every lookup below follows the same
        ' pattern of open, read one row, close.
        cabeceras.Close()
        'Pintar nombre del cliente
        ticket = ticket & tls.HtmlTagRetornoCarro
        ' The query passes only a field key and not numCita, so dbo.getticketcab decides which
        ' client is printed; numCita only reaches the formatter.
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT dbo.getticketcab('Cli') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                Dim nombre As String = FormatearLineaTexto(cabeceras("ticket"), numCita, anchoCodigoArticulo, esFichaTecnica, isGartevioVenta, False)
                If nombre.Trim.Length > 0 Then
                    ticket = ticket & nombre & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Pintar DIRECCION DEL CLIENTE
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT dbo.getticketcab('Dir') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                Dim nombre As String = FormatearLineaTexto(cabeceras("ticket"), numCita, anchoCodigoArticulo, esFichaTecnica, isGartevioVenta, False)
                If nombre.Trim.Length > 0 Then
                    ticket = ticket & nombre & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Pintar POBLACION DEL CLIENTE
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT dbo.getticketcab('Codpos') + ' ' + dbo.getticketcab('Poblacion') + ' ' + dbo.getticketcab('Provincia') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                Dim nombre As String = FormatearLineaTexto(cabeceras("ticket"), numCita, anchoCodigoArticulo, esFichaTecnica, isGartevioVenta, False)
                If nombre.Trim.Length > 0 Then
                    ticket = ticket & nombre & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Pintar NIF DEL CLIENTE
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT 'NIF: ' + dbo.getticketcab('Nif') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                Dim nombre As String = FormatearLineaTexto(cabeceras("ticket"), numCita, anchoCodigoArticulo, esFichaTecnica, isGartevioVenta, False)
                If nombre.Trim.Length > 0 Then
                    ticket = ticket & nombre & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Separador
        ticket = ticket & tls.HtmlTagRegleta
        'Tipo de documento a la derecha
        Dim str As String = "Albarán"
        If datosFacSII Then
            ' Pads "Albarán" with spaces so the label ends exactly at numCaracteres. With 40
            ' columns, PRESUPUESTO (11 characters) pads the text to 29, giving 40 in total, and
            ' NOTA PROFORMA (13) pads it to 27. Below 7 plus the label length no spaces are added,
            ' and the line is wider than the ticket.
            While str.Length < numCaracteres - "PRESUPUESTO".Length
                str += " "
            End While
            str += "PRESUPUESTO"
        Else
            While str.Length < numCaracteres - "NOTA PROFORMA".Length
                str += " "
            End While
            str += "NOTA PROFORMA"
        End If

        ticket = ticket & str & tls.HtmlTagRetornoCarro
        ticket = ticket & ImprimirLineaTextoExtra(numCaracteres) & tls.HtmlTagRetornoCarro
        ' The replacement runs on the whole ticket after padding. It also changes any NOTA
        ' PROFORMA in the configured header, and the label line becomes two characters shorter, 38
        ' instead of 40 in the example above.
        If isGartevioVenta Then
            ticket = ticket.Replace("NOTA PROFORMA", "PRESUPUESTO")
        End If
        Return ticket
    End Function

    ''' <summary>
    ''' Builds a technical-sheet header: title, up to eight lines from FichaTecnica, the appointment
    ''' number and a date, then a fixed PRESUPUESTO label that does not depend on datosFacSII. The
    ''' date is today's, in the current culture's short format, not the appointment's.
    ''' </summary>
    Private Function CabeceraTextoFichaTecnica(numCaracteres As Integer, numCita As Long, anchoCodigoArticulo As Integer) As String
        Dim ticket As String = ""
        Dim cabeceras As System.Data.DataTableReader

        ticket = AlinearTexto("FICHA TECNICA", numCaracteres) & tls.HtmlTagRetornoCarro

        'Datos de la ficha tecnica
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT * FROM FichaTecnica;")
        ' Only the first FichaTecnica row is used, and its Negrita flag applies to all eight
        ' lines. Null lines are passed as empty strings. With no row, the title is followed
        ' directly by the ruler.
        If cabeceras.Read Then
            Dim negrita As Boolean = CBool(cabeceras("Negrita"))
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea1")), "", cabeceras("Linea1"))), numCaracteres, negrita, HorizontalAlignment.Left)
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea2")), "", cabeceras("Linea2"))), numCaracteres, negrita, HorizontalAlignment.Left)
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea3")), "", cabeceras("Linea3"))), numCaracteres, negrita, HorizontalAlignment.Left)
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea4")), "", cabeceras("Linea4"))), numCaracteres, negrita, HorizontalAlignment.Left)
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea5")), "", cabeceras("Linea5"))), numCaracteres, negrita, HorizontalAlignment.Left)
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea6")), "", cabeceras("Linea6"))), numCaracteres, negrita, HorizontalAlignment.Left)
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea7")), "", cabeceras("Linea7"))), numCaracteres, negrita, HorizontalAlignment.Left)
            ticket += FormatearTextoFicha(CStr(IIf(IsDBNull(cabeceras("Linea8")), "", cabeceras("Linea8"))), numCaracteres, negrita, HorizontalAlignment.Left)
        End If
        cabeceras.Close()

        'Separador
        ticket += tls.HtmlTagRegleta

        'Numero de Cita y fecha de emision
        ticket = ticket & FormatearTextoFicha("Nº Cita: " & CStr(numCita), numCaracteres, True, HorizontalAlignment.Left) & "Fecha: " & FormatearTextoFicha(DateTime.Now.ToShortDateString, numCaracteres, True, HorizontalAlignment.Left)

        'Separador
        ticket += tls.HtmlTagRegleta

        ticket += "PRESUPUESTO" & tls.HtmlTagRetornoCarro
        ticket = ticket & ImprimirLineaTextoExtra(numCaracteres) & tls.HtmlTagRetornoCarro
        Return ticket
    End Function

    ''' <summary>
    ''' Builds the appointment receipt: title, configured header rows, the client block, then date,
    ''' till and clerk lines. ToShortDateString keeps only the date part of fechaCita. The till and
    ''' clerk values are printed after their labels even when they are empty.
    ''' </summary>
    Private Function CabeceraTextoCita(numCaracteres As Integer, numCita As Long, fechaCita As DateTime, cajaCita As String, dependenciaCita As String) As String
        Dim ticket As String = ""
        Dim cabeceras As System.Data.DataTableReader
        Dim texto As String
        'Titulo
        ticket = AlinearTexto("RESGUARDO CITA", numCaracteres) & tls.HtmlTagRetornoCarro

        'Pintar cabecera
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT TextoCabecera_VF as ticket from Configuracion;")
        ' As in CabeceraTexto, configured rows that are blank after alignment are left out.
        While cabeceras.Read
            texto = AlinearTexto(cabeceras("ticket"), numCaracteres)
            If Trim(texto).Length > 0 Then
                ticket = ticket & texto & tls.HtmlTagRetornoCarro
            End If
        End While
        cabeceras.Close()
        'Pintar nombre del cliente
        ticket = ticket & tls.HtmlTagRetornoCarro
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT dbo.getticketcab('Cli') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                ' The width argument 2 and the False flags are fixed here, whereas in
                ' CabeceraTexto the caller supplies them.
                texto = FormatearLineaTexto(cabeceras("ticket"), numCita, 2, False, False, False)
                If texto.Trim.Length > 0 Then
                    ticket = ticket & texto & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Pintar DIRECCION DEL CLIENTE
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT dbo.getticketcab('Dir') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                texto = FormatearLineaTexto(cabeceras("ticket"), numCita, 2, False, False, False)
                If texto.Trim.Length > 0 Then
                    ticket = ticket & texto & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Pintar POBLACION DEL CLIENTE
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT dbo.getticketcab('Codpos') + ' ' + dbo.getticketcab('Poblacion') + ' ' + dbo.getticketcab('Provincia') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                texto = FormatearLineaTexto(cabeceras("ticket"), numCita, 2, False, False, False)
                If texto.Trim.Length > 0 Then
                    ticket = ticket & texto & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Pintar NIF DEL CLIENTE
        cabeceras = ObjSQL.ConsultaBD_DataTableReader("SELECT 'NIF: ' + dbo.getticketcab('Nif') as ticket")
        If cabeceras.Read Then
            If Not IsDBNull(cabeceras("ticket")) Then
                texto = FormatearLineaTexto(cabeceras("ticket"), numCita, 2, False, False, False)
                If texto.Trim.Length > 0 Then
                    ticket = ticket & texto & tls.HtmlTagRetornoCarro
                End If
            End If
        End If
        cabeceras.Close()
        'Fecha y hora cita
        ticket = ticket & "Fecha Cita: " & fechaCita.ToShortDateString & tls.HtmlTagRetornoCarro
        'Caja
        ticket = ticket & "Caja: " & cajaCita & tls.HtmlTagRetornoCarro
        'Dependiente
        ticket = ticket & "Dependiente: " & dependenciaCita & tls.HtmlTagRetornoCarro
        'Separador
        ticket += tls.HtmlTagRegleta
        ' Ends the header the same way as CabeceraTexto and CabeceraTextoFichaTecnica: the extra
        ' text line, then a line break.
        ticket = ticket & ImprimirLineaTextoExtra(numCaracteres) & tls.HtmlTagRetornoCarro
        Return ticket
    End Function
End Class
