' Builds and prints sales tickets in Imprimir_F. CrearDiseñoTicketPredefinido rewrites the default
' ticket layout in the local database as numbered "<item pos=N>" rows. ImprimirTicketBai picks
' graphical or text output from _impresionGrafica. The graphical path chooses a title literal and
' calls ImprimirTextoTicketBai_Img, which copies its arguments into the shared fields before
' calling ImprimirTextoTicketBaiPD, so those fields must be set before that call. An empty printer
' name sends the ticket text to a frmTicketPantalla dialog, or in ImprimirTextoTicketBaiPD to a
' message box.
Imports System.Drawing.Printing
Imports BotonAyuda
Imports System.Drawing.Imaging

Partial Public Class Imprimir_F

    ''' <summary>
    ''' ImprimirTextoTicketBai_Img fills these fields from its arguments just before
    ''' ImprimirTextoTicketBaiPD runs, which reads _impresora.
    ''' </summary>
    Dim _numVenta As String
    Dim _impresora As String
    Dim _numCaracteres As Integer
    Dim _tituloSolicitud As String
    Dim _entrega As String
    Dim _cambio As String
    Dim _logoImg As Image
    Dim _secuenciaCorte As String
    Dim _imagenPublicidad As Image
    Dim _conexionLocal As ConexionNet
    Dim _caja As Integer
    Dim _impresionGrafica As Boolean
    Dim _logoPic As PictureBox

    Public Sub CrearDiseñoTicketPredefinido()
        ' The existing layout rows are deleted first, so each run writes exactly one set of
        ' positions instead of adding to the old ones.
        _conexionLocal.Delete_BD_Local(Literales.PrintXTicket_Config, "", False, "")
        Dim descripcion As String

        Dim resultado As DataTableReader = _conexionLocal.ConsultaBD_DataTableReader(Literales.PrintXTicket_ConfigFormat)
        ' The header rows 0 to 4 are written only when the format query returns a row; otherwise
        ' the layout starts at position 5.
        If resultado.Read Then

            ' Header rows wrap a value between a directive literal and a closing ">", giving for
            ' position 0 the text "<item pos=0>" plus the centring literal, the name and ">".
            descripcion = "<item pos=" & 0 & ">"
            descripcion = descripcion & Literales.PrintXTicket_CentrarTexto & resultado(Literales.BotonAyuda_Nombre) & ">"
            _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

            descripcion = "<item pos=" & 1 & ">"
            ' A null address is replaced by a fixed literal rather than left empty, unlike the
            ' Info1 and Info2 fields on the next row, which become empty strings.
            descripcion = descripcion & Literales.PrintXTicket_CentrarTexto & IIf(IsDBNull(resultado(Literales.BotonAyuda_Direccion)), Literales.Ticket_Empresa_Razon_Social_PropiedadHorizontal, resultado(Literales.BotonAyuda_Direccion)) & ">"
            _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

            descripcion = "<item pos=" & 2 & ">"
            ' The two info values share one centred line, separated by two spaces.
            descripcion = descripcion & Literales.PrintXTicket_CentrarTexto & IIf(IsDBNull(resultado(Literales.BotonAyuda_Info1)), "", resultado(Literales.BotonAyuda_Info1)) & "  " & IIf(IsDBNull(resultado(Literales.BotonAyuda_Info2)), "", resultado(Literales.BotonAyuda_Info2)) & ">"
            _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

            descripcion = "<item pos=" & 3 & ">"
            descripcion = descripcion & Literales.PrintXTicket_CentrarTexto & ObtenerPrefijoLinea() & Literales.FechaOperacion & IIf(IsDBNull(resultado(Literales.DatosFechaOperacionF)), "", resultado(Literales.DatosFechaOperacionF)) & ">"
            _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

            descripcion = "<item pos=" & 4 & ">"
            ' A null invoice number falls back to the same literal used for a null address.
            descripcion = descripcion & Literales.TicketCM & IIf(IsDBNull(resultado(Literales.DatosNumeroFacturaDV)), Literales.Ticket_Empresa_Razon_Social_PropiedadHorizontal, resultado(Literales.DatosNumeroFacturaDV)) & ">"
            _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")
        End If

        ' Positions 5 to 16 are always written and carry only the literal after the position tag.
        descripcion = "<item pos=" & 5 & ">"
        descripcion = descripcion & Literales.PrintXTicket_Separador
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 6 & ">"
        descripcion = descripcion & Literales.PrintXTicket_FechaVenta
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 7 & ">"
        descripcion = descripcion & Literales.PrintXTicket_NumeroVenta
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 8 & ">"
        descripcion = descripcion & Literales.CabeceraTicket
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 9 & ">"
        descripcion = descripcion & Literales.PrintXTicket_Detalle
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 10 & ">"
        descripcion = descripcion & Literales.PrintXTicket_Pie
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 11 & ">"
        descripcion = descripcion & Literales.PrintXTicket_LineaVacia
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        ' Positions 11 and 12 both hold the empty-line literal, giving two blank lines before the
        ' attendant line.
        descripcion = "<item pos=" & 12 & ">"
        descripcion = descripcion & Literales.PrintXTicket_LineaVacia
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 13 & ">"
        descripcion = descripcion & Literales.Atendido
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 14 & ">"
        descripcion = descripcion & Literales.PrintXTicket_NumeroTPV
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 15 & ">"
        descripcion = descripcion & Literales.PrintXTicket_EntregaCambio
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

        descripcion = "<item pos=" & 16 & ">"
        descripcion = descripcion & Literales.Ticket_Mensaje1
        _conexionLocal.Insert_BD_Local(Literales.PrintXTicket_Config, descripcion, "", False, "")

    End Sub

#Region ""

    ''' <summary>
    ''' Función que devuelve de BBDD el modo de impresión
    ''' </summary>
    Public Function ObtenerModoImpresion() As Integer
        ' Defaults to 3 when the query returns no row or the column is null.
        ObtenerModoImpresion = 3
        Dim resultado As DataTableReader = _conexionLocal.ConsultaBD_DataTableReader(Literales.PrintXTicket_Type)
        If resultado.Read Then
            ObtenerModoImpresion = IIf(IsDBNull(resultado(Literales.Integridad)), 3, resultado(Literales.Integridad))
        End If
        resultado.Close()

    End Function

    Public Sub ImprimirTicketBai(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False, Optional esBoleta As Boolean = False, Optional abonoTicket As Boolean = False)

        ' Graphical printing goes through ImprimirTextoTicketBai_Img with a title. Otherwise a
        ' text ticket is assembled and printed or shown.
        If _impresionGrafica Then
            Dim impresionBBDD = Literales.Reimprimir

            ' The flags are checked in order, so Abono wins over albaran, and albaran over
            ' esBoleta. With none set, the title stays Reimprimir.
            If Abono = True Then
                impresionBBDD = Literales.Abono
            ElseIf albaran = True Then
                impresionBBDD = Literales.Albaran
            ElseIf esBoleta = True Then
                impresionBBDD = Literales.Boleta
            End If

            ' abonoTicket is checked after the chain and overrides it. For example, Abono=True
            ' with abonoTicket=True yields AbonoTicket.
            If abonoTicket = True Then
                impresionBBDD = Literales.AbonoTicket
            End If

            Dim imagenPublicidad As Image = Nothing
            ' The logo picture's image, if the control exists, is passed as the advertising image.
            If Not IsNothing(_logoPic) Then
                imagenPublicidad = _logoPic.Image
            End If

            ' CInt narrows the Long sale number and throws an OverflowException for values beyond
            ' the Integer range.
            ImprimirTextoTicketBai_Img(impresora, numCaracteres, secuenciaCorte, CInt(numVenta), impresionBBDD, entrega, cambio, imagenPublicidad)
        Else
            ' This flag decides whether trailing line breaks are added below and is also passed on
            ' to ImagenTextoPrinter.
            Dim ProlongarSegundaMitad = AlguienTieneValorEnDom()
            ' The ticket text is the concatenation of the main body, the customer section and the
            ' delivered or change section, in that order.
            Dim resultadoTicket As String = ObtenerTextoTicket(numCaracteres, numVenta, _caja, Abono, False) & IdCustomer_profesional(numCaracteres, CInt(numVenta), _caja, Abono, False) & textoEntregaCambioDefecto(numCaracteres, CInt(numVenta), _caja, Abono, albaran, entrega, cambio)

            ' Without the extension, one CRLF is appended, and a second one for a credit note.
            If Not ProlongarSegundaMitad Then
                resultadoTicket = resultadoTicket & vbCrLf
                If Abono Then
                    resultadoTicket = resultadoTicket & vbCrLf
                End If
            End If
            ' An empty printer name shows the text in a modal on-screen ticket window instead.
            If impresora.Length > 0 Then
                ImagenTextoPrinter(resultadoTicket, impresora, secuenciaCorte, ProlongarSegundaMitad, numVenta, Nothing, 0)
            Else
                Dim frmTicket = New frmTicketPantalla(resultadoTicket)
                frmTicket.ShowDialog()
            End If
        End If

    End Sub

    Friend Sub ImprimirTextoTicketBai_Img(impresora As String, numCaracteres As Integer, secuenciaCorte As String, numVenta As Integer, tituloSolicitud As String, entrega As String, cambio As String, imagenPublicidad As Image)
        Dim ProlongarSegundaMitad As Boolean = False

        ' With tipoImpresora set to 3, the arguments are stored in fields and printed through a
        ' PrintDocument.
        Dim tipoImpresora As Integer = 3
        If impresora.Length > 0 Then
            If tipoImpresora = 1 Then
            ElseIf tipoImpresora = 2 Then
                Dim resultadoTicketAbono As String = TextoTicketSolicitud(numCaracteres, numVenta, _caja, tituloSolicitud) & textoEntregaCambioSolicitud(numCaracteres, numVenta, _caja, tituloSolicitud, entrega, cambio)
                If Not ProlongarSegundaMitad Then
                    resultadoTicketAbono = resultadoTicketAbono & Literales.SaltoLineaTicket
                    ' The lowercase title is compared with the literals. Both credit-note titles
                    ' get an extra line break here.
                    If LCase(tituloSolicitud) = Literales.Abono Or
                        LCase(tituloSolicitud) = Literales.AbonoTicket Then
                        resultadoTicketAbono = resultadoTicketAbono & Literales.SaltoLineaTicket
                    End If
                End If

                If impresora.Length > 0 Then
                    ' The image is cleared, so this path prints text only.
                    imagenPublicidad = Nothing
                    ImagenTextoPrinter(resultadoTicketAbono, impresora, secuenciaCorte, ProlongarSegundaMitad, numVenta, imagenPublicidad, 0)
                    ' The cut command is sent only when a cut sequence was supplied.
                    If secuenciaCorte.Length > 0 Then
                        CortarTicket(impresora, secuenciaCorte, "")
                    End If
                Else
                    Dim frmTicket = New frmTicketPantalla(resultadoTicketAbono)
                    frmTicket.ShowDialog()
                End If
            ElseIf tipoImpresora = 3 Then
                ' These assignments must precede ImprimirTextoTicketBaiPD, because that method
                ' takes its printer name from _impresora.
                _numVenta = CStr(numVenta)
                _impresora = impresora
                _numCaracteres = numCaracteres
                _tituloSolicitud = tituloSolicitud
                _entrega = entrega
                _cambio = cambio
                _logoImg = imagenPublicidad
                _secuenciaCorte = secuenciaCorte

                ImprimirTextoTicketBaiPD()

                ' The cut is sent after printing, using the sequence passed in rather than the
                ' stored field.
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impresora, secuenciaCorte, "")
                End If
            End If
        Else
            ' With no printer, the request-style text is shown on screen. Here only the Abono
            ' title gets the second line break, not AbonoTicket.
            Dim resultadoTicketAbono As String = TextoTicketSolicitud(numCaracteres, numVenta, _caja, tituloSolicitud) & textoEntregaCambioSolicitud(numCaracteres, numVenta, _caja, tituloSolicitud, entrega, cambio)
            If Not ProlongarSegundaMitad Then
                resultadoTicketAbono = resultadoTicketAbono & Literales.SaltoLineaTicket
                If LCase(tituloSolicitud) = Literales.Abono Then
                    resultadoTicketAbono = resultadoTicketAbono & Literales.SaltoLineaTicket
                End If
            End If
            Dim frmTicket = New frmTicketPantalla(resultadoTicketAbono)
            frmTicket.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Función que imprime el texto del ticket
    ''' </summary>
    Public Sub ImprimirTextoTicketBaiPD()

        If _impresora.Length > 0 Then
            If LCase(_impresora).Contains(Literales.PrintXServer_NombreConfigPrintX) Then
            Else
                ' A new PrintDocument is created on each call and aimed at the stored printer
                ' name.
                Dim doc As New PrintDocument()
                doc.PrinterSettings.PrinterName = _impresora

                ' StandardPrintController prints without the default print-progress dialog.
                doc.PrintController = New StandardPrintController() ' Importante para imprimir bien en pos.
                ' Obtiene el origen del papel.
                Dim paperSources As New PaperSource
                ' The manual-feed source name and raw kind are set together and assigned as the
                ' default paper source for every page.
                paperSources.SourceName = Literales.ManualFeed
                paperSources.RawKind = 276

                doc.DefaultPageSettings.PaperSource = paperSources

                ' doc.Print raises PrintPage, and pr_ImprimirEnTicket draws each page. A new
                ' handler is attached to each new document, so handlers do not pile up.
                AddHandler doc.PrintPage, AddressOf pr_ImprimirEnTicket
                doc.Print()
            End If
        Else
            ' An empty stored printer name only shows an information message and prints nothing.
            MsgBox(Literales.PrintXServer_NoCaja, MsgBoxStyle.Information)
        End If

    End Sub

#End Region

End Class
