Imports System.Drawing.Printing
Imports System.Math
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.Web


Partial Public Class Imprimir_R
    Dim _PiePagina As String
    Dim _nuevoarq As String
    Dim fila As Integer
    Dim _rutalogo As String
    Dim _nombrelogo As String
    Dim _imagen As System.Drawing.Image
    Dim _Posimg As Point
    Dim _consql As ConexionNet
    Dim _con_AutoCab As Integer
    Dim Texto_Img As String
    Dim Ancho_Papel As Integer
    Dim _EsFacturaBoleta As Boolean
    Dim PictureBoxLogo As PictureBox
    Dim _Tipo_Letra_Global As String
    Dim _Tam_Letra_Global As Single
    Dim _Tam_Letra_Global_Grande As Single
    ''' <summary>
    ''' Draws the temporary voucher page for a standard printer. It runs as a PrintPage handler, so
    ''' every coordinate is in the page units of e.Graphics, with the origin at the top-left.
    ''' </summary>
    Private Sub printPgbueno(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        _Tipo_Letra_Global = tipoLetraEmp()
        ' The normal size is fixed at 160 / 10 = 16. Only the large size follows the company
        ' setting, which is stored in tenths, so a setting of 85 gives 8.5.
        _Tam_Letra_Global = 160
        _Tam_Letra_Global /= 10
        _Tam_Letra_Global = Convert.ToSingle(_Tam_Letra_Global)
        _Tam_Letra_Global_Grande = Convert.ToSingle(tamañoLetraEmp())
        _Tam_Letra_Global_Grande /= 10
        _Tam_Letra_Global_Grande = Convert.ToSingle(_Tam_Letra_Global_Grande)
        Dim xIzq As Single = 0
        Dim yArr As Single = 0
        Dim font_Normal As New Font(_Tipo_Letra_Global, _Tam_Letra_Global)
        Dim font_Grande As New Font(_Tipo_Letra_Global, _Tam_Letra_Global_Grande)
        Dim font_Bold As New Font(_Tipo_Letra_Global, _Tam_Letra_Global, FontStyle.Bold)
        Dim font_Bold_Grande As New Font(_Tipo_Letra_Global, _Tam_Letra_Global_Grande, FontStyle.Bold)

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        Dim Margen As Integer = 10
        ' The line spacing grows with the large font size: 7 or less gives 10, up to 8 gives 12,
        ' up to 9 gives 14, and anything above 9 gives 15.
        If _Tam_Letra_Global_Grande <= 7 Then
            Margen = 10
        ElseIf _Tam_Letra_Global_Grande > 7 And _Tam_Letra_Global_Grande <= 8 Then
            Margen = 12
        ElseIf _Tam_Letra_Global_Grande > 8 And _Tam_Letra_Global_Grande <= 9 Then
            Margen = 14
        ElseIf _Tam_Letra_Global_Grande > 9 Then
            Margen = 15
        End If

        ' fila is a class field, not a local, so this decrement adds up each time the handler
        ' runs. It is then passed as the width argument to NumeroComprobanteLbl.
        If _Tipo_Letra_Global = "Courier New" Then
            fila -= 1
        Else
            fila -= 3
        End If


        Dim TextoImp As String = ""
        Dim LineasTicket2 As String = ""
        Dim dt_Datos As DataTableReader
        Dim _nombre_Empresa As String = ""
        ' Only the first row of the company query is read. If there is no row or the column is
        ' null, the company name stays empty.
        dt_Datos = _consql.ConsultaBD_DataTableReader(_Sentencia_Datos_Empresa)
        If dt_Datos.Read Then
            _nombre_Empresa = IIf(IsDBNull(dt_Datos(_Nombre_Columna_Nombre_Empresa)), "", dt_Datos(_Nombre_Columna_Nombre_Empresa))
        End If
        TextoImp = "   COMPROBANTE TEMPORAL"
        ' Each drawn line moves yArr down first. Bold and title lines step by font size plus
        ' margin; the others step by margin only.
        yArr += _Tam_Letra_Global + Margen
        e.Graphics.DrawString(TextoImp, font_Bold, Brushes.Black, xIzq, yArr)
        TextoImp = NumeroComprobanteLbl(fila)

        yArr += _Tam_Letra_Global + Margen
        e.Graphics.DrawString(TextoImp, font_Bold, Brushes.Black, xIzq, yArr)

        yArr = yArr + Margen
        yArr = yArr + Margen
        ' The date and time come from the clock at print time, not from the sale.
        TextoImp = "Fecha " + Date.Now.ToShortDateString + " - " + Date.Now.ToShortTimeString
        yArr += Margen
        e.Graphics.DrawString(TextoImp, font_Grande, Brushes.Black, xIzq, yArr)
        yArr += Margen
        TextoImp = "Cliente: " + _nuevoarq + "   Tlf: "

        yArr += Margen
        e.Graphics.DrawString(TextoImp, font_Grande, Brushes.Black, xIzq, yArr)
        TextoImp = "" + _PiePagina + "   Tlf: "

        yArr += Margen
        yArr += Margen
        e.Graphics.DrawString(TextoImp, font_Grande, Brushes.Black, xIzq, yArr)
        TextoImp = FormatearNombreEmpresa(_nombre_Empresa)
        yArr += _Tam_Letra_Global + Margen
        e.Graphics.DrawString(TextoImp, font_Bold, Brushes.Black, xIzq, yArr)

        TextoImp = "GRACIAS POR SU COMPRA"
        yArr += _Tam_Letra_Global + Margen
        yArr += Margen
        e.Graphics.DrawString(TextoImp, font_Grande, Brushes.Black, xIzq, yArr)

        TextoImp = "   ENTREGA A CUENTA"
        yArr += Margen
        e.Graphics.DrawString(TextoImp, font_Grande, Brushes.Black, xIzq, yArr)

        TextoImp = NumeroComprobanteLbl(fila)
        yArr += _Tam_Letra_Global + Margen
        e.Graphics.DrawString(TextoImp, font_Bold, Brushes.Black, xIzq, yArr)

        If _rutalogo.Length > 0 Then
            For v As Integer = 1 To 5
                yArr += Margen
                If v = 5 Then
                    TextoImp = ""
                Else
                    TextoImp = ""
                End If
                e.Graphics.DrawString(TextoImp, font_Grande, Brushes.Yellow, xIzq, yArr)
            Next
        End If

        xIzq = 0
        font_Normal.Dispose()
        font_Grande.Dispose()
        font_Bold.Dispose()
        font_Bold_Grande.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the same voucher content as plain text for a ticket printer. The line width comes
    ''' from numCaracteres, and the company name goes through the same single-row lookup.
    ''' </summary>
    Private Function printPg(ByVal numCaracteres As Integer, ByVal numVenta As String, ByVal entregaACuenta As String, ByVal cambio As String) As String
        Dim LineasTicket As String = ""
        Dim LineasTicket2 As String = ""
        Dim dt_Datos As DataTableReader
        Dim _nombre_Empresa As String = ""
        dt_Datos = _consql.ConsultaBD_DataTableReader(_Sentencia_Datos_Empresa)
        If dt_Datos.Read Then
            _nombre_Empresa = IIf(IsDBNull(dt_Datos(_Nombre_Columna_Nombre_Empresa)), "", dt_Datos(_Nombre_Columna_Nombre_Empresa))
        End If
        LineasTicket += ""
        LineasTicket = LineasTicket + NumeroComprobanteLbl(numCaracteres) + ""
        ' The company name is left-aligned and fitted to numCaracteres. It appears twice, around
        ' the client and change lines.
        LineasTicket = LineasTicket + formatearTexto(_nombre_Empresa, numCaracteres, False, HorizontalAlignment.Left) + ""
        LineasTicket += ""
        LineasTicket += ""
        LineasTicket = LineasTicket + "Fecha " + Date.Now.ToShortDateString + " - " + Date.Now.ToShortTimeString + ""
        LineasTicket += ""
        LineasTicket = LineasTicket + "Cliente: " + entregaACuenta + ""
        LineasTicket += ""
        LineasTicket = LineasTicket + "" + cambio + ""
        LineasTicket += ""
        LineasTicket = LineasTicket + formatearTexto(_nombre_Empresa, numCaracteres, False, HorizontalAlignment.Left) + ""
        LineasTicket += ""
        LineasTicket += ""
        LineasTicket = LineasTicket + NumeroComprobanteLbl(numCaracteres) + ""
        LineasTicket += ""
        LineasTicket += ""
        Return LineasTicket
    End Function
    ''' <summary>
    ''' Impresión del acobro ticket abono
    ''' </summary>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numVenta">Id de la venta</param>
    ''' <param name="entrega">entrega a cuenta</param>
    ''' <param name="cambio">cambio</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    ''' <param name="Abono">abono o no</param>
    Public Sub ImprimirAbono(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal entrega As String,
                             ByVal cambio As String, ByVal secuenciaCorte As String, ByVal puerto As String, Optional ByVal Abono As Boolean = False,
                             Optional ByVal albaran As Boolean = False) 'Imprimir ticket'
        ' The printer check runs before the text is built. Its result decides the extra cuts below
        ' and is passed on to EnviarEscpos.
        Dim imprOK As Boolean = ComprobarImpresora()
        ' Order matters: the header comes first, then the sale lines, then the totals with the
        ' amount paid on account and the change.
        Dim msg As String = CabeceraVenta(numCaracteres, numVenta, _con_AutoCab, Abono, False) +
            DatosAconsultar(numCaracteres, numVenta, _con_AutoCab, Abono, False) + InfoTotalesAbono(numCaracteres, numVenta, _con_AutoCab, Abono, albaran, entrega, cambio)
        ' When the printer check fails, two cut sequences are appended. A refund gets two more,
        ' four in total.
        If Not imprOK Then
            msg += ConstCorte + ConstCorte
            If Abono Then
                msg += ConstCorte + ConstCorte
            End If

        End If

        ' An empty printer name sends nothing and raises no message, unlike the PrintDocument
        ' methods below.
        If impresora.Length > 0 Then
            EnviarEscpos(msg, impresora, secuenciaCorte, imprOK, numVenta, Nothing, 0)
        End If
    End Sub
    ''' <summary>
    ''' Impresión del ticket de venta
    ''' </summary>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numVenta">Id de la venta</param>
    ''' <param name="entrega">entrega a cuenta</param>
    ''' <param name="cambio">cambio</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    Public Sub ImprimirBoleta(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal entrega As String, ByVal cambio As String, ByVal secuenciaCorte As String, ByVal puerto As String) 'Imprimir ticket bonito
        ' With _EsFacturaBoleta set, the ticket is printed as a summary with an image. The logo is
        ' Nothing when no PictureBox has been assigned.
        If _EsFacturaBoleta Then
            Dim logo As Image = Nothing
            If Not IsNothing(PictureBoxLogo) Then logo = PictureBoxLogo.Image
            ImprimirTicketResumen(impresora, numCaracteres, secuenciaCorte, numVenta, _LineasTicket, entrega, cambio, logo)
        Else
            Dim imprOK As Boolean = ComprobarImpresora()
            Dim msg As String = CabeceraVenta(numCaracteres, numVenta, _con_AutoCab) +
                DatosAconsultar(numCaracteres, numVenta, _con_AutoCab) + InfoTotales(numCaracteres, numVenta, _con_AutoCab, entrega, cambio)
            ' Only the ESC/POS branch adds the extra cuts on a failed printer check.
            If Not imprOK Then msg += ConstCorte + ConstCorte

            If impresora.Length > 0 Then
                EnviarEscpos(msg, impresora, secuenciaCorte, imprOK, numVenta, Nothing, 0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Impresión del ticket de cobro de deuda
    ''' </summary>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numVenta">Id de la venta</param>
    ''' <param name="deudainicial">deuda inicial</param>
    ''' <param name="deudapagada">deuda pagada</param>
    ''' <param name="pendienteporpagar">pendientepagar</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    Public Sub ImprimirTicketCobroDeuda(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal deudainicial As String, ByVal deudapagada As String, ByVal pagadohoy As String, ByVal pendienteporpagar As String, ByVal secuenciaCorte As String, ByVal puerto As String) 'Imprimir ticket bonito

        Dim imprOK As Boolean = ComprobarImpresora()
        Dim msg As String = CabeceraVenta(numCaracteres, numVenta, _con_AutoCab, False, False) +
            DatosAconsultar(numCaracteres, numVenta, _con_AutoCab, False, False) + InfoTotalesDeuda(numCaracteres, numVenta, _con_AutoCab, deudainicial, deudapagada, pagadohoy, pendienteporpagar)
        ' A debt payment slip gets a single extra cut on a failed check, not two.
        If Not imprOK Then msg += ConstCorte

        If impresora.Length > 0 Then
            EnviarEscpos(msg, impresora, secuenciaCorte, imprOK, numVenta, Nothing, 0)
        End If
    End Sub
    ''' <summary>
    ''' Impresión del ticket de regalo
    ''' </summary>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numVenta">Id de la venta</param>
    ''' <param name="ListaProductosTicket">lista de productos del ticket</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    Public Sub ImprimirTicketRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal ListaProductosTicket As List(Of String), ByVal secuenciaCorte As String, ByVal puerto As String, ByVal Temporal As Boolean) 'Imprimir ticket bonito
        Dim imprOK As Boolean = ComprobarImpresora()

        ' A gift ticket prints the product list without totals, between its own header and bottom
        ' line.
        Dim msg As String = CabeceraTicketRegalo(numCaracteres, numVenta, _con_AutoCab, Temporal) + ProdTicketRegalo(numCaracteres, ListaProductosTicket) & LineaInferiorTkReg(numCaracteres)

        If Not imprOK Then msg += ConstCorte

        If impresora.Length > 0 Then
            EnviarEscpos(msg, impresora, secuenciaCorte, imprOK, numVenta, Nothing, 0)
        End If
    End Sub
    ''' <summary>
    ''' Impresión del ticket k codigo qr validacion del vale de compra
    ''' </summary>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numvale">Id del vale</param>
    ''' <param name="descuento">descuento del vale</param>
    ''' <param name="fechahasta">fecha de validez del vale</param>
    ''' <param name="minproximaCompra">importe mínimo de la próxima compra</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    Public Sub ImprimirValeDescuento(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numvale As Long, ByVal descuento As String, ByVal fechahasta As String, ByVal minproximaCompra As String, ByVal secuenciaCorte As String, ByVal puerto As String) 'Imprimir ticket bonito
        Dim imprOK As Boolean = ComprobarImpresora()
        Dim msg = CabeceraTicketVale(numCaracteres, descuento, fechahasta, numvale, minproximaCompra)

        ' LCase makes the match on "ventanilla" case-insensitive. Such printers get one extra cut
        ' whatever the printer check says.
        If LCase(impresora).Contains("ventanilla") Then
            msg += ConstCorte
        End If
        ' The message has already been built at this point, so the header keeps the -1. Only the
        ' id passed to EnviarEscpos becomes 9999.
        If numvale = -1 Then numvale = 9999
        If impresora.Length > 0 Then
            ' Vouchers and gift cards always pass True here, so the result of the printer check
            ' does not change how they are sent.
            EnviarEscpos(msg, impresora, secuenciaCorte, True, numvale, Nothing, 0)
        End If


    End Sub
    ''' <summary>
    ''' Impresión del ticket con el codigo qr validacion de la tajetaregalo 
    ''' </summary>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numTarjetaRegalo">Id de la tarjeta</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    Public Sub ImprimirTarjetaRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numTarjetaRegalo As Long, ByVal secuenciaCorte As String, ByVal puerto As String) 'Imprimir ticket bonito
        Dim imprOK As Boolean = ComprobarImpresora()
        Dim msg = CabeceraTicketTarjetaRegalo(numCaracteres, numTarjetaRegalo)

        If LCase(impresora).Contains("ventanilla") Then
            msg += ConstCorte
        End If

        If impresora.Length > 0 Then
            EnviarEscpos(msg, impresora, secuenciaCorte, True, numTarjetaRegalo, Nothing, 0)
        End If


    End Sub

    Public Sub imprimirResguardoArreglo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal num_arreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim textoImp As String
        ' Header, repair details and signature block are joined in that order. The printer check
        ' and the cuts are handled in EnviarEscposResguardoArreglo.
        textoImp = CabeceraResguardoTrabajoTaller(numCaracteres, numVenta, fechaRecogida, cliente, telefono) + InfoArreglo(numCaracteres, num_arreglo) + FirmaTaller(numCaracteres, num_arreglo)

        If impresora.Length > 0 Then
            EnviarEscposResguardoArreglo(impresora, textoImp, numVenta, secuenciaCorte, puerto)
        End If
    End Sub
    Private Sub EnviarEscposResguardoArreglo(ByVal impresora As String, ByVal msg As String, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim imprOK As Boolean = ComprobarImpresora()
        ' On a failed check one cut is added; a "ventanilla" printer gets two more. Both can apply
        ' together, giving three.
        If Not imprOK Then msg += ConstCorte
        If LCase(impresora).Contains("ventanilla") Then
            msg += ConstCorte + ConstCorte
        End If

        EnviarEscpos(msg, impresora, secuenciaCorte, imprOK, numVenta, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Impresión del ticket de Trabajo taller con espacio para firma
    ''' </summary>
    ''' <param name="numCopias">numero de copias</param>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numVenta">Id de la venta</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    Public Sub ImprimirTrabajoTaller(ByVal numCopias As Integer, ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String,
                                     ByVal taller As String, ByVal numArreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String) 'Imprimir ticket bonito


        Dim imprOK As Boolean = ComprobarImpresora()
        Dim msg As String = CabeceraTrabajoTaller(numCaracteres, numVenta, fechaRecogida, cliente, telefono, taller) + InfoArreglo(numCaracteres, numArreglo) + FirmaTaller(numCaracteres, numArreglo)
        ' The cuts are added to msg once, before the copy loop, so every copy carries the same
        ' trailing cuts.
        If Not imprOK Then msg += ConstCorte
        If LCase(impresora).Contains("ventanilla") Then
            msg += ConstCorte + ConstCorte
        End If

        If impresora.Length > 0 Then
            ' The same text is sent numCopias times. Zero or a negative count sends nothing.
            For i As Integer = 1 To numCopias
                EnviarEscpos(msg, impresora, secuenciaCorte, imprOK, numVenta, Nothing, 0)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Impresión del albarán de venta
    ''' </summary>
    ''' <param name="impresora">impresora a la que mandamos la cadena al puerto indicado</param>
    ''' <param name="numCaracteres">número de caracteres por línea</param>
    ''' <param name="numVenta">Id de la venta</param>
    ''' <param name="secuenciaCorte">Corte o no del ticket, cadena o vacío</param>
    ''' <param name="puerto">puerto al que mandamos la cadena a imprimir</param>
    Public Sub ImprimirAlbaran(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String) 'Imprimir ticket bonito
        If _EsFacturaBoleta Then
            ' The summary branch passes the fixed text "Factura" and zero amounts instead of sale
            ' lines, entrega and cambio.
            Dim logo As Image = Nothing
            If Not IsNothing(PictureBoxLogo) Then logo = PictureBoxLogo.Image
            ImprimirTicketResumen(impresora, numCaracteres, secuenciaCorte, numVenta, "Factura", 0, 0, logo)
        Else
            Dim imprOK As Boolean = ComprobarImpresora()
            Dim msg As String = CabeceraVenta(numCaracteres, numVenta, _con_AutoCab, False, True) +
                                DatosAconsultar(numCaracteres, numVenta, _con_AutoCab, False, True) + ImprimirLogoLineaInferior(numCaracteres, numVenta, _con_AutoCab)
            If Not imprOK Then msg += ConstCorte
            ' The cuts for "ventanilla" printers are added after the failed-check cut, so both can
            ' be present.
            If LCase(impresora).Contains("ventanilla") Then msg += ConstCorte + ConstCorte

            If impresora.Length > 0 Then
                EnviarEscpos(msg, impresora, secuenciaCorte, imprOK, numVenta, Nothing, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints the sale code on a standard printer. "ventanilla" printers are skipped silently; only
    ''' an empty printer name shows a message.
    ''' </summary>
    Private Sub printFoot(ByVal impresora As String, ByVal numVenta As Long)
        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("ventanilla") Then
                ' This field is set before Print because the PrintPage handler is called during
                ' Print and must find the value already in place.
                _nombrelogo = ObtenerCodigoVenta(numVenta.ToString())
                Dim printDocum As New PrintDocument
                AddHandler printDocum.PrintPage, AddressOf ImprimirCodigoVenta
                printDocum.PrinterSettings.PrinterName = impresora

                ' StandardPrintController prints without the progress dialog that PrintDocument
                ' shows by default.
                printDocum.PrintController = New System.Drawing.Printing.StandardPrintController()
                printDocum.Print()
                ' Print returns only after all pages have been produced, so disposing straight
                ' afterwards does not cut the job short.
                printDocum.Dispose()
            End If
        Else
            MsgBox("No hay impresora asignada", MsgBoxStyle.Information)
        End If
    End Sub

    Public Sub ImprimirImagen(ByVal impresora As String, ByVal _imagen As Image)
        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("ventanilla") Then
                Dim printDocum As New PrintDocument
                printDocum.PrinterSettings.PrinterName = impresora

                printDocum.PrintController = New System.Drawing.Printing.StandardPrintController()
                ' The parameter has the same name as the field, so Me. is needed to store the
                ' image where the PrintPage handler can reach it.
                Me._imagen = _imagen

                Dim manualPaperSizeYourReport As New Printing.PaperSource()
                ' SourceName has to match the name of a tray that actually exists on the printer.
                manualPaperSizeYourReport.SourceName = "Standard" 'or "Prescription Form" or "Envelope 6.75in x 3.5in" or any name of paper tray / bypass tray available. sourcename MUST be same is printer paper tray/bypass tray name available. 
                manualPaperSizeYourReport.RawKind = 276
                printDocum.DefaultPageSettings.PaperSource = manualPaperSizeYourReport

                ' The handler is attached before Print. Attaching it after would print an empty
                ' page.
                AddHandler printDocum.PrintPage, AddressOf ImprimirImg
                printDocum.Print()
                printDocum.Dispose()

            End If
        Else
            MsgBox("No hay impresora asignada", MsgBoxStyle.Information)
        End If
    End Sub
    Public Sub ImprimirTexto_Imagen(ByVal impresora As String, ByVal _imagen As Image, ByVal _PosImagen As Integer, texto As String)
        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("ventanilla") Then
                Texto_Img = texto
                Me._imagen = _imagen
                _Posimg = New Point(_PosImagen, 0)

                Dim printDocum As New PrintDocument
                ' A zero Ancho_Papel keeps the printer's default paper size.
                If Ancho_Papel <> 0 Then
                    'Define custom height and width
                    Dim ch As Single
                    ' PaperSize takes hundredths of an inch, and one centimetre is 39.3701 of
                    ' them, so 8 gives 314.96, which rounds to 315. The configured value sets the
                    ' height; the width stays at the default page width.
                    ch = Ancho_Papel * 39.3701
                    Dim cw As Single
                    cw = printDocum.DefaultPageSettings.PaperSize.Width
                    ' An empty name marks this as a custom size rather than one of the printer's
                    ' named sizes.
                    printDocum.DefaultPageSettings.PaperSize = New PaperSize("", cw, ch)

                End If
                AddHandler printDocum.PrintPage, AddressOf ImprimirImg
                ' Both handlers run on the same page in the order they were added. The image is
                ' drawn at (_PosImagen, 0) first, then the text from Texto_Img on top.
                AddHandler printDocum.PrintPage, AddressOf ImprimirTextoImagen
                printDocum.PrinterSettings.PrinterName = impresora

                printDocum.PrintController = New System.Drawing.Printing.StandardPrintController()

                printDocum.Print()
                printDocum.Dispose()
            End If
        Else
            MsgBox("No hay impresora asignada", MsgBoxStyle.Information)
        End If
    End Sub

End Class
