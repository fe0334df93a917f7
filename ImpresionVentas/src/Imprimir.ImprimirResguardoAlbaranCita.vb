' Builds and prints repair receipts, workshop job sheets, delivery notes and appointment tickets,
' plus standalone barcode and image pages, as part of the Imprimir class. The text tickets join
' header, detail and totals strings and append trailing codes depending on the barcode setting and
' the printer name. They then go to imprimirTexto, or to a frmTicketPantalla preview dialog when
' the printer name is empty. The barcode and image methods drive a PrintDocument instead and hand
' data to its PrintPage handlers through the shared fields codigoBarras, imagen and
' textoImpresion, which must be set before Print is called.
Imports System.Net.Mail
Imports ConexionBD.LINQConexion
Imports FacturacionElectronicaPV
Imports Redimensionar
Imports System.Data.Common

Partial Public Class Imprimir

    ''' <summary>
    ''' Prints the customer's repair receipt: the header carries the sale data, while the details
    ''' and totals are looked up by the repair number. An empty printer name shows the text on
    ''' screen instead.
    ''' </summary>
    Public Sub imprimirResguardoArreglo(ByVal impresora As String, ByVal numCaracteres As Integer,
                                        ByVal numVenta As Long, ByVal fechaRecogida As Date,
                                        ByVal cliente As String, ByVal telefono As String,
                                        ByVal num_arreglo As Long, ByVal secuenciaCorte As String,
                                        ByVal puerto As String)
        Dim texto As String
        ' Concatenation order fixes the layout: header, then details, then totals.
        texto = CrearCabeceraTicketResguardoArreglo(numCaracteres, numVenta, fechaRecogida, cliente, telefono) & CrearDetallesTicketResguardoArreglo(numCaracteres, num_arreglo) & CrearTotalesTicketTicketResguardoArreglo(numCaracteres, num_arreglo)
        If impresora.Length > 0 Then
            ImpresionResguardo(impresora, texto, numVenta, secuenciaCorte, puerto)
        Else
            Dim f As frmTicketPantalla = New frmTicketPantalla(texto)
            f.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Appends NUMERO_SERIE when ImpCodBarras is on, then COMANDOS_I when the lowercased printer
    ''' name contains DISTRIBUIDORA, before handing off with the last flag set to NO.
    ''' </summary>
    Private Sub ImpresionResguardo(ByVal impresora As String, ByVal texto As String, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim conCodBarras As Boolean = ImpCodBarras()
        If conCodBarras = CONSTANTES.SI Then texto = texto & VENTANA_CONSTANTES.NUMERO_SERIE
        If LCase(impresora).Contains(VENTANA_CONSTANTES.DISTRIBUIDORA) Then texto = texto & VENTANA_CONSTANTES.COMANDOS_I
        imprimirTexto(texto, impresora, secuenciaCorte, conCodBarras, numVenta, Nothing, NO)
    End Sub

    ''' <summary>
    ''' Same body as the repair receipt but with a header that includes the workshop. Trailing codes
    ''' are appended before the printer check, so the preview shows them too.
    ''' </summary>
    Public Sub ImprimirTrabajoTaller(ByVal numCopias As Integer, ByVal impresora As String,
                                     ByVal numCaracteres As Integer, ByVal numVenta As Long,
                                     ByVal fechaRecogida As Date, ByVal cliente As String,
                                     ByVal telefono As String, ByVal taller As String,
                                     ByVal numArreglo As Long, ByVal secuenciaCorte As String,
                                     ByVal puerto As String)
        Dim conCodBarras As Boolean = ImpCodBarras()
        Dim texto As String
        texto = CrearCabeceraTrabajoTaller(numCaracteres, numVenta, fechaRecogida, cliente, telefono, taller) & CrearDetallesTicketResguardoArreglo(numCaracteres, numArreglo) & CrearTotalesTicketTicketResguardoArreglo(numCaracteres, numArreglo)
        If conCodBarras = CONSTANTES.SI Then texto = texto & VENTANA_CONSTANTES.NUMERO_SERIE
        If LCase(impresora).Contains(VENTANA_CONSTANTES.DISTRIBUIDORA) Then texto = texto & VENTANA_CONSTANTES.COMANDOS_I
        If impresora.Length > 0 Then
            Dim q As Integer
            ' Each copy is a separate imprimirTexto call with identical text, so numCopias = 3
            ' gives three calls. Zero or a negative number prints nothing.
            For q = 1 To numCopias Step 1
                imprimirTexto(texto, impresora, secuenciaCorte, conCodBarras, numVenta, Nothing, CONSTANTES.NO)
            Next
        Else
            Dim f As frmTicketPantalla = New frmTicketPantalla(texto)
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' With disTicketOnOff set, the whole job goes to ImprimirTicketOnOff as "ALBARAN". Otherwise
    ''' the text pipeline runs with albaran totals and the last imprimirTexto flag set to SI, unlike
    ''' the receipts.
    ''' </summary>
    Public Sub ImprimirAlbaran(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        If disTicketOnOff Then
            Dim imagenLogo As Image = My.Resources.logoTK
            ' A loaded logoTicket overrides the built-in logoTK resource.
            If IsNothing(logoTicket) = False Then imagenLogo = logoTicket.Image
            ImprimirTicketOnOff(impresora, numCaracteres, secuenciaCorte, numVenta, "ALBARAN", CONSTANTES.NO, CONSTANTES.NO, imagenLogo)
        Else
            Dim conCodBarras As Boolean = ImpCodBarras()
            Dim texto As String
            texto = CrearCabeceraTicket(numCaracteres, numVenta, numDecimales, CONSTANTES.SI, CONSTANTES.SI) & CrearDetallesTicket(numCaracteres, numVenta, numDecimales, False, False) & CrearTotalesAlbaran(numCaracteres, numVenta, numDecimales)
            If conCodBarras = CONSTANTES.SI Then texto = texto & VENTANA_CONSTANTES.NUMERO_SERIE
            If LCase(impresora).Contains(VENTANA_CONSTANTES.DISTRIBUIDORA) Then texto = texto & VENTANA_CONSTANTES.COMANDOS_I
            If impresora.Length > 0 Then
                imprimirTexto(texto, impresora, secuenciaCorte, conCodBarras, numVenta, Nothing, CONSTANTES.SI)
            Else
                Dim f As frmTicketPantalla = New frmTicketPantalla(texto)
                f.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the sale number as a barcode only on printers whose lowercased name contains
    ''' DISTRIBUIDORA. Here conCodBarras reflects that name test, not ImpCodBarras. An empty name
    ''' shows a message instead.
    ''' </summary>
    Private Sub ImprimirCodigoBarras(ByVal impresora As String, ByVal numVenta As Long)
        If impresora.Length > 0 Then
            Dim conCodBarras = LCase(impresora).Contains(VENTANA_CONSTANTES.DISTRIBUIDORA)
            If conCodBarras = CONSTANTES.SI Then
                ' Must be assigned before Print, because pd_PrintPageCodBarras reads this field
                ' while the page is rendered.
                codigoBarras = AñadirCerosAcodBarras(numVenta.ToString())
                Dim pd As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()
                AddHandler pd.PrintPage, AddressOf pd_PrintPageCodBarras
                pd.PrinterSettings.PrinterName = impresora
                ' StandardPrintController prints without the progress dialog that WinForms shows
                ' by default.
                pd.PrintController = New System.Drawing.Printing.StandardPrintController()
                pd.Print()
                pd.Dispose()
            End If
        Else
            MsgBox(SELECCIONAR_IMPRESORA, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TITULO_MENSAJES)
        End If
    End Sub

    ''' <summary>
    ''' Prints one image, centred by pd_PrintImagen, on DISTRIBUIDORA printers only. The image
    ''' travels through the shared imagen field.
    ''' </summary>
    Public Sub ImprimirImagen(ByVal impresora As String, ByVal _imagen As Image)
        If impresora.Length > 0 Then
            Dim conCodBarras = LCase(impresora).Contains(VENTANA_CONSTANTES.DISTRIBUIDORA)
            If conCodBarras = CONSTANTES.SI Then
                Dim pd As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()
                pd.PrinterSettings.PrinterName = impresora
                pd.PrintController = New System.Drawing.Printing.StandardPrintController()

                imagen = _imagen

                ' Overrides the default paper source with a custom one before printing.
                Dim ps As System.Drawing.Printing.PaperSource = New System.Drawing.Printing.PaperSource()
                ps.SourceName = "Bandeja Forzada"
                ps.RawKind = PaperKind.Custom
                pd.DefaultPageSettings.PaperSource = ps


                AddHandler pd.PrintPage, AddressOf pd_PrintImagen
                pd.Print()
                pd.Dispose()
            End If
        Else
            MsgBox(SELECCIONAR_IMPRESORA, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TITULO_MENSAJES)
        End If
    End Sub

    ''' <summary>
    ''' Prints an image with text beneath it on one page. Two PrintPage handlers run in the order
    ''' they were added: the image first, then the text.
    ''' </summary>
    Public Sub ImprimirTexto_Imagen(ByVal impresora As String, ByVal _imagen As Image, ByVal _PosImagen As Integer, ByVal texto As String)
        If impresora.Length > 0 Then
            Dim conCodBarras = LCase(impresora).Contains(VENTANA_CONSTANTES.DISTRIBUIDORA)
            If conCodBarras = CONSTANTES.SI Then
                textoImpresion = texto
                imagen = _imagen
                pos_Imagen = New Point(_PosImagen, 20)


                Dim pd As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()
                ' When AltoHoja is 0, the default paper size is kept. Otherwise the height is
                ' AltoHoja × 100 in the hundredths of an inch that PaperSize uses, so 2.5 gives
                ' 250, which is 2.5 inches. The default width is kept.
                Select Case AltoHoja
                    Case 0
                    Case Else
                        Dim altoPagina As Single = CSng(AltoHoja * 100.0)
                        Dim anchoPagina As Single
                        anchoPagina = CSng(pd.DefaultPageSettings.PaperSize.Width)
                        pd.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("", CInt(anchoPagina), CInt(altoPagina))
                End Select


                AddHandler pd.PrintPage, AddressOf pd_PrintImagen
                AddHandler pd.PrintPage, AddressOf pd_PrintPage
                pd.PrinterSettings.PrinterName = impresora
                pd.PrintController = New System.Drawing.Printing.StandardPrintController()
                pd.Print()
                pd.Dispose()
            End If
        Else
            MsgBox(SELECCIONAR_IMPRESORA, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, TITULO_MENSAJES)
        End If
    End Sub

    ''' <summary>
    ''' Loads the barcode font from a file under the startup path on every page and uses its first
    ''' family at size 14. It draws codigoBarras wrapped in "~" at the top, centred on half the
    ''' printable width.
    ''' </summary>
    Private Sub pd_PrintPageCodBarras(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim privateFonts As New System.Drawing.Text.PrivateFontCollection()
        privateFonts.AddFontFile(Application.StartupPath & CONSTANTES_IMPRIMIR.MONOFFONT_CB)
        Dim StandardFontFamily As FontFamily = privateFonts.Families(0)

        Dim Fuente As New System.Drawing.Font(StandardFontFamily, 14)
        Dim formato As New StringFormat

        formato.Alignment = StringAlignment.Center

        Dim punto_x As Single
        punto_x = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString("~" & codigoBarras & "~", Fuente, System.Drawing.Brushes.Black, punto_x, 0, formato)
        formato.Dispose()
        Fuente.Dispose()
        ' The font collection, font and format are disposed once the string has been drawn.
        privateFonts.Dispose()

    End Sub


    ''' <summary>
    ''' Centres the image horizontally at the top of the page: a printable width of 280 and an image
    ''' width of 200 give x = 140 − 100 = 40.
    ''' </summary>
    Private Sub pd_PrintImagen(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim pnt As Single
        pnt = CSng(ev.PageSettings.PrintableArea.Width / 2 - imagen.Width / 2)

        ev.Graphics.DrawImage(imagen, pnt, 0)
    End Sub

    ''' <summary>
    ''' Draws textoImpresion in 8-point Arial at the left margin. When imagen is set, it starts 20
    ''' units below the image, so a height of 120 puts the text at y = 140. Otherwise it starts at
    ''' the top.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim font1 As System.Drawing.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)

        Dim pnt_y As Single = 0
        Try
            If IsNothing(imagen) = False Then pnt_y = imagen.Height + 20
        Catch ex As Exception

        End Try

        e.Graphics.DrawString(textoImpresion, font1, System.Drawing.Brushes.Black, 0, pnt_y)
        font1.Dispose()
    End Sub

    ''' <summary>
    ''' Left-pads with zeros to at least 13 characters. The loop runs from the length up to 12,
    ''' adding 13 − length zeros: "12345" gains 8 zeros. A code of 13 or more characters is returned
    ''' unchanged.
    ''' </summary>
    Private Function AñadirCerosAcodBarras(ByVal codigo As String) As String
        Dim i As Integer
        Dim NuevoCodigo As String = codigo

        For i = Len(codigo) To 12 Step 1
            NuevoCodigo = "0" + NuevoCodigo
        Next
        Return NuevoCodigo
    End Function


    ''' <summary>
    ''' Prints an appointment ticket. NUMERO_SERIE is appended whatever ImpCodBarras returns, yet
    ''' imprimirTexto still receives NO for the barcode flag and Nothing for the sale number.
    ''' </summary>
    Public Sub ImprimirCita(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numCita As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim texto As String
        texto = CrearTicketCita(numCaracteres, numCita)
        texto = texto & VENTANA_CONSTANTES.NUMERO_SERIE
        If LCase(impresora).Contains(VENTANA_CONSTANTES.DISTRIBUIDORA) Then texto = texto & VENTANA_CONSTANTES.COMANDOS_I
        If impresora.Length > 0 Then
            imprimirTexto(texto, impresora, secuenciaCorte, NO, Nothing, Nothing, NO)
        Else
            Dim f As frmTicketPantalla = New frmTicketPantalla(texto)
            f.ShowDialog()
        End If
    End Sub

End Class
