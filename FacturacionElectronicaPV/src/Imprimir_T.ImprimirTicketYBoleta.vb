' Builds and prints sale tickets and boletas, either by handing the sale to an HTML renderer or by
' composing fixed-width plain text and sending it to a printer. Each public print method first
' checks esImpresionHTML; only when it is False does it build text from three parts (header,
' lines, additions) and pass the result to ImpresionTicket. Text layout depends on the shared
' field modoImpresionNuevo, which ImprimirTicket and ImprimirTicketBai refresh from the database
' before building text, and which the boleta builders only read. All SQL text, column names and
' labels come from ObtenerConsulta keys, and every reader opened through conexion is closed before
' the next query.
Partial Public Class Imprimir_T
    ''' <summary>
    ''' Every query in this class goes through ConsultaBD_DataTableReader on this connection.
    ''' </summary>
    Dim conexion As ConexionNet
    ''' <summary>
    ''' Decimal count handed to every text builder and used by FormatNumber for amounts.
    ''' </summary>
    Dim numDecimales As Integer
    ''' <summary>
    ''' True selects the new column layout (price plus padded amount, Facturado label) and False the
    ''' older one; ImprimirBoleta does not refresh it, so a boleta uses whatever an earlier ticket
    ''' call left, or False if none ran.
    ''' </summary>
    Dim modoImpresionNuevo As Boolean
    ''' <summary>
    ''' When True, the three print methods delegate to the HTML renderer and return before any plain
    ''' text is built.
    ''' </summary>
    Dim esImpresionHTML As Boolean
    ''' <summary>
    ''' Only its Image is passed on; if the control is Nothing, the renderer receives Nothing as the
    ''' logo.
    ''' </summary>
    Dim logoTicket As PictureBox

    ''' <summary>
    ''' Returns True as soon as the query yields at least one row, whatever that row holds; the
    ''' reader is closed either way.
    ''' </summary>
    Public Function MostarTextoProteccionDatos() As Boolean
        Dim mostrar As Boolean = False
        Dim consulta As String = "SELECT * from mw_textoproteccion_datos where auxd in (0, 1, 35)"
        Dim tabla As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        If tabla.Read = True Then
            mostrar = True
        End If
        tabla.Close()

        Return mostrar
    End Function
    ''' <summary>
    ''' Returns the TEXTO column of the first matching row, or an empty string when there is no row
    ''' or the value is DBNull.
    ''' </summary>
    Public Function ObtenerTextoProteccionDatos() As String
        Dim textoProteccion As String = ""
        Dim consulta As String = "SELECT * from mw_textoproteccion_datos where auxd in (0, 1, 35)"
        Dim tabla As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        If tabla.Read = True Then
            textoProteccion = IIf(IsDBNull(tabla("TEXTO")), "", tabla("TEXTO"))
        End If
        tabla.Close()

        Return textoProteccion
    End Function

    'METODO ***********************************************************************************************************************************
    'NOMBRE:       ImprimirTicket
    'DESCRIPCION:  crear y llamar al metodo impresion del ticket
    'ENTRADAS:     impresora -> variable de impresora_ticket (obtienes de la tabla de terminal)
    '              numCaracteres -> numero maximos de caracteres en una linea del ticket
    '              numVenta -> numero de la venta
    '              puerto -> variable puerto_ticket(obtienes de la tabla de terminal)
    'SALIDAS:      
    '******************************************************************************************************************************************
    Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False)

        ' HTML path: the document type defaults to the ticket key, and Abono takes precedence over
        ' albaran when both are set.
        If esImpresionHTML Then
            Dim tipoDocumento As String = ObtenerConsulta("MuestraTicket")
            If Abono Then
                tipoDocumento = ObtenerConsulta("MuestraAbono")
            ElseIf albaran Then
                tipoDocumento = ObtenerConsulta("MuestraAlbaran")
            End If
            Dim _logoEmpresa As Image = Nothing
            If Not IsNothing(logoTicket) Then
                _logoEmpresa = logoTicket.Image
            End If

            ' Exit Sub right after this call means the printer-mode refresh and plain-text build
            ' below never run for HTML printing.
            ImpresionHTML(impresora, numCaracteres, secuenciaCorte, numVenta, tipoDocumento, entrega, cambio, _logoEmpresa)
            Exit Sub
        End If

        Dim consulta As DataTableReader
        ' Refreshes the layout mode before building text; if the query returns no row,
        ' modoImpresionNuevo keeps its previous value.
        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("AdministrarImpresora"))
        If consulta.Read Then
            ' A valor of -1 selects the old layout; any other value selects the new one.
            modoImpresionNuevo = IIf(consulta("valor") = -1, False, True)
        End If
        consulta.Close()

        ' This flag is passed on to ImpresionTicket and also decides whether blank feed lines are
        ' appended below.
        Dim mostrarSellos As Boolean = Principal.ObtenerMostrarStampsTicket(conexion)

        Dim textoTicket As String = ""
        'OBTENEMOS CABECERA****************************************************************
        textoTicket = (ObtenerCabeceraTicket(numCaracteres, numVenta, numDecimales, Abono, False)) &
            (ObtenerPieTicket(numCaracteres, numVenta, numDecimales, Abono, False)) &
            (AdicionesTicket(numCaracteres, numVenta, numDecimales, Abono, albaran, entrega, cambio))
        '*********************************************************************************

        'FINAL TICKET*************************************************************
        If Not mostrarSellos Then
            ' Without seals the ticket ends with three line feeds, and an Abono gets three more,
            ' six in total.
            textoTicket += vbLf & vbLf & vbLf

            If Abono Then
                textoTicket += vbLf & vbLf & vbLf
            End If
        End If
        'FIN FINAL TICKET ***************************************************************


        If impresora.Length > 0 Then
            'Imprimimos el ticket
            ImpresionTicket(textoTicket, impresora, secuenciaCorte, mostrarSellos, numVenta, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ImprimirTicket, with an extra esBoleta option that only affects the HTML
    ''' document type and an HTML path that calls ImpresionHTMLBai instead of ImpresionHTML.
    ''' </summary>
    Public Sub ImprimirTicketBai(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False, Optional esBoleta As Boolean = False)

        If esImpresionHTML Then
            Dim tipoDocumento As String = ObtenerConsulta("MuestraTicket")
            If Abono Then
                tipoDocumento = ObtenerConsulta("MuestraAbono")
            ElseIf albaran Then
                tipoDocumento = ObtenerConsulta("MuestraAlbaran")
            ElseIf esBoleta Then
                ' esBoleta is checked last, so it applies only when neither Abono nor albaran is
                ' set; the key is passed as the literal string, the same value ImprimirBoleta
                ' passes.
                tipoDocumento = "MuestraBoleta"
            End If
            Dim _logoEmpresa As Image = Nothing
            If Not IsNothing(logoTicket) Then
                _logoEmpresa = logoTicket.Image
            End If

            ' Exit Sub follows, so the plain-text path below runs only when HTML printing is off.
            ImpresionHTMLBai(impresora, numCaracteres, secuenciaCorte, numVenta, tipoDocumento, entrega, cambio, _logoEmpresa)
            Exit Sub
        End If

        Dim consulta As DataTableReader
        ' Same mode refresh as in ImprimirTicket; no row leaves the current mode unchanged.
        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("AdministrarImpresora"))
        If consulta.Read Then
            modoImpresionNuevo = IIf(consulta("valor") = -1, False, True)
        End If
        consulta.Close()

        ' Controls both the trailing feed lines and the seal argument passed to ImpresionTicket.
        Dim mostrarSellos As Boolean = Principal.ObtenerMostrarStampsTicket(conexion)

        Dim textoTicket As String = ""
        'OBTENEMOS CABECERA****************************************************************
        textoTicket = (ObtenerCabeceraTicket(numCaracteres, numVenta, numDecimales, Abono, False)) &
            (ObtenerPieTicket(numCaracteres, numVenta, numDecimales, Abono, False)) &
            (AdicionesTicket(numCaracteres, numVenta, numDecimales, Abono, albaran, entrega, cambio))
        '*********************************************************************************

        'FINAL TICKET*************************************************************
        If Not mostrarSellos Then
            ' Three feeds without seals, six for an Abono.
            textoTicket += vbLf & vbLf & vbLf

            If Abono Then
                textoTicket += vbLf & vbLf & vbLf
            End If
        End If
        'FIN FINAL TICKET ***************************************************************


        If impresora.Length > 0 Then
            'Imprimimos el ticket
            ImpresionTicket(textoTicket, impresora, secuenciaCorte, mostrarSellos, numVenta, Nothing)
        End If

    End Sub


    ''' <summary>
    ''' Prints a boleta; unlike the ticket methods it has no Abono or albaran options and does not
    ''' read AdministrarImpresora, so layout follows the current modoImpresionNuevo.
    ''' </summary>
    Public Sub ImprimirBoleta(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String)

        If esImpresionHTML Then
            Dim _logoEmpresa As Image = Nothing
            If Not IsNothing(logoTicket) Then
                _logoEmpresa = logoTicket.Image
            End If

            ' The HTML document type here is always the literal boleta key.
            ImpresionHTML(impresora, numCaracteres, secuenciaCorte, numVenta, "MuestraBoleta", entrega, cambio, _logoEmpresa)
            Exit Sub
        End If

        ' When seals are shown, no extra feed lines are added.
        Dim mostrarSellos As Boolean = Principal.ObtenerMostrarStampsTicket(conexion)

        Dim textoTicket As String = ""
        'OBTENEMOS CABECERA****************************************************************
        textoTicket = (ObtenerCabeceraBoleta(numCaracteres, numVenta, numDecimales)) &
            (ObtenerPieBoleta(numCaracteres, numVenta, numDecimales)) &
            (AdicionesBoleta(numCaracteres, numVenta, numDecimales, entrega, cambio))
        '*********************************************************************************

        'FINAL TICKET*************************************************************
        If Not mostrarSellos Then
            ' Boletas get a single block of three feeds, with no Abono case.
            textoTicket += vbLf & vbLf & vbLf
        End If
        'FIN FINAL TICKET ***************************************************************


        If impresora.Length > 0 Then
            'Imprimimos el ticket
            ImpresionTicket(textoTicket, impresora, secuenciaCorte, mostrarSellos, numVenta, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Despite its name, it assembles the footer block: one optional line from the Pie query and
    ''' from each of PieTipoIva1 to PieTipoIva9, then a separator, the Facturado line and the
    ''' ObtenerConsulta2 line.
    ''' </summary>
    Private Function ObtenerCabeceraBoleta(numCaracteres As Integer, numVenta As Long, decimales As Integer) As String
        'VARIABLES
        Dim textoPieTicket As String = ""
        ' Only the first row is read, and the template is taken by ordinal 14, so the query's
        ' column order must keep that field at that position.
        Dim consulta As DataTableReader = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("Pie"))
        Dim textFacturado As String

        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                ' The template is expanded against the sale; results that are empty or only
                ' whitespace are dropped, so missing data adds no blank line.
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        ' Each PieTipoIva query repeats the same read-expand-append pattern, appending in query
        ' order.
        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva1"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva2"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva3"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva4"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        ' An unconditional blank line separates groups 1 to 4 from groups 5 to 9.
        textoPieTicket += vbLf

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva5"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva6"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva7"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva8"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        consulta = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("PieTipoIva9"))
        If consulta.Read() Then
            If Not IsDBNull(consulta(14)) Then
                Dim tempLinea As String = ObtenerLineas(consulta(14), numVenta, decimales, False, False, True)

                If tempLinea.Trim().Length > 0 Then
                    textoPieTicket = textoPieTicket + tempLinea + vbLf
                End If
            End If
        End If
        consulta.Close()

        ' The separator is appended with no line feed of its own.
        textoPieTicket += ObtenerConsulta("SeparadorPie")

        ' Label is right-padded so the value lands flush right: with numCaracteres 40 and a
        ' 10-character value, the label is padded to 30 characters and the line totals 40.
        textFacturado = ObtenerConsulta("EtiquetaFacturado")

        ' The mode picks which value string is right-aligned; if label plus value already exceed
        ' numCaracteres, no padding is added.
        If modoImpresionNuevo Then
            While textFacturado.Length < numCaracteres - ObtenerConsulta("Facturado").Length
                textFacturado += " "
            End While

            textFacturado += ObtenerConsulta("Facturado")
        Else
            While textFacturado.Length < numCaracteres - ObtenerConsulta("FacturadoAnterior").Length
                textFacturado += " "
            End While

            textFacturado += ObtenerConsulta("FacturadoAnterior")
        End If

        textoPieTicket = textoPieTicket & textFacturado & vbLf

        ' The final line is produced by ObtenerConsulta2 for the current width.
        textoPieTicket = textoPieTicket & ObtenerConsulta2(numCaracteres) & vbLf

        Return textoPieTicket
    End Function

    ''' <summary>
    ''' Builds one fixed-width text line per sale line, with the amount on the right and quantity
    ''' plus description filling the left.
    ''' </summary>
    Private Function ObtenerPieBoleta(numCaracteres As Integer, numVenta As Integer, decimales As Integer) As String
        Dim textoLineas As String = ""

        ' A sale number of -1 or lower skips the query and returns an empty string.
        If numVenta > -1 Then
            ' The sale number is appended directly to the query text.
            Dim consulta As DataTableReader = conexion.ConsultaBD_DataTableReader(ObtenerConsulta("LineasBoleta") & CStr(numVenta))
            While consulta.Read()
                ' Example with decimales 2: an amount of 3.5 formats as 3.50.
                Dim importe As String = FormatNumber(consulta(ObtenerConsulta("ColumnaImporte")), decimales)
                If modoImpresionNuevo Then
                    ' New mode left-pads the amount to the length of the AnchoImporteNuevo string,
                    ' then prefixes the formatted price, so the price sits just left of the padded
                    ' amount.
                    While importe.Length < ObtenerConsulta("AnchoImporteNuevo").Length
                        importe = " " & importe
                    End While
                    importe = FormatNumber(consulta(ObtenerConsulta("ColumnaPrecio")), decimales) & importe
                Else
                    While importe.Length < ObtenerConsulta("AnchoImporte").Length
                        importe = " " & importe
                    End While
                    ' Old mode pads to the AnchoImporte width and adds one leading space, with no
                    ' price column.
                    importe = " " & importe
                End If

                ' Line types matched here replace the amount column with a fixed text; TipoLinea3
                ' or TipoLinea4 is checked afterwards and overwrites this if both match.
                If consulta(ObtenerConsulta("ColumnaTipoLinea")) = ObtenerConsulta("TipoLinea1") Or consulta(ObtenerConsulta("ColumnaTipoLinea")) = ObtenerConsulta("TipoLinea2") Then
                    importe = ObtenerConsulta("TextoTipoLinea1")
                End If
                If consulta(ObtenerConsulta("ColumnaTipoLinea")) = ObtenerConsulta("TipoLinea3") Or consulta(ObtenerConsulta("ColumnaTipoLinea")) = ObtenerConsulta("TipoLinea4") Then
                    importe = ObtenerConsulta("TextoTipoLinea2")
                End If
                ' This type prints no amount at all, so the description uses the whole width.
                If consulta(ObtenerConsulta("ColumnaTipoLinea")) = ObtenerConsulta("TipoLineaSinImporte") Then
                    importe = ""
                End If

                ' Quantity and description share the space left of the amount column.
                Dim descripcion As String = consulta(ObtenerConsulta("ColumnaCantidad")) & " " & consulta(ObtenerConsulta("ColumnaDescripcion"))
                If descripcion.Length > numCaracteres - importe.Length Then
                    ' Over-long text is cut three characters short of the room and the truncation
                    ' marker appended: with width 40 and a 9-character amount, room is 31, so 28
                    ' characters are kept before the marker.
                    descripcion = descripcion.Substring(0, numCaracteres - importe.Length - 3) & ObtenerConsulta("Truncado")
                Else
                    ' Shorter text is right-padded so the amount starts at the same column on
                    ' every line.
                    While descripcion.Length < numCaracteres - importe.Length
                        descripcion += " "
                    End While
                End If

                importe = descripcion & importe
                ' Each line ends with a line feed, so the result ends with one when any line was
                ' read.
                textoLineas = textoLineas & importe & vbLf
            End While
            consulta.Close()
        End If

        Return textoLineas
    End Function


End Class
