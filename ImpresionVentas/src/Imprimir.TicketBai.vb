' Builds a default ticket layout and prints sale tickets in one of two ways, chosen by the
' disTicketOnOff setting. CrearDiseñoTicketPredefinido rebuilds the local diseno_ticket table from
' the company row in FEMP_PAR_MODULO_TICKETS, and EscaparTextoSql makes each value safe inside SQL
' quotes. When disTicketOnOff is set, ImprimirTicketBai picks the source table and logo and hands
' off to ImprimirTicketOnOffTicketBai. That method uses ObtenerModoImpresion to choose between
' Windows, ESC and PDF output. Otherwise a plain text ticket is printed, or shown on screen when
' no printer name is given.
Imports ConexionBD
Imports System.Object
Imports ThoughtWorks.QRCode
Imports System.Drawing.Bitmap
Imports Utilidades
Imports Configuracion
Imports FacturacionElectronicaPV
Imports Lookups

Partial Public Class Imprimir

    ''' <summary>
    ''' Every row is a value tuple of '0', the current ticket number and one layout line, and rows
    ''' are inserted in sequence. The company header rows are written only when a parameter row
    ''' exists, but the separators, the column header, the two token rows and the seven blank rows
    ''' are always written.
    ''' </summary>
    Public Sub CrearDiseñoTicketPredefinido()
        ' The table is emptied first, so calling this again replaces the layout instead of adding
        ' duplicate lines.
        _database.Delete_BD_Local("diseno_ticket", "")
        Dim sqlstring As String


        Dim reader As DataTableReader
        reader = _database.ConsultaBD_DataTableReader("select * from FEMP_PAR_MODULO_TICKETS")
        If reader.Read = True Then
            sqlstring = "('0','" + CStr(obtNumTicket) + "',"
            ' EscaparTextoSql turns DBNull into an empty string, so this column needs no IsDBNull
            ' check of its own.
            sqlstring = sqlstring + "'" & EscaparTextoSql(reader.Item("CABECERA_NOMBRE_EMPRESA")) & "'" + ")"
            _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
            sqlstring = "('0','" + CStr(obtNumTicket) + "',"
            sqlstring = sqlstring + "'" & EscaparTextoSql(IIf(IsDBNull(reader.Item("NOMBRE_EMPRESA")), "", reader.Item("NOMBRE_EMPRESA"))) & "'" + ")"
            _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
            sqlstring = "('0','" + CStr(obtNumTicket) + "',"
            ' Address and phone share one line, separated by three spaces. If one of them is null,
            ' only the other value and the spaces remain.
            sqlstring = sqlstring + "'" & EscaparTextoSql(IIf(IsDBNull(reader.Item("DIRECCION_EMPRESA")), "", reader.Item("DIRECCION_EMPRESA"))) & "   " & EscaparTextoSql(IIf(IsDBNull(reader.Item("TELEFONO_EMPRESA")), "", reader.Item("TELEFONO_EMPRESA"))) & "'" + ")"
            _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
            sqlstring = "('0','" + CStr(obtNumTicket) + "',"
            ' The line is the label from obtenerNomIDFiscal, then ": ", then the escaped tax id.
            sqlstring = sqlstring + "'" + obtenerNomIDFiscal() + ": " & EscaparTextoSql(IIf(IsDBNull(reader.Item("NIF_EMPRESA")), "", reader.Item("NIF_EMPRESA"))) & "'" + ")"
            _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
            sqlstring = "('0','" + CStr(obtNumTicket) + "',"
            sqlstring = sqlstring + "'" & EscaparTextoSql(IIf(IsDBNull(reader.Item("FACTURA_MOSTRAR_NOMBRE_FANTASIA")), "", reader.Item("FACTURA_MOSTRAR_NOMBRE_FANTASIA"))) & "'" + ")"
            _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        End If
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        ' The column header has fixed widths and does not depend on any numCaracteres value.
        sqlstring = sqlstring + "'Código  | Descripción             | Unids |    P.U. |    Totales'" + ")"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'<--------------------------------------------------->'" + ")"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        ' This row holds a token, not printed text, and marks where the detail lines belong.
        ' #LINEAS_TOTALES# below does the same for the totals.
        sqlstring = sqlstring + "'#LINEAS_DETALLES#'" + ")"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'<--------------------------------------------------->'" + ")"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'#LINEAS_TOTALES#'" + ")"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        ' This is the first of seven empty rows that close the layout.
        sqlstring = sqlstring + "'')"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'')"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'')"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'')"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'')"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'')"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
        sqlstring = "('0','" + CStr(obtNumTicket) + "',"
        sqlstring = sqlstring + "'')"
        _database.Insert_BD_Local("diseno_ticket", sqlstring, "")
    End Sub
    ''' <summary>
    ''' Returns 2 when the table has no row and 1 when the row exists but MODO_IMPRESION is null.
    ''' ImprimirTicketOnOffTicketBai compares the result with the TIPO_ constants.
    ''' </summary>
    Public Function ObtenerModoImpresion() As Integer
        Dim modoImpresion As Integer = 2
        Dim reader As DataTableReader
        reader = _database.ConsultaBD_DataTableReader("select * from FEMP_PAR_MODULO_TICKETS")
        If reader.Read = True Then
            modoImpresion = IIf(IsDBNull(reader.Item("MODO_IMPRESION")), 1, reader.Item("MODO_IMPRESION"))
        End If
        reader.Close()
        Return modoImpresion
    End Function
    ''' <summary>
    ''' When disTicketOnOff is set, this only chooses a table and a logo and delegates. Otherwise it
    ''' concatenates the header, details, totals and optional barcode into one text.
    ''' </summary>
    Public Sub ImprimirTicketBai(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal entrega As String, ByVal cambio As String, ByVal secuenciaCorte As String, ByVal puerto As String,
                             Optional ByVal Abono As Boolean = False, Optional ByVal albaran As Boolean = False, Optional ByVal esBoleta As Boolean = False)
        If disTicketOnOff = True Then
            ' The flags are checked in priority order. For example, Abono and albaran both true
            ' gives abonos_tickets, and only esBoleta true gives boletas.
            Dim tabla As String = "ventas"
            If Abono = True Then
                tabla = "abonos_tickets"
            ElseIf albaran = True Then
                tabla = "ventas_mov"
            ElseIf esBoleta = True Then
                tabla = "boletas"
            End If
            ' The placeholder image is used when no logoTicket control exists.
            Dim logoActual As Image = ImageResources.Placeholder
            If IsNothing(logoTicket) = False Then
                logoActual = logoTicket.Image
            End If
            ImprimirTicketOnOffTicketBai(impresora, numCaracteres, secuenciaCorte, numVenta, tabla, entrega, cambio, logoActual)
        Else
            Dim imprimirCodigoBarras As Boolean = ImpCodBarras()
            Dim textoTicket As String = CrearCabeceraTicket(numCaracteres, numVenta, numDecimales, Abono, mostrarNumTicketYFecha = 1)
            textoTicket = textoTicket + CrearDetallesTicket(numCaracteres, numVenta, numDecimales, Abono, obtenerOcultarPrecioVentas)
            textoTicket = textoTicket + CrearTotalesTicket(numCaracteres, numVenta, numDecimales, Abono, albaran, entrega, cambio)
            ' A refund (Abono) gets the barcode block appended twice.
            If imprimirCodigoBarras = True Then
                textoTicket = textoTicket + CrearCodigoBarrasTicket()
                If Abono = True Then
                    textoTicket = textoTicket + CrearCodigoBarrasTicket()
                End If
            End If
            ' An empty printer name shows the text in a modal frmTicketPantalla instead of
            ' printing it.
            If impresora.Length > 0 Then
                imprimirTexto(textoTicket, impresora, secuenciaCorte, imprimirCodigoBarras, numVenta,, puerto)
            Else
                Dim TicketVenta As New frmTicketPantalla(textoTicket)
                TicketVenta.ShowDialog()
            End If
        End If

    End Sub
    ''' <summary>
    ''' In this method imprimirCodigoBarras is always True, so the barcode is always added on the
    ''' ESC and screen paths. A modoImpresion that matches none of the three constants produces no
    ''' output.
    ''' </summary>
    Friend Sub ImprimirTicketOnOffTicketBai(ByVal impticket As String, ByVal numCaracteres As Integer, ByVal secuenciaCorte As String, ByVal numVenta As Integer, ByVal tabla As String,
                                        ByVal entrega As String, ByVal cambio As String, ByVal imagen As Image)
        Dim imprimirCodigoBarras As Boolean = True
        Dim modoImpresion% = ObtenerModoImpresion()
        If impticket.Length > 0 Then
            If modoImpresion = Imprimir.TIPO_IMPRESIORA_WINDOWS Then
                ' A Nothing image is passed on as Nothing. Any other image is replaced by the
                ' placeholder before the call.
                If IsNothing(imagen) = True Then
                    Dim TextoDetalle As String = CrearCabeceraTicketOnOffNuevo(numCaracteres, numVenta, numDecimales, tabla, impticket, entrega, cambio, imprimirCodigoBarras, numVenta, obtenerOcultarPrecioVentas = 1, imagen)
                Else
                    Dim TextoDetalle As String = CrearCabeceraTicketOnOffNuevo(numCaracteres, numVenta, numDecimales, tabla, impticket, entrega, cambio, imprimirCodigoBarras, numVenta, obtenerOcultarPrecioVentas() = 1, ImageResources.Placeholder)
                End If
            ElseIf modoImpresion = Imprimir.TIPO_IMPRESORA_ESC Then
                ' ESC output is the text header followed by the combined detail and totals text.
                Dim TextoDetalle As String = CrearCabeceraTicketOnOff(numCaracteres, numVenta, numDecimales, tabla) + CrearDetallesTotalesTicketOnOff(numCaracteres, numVenta, numDecimales, tabla, entrega, cambio)
                If imprimirCodigoBarras = True Then
                    TextoDetalle = TextoDetalle + CrearCodigoBarrasTicket()
                    ' LCase makes the table name check case-insensitive, so "Abonos_Tickets" also
                    ' gets the second barcode.
                    If LCase(tabla) = "abonos_tickets" Then
                        TextoDetalle = TextoDetalle + CrearCodigoBarrasTicket()
                    End If
                End If
                If impticket.Length > 0 Then
                    ' The image argument is overwritten with the placeholder before it is sent
                    ' with the text.
                    imagen = ImageResources.Placeholder
                    imprimirTexto(TextoDetalle, impticket, secuenciaCorte, imprimirCodigoBarras, numVenta, imagen)
                    ' The cut command is sent only when a cut sequence is configured.
                    If secuenciaCorte.Length > 0 Then
                        CortarTicket(impticket, secuenciaCorte, "")
                    End If
                Else
                    Dim TicketVenta As New frmTicketPantalla(TextoDetalle)
                    TicketVenta.ShowDialog()
                End If
            ElseIf modoImpresion = Imprimir.TIPO_IMPRESORA_PDF Then

                ' ImprimirTextoTicketBaiPD takes no arguments, so the ticket data is handed to it
                ' through these PD fields. All of them must be set before the call.
                NumVentaPD = numVenta
                ImpresoraPD = impticket
                numCaracteresPD = numCaracteres
                tablaPD = tabla
                entregaPD = entrega
                cambioPD = cambio
                imagenPD = imagen
                SecuenciaCortePD = secuenciaCorte
                ImprimirTextoTicketBaiPD()
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, secuenciaCorte, "")
                End If
            End If
        Else
            ' With no printer name, the ESC-style text is built the same way and shown in the
            ' on-screen ticket form.
            Dim TextoDetalle As String = CrearCabeceraTicketOnOff(numCaracteres, numVenta, numDecimales, tabla) + CrearDetallesTotalesTicketOnOff(numCaracteres, numVenta, numDecimales, tabla, entrega, cambio)
            If imprimirCodigoBarras = True Then
                TextoDetalle = TextoDetalle + CrearCodigoBarrasTicket()
                If LCase(tabla) = "abonos_tickets" Then
                    TextoDetalle = TextoDetalle + CrearCodigoBarrasTicket()
                End If
            End If
            Dim TicketVenta As New frmTicketPantalla(TextoDetalle)
            TicketVenta.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Returns "" for Nothing or DBNull. Otherwise it doubles each single quote so the value stays
    ''' inside a quoted SQL literal, for example l'atelier becomes l''atelier.
    ''' </summary>
    Private Function EscaparTextoSql(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return ""
        End If
        Return CStr(valor).Replace("'", "''")
    End Function
End Class
