' Builds the whole text of a point-of-sale ticket for a thermal printer as one string, fitted to a
' given line width. The function picks the header table, detail table and relation field from the
' document type and reads display settings from a configuration row. It then appends the item
' lines, totals, payment, shortage and change lines, an optional total in words, an optional tax
' breakdown, a footer, an optional home-delivery slip and an optional data-protection text. Layout
' is left to helpers such as LineaDetalle, LineaSeparadora, LineaTotal, LineaImpuesto,
' FormatearLinea and AjustarTexto. Each data reader opened here is closed before the next one is
' opened.
Imports System.ServiceModel
Imports System.Net.Http
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports ThoughtWorks.QRCode
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports BotonAyuda
Imports Microsoft.Reporting.WinForms

Partial Public Class ImprimirVF_T

#Region "PLANTILLA_TermicaPOSCarta"

    ''' <summary>
    ''' nNumDocumento of -1 or lower means there is no stored document, so a placeholder row is
    ''' printed and the totals keep their default texts. nDecimales is the FormatNumber precision
    ''' for every amount. sMontoPagado and sMontoCambio arrive already as text and are printed as
    ''' given.
    ''' </summary>
    Private Function PlantillaTicketTermicaPOS(ByVal ancho_linea As Integer, ByVal nNumDocumento As Integer, ByVal nDecimales As Integer, ByVal sTipoDocumento As String, ByVal sMontoPagado As String, ByVal sMontoCambio As String) As String

        ' The delivery fields start with default texts. They are replaced only when a delivery row
        ' is found and its column 10920 is positive, so a ticket without delivery data still
        ' prints these defaults on the slip.
        Dim sFormaEntrega As String = A.Textos.Obtener(47688)
        Dim sClienteEntrega As String = A.Textos.Obtener(47715)
        Dim sCedulaEntrega As String = A.Textos.Obtener(47758)
        Dim sTelefonoEntrega As String = A.Textos.Obtener(47779)
        Dim sDireccionEntrega As String = A.Textos.Obtener(47798)
        Dim sReferenciaEntrega As String = A.Textos.Obtener(47873)
        Dim bTieneEntrega As Boolean = False
        Dim nIdRepartidor As Integer = -1
        Dim sTipoServicio As String = ""
        Dim sCiudadEntrega As String = ""
        Dim sSectorEntrega As String = ""
        Dim sProvinciaEntrega As String = ""
        Dim sHoraEntrega As String = ""
        Dim sFormaPagoEntrega As String = ""
        Dim sCambioEntrega As String = ""
        Dim sCorreoEntrega As String = ""

        ' The default tables and relation field serve any document type not matched below. Only
        ' the key 11540 branch sets bEsNotaCredito, which later changes the query choice and
        ' whether extra product text is added.
        Dim sTablaEncabezado As String = A.Textos.Obtener(10649)
        Dim sTablaDetalle As String = A.Textos.Obtener(13545)
        Dim sCampoRelacion As String = A.Textos.Obtener(14243)
        Dim bEsNotaCredito As Boolean = False

        If sTipoDocumento = A.Textos.Obtener(11540) Then
            sTablaEncabezado = A.Textos.Obtener(11540)
            sTablaDetalle = A.Textos.Obtener(15250)
            sCampoRelacion = A.Textos.Obtener(14819)
            bEsNotaCredito = True
        ElseIf sTipoDocumento = A.Textos.Obtener(37925) Then
            sTablaEncabezado = A.Textos.Obtener(37925)
            sTablaDetalle = A.Textos.Obtener(49180)
            sCampoRelacion = A.Textos.Obtener(15227)
        ElseIf sTipoDocumento = A.Textos.Obtener(87981) Then
            sTablaEncabezado = A.Textos.Obtener(87981)
            sTablaDetalle = A.Textos.Obtener(87946)
            sCampoRelacion = A.Textos.Obtener(15227)
        End If

        Dim Salida As String = A.Textos.Obtener(49211)

        'CONFIGURACION DEL TICKET
        Dim bResaltarTotales As Boolean = False
        Dim bMostrarSubtotales As Boolean = False
        Dim sEtiquetaImpuesto As String = ""
        Dim sEtiquetaTotal As String = ""
        Dim sEtiquetaPago As String = ""
        Dim sEtiquetaCambio As String = ""
        Dim bMostrarTotalEnLetras As Boolean = False
        Dim bMostrarDesgloseImpuestos As Boolean = False
        Dim sTituloImpuesto1 As String = ""
        Dim sTituloImpuesto2 As String = ""
        Dim sTextoPie1 As String = ""
        Dim sTextoPie2 As String = ""
        Dim sTextoPie3 As String = ""
        Dim sMensajeFinal As String = ""
        Dim nLineasFinales As Integer = 0
        Dim bMostrarPrefijo As Boolean = False
        Dim bDetalleAmpliado As Boolean = False
        Dim dMontoCredito As Double = 0
        Dim dMontoOtrosPagos As Double = 0

        ' bDetalleAncho is a class-level field that each LineaDetalle call receives. It is reset
        ' on every call so that a wide layout chosen for an earlier ticket never carries over when
        ' the configuration is missing or the width is too small.
        bDetalleAncho = False

        ' Only the first configuration row is read. If there is none, every setting keeps its
        ' initial value: no subtotals, no tax breakdown, empty labels and footers, and zero extra
        ' trailing lines.
        Dim RowConfig As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(A.Textos.Obtener(37830))
        If RowConfig.Read Then
            bResaltarTotales = CBool(RowConfig(A.Textos.Obtener(49218)))
            bMostrarSubtotales = CBool(RowConfig(A.Textos.Obtener(49237)))
            sEtiquetaImpuesto = CStr(RowConfig(A.Textos.Obtener(49268)))
            sEtiquetaTotal = CStr(RowConfig(A.Textos.Obtener(49279)))
            sEtiquetaPago = CStr(RowConfig(A.Textos.Obtener(49300)))
            sEtiquetaCambio = CStr(RowConfig(A.Textos.Obtener(49315)))
            bMostrarTotalEnLetras = CBool(RowConfig(A.Textos.Obtener(49328)))
            ' The wide detail layout needs both the configuration value -1 and a line width of at
            ' least 32. For example, a 24-wide printer keeps the narrow layout even when the
            ' setting asks for the wide one.
            If RowConfig(A.Textos.Obtener(49365)) = -1 And ancho_linea >= 32 Then bDetalleAncho = True
            bMostrarDesgloseImpuestos = CBool(RowConfig(A.Textos.Obtener(49390)))
            sTituloImpuesto1 = CStr(RowConfig(A.Textos.Obtener(49425)))
            sTituloImpuesto2 = CStr(RowConfig(A.Textos.Obtener(49448)))
            sTextoPie1 = CStr(RowConfig(A.Textos.Obtener(49457)))
            sTextoPie3 = CStr(RowConfig(A.Textos.Obtener(49476)))
            sTextoPie2 = CStr(RowConfig(A.Textos.Obtener(49491)))
            sMensajeFinal = CStr(RowConfig(A.Textos.Obtener(37879)))
            nLineasFinales = CInt(RowConfig(A.Textos.Obtener(49528)))
            bMostrarPrefijo = CBool(RowConfig(A.Textos.Obtener(49559)))
            bDetalleAmpliado = CBool(RowConfig(A.Textos.Obtener(49604)))
            ' The configuration row also supplies a heading row in detail format, built from
            ' configured texts. It goes above the first separator, so the item rows below line up
            ' under it.
            Salida = Salida & LineaDetalle(bDetalleAmpliado, ancho_linea, CStr(RowConfig(A.Textos.Obtener(16209))), CStr(A.Textos.Obtener(12931) & RowConfig(A.Textos.Obtener(14100))), CStr(RowConfig(A.Textos.Obtener(49655))), CStr(RowConfig(A.Textos.Obtener(10968))), bDetalleAncho) & A.Textos.Obtener(50067)
        End If
        RowConfig.Close()

        Salida = Salida & LineaSeparadora(ancho_linea) & A.Textos.Obtener(50067)

        ' These defaults are what print when no document or no header row exists. sDescuento stays
        ' empty unless the header has a non-zero discount, and that empty value switches off the
        ' discount lines later.
        Dim sSubtotal As String = A.Textos.Obtener(49674)
        Dim sImpuesto As String = A.Textos.Obtener(49693)
        Dim sDescuento As String = ""
        Dim sTotal As String = A.Textos.Obtener(49674)
        Dim sNumeroComprobante As String = A.Textos.Obtener(49706)
        Dim sDesgloseImpuestos As String = ""
        Dim dTotalBruto As Double = 0
        Dim nTipoCredito As Integer = 0
        Dim sLinea As String
        Dim bMostrarCambio As Boolean
        Dim nLineasExtra As Integer

        'DETALLE DEL DOCUMENTO
        If nNumDocumento > -1 Then

            ' These three lookups run before the item query. The other-payments and credit amounts
            ' are later subtracted from the total to find the pending amount, and nTipoCredito
            ' decides whether the credit line is printed.
            sNumeroComprobante = ObtenerNumeroComprobante(nNumDocumento, sTipoDocumento)
            dMontoCredito = ObtenerMontoCredito(sTipoDocumento, nNumDocumento, nTipoCredito)
            dMontoOtrosPagos = ObtenerMontoOtrosPagos(sTipoDocumento, nNumDocumento)

            Dim sConsultaDetalle As String = A.Textos.Obtener(49721) & sTablaDetalle & A.Textos.Obtener(125693) & sTablaDetalle & A.Textos.Obtener(14537) & sTablaEncabezado & A.Textos.Obtener(15352) & sTablaDetalle & A.Textos.Obtener(2222) & sCampoRelacion & A.Textos.Obtener(14603) & sTablaEncabezado & A.Textos.Obtener(49983) & sCampoRelacion & A.Textos.Obtener(14603) & CStr(nNumDocumento)

            ' For database names containing any of these four texts, the detail query uses the key
            ' 125076 text instead of 125693. For a credit note it goes back to the default query,
            ' so those databases differ only for the other document types.
            If sNombreBaseDatos.Contains(A.Textos.Obtener(125002)) Or sNombreBaseDatos.Contains(A.Textos.Obtener(125023)) Or sNombreBaseDatos.Contains(A.Textos.Obtener(125042)) Or sNombreBaseDatos.Contains(A.Textos.Obtener(125061)) Then
                sConsultaDetalle = A.Textos.Obtener(49721) & sTablaDetalle & A.Textos.Obtener(125076) & sTablaDetalle & A.Textos.Obtener(14537) & sTablaEncabezado & A.Textos.Obtener(15352) & sTablaDetalle & A.Textos.Obtener(2222) & sCampoRelacion & A.Textos.Obtener(14603) & sTablaEncabezado & A.Textos.Obtener(49983) & sCampoRelacion & A.Textos.Obtener(14603) & CStr(nNumDocumento)
                If bEsNotaCredito Then sConsultaDetalle = A.Textos.Obtener(49721) & sTablaDetalle & A.Textos.Obtener(125693) & sTablaDetalle & A.Textos.Obtener(14537) & sTablaEncabezado & A.Textos.Obtener(15352) & sTablaDetalle & A.Textos.Obtener(2222) & sCampoRelacion & A.Textos.Obtener(14603) & sTablaEncabezado & A.Textos.Obtener(49983) & sCampoRelacion & A.Textos.Obtener(14603) & CStr(nNumDocumento)
            End If

            Dim RowDetalle As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(sConsultaDetalle)
            While RowDetalle.Read
                Dim dTotalLinea As Double = CDbl(RowDetalle(A.Textos.Obtener(14230)))
                Dim dPrecio As Double = CDbl(RowDetalle(A.Textos.Obtener(50014)))
                Dim sDescripcion As String = CStr(RowDetalle(A.Textos.Obtener(14100)))
                Dim dCantidad As Double = CDbl(RowDetalle(A.Textos.Obtener(3664)))
                ' dTotalBruto adds price times quantity over every row, ignoring the stored line
                ' total. It is printed only when the header carries a discount, as the amount
                ' before that discount.
                dTotalBruto += dPrecio * dCantidad

                If bMostrarPrefijo Then
                    Dim sPrefijo As String = ObtenerPrefijoProducto(CLng(RowDetalle(A.Textos.Obtener(16196))), CStr(RowDetalle(A.Textos.Obtener(50043))))
                    ' The prefix and its separator are added only when the prefix is not empty, so
                    ' products without a prefix are printed unchanged.
                    sDescripcion = CStr(IIf(sPrefijo.Length > 0, sPrefijo & A.Textos.Obtener(50060), "") & sDescripcion)
                End If

                If Not bEsNotaCredito Then
                    If sNombreBaseDatos.Contains(A.Textos.Obtener(125002)) Or sNombreBaseDatos.Contains(A.Textos.Obtener(125023)) Or sNombreBaseDatos.Contains(A.Textos.Obtener(125042)) Or sNombreBaseDatos.Contains(A.Textos.Obtener(125061)) Then
                        If bDetalleAmpliado Then
                            ' Extra product text is appended only when all of these hold: the
                            ' document is not a credit note, the database name matches, the detail
                            ' is expanded, column 50043 equals the key 24168 text, and both lookup
                            ' columns are non-null.
                            If RowDetalle(A.Textos.Obtener(50043)) = A.Textos.Obtener(24168) Then
                                If Not IsDBNull(RowDetalle(A.Textos.Obtener(125390))) And Not IsDBNull(RowDetalle(A.Textos.Obtener(125401))) Then
                                    sDescripcion = sDescripcion & A.Textos.Obtener(12931) & Principal.ObtenerTextoAdicionalProducto(oConexionBD, CStr(RowDetalle(A.Textos.Obtener(125390))), CStr(RowDetalle(A.Textos.Obtener(125401))))
                                End If
                            End If
                        End If
                    End If
                End If

                ' The quantity is printed as the raw column text, while price and line total are
                ' formatted to nDecimales. Each item row ends with the key 50067 text, which every
                ' row builder in this function appends.
                Salida = Salida & LineaDetalle(bDetalleAmpliado, ancho_linea, CStr(RowDetalle(A.Textos.Obtener(3664))), sDescripcion, FormatNumber(dPrecio, nDecimales), FormatNumber(dTotalLinea, nDecimales), bDetalleAncho) & A.Textos.Obtener(50067)
            End While
            RowDetalle.Close()

            Dim RowEncabezado As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(A.Textos.Obtener(10713) & sTablaEncabezado & A.Textos.Obtener(36289) & CStr(nNumDocumento))
            If RowEncabezado.Read Then
                ' Subtotal is the total minus the tax, for example 118 - 18 = 100. For the key
                ' 11540 header table it becomes total plus tax and both signs are flipped: a total
                ' of -118 with tax 18 gives a subtotal of -100, printed as 100, and a total
                ' printed as 118.
                sTotal = FormatNumber(RowEncabezado(A.Textos.Obtener(10968)), nDecimales)
                sSubtotal = FormatNumber(RowEncabezado(A.Textos.Obtener(10968)) - RowEncabezado(A.Textos.Obtener(10979)), nDecimales)
                If LCase(sTablaEncabezado) = A.Textos.Obtener(11540) Then
                    sSubtotal = FormatNumber(RowEncabezado(A.Textos.Obtener(10968)) + RowEncabezado(A.Textos.Obtener(10979)), nDecimales)
                    sTotal = CStr(-CDbl(sTotal))
                    sSubtotal = CStr(-CDbl(sSubtotal))
                End If
                sImpuesto = FormatNumber(RowEncabezado(A.Textos.Obtener(10979)), nDecimales)
                ' A zero discount leaves sDescuento empty, which is what hides the gross and
                ' discount lines further down.
                If RowEncabezado(A.Textos.Obtener(14081)) <> 0 Then sDescuento = FormatNumber(RowEncabezado(A.Textos.Obtener(14081)), nDecimales)
                ' For the key 11540 header table the service type is never read and stays empty,
                ' so such documents never get the delivery query or the delivery slip. A null
                ' service type falls back to the key 2254 text.
                If LCase(sTablaEncabezado) <> A.Textos.Obtener(11540) Then sTipoServicio = CStr(IIf(IsDBNull(RowEncabezado(A.Textos.Obtener(132097))), A.Textos.Obtener(2254), RowEncabezado(A.Textos.Obtener(132097))))
            End If
            RowEncabezado.Close()

            'DATOS DE LA ENTREGA A DOMICILIO
            If sTipoServicio = A.Textos.Obtener(125686) Then
                Dim sConsultaEntrega As String = A.Textos.Obtener(21121) & sTipoDocumento & A.Textos.Obtener(24683) & sTipoDocumento & A.Textos.Obtener(123525) & sTipoDocumento & A.Textos.Obtener(47926) & sTipoDocumento & A.Textos.Obtener(123566) & sTipoDocumento & A.Textos.Obtener(100668) & sTipoDocumento & A.Textos.Obtener(112741) & sTipoDocumento & A.Textos.Obtener(123603) & sTipoDocumento & A.Textos.Obtener(48515) & sTipoDocumento & A.Textos.Obtener(124537) & sTipoDocumento & A.Textos.Obtener(48641) & sTipoDocumento & A.Textos.Obtener(48684) & CStr(nNumDocumento)
                Dim RowEntrega As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(sConsultaEntrega)
                If RowEntrega.Read Then
                    ' nIdRepartidor stays -1 when the row or column is null, and that value is
                    ' still passed to the courier-name lookup on the slip.
                    nIdRepartidor = CInt(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(101781))), -1, RowEntrega(A.Textos.Obtener(101781))))
                    ' The delivery form is taken from column 29009 only when column 22477 is
                    ' non-empty. Otherwise the key 48741 text is used.
                    sFormaEntrega = CStr(IIf(RowEntrega(A.Textos.Obtener(22477)).ToString().Length > 0, RowEntrega(A.Textos.Obtener(29009)), A.Textos.Obtener(48741)))
                    If RowEntrega(A.Textos.Obtener(10920)) > 0 Then
                        bTieneEntrega = True
                        sClienteEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(37289))), A.Textos.Obtener(48893), RowEntrega(A.Textos.Obtener(37289))))
                        sCedulaEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(6784))), "", RowEntrega(A.Textos.Obtener(6784))))
                        sTelefonoEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(124651))), "", RowEntrega(A.Textos.Obtener(124651))))
                        sDireccionEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(10127))), "", RowEntrega(A.Textos.Obtener(10127))))
                        sReferenciaEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(101872))), "", RowEntrega(A.Textos.Obtener(101872))))
                        sSectorEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(118953))), "", RowEntrega(A.Textos.Obtener(118953))))
                        sProvinciaEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(95413))), "", RowEntrega(A.Textos.Obtener(95413))))
                        sCiudadEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(95426))), "", RowEntrega(A.Textos.Obtener(95426))))
                        sHoraEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(13156))), "", RowEntrega(A.Textos.Obtener(13156))))
                        sFormaPagoEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(16172))), "", RowEntrega(A.Textos.Obtener(16172))))
                        sCambioEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(18140))), "", RowEntrega(A.Textos.Obtener(18140))))
                        sCorreoEntrega = CStr(IIf(IsDBNull(RowEntrega(A.Textos.Obtener(96944))), "", RowEntrega(A.Textos.Obtener(96944))))
                    End If
                End If
                RowEntrega.Close()
            End If

        Else
            ' Without a document, a single placeholder row is printed, and the prefix setting
            ' chooses which placeholder description appears.
            Dim sTextoSinDetalle As String = A.Textos.Obtener(50075)
            If bMostrarPrefijo Then sTextoSinDetalle = A.Textos.Obtener(50200)
            Salida = Salida & LineaDetalle(bDetalleAmpliado, ancho_linea, A.Textos.Obtener(50354), sTextoSinDetalle, A.Textos.Obtener(50359), A.Textos.Obtener(49674), bDetalleAncho) & A.Textos.Obtener(50067)
        End If

        Salida = Salida & LineaSeparadora(ancho_linea) & A.Textos.Obtener(50067)

        'TOTALES
        sLinea = ""
        ' Subtotal and tax lines print only when the configuration enables them. The tax label
        ' comes from configuration, while the subtotal label is a fixed text.
        If bMostrarSubtotales Then
            sLinea = LineaEtiquetaValor(ancho_linea, A.Textos.Obtener(64800), sSubtotal)
            Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, HorizontalAlignment.Left)
            sLinea = LineaEtiquetaValor(ancho_linea, sEtiquetaImpuesto, sImpuesto)
            Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, HorizontalAlignment.Left)
        End If

        If sDescuento.Length > 0 Then
            sLinea = LineaEtiquetaValor(ancho_linea, A.Textos.Obtener(132118), FormatNumber(dTotalBruto, nDecimales))
            Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, HorizontalAlignment.Left)
            sLinea = LineaEtiquetaValor(ancho_linea, A.Textos.Obtener(132161), A.Textos.Obtener(12366) & sDescuento)
            Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, HorizontalAlignment.Left)
        End If

        ' The total line always prints, even without a document, using the default total text in
        ' that case.
        sLinea = CStr(LineaTotal(sTotal, sEtiquetaTotal))
        Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, CType(-1, HorizontalAlignment))

        ' The paid line is skipped when the amount is empty or equal to the key 26591 text. The
        ' change line below uses the same rule.
        If sMontoPagado.Length > 0 AndAlso sMontoPagado <> A.Textos.Obtener(26591) Then
            sLinea = CStr(LineaTotal(sMontoPagado, sEtiquetaPago))
            Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, CType(-1, HorizontalAlignment))
        End If

        bMostrarCambio = True

        ' Pending is the total minus other payments and credit. For a total of 100, other payments
        ' of 20, credit of 30 and 40 paid, pending is 50. A shortage of 10, rounded to nDecimales,
        ' is printed and the change line is suppressed.
        If sMontoPagado.Length > 0 Then
            Dim dPagado As Double = CDbl(sMontoPagado)
            Dim dPendiente As Double = CDbl(sTotal) - dMontoOtrosPagos - dMontoCredito
            If dPagado < dPendiente Then
                Dim dFaltante As Double = dPendiente - dPagado
                dFaltante = CDbl(FormatNumber(dFaltante, nDecimales))
                sLinea = CStr(LineaTotal(CStr(dFaltante), A.Textos.Obtener(125412)))
                Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, CType(-1, HorizontalAlignment))
                bMostrarCambio = False
            End If
        End If

        ' The credit line needs a positive credit amount and nTipoCredito equal to 0. Any other
        ' credit type still lowers the pending amount above but prints no credit line.
        If dMontoCredito > 0 And nTipoCredito = 0 Then
            sLinea = CStr(LineaTotal(FormatNumber(dMontoCredito, nDecimales), A.Textos.Obtener(125429)))
            Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, CType(-1, HorizontalAlignment))
        End If

        If dMontoOtrosPagos > 0 Then
            sLinea = CStr(LineaTotal(FormatNumber(dMontoOtrosPagos, nDecimales), A.Textos.Obtener(50426)))
            Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, CType(-1, HorizontalAlignment))
        End If

        ' Change is shown only when no shortage line was printed, so a ticket never shows both.
        If bMostrarCambio Then
            If sMontoCambio.Length > 0 AndAlso sMontoCambio <> A.Textos.Obtener(26591) Then
                sLinea = CStr(LineaTotal(sMontoCambio, sEtiquetaCambio))
                Salida &= FormatearLinea(sLinea, ancho_linea, bResaltarTotales, CType(-1, HorizontalAlignment))
            End If
        End If

        'TOTAL EN LETRAS
        If bMostrarTotalEnLetras Then
            Salida &= A.Textos.Obtener(49211)
            ' The total is re-formatted, then every key 2222 text is removed and each key 8735
            ' text is turned into the key 2222 text. EnLetras receives the rewritten number
            ' together with sMoneda, and the wording is wrapped to the line width.
            Dim sTotalLetras As String = FormatNumber(sTotal, nDecimales)
            sTotalLetras = Replace(sTotalLetras, A.Textos.Obtener(2222), "")
            sTotalLetras = Replace(sTotalLetras, A.Textos.Obtener(8735), A.Textos.Obtener(2222))
            sLinea = EnLetras(sTotalLetras, sMoneda)
            sLinea = AjustarTexto(ancho_linea, sLinea)
            Salida &= FormatearLinea(sLinea, ancho_linea, False, HorizontalAlignment.Left)
        End If

        'DESGLOSE DE IMPUESTOS
        If bMostrarDesgloseImpuestos Then
            Salida = Salida & LineaSeparadora(ancho_linea) & A.Textos.Obtener(50067)
            ' The column titles come from configuration. The third column reuses the tax label
            ' that is also used in the totals block.
            Salida = Salida & LineaImpuesto(ancho_linea, sTituloImpuesto1, sTituloImpuesto2, sEtiquetaImpuesto) & A.Textos.Obtener(50067)

            If nNumDocumento = -1 Then
                ' Without a document, the breakdown holds one placeholder row built from fixed
                ' texts.
                sDesgloseImpuestos = LineaImpuesto(ancho_linea, A.Textos.Obtener(50454), A.Textos.Obtener(50463), A.Textos.Obtener(50480)) & A.Textos.Obtener(50067)
            Else
                Dim sConsultaImpuestos As String = A.Textos.Obtener(50491) & sTablaDetalle & A.Textos.Obtener(50542) & sTablaDetalle & A.Textos.Obtener(50651) & sTablaDetalle & A.Textos.Obtener(14537) & sTablaEncabezado & A.Textos.Obtener(15352) & sTablaDetalle & A.Textos.Obtener(2222) & sCampoRelacion & A.Textos.Obtener(14571) & sTablaEncabezado & A.Textos.Obtener(14574) & sTablaDetalle & A.Textos.Obtener(2222) & sCampoRelacion & A.Textos.Obtener(14603) & CStr(nNumDocumento) & A.Textos.Obtener(50762)
                Dim RowImpuestos As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(sConsultaImpuestos)
                While RowImpuestos.Read
                    Dim dImpuesto As Double = CDbl(RowImpuestos(A.Textos.Obtener(14838)))
                    Dim dBase As Double
                    ' When column 14863 is 0 the row total is taken as the base. Otherwise the tax
                    ' is subtracted first: a total of 118 with tax 18 gives a base of 100.
                    If RowImpuestos(A.Textos.Obtener(14863)) = 0 Then
                        dBase = CDbl(RowImpuestos(A.Textos.Obtener(10968)))
                    Else
                        dBase = CDbl(RowImpuestos(A.Textos.Obtener(10968)) - dImpuesto)
                    End If

                    ' For the key 11540 header table, the base is built from the negated total and
                    ' the tax is printed with its sign flipped. For example, a total of -50 with
                    ' flag 0 gives a base of 50.
                    If LCase(sTablaEncabezado) = A.Textos.Obtener(11540) Then
                        dImpuesto = Math.Abs(dImpuesto)
                        If RowImpuestos(A.Textos.Obtener(14863)) = 0 Then
                            dBase = CDbl(-RowImpuestos(A.Textos.Obtener(10968)))
                        Else
                            dBase = CDbl(-RowImpuestos(A.Textos.Obtener(10968)) + dImpuesto)
                        End If
                        dImpuesto = -dImpuesto
                    End If

                    ' The base is truncated toward zero to two decimals, working in Decimal:
                    ' 12.3456 becomes 12.34 and -12.3456 becomes -12.34. FormatNumber then pads or
                    ' rounds the result to nDecimales.
                    dBase = CDbl(Math.Truncate(100 * CDec(dBase)) / 100)

                    ' Rows whose truncated base is zero are left out of the breakdown.
                    If Not dBase = 0 Then sDesgloseImpuestos = sDesgloseImpuestos & LineaImpuesto(ancho_linea, CStr(RowImpuestos(A.Textos.Obtener(14896)) & A.Textos.Obtener(50885)), FormatNumber(dBase, nDecimales), FormatNumber(dImpuesto, nDecimales)) & A.Textos.Obtener(50067)
                End While
                RowImpuestos.Close()
            End If

            Salida &= sDesgloseImpuestos
            Salida = Salida & LineaSeparadora(ancho_linea) & A.Textos.Obtener(50067)
        End If

        Salida &= A.Textos.Obtener(49211)

        'PIE DEL TICKET
        If LCase(sTipoDocumento) = A.Textos.Obtener(37925) Then
            Salida &= A.Textos.Obtener(50067)
            Salida &= A.Textos.Obtener(50067)
            Salida &= A.Textos.Obtener(50067)
            Salida &= A.Textos.Obtener(50888)
            Salida = Salida & LineaSeparadora(ancho_linea) & A.Textos.Obtener(50067)
            Dim sFecha As String = DateTime.Now.ToShortDateString()
            Dim sHora As String = Format(DateTime.Now, A.Textos.Obtener(24171))
            ' The time is padded on the left with the key 12931 text until its length reaches the
            ' line width minus the date length, which pushes the time toward the right edge.
            Do While sHora.Length < ancho_linea - sFecha.Length
                sHora = A.Textos.Obtener(12931) & sHora
            Loop
            Salida = Salida & sFecha & sHora & A.Textos.Obtener(50067)
        Else
            Salida &= FormatearLinea(sTextoPie1 & sNumeroComprobante, ancho_linea, False, HorizontalAlignment.Center)
            Salida &= FormatearLinea(sTextoPie2, ancho_linea, False, HorizontalAlignment.Center)
            Salida &= FormatearLinea(sTextoPie3, ancho_linea, False, HorizontalAlignment.Center)
            Salida &= A.Textos.Obtener(49211)

            ' Observations print here only for tickets that are not home delivery. Delivery
            ' tickets print them inside their own slip instead, so they never appear twice.
            If sTipoServicio <> A.Textos.Obtener(125686) Then
                Dim sObservaciones As String = Principal.ObtenerobservacionesServDomi(oConexionBD, CStr(nNumDocumento))
                If sObservaciones.Length > 0 Then
                    sObservaciones = AjustarTexto(ancho_linea, sObservaciones)
                    Salida = Salida & A.Textos.Obtener(104026) & sObservaciones
                End If
            End If

            sLinea = AjustarTexto(ancho_linea, sMensajeFinal)
            Salida &= FormatearLinea(sLinea, ancho_linea, False, HorizontalAlignment.Left)
        End If

        'COMPROBANTE DE ENTREGA A DOMICILIO
        If sTipoServicio = A.Textos.Obtener(125686) Then
            ' Each slip line is appended only when FormatearLinea returns something, and the
            ' sector, city and province share a single line.
            sLinea = FormatearLinea(A.Textos.Obtener(103802), ancho_linea, False, HorizontalAlignment.Center)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(57228) & sClienteEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(57247) & sTelefonoEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(103855) & sCorreoEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(103870) & sDireccionEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(103893) & sSectorEntrega & A.Textos.Obtener(103910) & sCiudadEntrega & A.Textos.Obtener(103925) & sProvinciaEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(113927) & sReferenciaEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(103965) & sCambioEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(103988) & sFormaPagoEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(104011) & sHoraEntrega, ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea

            Salida = Salida & LineaSeparadora(ancho_linea) & A.Textos.Obtener(50067)
            Salida &= A.Textos.Obtener(113950)

            Dim sObservacionesEntrega As String = Principal.ObtenerobservacionesServDomi(oConexionBD, CStr(nNumDocumento))
            If sObservacionesEntrega.Length > 0 Then
                sObservacionesEntrega = AjustarTexto(ancho_linea, sObservacionesEntrega)
                Salida = Salida & sObservacionesEntrega & A.Textos.Obtener(50067)
            End If

            ' These five repeated texts add fixed spacing before the courier line on the slip.
            Salida &= A.Textos.Obtener(113985)
            Salida &= A.Textos.Obtener(113985)
            Salida &= A.Textos.Obtener(113985)
            Salida &= A.Textos.Obtener(113985)
            Salida &= A.Textos.Obtener(113985)

            ' The courier name is looked up with nIdRepartidor, which is -1 when the delivery row
            ' gave no courier.
            sLinea = FormatearLinea(A.Textos.Obtener(104062) & Principal.ObtenerNomRepartidor(oConexionBD, nIdRepartidor), ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea
            sLinea = FormatearLinea(A.Textos.Obtener(104087), ancho_linea, False, HorizontalAlignment.Left)
            If sLinea.Length > 0 Then Salida &= sLinea

            Salida &= A.Textos.Obtener(49211)
            Salida &= A.Textos.Obtener(49211)
        End If

        'PROTECCION DE DATOS
        If MostarTextoProteccionDatos() Then
            Dim sTextoProteccion As String = ObtenerTextoProteccionDatos()
            sLinea = AjustarTexto(ancho_linea, sTextoProteccion)
            Salida &= FormatearLinea(sLinea, ancho_linea, False, HorizontalAlignment.Left)
        End If

        ' The configured trailing lines are appended last. Zero, which is also the value when no
        ' configuration row exists, adds none.
        nLineasExtra = nLineasFinales
        For nLinea As Integer = 1 To nLineasExtra
            Salida &= A.Textos.Obtener(50067)
        Next

        ' Only the assembled text is returned, and the caller sends it to the printer.
        Return Salida

    End Function

#End Region

End Class
