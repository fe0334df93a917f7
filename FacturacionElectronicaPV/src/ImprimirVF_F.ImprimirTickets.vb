' Builds sale-related printouts (sale tickets, refunds, boletas, debt-payment receipts, gift
' tickets and discount vouchers). It sends each one either as raw text to a named printer or, when
' the printer name is empty, to a modal frmTicketPantalla window. Most entry points concatenate
' text from the Modulo* builders, may append a fixed three-character control sequence, and hand
' the buffer to ImprimirProducto, which prints an optional image, then the text, then cuts.
' ImprimirTicket and ImprimirBoleta switch to ImprimirDocumento when the ModoImpresion field is
' True. ImprimirAbono and ImprimirValeDescuento switch to parameterless PDF routines when
' ObtenerModoImpresion returns 3, handing their data over through the *_ fields set just before
' the call. Every query goes through the shared con field, and cbc is passed as the digit count to
' FormatNumber and to the builders.
Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' numPDF_ through posicionDeCorte_ are set in ImprimirAbono immediately before
    ''' ImprimirTextoPD, which takes no parameters, so they must be assigned before that call.
    ''' numPDF_ receives a Long through implicit conversion to String.
    ''' </summary>
    Private numPDF_ As String
    Private impresora_ As String
    Private NumCaracteresPDF_ As Integer
    Private tipo_ As String
    Private entrega_ As String
    Private cambio_ As String
    Private logotienda_ As Image
    Private posicionDeCorte_ As String
    ''' <summary>
    ''' Copied into logotienda_ on the PDF paths. The ImagenCorte parameter of ImprimirProducto
    ''' shadows this field, so that method never reads it.
    ''' </summary>
    Private ImagenCorte As Image
    ''' <summary>
    ''' Database connection used by every query in this class.
    ''' </summary>
    Private con As ConexionNet
    ''' <summary>
    ''' Digit count passed to FormatNumber and to every builder call. ObtenerTextoTotal has a
    ''' parameter with the same name that shadows it.
    ''' </summary>
    Private cbc As Integer
    ''' <summary>
    ''' True selects the ImprimirDocumento path in ImprimirTicket and ImprimirBoleta; the other
    ''' entry points ignore it.
    ''' </summary>
    Private ModoImpresion As Boolean
    ''' <summary>
    ''' May be Nothing; callers check before reading its Image, so the logo can also stay Nothing.
    ''' </summary>
    Private PictureBox_Logo As PictureBox
    Private tamTexto As Integer
    ''' <summary>
    ''' Voucher values staged by ImprimirValeDescuento for ImprimirTextoValeDPDF, following the same
    ''' set-then-call pattern as the fields above.
    ''' </summary>
    Private minproximaCompraPDF_ As String
    Private descuentoPDF_ As String
    Private fechahastaPDF_ As String

    ''' <summary>
    ''' Returns the text for one placeholder named by tipo for sale numVenta. When numVenta is not
    ''' -1 it first reads the stored sale row. subtotal and iva are returned exactly as passed and
    ''' are never read from the database. A tipo matching no case returns the initial value of
    ''' TextoImprimir.
    ''' </summary>
    Private Function ObtenerTextoTotal(ByVal tipo As String, ByVal numVenta As Long, ByVal cbc As Integer, ByVal Abono As Boolean, ByVal Albaran As Boolean, ByVal Boleta As Boolean, Optional ByVal subtotal As String = "0,00", Optional ByVal iva As String = "0,00", Optional ByVal ModuloCabeceraNuevo As Boolean = False) As String
        Dim fechaTicket As String = Format(DateTime.Now, "")
        Dim HoraTicket As String = DateTime.Now.ToShortTimeString
        Dim ClienteNombre As String = ""
        Dim ClienteCP As String = ""
        Dim ClienteLocalidad As String = ""
        Dim ClientedireccionFiscal As String = ""
        Dim ClienteDireccion As String = ""
        Dim RetentaFiscal As String = ""
        Dim IvaFiscal As String = ""
        Dim TotalVenta As String = ""
        Dim drConsulta As DataTableReader

        ' -1 means there is no stored sale, so the query is skipped, every client and amount value
        ' keeps its initial value, and CODIGOCAJA yields the substituted number.
        If numVenta = -1 Then
            numVenta = 99999
        Else
            ' The flags are tested in order and each later one overwrites the earlier choice. With
            ' both Abono and Albaran set, the albaran source applies, and Boleta or
            ' ModuloCabeceraNuevo override both.
            Dim subcadena As String = "_Ventas"
            If Abono Then
                subcadena = "VentasAbonos"
            End If
            If Albaran Then
                subcadena = "VVC_VentasAlbaran"
            End If
            If Boleta Then
                subcadena = ""
            End If
            If ModuloCabeceraNuevo Then
                subcadena = ""
            End If
            drConsulta = con.ConsultaBD_DataTableReader("SELECT * FROM " + subcadena + "" + subcadena + "" + subcadena + " WHERE IDVenta=" & numVenta)
            ' If no row matches, all client fields and totals keep their initial values and the
            ' date remains the one taken from the clock above.
            If drConsulta.Read Then
                If Albaran Then
                    ' Both branches currently apply the same format to FechaVenta.
                    fechaTicket = Format(drConsulta.Item("FechaVenta"), "")
                Else
                    fechaTicket = Format(drConsulta.Item("FechaVenta"), "")
                End If
                ' ObtenerNombreCompletoCliente returns an empty name for client codes of 0 or
                ' below and for unknown cards.
                ClienteNombre = ObtenerNombreCompletoCliente(drConsulta.Item("ClienteVenta"))
                ' IIf evaluates both branches; that is harmless here because reading a DBNull item
                ' does not throw, and only the chosen value is assigned.
                ClienteCP = IIf(IsDBNull(drConsulta.Item("ClientedireccionFiscal")), "", drConsulta.Item("ClientedireccionFiscal"))
                ClienteDireccion = IIf(IsDBNull(drConsulta.Item("ClientedireccionFiscal")), "", drConsulta.Item("ClientedireccionFiscal"))
                ClienteLocalidad = IIf(IsDBNull(drConsulta.Item("clienteLocalidadNombre")), "", drConsulta.Item("clienteLocalidadNombre"))
                ClientedireccionFiscal = IIf(IsDBNull(drConsulta.Item("ClienteProvincia")), "", drConsulta.Item("ClienteProvincia"))
                ' cbc here is the method parameter. For example, a value of 12.5 with cbc 2 is
                ' formatted with two decimals, using the current culture's separators.
                RetentaFiscal = FormatNumber(drConsulta.Item("CantidadRetenida"), cbc)
                IvaFiscal = FormatNumber(drConsulta.Item("CantidadIva"), cbc)
                ' The total comes from cont rather than from a column of the row just read.
                TotalVenta = cont(numVenta)
            End If
        End If

        Dim TextoImprimir As String = ""

        ' Both sides are upper-cased, so "total", "Total" and "TOTAL" all select the same case.
        Select Case UCase(tipo)
            Case UCase("CODIGOCAJA")
                ' Returns the sale number itself, implicitly converted to text. When the input was
                ' -1 this is the substituted value.
                TextoImprimir = numVenta
            Case UCase("DIRECCIONFISCAL")
                TextoImprimir = ClienteDireccion
            Case UCase("NOMBRE")
                TextoImprimir = ClienteNombre
            Case UCase("CP")
                TextoImprimir = ClienteCP
            Case UCase("")
                TextoImprimir = "" + fechaTicket
            Case UCase("RETENCIONFISCAL")
                TextoImprimir = RetentaFiscal
            Case UCase("IVAFISCAL")
                TextoImprimir = IvaFiscal
            Case UCase("SUBTOTAL")
                TextoImprimir = subtotal
            Case UCase("IVA")
                TextoImprimir = iva
            Case UCase("TOTAL")
                If Abono Then
                    TextoImprimir = "" + TotalVenta
                Else
                    TextoImprimir = TotalVenta
                End If
            Case UCase("LOCALIDAD")
                TextoImprimir = ClienteLocalidad
            Case UCase("PROVINCIA")
                TextoImprimir = ClientedireccionFiscal
            Case UCase("VENDEDOR")
                ' Runs a separate query each time this placeholder is requested.
                TextoImprimir = ObtenerNombreVendedor()
        End Select

        Return TextoImprimir
    End Function

    ''' <summary>
    ''' Builds a short client name from TarjetasCliente: the surname followed by only the first
    ''' character of the first name. For example, a five-letter first name contributes just one
    ''' letter.
    ''' </summary>
    Private Function ObtenerNombreCompletoCliente(ByVal codCliente As Long) As String
        Dim nombre As String = ""
        If codCliente > 0 Then
            Dim sSQL As String = "SELECT NumTarjeta,Nombre,Apellidos " &
                        "FROM TarjetasCliente WHERE NumTarjeta=" & codCliente
            Dim drConsulta As DataTableReader = con.ConsultaBD_DataTableReader(sSQL)
            If drConsulta.Read Then
                Dim inicialNombre As String = IIf(IsDBNull(drConsulta.Item("Nombre")), "", drConsulta.Item("Nombre"))
                ' The guard keeps Substring(0, 1) from throwing when the first name is empty or
                ' DBNull.
                If inicialNombre.Length > 0 Then
                    inicialNombre = inicialNombre.Substring(0, 1) + ""
                End If
                nombre = drConsulta.Item("Apellidos") & "" & inicialNombre
            End If
        End If

        Return nombre

    End Function

    ''' <summary>
    ''' Takes the Nombre column from the first row the query returns; with no row the result stays
    ''' empty.
    ''' </summary>
    Private Function ObtenerNombreVendedor() As String
        Dim nombre As String = ""
        Dim drConsulta As DataTableReader = con.ConsultaBD_DataTableReader("")

        If drConsulta.Read Then
            nombre = drConsulta.Item("Nombre")
        End If

        Return nombre

    End Function

    ''' <summary>
    ''' Print order is image, then text, then cut. When imprimirCorte is True, the cut goes through
    ''' CortarTicketNumero with the sale number (9999 when -1); otherwise secuenciaCorte is used,
    ''' and an empty sequence means no cut. Callers pass their ModuloCabeceraNuevo flag as
    ''' imprimirCorte.
    ''' </summary>
    Private Sub ImprimirProducto(ByVal cadenaImpresion As String, ByVal impresora As String, ByVal secuenciaCorte As String, ByVal imprimirCorte As Boolean, Optional ByVal numVenta As Long = -1, Optional ByVal ImagenCorte As Image = Nothing, Optional ByVal tamTexto As Integer = 0)
        ' Every call in this class passes Nothing here, so for them only the text and the cut are
        ' sent.
        If IsNothing(ImagenCorte) = False Then
            ImprimirImagen(impresora, ImagenCorte)
        End If
        ' The buffer, including embedded control characters, is sent unchanged as raw data to the
        ' named printer.
        RawPrinterHelper.SendStringToPrinter(impresora, cadenaImpresion)
        If imprimirCorte Then
            If numVenta = -1 Then
                numVenta = 9999
            End If
            CortarTicketNumero(impresora, numVenta)
        Else
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike ImprimirProducto, this renders the text together with the image through
    ''' ImprimirTexto_Imagen and performs no cut. When ImagenCorte is Nothing, nothing is printed at
    ''' all.
    ''' </summary>
    Private Sub ImprimirProducto_Imagen(ByVal cadenaImpresion As String, ByVal impresora As String, ByVal secuenciaCorte As String, ByVal imprimirCorte As Boolean, Optional ByVal numVenta As Long = -1, Optional ByVal ImagenCorte As Image = Nothing, Optional ByVal tamTexto As Integer = 0)
        If IsNothing(ImagenCorte) = False Then
            ImprimirTexto_Imagen(impresora, ImagenCorte, tamTexto, cadenaImpresion)
        End If


    End Sub

    ''' <summary>
    ''' Reads the first Configuracion row. The result is False only when PrecioPorPeso compares
    ''' equal to "False"; any other value, or no row, gives True.
    ''' </summary>
    Private Function HayCobro() As Boolean

        Dim resultado As Boolean = True
        Dim tr As DataTableReader = con.ConsultaBD_DataTableReader("SELECT * FROM Configuracion")
        If tr.Read Then
            resultado = IIf(tr.Item("PrecioPorPeso") = "False", False, True)
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Prints a sale, refund or albaran ticket. In the ModoImpresion path the document-type suffix
    ''' is chosen by the flags, with albaran overriding Abono.
    ''' </summary>
    Sub ImprimirTicket(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long,
                       ByVal entrega As String, ByVal cambio As String, ByVal secuenciaCorte As String,
                       ByVal puerto As String, Optional ByVal Abono As Boolean = False,
                       Optional ByVal albaran As Boolean = False)
        If ModoImpresion Then
            'nuevo modulo de impresion
            Dim tipo As String = "_Ventas"
            If Abono Then
                tipo = "_VentasAbonos"
            End If
            If albaran Then
                tipo = "_VVC_VentasAlbaran"
            End If

            ' Stays Nothing when there is no logo PictureBox, and ImprimirDocumento receives it
            ' that way.
            Dim logo As Image = Nothing
            If IsNothing(PictureBox_Logo) = False Then
                logo = PictureBox_Logo.Image
            End If
            ImprimirDocumento(impresora, numCaracteres, secuenciaCorte, numVenta, tipo, entrega, cambio, logo)

        Else
            'pasado
            Dim ModuloCabeceraNuevo As Boolean = HayModuloCabeceraNuevo()

            ' Header, product lines and totals are concatenated in that order. The header and
            ' product builders always get False as their last argument, while only the totals
            ' builder receives albaran, entrega and cambio.
            Dim buffer As String = ModuloTicketCabecera(numCaracteres, numVenta, cbc,
                                                        Abono, False) +
                                    ModuloLineasProductos(numCaracteres, numVenta,
                                                          cbc, Abono, False) +
                                  ModuloLineasTotales(numCaracteres, numVenta, cbc, Abono, albaran,
                                                      entrega, cambio)
            ' The control sequence is appended only when HayModuloCabeceraNuevo is False, and a
            ' second time for refunds. The same flag becomes imprimirCorte below, so the
            ' new-header mode cuts by sale number instead of by secuenciaCorte.
            If ModuloCabeceraNuevo = False Then
                buffer += Chr(27) + Chr(74) + Chr(255)
                If Abono Then
                    buffer += Chr(27) + Chr(74) + Chr(255)
                End If
            End If
            ' An empty printer name shows the buffer in a modal window, and the method does not
            ' return until that window is closed.
            If impresora.Length > 0 Then
                ImprimirProducto(buffer, impresora, secuenciaCorte, ModuloCabeceraNuevo, numVenta, Nothing, Nothing)

            Else
                Dim frm As New frmTicketPantalla(buffer)
                frm.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints a refund. When ObtenerModoImpresion returns 3, the data is staged into fields and
    ''' printed by ImprimirTextoPD, and tipo_ is always the refund suffix whatever the Abono
    ''' argument says.
    ''' </summary>
    Sub ImprimirAbono(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long,
                      ByVal entrega As String, ByVal cambio As String, ByVal secuenciaCorte As String,
                      ByVal puerto As String, Optional ByVal Abono As Boolean = False,
                      Optional ByVal albaran As Boolean = False)
        Dim ModuloCabeceraNuevo As Boolean = HayModuloCabeceraNuevo()
        Dim TipoImpresati As Integer = ObtenerModoImpresion()
        If TipoImpresati = 3 Then 'Ticket PDF Gran Formato
            numPDF_ = numVenta
            impresora_ = impresora
            NumCaracteresPDF_ = numCaracteres
            tipo_ = "_VentasAbonos"
            entrega_ = entrega
            cambio_ = cambio
            logotienda_ = ImagenCorte
            posicionDeCorte_ = secuenciaCorte
            ImprimirTextoPD()

            ' The PDF routine does not cut, so the cut is issued here with secuenciaCorte when one
            ' is given.
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If

        Else


            ' Abono defaults to False even in this method, so the refund formatting and the second
            ' control sequence depend on the caller passing True.
            Dim buffer As String = ModuloTicketCabecera(numCaracteres, numVenta, cbc,
                                                        Abono, False) +
                                    ModuloLineasProductos(numCaracteres, numVenta,
                                                          cbc, Abono, False) +
                                  ModuloLineasTotales(numCaracteres, numVenta, cbc, Abono, albaran,
                                                      entrega, cambio)
            If ModuloCabeceraNuevo = False Then
                buffer += Chr(27) + Chr(74) + Chr(255)
                If Abono Then
                    buffer += Chr(27) + Chr(74) + Chr(255)
                End If
            End If
            If impresora.Length > 0 Then
                ImprimirProducto(buffer, impresora, secuenciaCorte, ModuloCabeceraNuevo, numVenta, Nothing, Nothing)

            Else
                Dim frm As New frmTicketPantalla(buffer)
                frm.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints a boleta. Its legacy path uses the dev_ModuloAbono builders and appends the control
    ''' sequence at most once.
    ''' </summary>
    Sub ImprimirBoleta(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long,
                       ByVal entrega As String, ByVal cambio As String, ByVal secuenciaCorte As String,
                       ByVal puerto As String)
        If ModoImpresion Then

            ''nuevo modulo de impresion
            Dim logo As Image = Nothing
            If IsNothing(PictureBox_Logo) = False Then
                logo = PictureBox_Logo.Image
            End If
            ImprimirDocumento(impresora, numCaracteres, secuenciaCorte, numVenta, "_VVC_Boleta", entrega, cambio, logo)

        Else
            'pasado
            Dim ModuloCabeceraNuevo As Boolean = HayModuloCabeceraNuevo()
            Dim buffer As String = dev_ModuloAbonoCabecera(numCaracteres, numVenta, cbc) +
                                    dev_ModuloAbonoProductos(numCaracteres, numVenta, cbc) +
                                    dev_ModuloAbonoTotales(numCaracteres, numVenta, cbc, entrega, cambio)
            If ModuloCabeceraNuevo = False Then
                buffer += Chr(27) + Chr(74) + Chr(255)
            End If
            If impresora.Length > 0 Then
                ImprimirProducto(buffer, impresora, secuenciaCorte, ModuloCabeceraNuevo, numVenta, Nothing, Nothing)
            Else
                Dim frm As New frmTicketPantalla(buffer)
                frm.ShowDialog()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Has no ModoImpresion or PDF branch. It always uses sale formatting for the header and
    ''' product lines (Abono False), followed by the debt block, whose amounts are passed through as
    ''' already-formatted strings.
    ''' </summary>
    Sub ImprimirTicketCobroDeuda(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long,
                         ByVal deudainicial As String, ByVal deudapagada As String,
                         ByVal pagadohoy As String, ByVal pendienteporpagar As String,
                         ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim ModuloCabeceraNuevo As Boolean = HayModuloCabeceraNuevo()
        Dim buffer As String = ModuloTicketCabecera(numCaracteres, numVenta, cbc, False, False) +
                                     ModuloLineasProductos(numCaracteres, numVenta, cbc, False, False) +
                                   ModuloTicketCobroDeuda(numCaracteres, numVenta, cbc, deudainicial,
                                                 deudapagada, pagadohoy, pendienteporpagar)
        If ModuloCabeceraNuevo = False Then
            buffer += Chr(27) + Chr(74) + Chr(255)
        End If
        If impresora.Length > 0 Then

            ImprimirProducto(buffer, impresora, secuenciaCorte, ModuloCabeceraNuevo, numVenta, Nothing, Nothing)
        Else

            Dim frm As New frmTicketPantalla(buffer)
            frm.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' The gift ticket body comes from the caller's list of product lines, so no product query is
    ''' made here. Temporal is passed only to the header builder.
    ''' </summary>
    Sub ImprimirTicketRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal ListaProductosTicket As List(Of String), ByVal secuenciaCorte As String, ByVal puerto As String, ByVal Temporal As Boolean)
        Dim ModuloCabeceraNuevo As Boolean = HayModuloCabeceraNuevo()
        Dim buffer As String = ObtenerCabeceraTicketRegalo(numCaracteres, numVenta, cbc, Temporal) +
                                    ModuloTicketRegalo(numCaracteres, ListaProductosTicket) & ObtenerPieRegalo(numCaracteres)


        If ModuloCabeceraNuevo = False Then
            buffer += Chr(27) + Chr(74) + Chr(255)
        End If
        If impresora.Length > 0 Then
            ImprimirProducto(buffer, impresora, secuenciaCorte, ModuloCabeceraNuevo, numVenta, Nothing, Nothing)

        Else
            Dim frm As New frmTicketPantalla(buffer)
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Prints a discount voucher, either through the staged PDF fields when ObtenerModoImpresion
    ''' returns 3, or as raw text otherwise.
    ''' </summary>
    Sub ImprimirValeDescuento(ByVal impresora As String, ByVal numCaracteres As Integer,
                              ByVal numvale As Long, ByVal descuento As String,
                              ByVal fechahasta As String, ByVal minproximaCompra As String,
                              ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim ModuloCabeceraNuevo As Boolean = HayModuloCabeceraNuevo()
        Dim TipoImpresati As Integer = ObtenerModoImpresion()
        If TipoImpresati = 3 Then 'Ticket PDF Gran Formato
            numPDF_ = numvale
            impresora_ = impresora
            NumCaracteresPDF_ = numCaracteres
            minproximaCompraPDF_ = minproximaCompra
            descuentoPDF_ = descuento
            fechahastaPDF_ = fechahasta
            logotienda_ = ImagenCorte
            posicionDeCorte_ = secuenciaCorte
            ImprimirTextoValeDPDF()
            ' As in ImprimirAbono, the PDF routine leaves the cut to this call.
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else
            Dim buffer As String = Modulo_ValeDescuento(numCaracteres, descuento, fechahasta, numvale, minproximaCompra)
            ' In this path the control sequence depends on the printer name, matched
            ' case-insensitively through LCase, and not on HayModuloCabeceraNuevo.
            If LCase(impresora).Contains("microsoft") Then
                buffer += Chr(27) + Chr(74) + Chr(255)
            End If
            ' The voucher number is what CortarTicketNumero receives, because imprimirCorte is
            ' always True below. That also means secuenciaCorte is never used in this branch.
            If numvale = -1 Then
                numvale = 9999
            End If
            If impresora.Length > 0 Then
                ImprimirProducto(buffer, impresora, secuenciaCorte, True, numvale, Nothing, Nothing)
            Else
                Dim frm As New frmTicketPantalla(buffer)
                frm.ShowDialog()
            End If
        End If

    End Sub

End Class
