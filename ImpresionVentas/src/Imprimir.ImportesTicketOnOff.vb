' Looks up document numbers and voucher amounts for a sale, computes tax amounts, and routes a
' sales ticket to the right output. ImprimirTicketOnOff picks a path from ObtenerModoImpresion:
' mode 3 builds the new-format ticket, mode 1 sends a text ticket to the printer, and mode 2 uses
' a PrintDocument. An empty printer name always shows the ticket on screen in frmTicketPantalla.
' For mode 2, the call's arguments are stored in class fields first, because ImprimirTextoPD reads
' its printer from those fields rather than from parameters.
Imports ConexionBD.ConexionBD

Partial Public Class Imprimir

    ''' <summary>
    ''' Returns the invoice number, or the boleta number when esBoleta is True, stored on the abonos
    ''' row for numAbono. Returns 0 when there is no row or the column is null.
    ''' </summary>
    Public Function NumFacturaxNumAbono(bd As ConexionBD.ConexionBD, numAbono As Long, esBoleta As Boolean) As Long
        Dim numFactura As Long = 0
        Dim mysql = "select numFactura from abonos where numAbono=" & numAbono
        If esBoleta = True Then
            mysql = "select numBoleta from abonos where numAbono=" & numAbono
        End If
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(mysql)
        If dt.Read Then
            ' IIf evaluates both branches, but only the null check decides which value is used.
            numFactura = IIf(IsDBNull(dt.Item(0)), 0, dt.Item(0))
        End If
        dt.Close()
        Return numFactura
    End Function

    ''' <summary>
    ''' Sums importePagadoEnValeDescuento over every Cupon row of the sale. Any exception gives 0
    ''' rather than a partial sum, so two rows of 5.00 and 3.50 give 8.50.
    ''' </summary>
    Private Function ObtenerImportePagadoEnValeDescuento(tabla As String, numVenta As Long) As Double

        Dim totalEnVales As Double = 0

        ' For the facturaspv table (matched in any letter case) only rows with esVentaNormal=0 are
        ' used, and for any other table only rows with 1.
        Dim incluirCupon = 0 'ticket, facturas y boletas normales
        If tabla.ToLower() <> "facturaspv" Then
            incluirCupon = 1
        End If

        Try
            Dim mysql = "Select isnull(importePagadoEnValeDescuento,0) as importePagadoEnValeDescuento 
                From Cupon 
                Where Cupon.numVenta= " & numVenta & " and esVentaNormal=" & incluirCupon
            Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(mysql)
            While dr.Read
                If IsDBNull(dr.Item("importePagadoEnValeDescuento")) = False Then
                    totalEnVales += dr.Item("importePagadoEnValeDescuento")
                End If
            End While
            dr.Close()
        Catch ex As Exception
            totalEnVales = 0
        End Try

        Return totalEnVales

    End Function
    ''' <summary>
    ''' Same as the discount-voucher total, but it sums importePagadoEnTarjetaRegalo with the same
    ''' esVentaNormal filter and the same fallback to 0.
    ''' </summary>
    Private Function ObtenerImportePagadoEnValeTarjetaRegalo(tabla As String, numVenta As Long) As Double

        Dim totalEnVales As Double = 0

        Dim incluirCupon = 0 'ticket, facturas y boletas normales
        If tabla.ToLower() <> "facturaspv" Then
            incluirCupon = 1
        End If

        Try
            Dim mysql = "Select isnull(importePagadoEnTarjetaRegalo,0) as importePagadoEnTarjetaRegalo 
                From Cupon 
                Where Cupon.numVenta= " & numVenta & " and esVentaNormal=" & incluirCupon
            Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(mysql)
            While dr.Read

                If IsDBNull(dr.Item("importePagadoEnTarjetaRegalo")) = False Then


                    totalEnVales += dr.Item("importePagadoEnTarjetaRegalo")


                End If

            End While
            dr.Close()
        Catch ex As Exception
            totalEnVales = 0
        End Try

        Return totalEnVales

    End Function

    ''' <summary>
    ''' When impuestoIncluido is True, the tax is taken out of a gross base, so 121 at 21 gives 121
    ''' - 100 = 21. Otherwise it is added on a net base, so 100 at 21 gives 21. The result is
    ''' rounded to 2 decimals, with midpoints rounded away from zero.
    ''' </summary>
    Public Function ObtenerValorImpuesto(impuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double

        Dim impuesto As Double = 0

        If impuestoIncluido Then
            impuesto = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            impuesto = base * (tipoImpuesto / 100)
        End If
        impuesto = Math.Round(impuesto, 2, MidpointRounding.AwayFromZero)

        Return impuesto

    End Function

    'ON OFF
    Friend Sub ImprimirTicketOnOff(impticket As String, numCaracteres As Integer, secuenciaCorte As String, numVenta As Integer,
                            tabla As String, entrega As String, cambio As String, imagen As Image)

        Dim conCodigoBarras = ImpCodBarras()

        Dim modoImpresion = ObtenerModoImpresion()

        ' A non-empty printer name chooses among modes 3, 1 and 2. An empty name falls to the
        ' screen preview.
        If (impticket.Length > 0) Then
            'On Off
            If (modoImpresion = 3) Then
                ' The image is passed only when one was supplied.
                If (IsNothing(imagen) = True) Then

                    Dim ticket = CrearCabeceraTicketOnOffNuevo(numCaracteres, numVenta, numDecimales, tabla, impticket, entrega, cambio, conCodigoBarras, numVenta)

                Else
                    Dim ticket = CrearCabeceraTicketOnOffNuevo(numCaracteres, numVenta, numDecimales, tabla, impticket, entrega, cambio, conCodigoBarras, numVenta, True, imagen:=imagen)

                End If
            ElseIf (modoImpresion = 1) Then 'texto  
                ' The text ticket is the header followed by the details and totals.
                Dim ticket As String = CrearCabeceraTicketOnOff(numCaracteres, numVenta, numDecimales, tabla) & CrearDetallesTotalesTicketOnOff(numCaracteres, numVenta, numDecimales, tabla, entrega, cambio)
                If conCodigoBarras = True Then

                    ' With a barcode, an extra line feed is added, and a second one is added for
                    ' facturaspv.
                    ticket += Chr(10) + vbNullString
                    If LCase(tabla) = "facturaspv" Then

                        ticket += Chr(10) + vbNullString
                    End If
                End If
                If impticket.Length > 0 Then
                    imagen = My.Resources.Logo_bankia
                    imprimirTexto(ticket, impticket, secuenciaCorte, conCodigoBarras, numVenta, imagen)
                    ' The cut command is sent only when a cut sequence was given.
                    If (secuenciaCorte.Length > 0) Then
                        CortarTicket(impticket, secuenciaCorte, "")
                    End If
                    Exit Sub
                End If

                Dim frm As New frmTicketPantalla(ticket)
                frm.ShowDialog()
            ElseIf (modoImpresion = 2) Then 'Printdocument
                ' ImprimirTextoPD reads ImpresoraPD from these fields, so all of them are set
                ' before it is called.
                NumVentaPD = numVenta
                ImpresoraPD = impticket
                numCaracteresPD = numCaracteres
                tablaPD = tabla
                entregaPD = entrega
                cambioPD = cambio
                imagenPD = imagen
                SecuenciaCortePD = secuenciaCorte


                ImprimirTextoPD()
                If (secuenciaCorte.Length > 0) Then
                    CortarTicket(impticket, secuenciaCorte, "")
                End If
            End If
        Else
            Dim ticket As String = CrearCabeceraTicketOnOff(numCaracteres, numVenta, numDecimales, tabla) & CrearDetallesTotalesTicketOnOff(numCaracteres, numVenta, numDecimales, tabla, entrega, cambio)
            If conCodigoBarras = True Then

                ticket += Chr(10) + vbNullString
                If LCase(tabla) = "facturaspv" Then

                    ticket += Chr(10) + vbNullString
                End If
            End If

            Dim frm As New frmTicketPantalla(ticket)
            frm.ShowDialog
        End If


    End Sub
    'Fin on off.
    Public Sub ImprimirTextoPD()

        ' It prints only when the name contains "ticket" in any letter case. A non-empty name
        ' without it does nothing and shows no message.
        If ImpresoraPD.Length > 0 Then
            If LCase(ImpresoraPD).Contains("ticket") Then
                Dim pd As New System.Drawing.Printing.PrintDocument
                pd.PrinterSettings.PrinterName = ImpresoraPD
                ' StandardPrintController prints without showing the progress dialog.
                pd.PrintController = New System.Drawing.Printing.StandardPrintController
                Dim paperSource As New Printing.PaperSource()
                paperSource.SourceName = "Transfer Paper Alimentation"
                paperSource.RawKind = 15

                pd.DefaultPageSettings.PaperSource = paperSource
                ' pd_PrintPD draws the page content.
                AddHandler pd.PrintPage, AddressOf pd_PrintPD

                pd.Print()
                ' Print returns once the pages have been produced, so the document is disposed
                ' right after.
                pd.Dispose()
            End If
        Else
            MsgBox("Imposible imprimir el recibo, impresora no especificada", vbCritical + vbOKOnly)
        End If

    End Sub


End Class
