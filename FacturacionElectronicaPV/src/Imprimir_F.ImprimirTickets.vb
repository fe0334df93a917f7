' Builds the printed receipts for a sale (ticket, abono, boleta, debt payment, gift ticket and
' discount voucher) and sends them to a printer or shows them in a preview window. Most public
' Imprimir methods join header, body and footer text from helper functions and pass it to
' ImagenTextoPrinter, which sends the raw text and then prints either the sale number or a cut
' sequence. In print mode 3, ImprimirAbono and ImprimirValeDescuento first copy their arguments
' into the class-level *_PD fields and only then call the PD routine that reads them.
' obtenerCabeceraTicket returns one header value per call, read from the sale row joined with its
' client.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.Windows.Forms
Partial Public Class Imprimir_F

    ''' <summary>
    ''' These PrinterPD fields hold one print job for the mode-3 routines. The caller overwrites
    ''' them just before calling ImprimirTextoPD or ImprimirValeDescuentoPD, so their values only
    ''' hold for that call.
    ''' </summary>
    Dim idventaImpresionPrinterPD As String
    Dim ImpresoraPrinterPD As String
    Dim anchoPrinterPD As Integer
    Dim Titulo_PrinterPD As String
    Dim Entrega_PrinterPD As String
    Dim Cambio_PrinterPD As String
    Dim logoimagen_PrinterPD As Image
    Dim secuenciaCorteImgPD As String
    Dim imgLogoTicketPD As Image

    ''' <summary>
    ''' Every query in this part of the class goes through this connection, so it must be set before
    ''' any header, signature or message lookup runs.
    ''' </summary>
    Dim ConexionBD_PD As ConexionNet
    ''' <summary>
    ''' Passed unchanged to every text builder as the session total.
    ''' </summary>
    Dim numtotaladquisicionesSesion_PD As Integer
    ''' <summary>
    ''' When True, ImprimirTicket and ImprimirBoleta skip text building and go through
    ''' ImprimirTicketImagen instead.
    ''' </summary>
    Dim DescGestionAdquisiciones_PD As Boolean
    ''' <summary>
    ''' May be Nothing; the callers then pass a Nothing image on.
    ''' </summary>
    Dim pictureBoxImagenHostelero_PD As PictureBox
    Dim ImpCabeceraAbono_PD As Integer
    Dim txtvaleod_PD As String
    Dim MensajeDevolucionVale_PD As String
    Dim textoPublicidadVale_PD As String

    ''' <summary>
    ''' Picks one header value by matching tipo case-insensitively against a chain of labels. If
    ''' numventa is -1 or the sale row is missing, the S.R defaults are kept. A tipo that matches no
    ''' label returns an empty string. Example: tipo "cambio" becomes "CAMBIO", matches the Cambio
    ''' branch and returns val_cambio, "0,00" by default.
    ''' </summary>
    Private Function obtenerCabeceraTicket(ByVal tipo As String, ByVal numventa As Long, ByVal cabecerapersonal As Integer, ByVal Devolucion As Boolean,
                                           ByVal VoucherCliente As Boolean, ByVal ReimpresionTicket As Boolean,
                                           Optional val_entrega As String = "0,00", Optional val_cambio As String = "0,00",
                                           Optional albaran As Boolean = False) As String

        Dim fechaactual As String = Format(Date.Now, mod_General.FormatoFechaHoraMin)
        Dim horaactual As String = Date.Now.ToShortTimeString

        Dim tdocumento As String = S.R._DOCUMENTO
        Dim tcliente As String = S.R._CLIENTE
        Dim tdireccion As String = S.R._DIRECCION
        Dim tpoblacion As String = S.R._POBLACION
        Dim ttelefono As String = S.R._TELEFONO
        Dim TWebCliente As String = S.R._WEBCLIENTE
        Dim tcp As String = S.R._CP
        Dim tclienteID As String = ""

        Dim sqlconsventa As String
        Dim rv As DataTableReader

        ' -1 means there is no stored sale. The query is skipped, the defaults stay, and the sale
        ' number branch shows 99999.
        If numventa = -1 Then
            numventa = 99999
        Else
            'mirar el nombre de la tabla
            Dim nombretabla As String = "ventas"

            If Devolucion Then nombretabla = "ventas"

            If VoucherCliente Then nombretabla = "ventas"

            If ReimpresionTicket Then nombretabla = "ventas"

            If albaran Then nombretabla = ""

            ' The client columns come from the join on idcliente. fecha and a five-character time
            ' cut from created_at are selected first.
            sqlconsventa = "SELECT fecha, SUBSTRING(created_at,12,5) hora, clientes.*, " & nombretabla & ".* FROM " & nombretabla & " INNER JOIN clientes ON idcliente=clientes.id WHERE " & nombretabla & ".id=" & numventa

            rv = ConexionBD_PD.ConsultaBD_DataTableReader(sqlconsventa)
            ' With no row, every header value keeps its S.R default and tclienteID stays empty.
            If rv.Read Then

                If VoucherCliente Then
                    fechaactual = Format(rv("fecha"), mod_General.FormatoFechaHoraMin)
                Else
                    fechaactual = Format(rv("fecha"), mod_General.FormatoFechaHoraMin)
                End If

                ' CLng raises an exception on a DBNull documento, so a sale without a documento
                ' value fails here.
                tdocumento = obtenerLineaCabeceraTicket(CLng(rv("documento")))

                ' IIf evaluates both branches, but indexing a DBNull column does not throw. A null
                ' empresa prints S.TXT._ClienteGeneral.
                tcliente = IIf(IsDBNull(rv("empresa")), S.TXT._ClienteGeneral, rv("empresa"))
                tdireccion = IIf(IsDBNull(rv("direccion")), "", rv("direccion"))
                tpoblacion = IIf(IsDBNull(rv("ciudad")), "", rv("ciudad"))
                tclienteID = IIf(IsDBNull(rv("idcliente")), "", rv("idcliente").ToString())

                ' Both phone columns print as stored. A null phone prints nothing on that line.
                ttelefono = IIf(IsDBNull(rv("telefono1")), "", rv("telefono1").ToString())
                TWebCliente = IIf(IsDBNull(rv("telefono2")), "", rv("telefono2").ToString())

                ' tcp holds the result of obtenerRecepcionVenta, not the postal code default it
                ' started with. It is only used by the RecepcionadaPor branch.
                tcp = obtenerRecepcionVenta(numventa)

            End If

        End If

        Dim textocabecera As String = ""
        ' Both sides are upper-cased, so "caja", "Caja" and "CAJA" select the same branch.
        Dim unidad As String = UCase(tipo)
        If unidad = UCase(S.TXT._NumVentaWEB) Then
            textocabecera = numventa
        ElseIf unidad = UCase("FechaHoraMinSeg") Then
            textocabecera = S.TXT._Fecha & fechaactual
        ElseIf unidad = UCase("Caja") Then
            textocabecera = tdocumento
        ElseIf unidad = UCase(S.TXT._Cliente) Then
            textocabecera = tcliente
        ElseIf unidad = UCase("clienteID") Then
            textocabecera = tclienteID
        ElseIf unidad = UCase(S.TXT._Telefono) Then
            textocabecera = ttelefono
        ElseIf unidad = UCase("Abono") Then
            textocabecera = TWebCliente
        ElseIf unidad = UCase("Entrega") Then
            textocabecera = val_entrega
        ElseIf unidad = UCase("Cambio") Then
            textocabecera = val_cambio
        ElseIf unidad = UCase("RecepcionadaPor") Then
            ' For a return, the name is prefixed with S.R._RecibidoPor. Otherwise it prints bare.
            If Devolucion Then
                textocabecera = S.R._RecibidoPor & tcp
            Else
                textocabecera = tcp
            End If
        ElseIf unidad = UCase(S.TXT._Direccion) Then
            textocabecera = tdireccion
        ElseIf unidad = UCase(S.TXT._Poblacion) Then
            textocabecera = tpoblacion
        ElseIf unidad = UCase("FirmaAbono") Then
            textocabecera = obtenerFirmaAbono()
        End If

        Return textocabecera

    End Function

    ''' <summary>
    ''' Returns an empty string when iddocumento is 0 or negative, or when no row comes back.
    ''' Otherwise it joins a column value, S.TXT._Fecha and the first character of a nullable
    ''' column.
    ''' </summary>
    Private Function obtenerLineaCabeceraTicket(ByVal iddocumento As Long) As String

        Dim cadena As String = ""

        If iddocumento > 0 Then

            Dim sqldocumento As String = "" & iddocumento
            Dim rd As DataTableReader = ConexionBD_PD.ConsultaBD_DataTableReader(sqldocumento)

            If rd.Read Then

                Dim inicial As String = IIf(IsDBNull(rd("")), "", rd(""))
                ' The length check keeps Substring(0, 1) from throwing on an empty or null value.
                If inicial.Length > 0 Then inicial = inicial.Substring(0, 1) & ""

                cadena = rd("") & S.TXT._Fecha & inicial

            End If

        End If

        Return cadena

    End Function

    ''' <summary>
    ''' Returns an empty string when the query gives no row.
    ''' </summary>
    Private Function obtenerFirmaAbono() As String

        Dim firma As String = ""

        Dim rd As DataTableReader = ConexionBD_PD.ConsultaBD_DataTableReader("")
        If rd.Read Then firma = CStr(rd(""))

        Return firma

    End Function

    ''' <summary>
    ''' Runs in a fixed order: the optional image first, then the raw text, then either the sale
    ''' number (ticketSi) or a cut. No cut is sent here when ticketSi is True, and none is sent when
    ''' secuenciaCorte is empty.
    ''' </summary>
    Private Sub ImagenTextoPrinter(txtcabecera As String, printer As String, secuenciaCorte As String, ticketSi As Boolean,
                                   Optional numventa As Long = -1, Optional imagen As Image = Nothing, Optional numCaracteres As Integer = 0)

        If Not IsNothing(imagen) Then
            Me.ImprimirImagen(printer, imagen)
        End If

        RawPrinterHelper.SendStringToPrinter(printer, txtcabecera)

        If ticketSi Then

            ' A missing sale number is printed as 9999.
            If numventa = -1 Then
                numventa = 9999
            End If

            imprimirNumVenta(printer, numventa)

        Else

            If secuenciaCorte.Length > 0 Then
                CortarTicket(printer, secuenciaCorte, "")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends nothing at all when no image is given.
    ''' </summary>
    Private Sub ImagenTextoPrinterImagen(txtLinea As String, printer As String, secuenciaCorte As String, ticketSi As Boolean,
                                         Optional numventa As Long = -1, Optional imagen As Image = Nothing, Optional numCaracteres As Integer = 0)

        If Not IsNothing(imagen) Then
            ImprimirTexto_Imagen(printer, imagen, numCaracteres, txtLinea)
        End If

    End Sub


    ''' <summary>
    ''' Defaults to True, so the message line is shown when no row exists. Only a stored value of
    ''' "No" turns it off.
    ''' </summary>
    Private Function MensajeBolsasPlasticoBoolean() As Boolean

        Dim lineamensajebolsademergencia As Boolean = True

        Dim rver As DataTableReader
        rver = ConexionBD_PD.ConsultaBD_DataTableReader(S.TXT._GetUltimomsgBlsaPlst)
        If rver.Read Then

            lineamensajebolsademergencia = IIf(rver(S.TXT._Mensaje) = "No", False, True)

        End If

        Return lineamensajebolsademergencia

    End Function

    ''' <summary>
    ''' Uses the image path when DescGestionAdquisiciones_PD is set. Otherwise it builds text and
    ''' prints it, or previews it when the printer name is empty.
    ''' </summary>
    Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String,
                              secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False)

        If DescGestionAdquisiciones_PD Then

            Dim tipo As String = "ventas"
            If Abono Then tipo = ""
            If albaran Then tipo = ""

            Dim imagen As Image = Nothing
            If Not IsNothing(pictureBoxImagenHostelero_PD) Then imagen = pictureBoxImagenHostelero_PD.Image

            ' CInt raises an OverflowException for sale numbers beyond the Integer range. The same
            ' applies to the body and footer builders below.
            ImprimirTicketImagen(impresora, numCaracteres, secuenciaCorte, CInt(numVenta), tipo, entrega, cambio, imagen)

        Else

            ' ticketSi decides how the print ends: with the sale number when True, with the cut
            ' sequence when False.
            Dim ticketSi As Boolean = ImprimirCodigoVenta()

            ' Sections are joined in header, body, footer order. The footer alone receives
            ' albaran, entrega and cambio.
            Dim texto As String = obtenerTextoCabecera(numCaracteres, numVenta, numtotaladquisicionesSesion_PD, Abono, False) &
                                  obtenerTextoCuerpo(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD, Abono, False) &
                                  obtenerTextoPie(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD, Abono, albaran, entrega, cambio)

            If Not ticketSi Then
                texto &= ""
                If Abono Then texto &= ""
            End If

            ' An empty printer name opens the text in a modal frmTicketPantalla, which blocks
            ' until it is closed.
            If impresora.Length > 0 Then
                ImagenTextoPrinter(texto, impresora, secuenciaCorte, ticketSi, numVenta, Nothing, 0)
            Else
                Dim frmPantalla As New frmTicketPantalla(texto)
                frmPantalla.ShowDialog()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Does not check DescGestionAdquisiciones_PD. The print mode alone chooses between the PD
    ''' routine and the text path.
    ''' </summary>
    Public Sub ImprimirAbono(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String,
                             secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False)

        Dim ticketSi As Boolean = ImprimirCodigoVenta()
        Dim modoImpresion As Integer = ObtenerModoImpresion()

        ' In mode 3 the fields must be filled before ImprimirTextoPD runs, and the cut is sent
        ' afterwards. ticketSi only affects the other branch.
        If modoImpresion = 3 Then

            idventaImpresionPrinterPD = CStr(numVenta)
            ImpresoraPrinterPD = impresora
            anchoPrinterPD = numCaracteres
            Titulo_PrinterPD = ""
            Entrega_PrinterPD = entrega
            Cambio_PrinterPD = cambio
            logoimagen_PrinterPD = imgLogoTicketPD
            secuenciaCorteImgPD = secuenciaCorte

            ImprimirTextoPD()

            If secuenciaCorte.Length > 0 Then CortarTicket(impresora, secuenciaCorte, "")

        Else

            Dim texto As String = obtenerTextoCabecera(numCaracteres, numVenta, numtotaladquisicionesSesion_PD, Abono, False) &
                                  obtenerTextoCuerpo(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD, Abono, False) &
                                  obtenerTextoPie(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD, Abono, albaran, entrega, cambio)

            If Not ticketSi Then
                texto &= ""
                If Abono Then texto &= ""
            End If

            If impresora.Length > 0 Then
                ImagenTextoPrinter(texto, impresora, secuenciaCorte, ticketSi, numVenta, Nothing, 0)
            Else
                Dim frmPantalla As New frmTicketPantalla(texto)
                frmPantalla.ShowDialog()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same flow as ImprimirTicket, but it uses the boleta builders and has no Abono or albaran
    ''' handling.
    ''' </summary>
    Public Sub ImprimirBoleta(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String,
                              secuenciaCorte As String, puerto As String)

        If DescGestionAdquisiciones_PD Then

            Dim imagen As Image = Nothing
            If Not IsNothing(pictureBoxImagenHostelero_PD) Then imagen = pictureBoxImagenHostelero_PD.Image

            ' The image path is called with an empty tipo for boletas.
            ImprimirTicketImagen(impresora, numCaracteres, secuenciaCorte, CInt(numVenta), "", entrega, cambio, imagen)

        Else

            Dim ticketSi As Boolean = ImprimirCodigoVenta()

            Dim texto As String = obtenerTextoCabeceraBoleta(numCaracteres, numVenta, numtotaladquisicionesSesion_PD) &
                                  obtenerTextoCuerpoBoleta(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD) &
                                  obtenerTextoPieBoleta(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD, entrega, cambio)

            If Not ticketSi Then texto &= ""

            If impresora.Length > 0 Then
                ImagenTextoPrinter(texto, impresora, secuenciaCorte, ticketSi, numVenta, Nothing, 0)
            Else
                Dim frmPantalla As New frmTicketPantalla(texto)
                frmPantalla.ShowDialog()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Always takes the text path. The four amounts go to the footer as ready-made strings.
    ''' </summary>
    Public Sub ImprimirTicketCobroDeuda(impresora As String, numCaracteres As Integer, numVenta As Long, deudainicial As String, deudapagada As String,
                                        pagadohoy As String, pendienteporpagar As String, secuenciaCorte As String, puerto As String)

        Dim ticketSi As Boolean = ImprimirCodigoVenta()

        Dim texto As String = obtenerTextoCabecera(numCaracteres, numVenta, numtotaladquisicionesSesion_PD, False, False) &
                              obtenerTextoCuerpo(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD, False, False) &
                              obtenerTextoPieCobroDeuda(numCaracteres, CInt(numVenta), numtotaladquisicionesSesion_PD, deudainicial, deudapagada, pagadohoy, pendienteporpagar)

        If Not ticketSi Then texto &= ""

        If impresora.Length > 0 Then
            ImagenTextoPrinter(texto, impresora, secuenciaCorte, ticketSi, numVenta, Nothing, 0)
        Else
            Dim frmPantalla As New frmTicketPantalla(texto)
            frmPantalla.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The product lines come from ListaProductosTicket, not from the sale record. Temporal only
    ''' reaches the header builder.
    ''' </summary>
    Public Sub ImprimirTicketRegalo(impresora As String, numCaracteres As Integer, numVenta As Long, ListaProductosTicket As List(Of String),
                                    secuenciaCorte As String, puerto As String, Temporal As Boolean)

        Dim ticketSi As Boolean = ImprimirCodigoVenta()

        Dim texto As String = obtenerTextoCabeceraRegalo(numCaracteres, numVenta, numtotaladquisicionesSesion_PD, Temporal) &
                              obtenerTextoProductosRegalo(numCaracteres, ListaProductosTicket) &
                              obtenerTextoPieRegalo(numCaracteres)

        If Not ticketSi Then texto &= ""

        If impresora.Length > 0 Then
            ImagenTextoPrinter(texto, impresora, secuenciaCorte, ticketSi, numVenta, Nothing, 0)
        Else
            Dim frmPantalla As New frmTicketPantalla(texto)
            frmPantalla.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Prints a voucher for numvale, not for a sale. The print mode chooses between
    ''' ImprimirValeDescuentoPD and the text path.
    ''' </summary>
    Public Sub ImprimirValeDescuento(impresora As String, numCaracteres As Integer, numvale As Long, descuento As String, fechahasta As String,
                                     minproximaCompra As String, secuenciaCorte As String, puerto As String)

        Dim ticketSi As Boolean = ImprimirCodigoVenta()
        Dim modoImpresion As Integer = ObtenerModoImpresion()

        If modoImpresion = 3 Then

            ' The vale fields are filled in a crossed way: txtvaleod_PD gets minproximaCompra,
            ' MensajeDevolucionVale_PD gets descuento, and textoPublicidadVale_PD gets fechahasta.
            idventaImpresionPrinterPD = CStr(numvale)
            ImpresoraPrinterPD = impresora
            anchoPrinterPD = numCaracteres
            txtvaleod_PD = minproximaCompra
            MensajeDevolucionVale_PD = descuento
            textoPublicidadVale_PD = fechahasta
            logoimagen_PrinterPD = imgLogoTicketPD
            secuenciaCorteImgPD = secuenciaCorte

            ImprimirValeDescuentoPD()

            If secuenciaCorte.Length > 0 Then CortarTicket(impresora, secuenciaCorte, "")

        Else

            ' The text is built from CStr(numvale) before the -1 replacement below, so a -1
            ' voucher shows "-1" in the text.
            Dim texto As String = obtenerTextoValeDescuento(numCaracteres, descuento, fechahasta, CStr(numvale), minproximaCompra)

            If LCase(impresora).Contains("") Then texto &= ""

            If numvale = -1 Then numvale = 9999

            If impresora.Length > 0 Then
                ' ticketSi is passed as True, so the voucher always ends with its number and is
                ' never cut here, whatever ImprimirCodigoVenta returned.
                ImagenTextoPrinter(texto, impresora, secuenciaCorte, True, numvale, Nothing, 0)
            Else
                Dim frmPantalla As New frmTicketPantalla(texto)
                frmPantalla.ShowDialog()
            End If

        End If

    End Sub

End Class
