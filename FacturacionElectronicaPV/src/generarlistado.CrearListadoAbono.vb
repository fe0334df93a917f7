' Builds the two data lists a report needs to print the credit note, refund or invoice identified
' by NumeroAbonoImprimir: one row per document line, and one row per row of a summed totals query.
' Three queries run in order. The lines are read first and their amounts summed; the header row
' then stamps totals, customer data and company data onto every line row; a sum query then fills
' the totals rows. The header table named by DevuelveCabeceraConsultar decides whether amounts
' keep their stored sign or are negated, and EsAbono decides how the header total
' IMPORTETOTALCABECERA is combined. Results are left in listaResultado and listaSubInforme for the
' caller.
Imports System.IO
Imports ThoughtWorks.QRCode.Codec

Partial Public Class GenerarListado

    Public Sub CrearListadoAbono()

        Dim TieneTipoDe20 As Boolean = False
        Dim lista As New List(Of DatosListados)
        ' Label and amount for a discount or coupon, taken from the header row; both stay empty or
        ' zero when the header has neither.
        Dim CuentaDescuento As String = ""
        Dim BaseDescuento As Double = 0
        ' Running sums over the line rows, built from the raw stored values; their sign for
        ' printing is chosen later, when they are copied onto the rows.
        Dim BaseTicketTotal As Double = 0
        Dim ImporteIva As Double = 0
        Dim ImporteBase As Double = 0
        Dim FechaHoy As Date = Date.Now
        ' Printed in the totals rows; it is replaced only when a header row exists and its
        ' IDSERIETPV is -1.
        Dim NombreSerieTpv As String = BR.CadenasGenerales.SerieTpv
        Dim FechaHoyStr As String = ""
        ' Stays -1 when there is no header row or its NumeroSerieTPV column is null.
        Dim NumeroSerieTPV As Long = -1
        Dim Ticket As String = BR.CadenasGenerales.Abonado
        Dim NombreTablaCabecera As String = BR.CadenasGenerales.KT10
        Dim NombreTablaLinea As String = BR.CadenasGenerales.KT11

        'REEMBOLSO 2019-09-13
        If esAbonoTicket Then
            ' A ticket refund reads both its lines and its header from the refund variants instead
            ' of the regular tables.
            Ticket = BR.CadenasGenerales.AbonadoDevolucion
            NombreTablaCabecera = BR.CadenasGenerales.KT13
        End If

        'OBTENEMOS LA TABLA DE CABECERA A CONSULTAR
        Dim CabeceraConsultar As String = DevuelveCabeceraConsultar(NombreTablaCabecera, NumeroAbonoImprimir)

        'PARA DETERMINAR SI ES UN ABONO
        EsAbono = DevuelveEsAbono(NombreTablaCabecera, NumeroAbonoImprimir)

        ' Line query; every filter segment is joined to the same Ticket table name, and the
        ' document number is appended last.
        Dim sqlCad As String = BR.CadenasGenerales.SELECT_ALL_FROM & Ticket &
                               BR.CadenasGenerales.WHERE1 & Ticket & BR.CadenasGenerales.WHERE2 & Ticket &
                               BR.CadenasGenerales.WHERE3 & Ticket & BR.CadenasGenerales.WHERE4 & Ticket &
                               BR.CadenasGenerales.WHERE5 & Ticket & BR.CadenasGenerales.WHERE6 & Ticket &
                               BR.CadenasGenerales.WHERE7 & Ticket & BR.CadenasGenerales.WHERE1A & Ticket &
                               BR.CadenasGenerales.WHERE14 & Ticket & BR.CadenasGenerales.WHERE16 &
                               CStr(NumeroAbonoImprimir)
        ' The reader is reused below for the header and totals queries, so each query must be
        ' fully consumed before the next assignment.
        Dim LecturaDatos As Data.DataTableReader = cConexion.ConsultaBD_DataTableReader(sqlCad)

        While LecturaDatos.Read

            Dim linea As New DatosListados
            ' Each line row carries the document number so the report can group all rows under one
            ' document.
            linea.Numerico1 = CDbl(NumeroAbonoImprimir)
            linea.Texto18 = CStr(LecturaDatos.Item(BR.CadenasGenerales.REFERENCIAPRODUCTO))
            linea.Texto19 = CStr(LecturaDatos.Item(BR.CadenasGenerales.NOMBREPRODUCTO))

            If TieneTipoDe20 = False Then
                If LecturaDatos.Item(BR.CadenasGenerales.NOMBREPRODUCTO).ToString.Contains(BR.CadenasGenerales.DescuentoEnPrecio) Then TieneTipoDe20 = True
            End If

            ' When the header lives in KT10, stored amounts are printed as they are; any other
            ' header table prints them negated. The unit count is never negated.
            If CabeceraConsultar = BR.CadenasGenerales.KT10 Then
                linea.Numerico2 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.NUMEROUNIDADESPEDIDAS))
                linea.Numerico3 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.PRECIOSINIVACONDESCUENTO))
                linea.Numerico4 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.IMPORTEIVA))
                linea.Numerico5 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.PRECIOSINIVA))
                linea.Numerico6 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALLINEA))
                ' When EsAbono is False, the printed line total also includes the header total.
                ' Example: a line total of 10 and a header total of 2 print 12, or -12 in the
                ' negated branch.
                If EsAbono = False Then linea.Numerico6 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALLINEA) + LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALCABECERA))
            Else
                linea.Numerico2 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.NUMEROUNIDADESPEDIDAS))
                linea.Numerico3 = CDbl(-LecturaDatos.Item(BR.CadenasGenerales.PRECIOSINIVACONDESCUENTO))
                linea.Numerico4 = CDbl(-LecturaDatos.Item(BR.CadenasGenerales.IMPORTEIVA))
                linea.Numerico5 = LecturaDatos.Item(BR.CadenasGenerales.PRECIOSINIVA)
                linea.Numerico6 = CDbl(-LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALLINEA))
                If EsAbono = False Then linea.Numerico6 = CDbl(-(LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALLINEA) + LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALCABECERA)))
            End If

            ' Example: lines with totals 10 and 20 and IVA 2.1 and 4.2 leave BaseTicketTotal 30,
            ' ImporteIva 6.3 and ImporteBase 36.3.
            BaseTicketTotal += LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALLINEA)
            ImporteBase += LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALLINEA) + LecturaDatos.Item(BR.CadenasGenerales.IMPORTEIVA)
            ImporteIva += LecturaDatos.Item(BR.CadenasGenerales.IMPORTEIVA)

            lista.Add(linea)

        End While

        LecturaDatos.Close()

        ' Starts with the default invoice template; a custom header template is used instead only
        ' when that file exists in the templates folder.
        Dim RutaPDFCabecera As String = System.Windows.Forms.Application.StartupPath & BR.CadenasGenerales.PlantillaFacturaPDF
        If Not IsDBNull(DesignFacturaCabeceraPDF) OrElse DesignFacturaCabeceraPDF.Length > 0 Then
            If File.Exists(System.Windows.Forms.Application.StartupPath & BR.CadenasGenerales.PlantillasFolder & DesignFacturaCabeceraPDF) Then RutaPDFCabecera = System.Windows.Forms.Application.StartupPath & BR.CadenasGenerales.PlantillasFolder & DesignFacturaCabeceraPDF
        End If

        'SQL
        sqlCad = BR.CadenasGenerales.SELECT_ALL_FROM & NombreTablaCabecera &
                               BR.CadenasGenerales.WHEREKT1011 & NombreTablaCabecera & BR.CadenasGenerales.WHERE1KT1011 & NombreTablaCabecera &
                               BR.CadenasGenerales.WHERE2KT1011 & NombreTablaCabecera & BR.CadenasGenerales.WHERE3KT1011 & NombreTablaCabecera &
                               BR.CadenasGenerales.WHERE4KT1011 & NombreTablaCabecera & BR.CadenasGenerales.WHERE5KT1011 & NombreTablaCabecera &
                               BR.CadenasGenerales.WHERE6KT1011 & NombreTablaCabecera & BR.CadenasGenerales.WHERE7KT1011 & NombreTablaCabecera &
                               BR.CadenasGenerales.WHERE8KT1011 & NombreTablaCabecera & BR.CadenasGenerales.WHERE9KT1011 & NombreTablaCabecera &
                               BR.CadenasGenerales.WHERE10KT1011 & NombreTablaCabecera & BR.CadenasGenerales.WHERE11KT1011 & NombreTablaCabecera &
                               BR.CadenasGenerales.WHERE12KT1011 & NumeroAbonoImprimir

        ' Header query for the same document, built from NombreTablaCabecera, so a ticket refund
        ' reads the refund header.
        LecturaDatos = cConexion.ConsultaBD_DataTableReader(sqlCad)

        ' With no header row, the line rows get no header, customer or company fields, and
        ' FechaHoyStr stays empty for the totals rows.
        If LecturaDatos.Read Then

            If Not IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.CUENTADESCUENTO)) Then
                If LecturaDatos.Item(BR.CadenasGenerales.CUENTADESCUENTO) <> 0 Then
                    CuentaDescuento = BR.CadenasGenerales.LblDescuento
                    BaseDescuento = CDbl(LecturaDatos.Item(BR.CadenasGenerales.CUENTADESCUENTO))
                End If
            End If

            ' The coupon check runs after the discount check, so the coupon wins when both are
            ' non-zero. Example: CUENTADESCUENTO 5 and CODIGOCUPON 3 print LblCupon with 3.
            If Not IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.CODIGOCUPON)) Then
                If LecturaDatos.Item(BR.CadenasGenerales.CODIGOCUPON) <> 0 Then
                    CuentaDescuento = BR.CadenasGenerales.LblCupon
                    BaseDescuento = CDbl(LecturaDatos.Item(BR.CadenasGenerales.CODIGOCUPON))
                End If
            End If

            ' For a credit note, the header total is taken out of the line-based sums before they
            ' are copied. Example: ImporteBase 36.3 with a header total of 6 becomes 30.3.
            If EsAbono Then
                ImporteBase -= LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALCABECERA)
                BaseTicketTotal -= LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALCABECERA)
            End If

            NumeroSerieTPV = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.NumeroSerieTPV)), -1, LecturaDatos.Item(BR.CadenasGenerales.NumeroSerieTPV))


            ' The report data source is flat, so every header value is copied onto each line row.
            ' The header reader must still be on its row while this loop runs.
            For Each DatosListadosFacturaCabecera As DatosListados In lista
                DatosListadosFacturaCabecera.Texto31 = IIf(EsAbono, BR.CadenasGenerales.AbonadoText, BR.CadenasGenerales.FacturadoText)
                DatosListadosFacturaCabecera.Numerico30 = Decimales
                'FACTURA
                If CabeceraConsultar = BR.CadenasGenerales.KT10 Then
                    DatosListadosFacturaCabecera.Numerico7 = ImporteBase
                    DatosListadosFacturaCabecera.Numerico8 = ImporteIva
                    DatosListadosFacturaCabecera.Numerico9 = BaseTicketTotal
                    DatosListadosFacturaCabecera.Numerico10 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALCABECERA))
                    DatosListadosFacturaCabecera.Numerico11 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.TOTALOPERACION))
                    DatosListadosFacturaCabecera.Texto21 = CuentaDescuento
                    DatosListadosFacturaCabecera.Numerico20 = BaseDescuento
                Else 'ABONO O DEVOLUCIÓN
                    ' Non-KT10 headers print every total negated, including the discount amount,
                    ' so a credit of 30.3 shows as -30.3.
                    DatosListadosFacturaCabecera.Numerico7 = -ImporteBase
                    DatosListadosFacturaCabecera.Numerico8 = -ImporteIva
                    DatosListadosFacturaCabecera.Numerico9 = -BaseTicketTotal
                    DatosListadosFacturaCabecera.Numerico10 = CDbl(-LecturaDatos.Item(BR.CadenasGenerales.IMPORTETOTALCABECERA))
                    DatosListadosFacturaCabecera.Numerico11 = CDbl(-LecturaDatos.Item(BR.CadenasGenerales.TOTALOPERACION))
                    DatosListadosFacturaCabecera.Texto21 = CuentaDescuento
                    DatosListadosFacturaCabecera.Numerico20 = -BaseDescuento
                End If
                DatosListadosFacturaCabecera.Fecha1 = LecturaDatos.Item(BR.CadenasGenerales.FECHA)
                DatosListadosFacturaCabecera.Texto20 = NombreComercial
                DatosListadosFacturaCabecera.Texto8 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.OBSERVACIONES)), "", LecturaDatos.Item(BR.CadenasGenerales.OBSERVACIONES))
                DatosListadosFacturaCabecera.Texto9 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.NombreCliente)), "", LecturaDatos.Item(BR.CadenasGenerales.NombreCliente))
                DatosListadosFacturaCabecera.Texto10 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.DIRECCION)), "", LecturaDatos.Item(BR.CadenasGenerales.DIRECCION))
                DatosListadosFacturaCabecera.Texto11 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.POBLACION)), "", LecturaDatos.Item(BR.CadenasGenerales.POBLACION))
                DatosListadosFacturaCabecera.Texto12 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.PROVINCIA)), "", LecturaDatos.Item(BR.CadenasGenerales.PROVINCIA))
                DatosListadosFacturaCabecera.Texto13 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.CP)), "", LecturaDatos.Item(BR.CadenasGenerales.CP))
                DatosListadosFacturaCabecera.Texto14 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.IDPais)), "", LecturaDatos.Item(BR.CadenasGenerales.IDPais))
                DatosListadosFacturaCabecera.Texto15 = IIf(IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.CODCLIENTE)), "", LecturaDatos.Item(BR.CadenasGenerales.CODCLIENTE))
                ' The document-type caption depends only on esDevolucionProductos, independent of
                ' EsAbono or the header table.
                DatosListadosFacturaCabecera.Texto16 = IIf(esDevolucionProductos, BR.CadenasGenerales.DevolucionText, BR.CadenasGenerales.RectificadaText)
                ' Company data falls back to the values in CadenasGenerales when the configured
                ' value is empty; Provincia falls back to an empty string.
                DatosListadosFacturaCabecera.Texto1 = IIf(NIFEmpresa.Length = 0, BR.CadenasGenerales.NIFEMPRESA, NIFEmpresa)
                DatosListadosFacturaCabecera.Texto2 = IIf(DomicilioFiscal.Length = 0, BR.CadenasGenerales.DomicilioFiscal, DomicilioFiscal)
                DatosListadosFacturaCabecera.Texto7 = IIf(Telefono.Length = 0, BR.CadenasGenerales.Telefono, Telefono)
                DatosListadosFacturaCabecera.Texto3 = IIf(Localidad.Length = 0, BR.CadenasGenerales.Localidad, Localidad)
                DatosListadosFacturaCabecera.Texto6 = IIf(CodigoPostal.Length = 0, BR.CadenasGenerales.CodigoPostal, CodigoPostal)
                DatosListadosFacturaCabecera.Texto4 = IIf(Provincia.Length = 0, "", Provincia)
                DatosListadosFacturaCabecera.Texto5 = IIf(Pais.Length = 0, BR.CadenasGenerales.Pais, Pais)
                DatosListadosFacturaCabecera.Texto34 = TextoDCabeceraInformeAbono
                DatosListadosFacturaCabecera.Texto35 = RutaPDFCabecera
                ' The year is printed only when FacturaEmitidaAnyoActual is set, and it is taken
                ' from the document date rather than from today.
                DatosListadosFacturaCabecera.Texto17 = IIf(FacturaEmitidaAnyoActual, Year(LecturaDatos.Item(BR.CadenasGenerales.FECHA)), "")
                DatosListadosFacturaCabecera.Numerico29 = CifrasPedirFactura
                DatosListadosFacturaCabecera.Numerico28 = CifrasPedirAbono

                ' This is today's date, not the document date. It is set only inside this loop, so
                ' it stays empty when there are no line rows.
                FechaHoyStr = Date.Now.ToShortDateString
                If Not IsDBNull(LecturaDatos.Item(BR.CadenasGenerales.IDSERIETPV)) Then If LecturaDatos.Item(BR.CadenasGenerales.IDSERIETPV) = -1 Then NombreSerieTpv = BR.CadenasGenerales.DevolucionEfectivo

            Next 'de cabecera

        End If

        ' One totals row is added per row returned by the sum query below.
        Dim ListaTotales As New List(Of DatosListados) 'integramos un List para recoger los datos del Subinforme Totales

        '///////////
        '  TOTALES'
        '///////////

        'SQL
        If Not EsAbono Then
            ' EsAbono picks which sum query is used; both share the same table, document filter
            ' and closing clause.
            sqlCad = BR.CadenasGenerales.SELECT_FROM_SUM & Ticket &
                               BR.CadenasGenerales.WHERE_KT11 & CStr(NumeroAbonoImprimir)
        Else
            sqlCad = BR.CadenasGenerales.SELECT_FROM_SUM_ABONO & Ticket &
                               BR.CadenasGenerales.WHERE_KT11 & CStr(NumeroAbonoImprimir)
        End If
        sqlCad = sqlCad & BR.CadenasGenerales.WHERE3_KT11ABONO
        LecturaDatos = cConexion.ConsultaBD_DataTableReader(sqlCad)

        'SubInforme Totales
        While LecturaDatos.Read

            Dim lineaTotales As New DatosListados

            If CabeceraConsultar = BR.CadenasGenerales.KT10 Then
                lineaTotales.Numerico4 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.IMPORTEBASE))
                lineaTotales.Numerico2 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.PorcentajeIVA))
                ' IMPORTEBASE includes tax here, so the base is recovered by dividing by one plus
                ' the rate. Example: 121 at 21 gives a base of 100 and IVA of 21. Both values are
                ' rounded to Decimales digits with halves going away from zero, so 10.125 becomes
                ' 10.13.
                Dim ImporteTicket As Double = CDbl(LecturaDatos.Item(BR.CadenasGenerales.IMPORTEBASE) / (1 + (lineaTotales.Numerico2 / 100)))
                Dim CalculoIva As Double = ImporteTicket * (lineaTotales.Numerico2 / 100)
                lineaTotales.Numerico3 = Math.Round(CalculoIva, Decimales, MidpointRounding.AwayFromZero)
                lineaTotales.Numerico1 = Math.Round(ImporteTicket, Decimales, MidpointRounding.AwayFromZero)
            Else
                lineaTotales.Numerico4 = CDbl(-LecturaDatos.Item(BR.CadenasGenerales.IMPORTEBASE))
                lineaTotales.Numerico2 = CDbl(LecturaDatos.Item(BR.CadenasGenerales.PorcentajeIVA))
                ' The base and tax are worked out from the stored value and rounded before
                ' negating, so a refund prints the exact mirror of the invoice figures.
                Dim ImporteTicket As Double = CDbl(LecturaDatos.Item(BR.CadenasGenerales.IMPORTEBASE) / (1 + (lineaTotales.Numerico2 / 100)))
                Dim CalculoIva As Double = ImporteTicket * (lineaTotales.Numerico2 / 100)
                lineaTotales.Numerico3 = -Math.Round(CalculoIva, Decimales, MidpointRounding.AwayFromZero)
                lineaTotales.Numerico1 = -Math.Round(ImporteTicket, Decimales, MidpointRounding.AwayFromZero)
            End If

            lineaTotales.Numerico30 = Decimales 'Cifras desde el 1 al 4 del Iva
            ListaTotales.Add(lineaTotales)

        End While


        '///////////////////////
        'Aqui Añadimos TICKETBAI
        '///////////////////////
        Call CuadrarIvaHostelero()


        'TICKETBAI TEXTO CABECERA
        For Each DatosListadosTotales As DatosListados In ListaTotales
            ' The series name and the date are copied onto every totals row, because the totals
            ' sub-report has no access to the header rows.
            DatosListadosTotales.Texto23 = NombreSerieTpv
            DatosListadosTotales.Texto24 = FechaHoyStr
        Next


        If TicketbaiActivado Then

            Dim TBAIID As String = ""
            Dim TBAIQR As String = ""

            If TicketbaiActivado Then
                ' Only the first row of the TicketBAI query is used, and a missing identifier or
                ' QR string is read as empty.
                Dim LecturaTBAI As Data.DataTableReader = cConexion.ConsultaBD_DataTableReader(BR.CadenasGenerales.SELECT_TBAI_FROM_KT11BAIPDF & NumeroAbonoImprimir & BR.CadenasGenerales.WHERE_TBAI_KT11ABONO)
                If LecturaTBAI.Read Then
                    TBAIID = IIf(IsDBNull(LecturaTBAI.Item(BR.CadenasGenerales.TBAI_ID)), "", LecturaTBAI.Item(BR.CadenasGenerales.TBAI_ID))
                    TBAIQR = IIf(IsDBNull(LecturaTBAI.Item(BR.CadenasGenerales.TBAI_QR)), "", LecturaTBAI.Item(BR.CadenasGenerales.TBAI_QR))
                End If
                LecturaTBAI.Close()
                ' The TicketBAI identifier is stamped on the line rows only when it is non-empty;
                ' otherwise Texto32 keeps whatever the row already held.
                If TBAIID.Length > 0 Then
                    For Each DatosListadosFacturaCabecera As DatosListados In lista
                        DatosListadosFacturaCabecera.Texto32 = TBAIID
                    Next 'de linea
                End If

                Dim HeightQR As Single = 30

                Dim CadenaQR_KU11_BAIPDF As String = TBAIQR

                If CadenaQR_KU11_BAIPDF.Length > 0 Then
                    Dim c1 As Integer
                    Dim c2 As Integer
                    ' Colours are built as ARGB integers and then converted back: opaque white for
                    ' the background and opaque black for the modules.
                    c1 = Color.FromArgb(255, 255, 255, 255).ToArgb()
                    c2 = Color.FromArgb(255, 0, 0, 0).ToArgb()
                    Dim codificadorQR As New QRCodeEncoder
                    ' Byte mode with UTF-8 encoding keeps any character in the QR string intact.
                    codificadorQR.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                    codificadorQR.QRCodeScale = Int32.Parse(3)
                    codificadorQR.QRCodeVersion = 0
                    codificadorQR.QRCodeBackgroundColor = Color.FromArgb(c1)
                    codificadorQR.QRCodeForegroundColor = Color.FromArgb(c2)

                    ' If encoding or saving fails, the error is shown and the rows keep no image
                    ' path, so the report prints without a QR code.
                    Try
                        Dim img As Image = codificadorQR.Encode(CadenaQR_KU11_BAIPDF, System.Text.Encoding.UTF8)
                        HeightQR = img.Height
                        ' The image always goes to the same file in the startup folder, so each
                        ' run overwrites the previous QR image.
                        img.Save(System.Windows.Forms.Application.StartupPath & "\imgPreviewTicket.png", System.Drawing.Imaging.ImageFormat.Png)
                        img.Dispose()
                        For Each DatosListadosFacturaCabecera As DatosListados In lista
                            DatosListadosFacturaCabecera.Texto33 = System.Windows.Forms.Application.StartupPath & "\imgPreviewTicket.png"
                        Next 'de linea
                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show(ex.Message)
                    End Try
                End If

            End If
        End If

        ' The caller reads the two lists from these members after this call. The document number
        ' and the esAbonoTicket and esDevolucionProductos flags have to be set before the call.
        listaResultado = lista
        listaSubInforme = ListaTotales
        ' TieneIRPF is only ever switched on here, when a discount or coupon amount was found; it
        ' is never reset to False.
        If BaseDescuento <> 0 Then TieneIRPF = True

    End Sub

End Class
