' Prints discount vouchers and ticket copies to a receipt printer, either by drawing with
' System.Drawing or by sending a text body built elsewhere in the class. ImprimirValeDescuento
' chooses the route from ObtenerModoImpresion. In mode 3 it copies its arguments into the shared
' fields below, which the PrintPage handler wired in ImprimirVale then reads, and sends a cut
' afterwards. In other modes it builds the text and hands it to imprimir or shows it on screen.
' PrintPageTicket is a separate PrintPage handler that reads numCaracteres, ListDetalleTicket and
' secuenciaCorte, so these fields must be set before a print job starts.
Imports FacturacionElectronicaPV.ConexionNet
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec

Partial Public Class Imprimir_T

    'Impresion de vales
    Dim numvale As String
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim minproximaCompra As String
    Dim descuento As String
    Dim fechahasta As String
    Dim logotipo_impTicket As Image
    Dim logotipoTienda_ImpTicket As Image
    Dim VisorBD As ConexionNet
    Dim secuenciaCorte As String
    Private ListDetalleTicket As List(Of String)

    ''' <summary>
    ''' PrintPage handler that lays out a ticket from top to bottom. y starts at 0 and every drawn
    ''' line moves it down, by tamLineas for body lines and by larger gaps in a few places. Centered
    ''' text is anchored at half the printable width using Formato, and left-aligned text uses x =
    ''' 0.
    ''' </summary>
    Private Sub PrintPageTicket(ByVal sender As Object, _
                              ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim y As Single = 0
        Dim Fuente As String = "Arial"
        Dim tamano As Single = 9.2
        Dim tamano2 As Single = 7.2
        Dim FuenteImporte As Font
        Dim FuenteNormal2 As Font
        Dim FuenteNegrita As Font
        Dim FuenteNegrita2 As Font
        Dim Formato As StringFormat
        Dim ancho As Single
        Dim tamLineas As Integer = 10

        Fuente = obtenerFuente()

        ' Configured sizes are stored as ten times the point size, so a stored 92 gives 9.2 pt and
        ' a stored 72 gives 7.2 pt.
        tamano = Convert.ToSingle(obtenerTamanoGrande())
        tamano = tamano / 10
        tamano = Convert.ToSingle(tamano)


        tamano2 = Convert.ToSingle(obtenerTamano())
        tamano2 = tamano2 / 10
        tamano2 = Convert.ToSingle(tamano2)

        FuenteImporte = New Font(Fuente, tamano)
        FuenteNormal2 = New Font(Fuente, tamano2)
        FuenteNegrita = New Font(Fuente, tamano, FontStyle.Bold)
        FuenteNegrita2 = New Font(Fuente, tamano2, FontStyle.Bold)

        Formato = New StringFormat
        Formato.Alignment = StringAlignment.Center

        ' Line height follows the small font. With tamano2 = 7.2 the second branch applies and
        ' each body line advances 12 units.
        If tamano2 <= 7 Then
            tamLineas = 10
        ElseIf tamano2 > 7 And tamano2 <= 8 Then
            tamLineas = 12
        ElseIf tamano2 > 8 And tamano2 <= 9 Then
            tamLineas = 14
        ElseIf tamano2 > 9 Then
            tamLineas = 15
        End If

        ' The width is reduced by one character for the ESC/POS font and by three for any other
        ' font. This changes the shared field itself, so later code in this instance sees the
        ' reduced value.
        If Fuente = "ESC/POS" Then
            numCaracteres -= 1
        Else
            numCaracteres -= 3
        End If

        Dim Texto As String = Linea("-", numCaracteres)

        ' Half the printable width is the x anchor, and Formato's center alignment centers the
        ' text on it.
        ancho = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString(Texto, FuenteNegrita, Brushes.Black, ancho, y, Formato)

        'LOGOTIPOS ARRIBA
        Dim DataReader As DataTableReader = VisorBD.ConsultaBD_DataTableReader("SELECT CONSULTAS")
        ' Header lines come from the first row only. A field that is DBNull or normalizes to empty
        ' is skipped without moving y, so missing data leaves no blank gap.
        If DataReader.Read Then
            'imprimir logotipo 1...
            Dim imprimirLogo As Boolean = DataReader.Item("CONSULTAS")
            ancho = e.PageSettings.PrintableArea.Width / 2
            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                ' The first two header lines are spaced by the large font size plus 10 units. The
                ' later header lines use tamLineas.
                y = y + (tamano + 10.0)
                e.Graphics.DrawString(Texto, FuenteNegrita, Brushes.Black, ancho, y, Formato)
            End If

            'imprimir logotipo 2...
            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                y = y + (tamano + 10.0)
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)


            End If

            'añadir nombre tienda
            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                y = y + tamLineas
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)

            End If

            'añadir direccion tienda
            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                y = y + tamLineas
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)

            End If

            'añadir CP tienda
            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                y = y + tamLineas
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)

            End If

            'añadir CIF tienda
            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                y = y + tamLineas
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)
            End If

            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                y = y + tamLineas
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)
            End If

            Texto = normalizarString(IIf(IsDBNull(DataReader.Item("CONSULTAS")), "", DataReader.Item("CONSULTAS")))
            If Texto <> "" Then
                y = y + tamLineas
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)
            End If

        End If
        DataReader.Close()

        'MOSTRAR FECHA ACTUAL
        Texto = normalizarString("Fecha: " & DateTime.Now.ToShortDateString) & " Hora: " & normalizarString(DateTime.Now.ToShortTimeString)
        ' From here on, text is left-aligned at x = 0, with a fixed 20-unit gap after the header.
        ancho = 0
        y = y + 20
        e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)

        'MOSTRAR CAJA
        Texto = "Caja:"
        y = y + tamLineas
        e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)

        'MOSTRAR VENDEDOR
        Texto = "Vend.:"
        y = y + tamLineas
        e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)

        'MOSTRAR NUMERO DE LINEAS
        Texto = LineaSeparadora(numCaracteres)
        y = y + tamLineas
        e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)

        'MOSTRAR DETALLE DEL TICKET
        For Each l As String In ListDetalleTicket
            Texto = l
            y = y + tamLineas
            e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)
        Next

        'MOSTRAR NUMERO DE LINEAS
        Texto = LineaSeparadora(numCaracteres)
        y = y + tamLineas
        e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)

        Dim nombLinea As String = ""

        ' nombLinea stays empty when the query returns no row, and it is passed to the footer
        ' builder either way.
        DataReader = VisorBD.ConsultaBD_DataTableReader("SELECT NOMBRE_LINEA")
        If DataReader.Read Then
            nombLinea = DataReader.Item("NOMBRE_LINEA")
        End If
        DataReader.Close()

        Dim piePagina As String = construirPiePagina(numCaracteres, nombLinea)

        Texto = normalizarString(piePagina)
        ' The whole footer is drawn in one call at the centered x. y then moves one step before
        ' the footer and one step per split part, so a three-part footer advances four steps in
        ' all. An empty footer moves nothing.
        If Texto.Length > 0 Then
            ancho = e.PageSettings.PrintableArea.Width / 2
            y = y + tamLineas
            e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)

            Dim PosLineas() As String = piePagina.Split(vbCrLf)
            For Each l As String In PosLineas
                y = y + tamLineas
            Next

        End If

        Dim num_ventaprint As String = ""

        ' The sale number line is drawn even when no row is found, in which case it is an empty
        ' centered line.
        Dim DataReader1 As DataTableReader = VisorBD.ConsultaBD_DataTableReader("SELECT CONSULTAS")
        If DataReader1.Read Then
            num_ventaprint = DataReader1.Item("NUM_VENTA")
        End If
        DataReader1.Close()
        Texto = normalizarString(num_ventaprint)

        ancho = e.PageSettings.PrintableArea.Width / 2
        y = y + tamLineas
        e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y, Formato)

        Texto = "Caja:"
        ancho = 0
        y = y + tamLineas
        e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)

        ' Each pass advances one line and only the last pass draws a dash, so Validodias = 3 gives
        ' two blanks and then a dash. A value of zero or less adds nothing.
        Dim Validodias As Integer = PedirValidodiasArticulo()
        For i = 1 To Validodias
            If i = Validodias Then
                Texto = "-"
            Else
                Texto = " "
            End If
            y = y + tamLineas
            e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)
        Next

        ' When a cut sequence is set, eight more lines are added in the same way, ending in a
        ' dash.
        If secuenciaCorte.Length > 0 Then

            For i = 1 To 8
                If i = 8 Then
                    Texto = "-"
                Else
                    Texto = " "
                End If
                y = y + tamLineas
                e.Graphics.DrawString(Texto, FuenteNormal2, Brushes.Black, ancho, y)
            Next

        End If

        ' The four fonts are created anew on every page, so they are released at the end of the
        ' handler.
        FuenteImporte.Dispose()
        FuenteNormal2.Dispose()
        FuenteNegrita.Dispose()
        FuenteNegrita2.Dispose()

    End Sub

    ''' <summary>
    ''' Prints a discount voucher by one of two routes, chosen by the print mode.
    ''' </summary>
    Public Sub ImprimirValeDescuento(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numvale As Long, ByVal descuento As String, ByVal fechahasta As String, ByVal minproximaCompra As String, ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim definitivo As Boolean = Principal.ComprobarTipoPrinter(VisorBD)
        Dim intModoImpresion As Integer = ObtenerModoImpresion()
        ' Mode 3 draws the voucher graphically. The arguments are kept in fields because the
        ' PrintPage handler reads them from there, and the cut is sent only after the print call.
        If intModoImpresion = 3 Then
            Me.numvale = numvale
            Me.impresora = impresora
            Me.numCaracteres = numCaracteres
            Me.minproximaCompra = minproximaCompra
            Me.descuento = descuento
            Me.fechahasta = fechahasta
            ' The logo to draw is taken from the store logo field, not from an argument.
            Me.logotipo_impTicket = Me.logotipoTienda_ImpTicket
            Me.secuenciaCorte = secuenciaCorte

            ImprimirVale()

            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else
            Dim Texto As String = ConstruirCuerpoTicketVale(numCaracteres, descuento, fechahasta, numvale, minproximaCompra)

            ' The printer name is checked after LCase, so any casing of microsoft matches. Such
            ' printers, and any job with a cut sequence, get one extra line break.
            If LCase(impresora).Contains("microsoft") Or secuenciaCorte.Length > 0 Then
                Texto += vbCrLf
            End If

            ' A voucher number of -1 is replaced by 9999 before it is passed to imprimir.
            If numvale = -1 Then numvale = 9999

            ' When no printer name is given, the text is shown in a modal window instead of being
            ' printed.
            If impresora.Length > 0 Then
                imprimir(Texto, impresora, secuenciaCorte, False, numvale, Nothing)
            Else
                Dim frm As New frmTicketPantalla(Texto)
                frm.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts the graphic print job for mode 3, using the fields set by ImprimirValeDescuento.
    ''' </summary>
    Private Sub ImprimirVale()

        If Me.impresora.Length > 0 Then

            ' A printer whose name contains microsoft, in any casing, gets no job here and no
            ' message.
            If Not LCase(Me.impresora).Contains("microsoft") Then
                Dim doc As New PrintDocument()
                doc.PrinterSettings.PrinterName = Me.impresora
                ' StandardPrintController prints without the progress dialog that PrintDocument
                ' shows by default.
                doc.PrintController = New StandardPrintController()
                Dim insidePicsLogo As New PaperSource()
                insidePicsLogo.SourceName = "CENTER"
                insidePicsLogo.RawKind = &H114

                ' The custom paper source goes into the default page settings before PrintPageVale
                ' is attached and the job is started.
                doc.DefaultPageSettings.PaperSource = insidePicsLogo
                AddHandler doc.PrintPage, AddressOf PrintPageVale
                doc.Print()
            End If

        Else
            ' With an empty printer name only this notice is shown, and nothing is printed.
            MsgBox("No se ha seleccionado la impresora, no se podrá imprimir el Vale", MsgBoxStyle.Information)
        End If

    End Sub

End Class
