' Builds and prints sales receipts, debt-payment tickets, gift tickets and discount vouchers. Each
' public method joins the text from header, detail and totals builders and may append a barcode
' marker. It then sends the text to the named printer through imprimirTexto or, when the printer
' name is empty, shows it in a modal frmTicketPantalla dialog. The receipt method hands off to
' ImprimirTicketOnOff when disTicketOnOff is set. In Comandas mode the voucher method stores its
' arguments in shared PD fields before printing through a PrintDocument.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports ConexionBD.ConexionSql
Imports Lookups

Partial Public Class Imprimir

    Public Sub ImprimirBoleta(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String)
        If Me.disTicketOnOff Then
            ' The placeholder image is kept unless a logo control is assigned, in which case that
            ' control's image replaces it.
            Dim logo As Image = ImageResources.Placeholder
            If Not IsNothing(Me.logoTicket) Then
                logo = Me.logoTicket.Image
            End If

            ImprimirTicketOnOff(impresora, numCaracteres, secuenciaCorte, numVenta, FacturacionElectronicaPV.TipoFactura.BoletaVenta, entrega, cambio, logo)
        Else
            Dim impCodigoBarras As Boolean = ImpCodBarras()     'Determinar si imprimimos el código de barras
            ' The three sections are joined in header, details, totals order, each laid out for
            ' numCaracteres columns and numDecimales decimals.
            Dim textoImprimir As String = CrearCabeceraBoleta(numCaracteres, numVenta, Me.numDecimales) & CrearDetallesBoleta(numCaracteres, numVenta, Me.numDecimales) & CrearTotalesBoleta(numCaracteres, numVenta, Me.numDecimales, entrega, cambio)

            If impCodigoBarras = SiNo.Si Then       'Imprimirmos o no el código de barras
                textoImprimir &= FacturacionElectronicaPV.TipoFactura.BoletaVenta
            End If

            ' An empty printer name shows the ticket on screen, and ShowDialog blocks until the
            ' user closes it.
            If impresora.Length > 0 Then
                imprimirTexto(textoImprimir, impresora, secuenciaCorte, impCodigoBarras, numVenta)
            Else
                Dim frm As New frmTicketPantalla(textoImprimir)
                frm.ShowDialog
            End If
        End If
    End Sub

    Public Sub ImprimirTicketCobroDeuda(impresora As String, numCaracteres As Integer, numVenta As Long, deudainicial As String, deudapagada As String, pagadohoy As String, pendienteporpagar As String, secuenciaCorte As String, puerto As String)
        Dim impCodigoBarras As Boolean = ImpCodBarras()

        ' Si is passed for all four header and detail options. The totals section uses the four
        ' debt amounts, which arrive as already formatted strings, in place of the sale totals.
        Dim textoImprimir As String = CrearCabeceraTicket(numCaracteres, numVenta, Me.numDecimales, ImpNum.Si, ImpCliente.Si) & CrearDetallesTicket(numCaracteres, numVenta, Me.numDecimales, ImpCostoynumex.Si, ImpVendEntrega.Si) & CrearTotalesTicketCobroDeuda(numCaracteres, numVenta, Me.numDecimales, deudainicial, deudapagada, pagadohoy, pendienteporpagar)

        If impCodigoBarras = SiNo.Si Then       'Imprimirmos o no el código de barras
            textoImprimir &= FacturacionElectronicaPV.TipoFactura.TicketVenta
        End If

        If impresora.Length > 0 Then
            imprimirTexto(textoImprimir, impresora, secuenciaCorte, impCodigoBarras, numVenta)
        Else
            Dim ventana As New frmTicketPantalla(textoImprimir)
            ventana.ShowDialog()
        End If
    End Sub

    Public Sub ImprimirTicketRegalo(impresora As String, numCaracteres As Integer, numVenta As Long, ListaProductosTicket As List(Of String), secuenciaCorte As String, puerto As String, Temporal As Boolean)
        Dim impCodigoBarras As Boolean = ImpCodBarras()

        ' The detail lines come from the caller's ListaProductosTicket rather than from the sale
        ' number, and Temporal is passed only to the header.
        Dim textoImprimir As String = CrearCabeceraTicketRegalo(numCaracteres, numVenta, Me.numDecimales, Temporal) & CrearDetallesTicketRegalo(numCaracteres, ListaProductosTicket) & CrearTotalesTicketRegalo(numCaracteres)

        If impCodigoBarras = SiNo.Si Then       'Imprimirmos o no el código de barras
            textoImprimir &= FacturacionElectronicaPV.TipoFactura.TicketVenta
        End If

        If impresora.Length > 0 Then
            imprimirTexto(textoImprimir, impresora, secuenciaCorte, impCodigoBarras, numVenta)
        Else
            Dim ventana As New frmTicketPantalla(textoImprimir)
            ventana.ShowDialog()
        End If

    End Sub


    Public Sub ImprimirValeDescuento(impresora As String, numCaracteres As Integer, numvale As Long, descuento As String, fechahasta As String, minproximaCompra As String, secuenciaCorte As String, puerto As String)
        ImpCodBarras()
        ' The print mode is read on every call: Comandas prints through a PrintDocument, and any
        ' other mode builds plain text.
        Dim tipoImpresion As Integer = ObtenerModoImpresion()
        If tipoImpresion = ModoImpresion.Comandas Then
            ' These PD fields are shared class state and must be set before
            ' ImprimirTextoValeDescuentoPD runs, because it reads ImpresoraPD and hands the page
            ' to pd_PrintValeDescuentoPD.
            NumVentaPD = numvale
            ImpresoraPD = impresora
            numCaracteresPD = numCaracteres
            minproximacomraPD = minproximaCompra
            descuentoPD = descuento
            fechaHastaPD = fechahasta
            imagenPD = imagen
            SecuenciaCortePD = secuenciaCorte
            ImprimirTextoValeDescuentoPD()
            ' The cut is sent as a separate step after the print job. It still runs when nothing
            ' was printed because the printer name lacked AlriRoPV.
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else

            Dim textoImprimir As String = CrearValeDescuento(numCaracteres, descuento, fechahasta, numvale, minproximaCompra)

            ' In this path the barcode text depends only on the lower-cased printer name
            ' containing AlriRoPV, not on ImpCodBarras.
            If LCase(impresora).Contains(AlriRoPV) = True Then       'Imprimirmos o no el código de barras
                textoImprimir &= FacturacionElectronicaPV.TipoFactura.TicketVenta
            End If

            ' A zero voucher number becomes 1, since the literal 00000001 is simply 1, before it
            ' reaches imprimirTexto or the dialog.
            If numvale = 0 Then
                numvale = 00000001
            End If

            If impresora.Length > 0 Then
                ' The barcode flag is fixed to Si here, whatever ImpCodBarras returned.
                imprimirTexto(textoImprimir, impresora, secuenciaCorte, SiNo.Si, numvale)
            Else
                ' The screen dialog also receives the voucher number and the fixed colour RGB(79,
                ' 129, 188).
                Dim frm As New frmTicketPantalla(textoImprimir, numvale, Color.FromArgb(79, 129, 188))
                frm.ShowDialog
            End If
        End If
    End Sub


    ''' <summary>
    ''' Prints only when the printer name contains AlriRoPV. Any other non-empty name prints
    ''' nothing and shows no message.
    ''' </summary>
    Private Sub ImprimirTextoValeDescuentoPD()
        If ImpresoraPD.Length > 0 Then
            If LCase(ImpresoraPD).Contains(AlriRoPV) = True Then       'Imprimirmos o no el código de barras
                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = ImpresoraPD
                ' StandardPrintController prints without the progress dialog that PrintDocument
                ' shows by default.
                pd.PrintController = New StandardPrintController()
                ' A source named "Main" with Custom kind becomes the default paper source for
                ' every page.
                Dim pk As New PaperSource()
                pk.SourceName = "Main"
                pk.RawKind = PaperSourceKind.Custom
                pd.DefaultPageSettings.PaperSource = pk
                AddHandler pd.PrintPage, AddressOf pd_PrintValeDescuentoPD
                ' Print raises PrintPage, which pd_PrintValeDescuentoPD handles for each page
                ' until it reports no more pages.
                pd.Print()
            End If
        Else
            ' This message appears only when ImpresoraPD is empty.
            MsgBox("No fue posible realizar su solicitud, debido a que no tiene instalado su impresora en este dispositivo.", MsgBoxStyle.Critical, MessageTitles.Title)
        End If
    End Sub

End Class
