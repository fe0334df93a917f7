' Prints order and repair tickets in two ways: as text tickets handed to ImprimirTicketGenerica or
' shown in frmTicketPantalla, and as graphics pages drawn through PrintDocument. The text paths
' concatenate header, line and footer blocks, then append marker strings chosen by
' TestImpresionTxt and by the printer name. The graphics paths register PrintPage or
' PrintPageImagen and call Print. The page reads the instance fields _num_pedido, _NumCaracteres,
' _TicketHTML, _con and _NumDecimales, so those must be set before printing.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Order id as text. PrintPage uses it in the cabeceras_pedidos query, on the "ID:" line and as
    ''' the source of the barcode legend.
    ''' </summary>
    Private _num_pedido As String
    ''' <summary>
    ''' Characters per ticket line. PrintPage wraps the operational rules to this width, reduced
    ''' according to the font.
    ''' </summary>
    Private _NumCaracteres As Integer
    ''' <summary>
    ''' When this has any length, PrintPage adds a third eight-row block of dots at the end of the
    ''' page.
    ''' </summary>
    Private _TicketHTML As String
    ''' <summary>
    ''' Barcode legend. Both ImprimirCodigoBarras and PrintPage write it, and the value PrintPage
    ''' builds from _num_pedido is the one that gets drawn.
    ''' </summary>
    Private _NumPedidoLeyenda As String
    ''' <summary>
    ''' Image stored by ImprimirImagen for the PrintPageImagen handler to read during Print.
    ''' </summary>
    Private _ImagenEnviar As System.Drawing.Image
    ''' <summary>
    ''' Database connection that PrintPage uses for every query it runs.
    ''' </summary>
    Private _con As ConexionNet
    ''' <summary>
    ''' Decimal places used when formatting the package priority number and the albaran amounts.
    ''' </summary>
    Private _NumDecimales As Integer
    ''' <summary>
    ''' Selects the image path in ImprimirAlbaran instead of the text ticket path.
    ''' </summary>
    Private _usaImagen As Boolean
    ''' <summary>
    ''' Optional logo. When it is Nothing, the image albaran is printed with a Nothing image.
    ''' </summary>
    Private picLogo As System.Windows.Forms.PictureBox


#Region "IMPRESION CODE 128 TICKET PEDIDO ARREGLO"

    ''' <summary>
    ''' Draws one page, centered on the printable width: company data, package and order labels,
    ''' wrapped rules, pickup date, the order barcode and trailing dot rows. The y coordinate only
    ''' grows, and each text line advances it by EspacioLinea. Because HasMorePages is never set,
    ''' the page stays single.
    ''' </summary>
    Private Sub PrintPage(ByVal s As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim xMitad As Single = 0
        Dim y As Single = 0

        Dim NombreFuente As String = "Microsoft Sans Serif"
        Dim TamLetraArea As Single = 9.2
        Dim TamLetra As Single = 7.2

        ' The Tamaño helpers return sizes in tenths of a point. For example, a value of 92 becomes
        ' 9.2 points after the division by 10.
        NombreFuente = TamañoTextoFuente()
        TamLetraArea = Convert.ToSingle(TamañoArea())
        TamLetraArea = TamLetraArea / 10
        TamLetraArea = Convert.ToSingle(TamLetraArea)

        TamLetra = Convert.ToSingle(TamañoNormal())
        TamLetra = TamLetra / 10
        TamLetra = Convert.ToSingle(TamLetra)
        Dim FuenteArea As New Font(NombreFuente, TamLetraArea)
        Dim FuenteNormal As New Font(NombreFuente, TamLetra)
        Dim FuenteAreaBold As New Font(NombreFuente, TamLetraArea, FontStyle.Bold)
        Dim FuenteNormalBold As New Font(NombreFuente, TamLetra, FontStyle.Bold)
        Dim alineaCentro As StringFormat = New StringFormat()
        alineaCentro.Alignment = StringAlignment.Center

        Dim EspacioLinea As Integer = 10
        ' Line spacing follows the normal font size. For example, 7.2 pt gives 12, 8.5 pt gives
        ' 14, and anything above 9 pt gives 15.
        If (TamLetra <= 7) Then
            EspacioLinea = 10
        ElseIf (TamLetra > 7 And TamLetra <= 8) Then
            EspacioLinea = 12
        ElseIf (TamLetra > 8 And TamLetra <= 9) Then
            EspacioLinea = 14
        ElseIf (TamLetra > 9) Then
            EspacioLinea = 15
        End If

        ' This lowers a local copy of the field, so each call of PrintPage takes 1 or 3 characters
        ' off the width used to wrap the rules.
        Dim NumCaracteresPagina As Integer = _NumCaracteres
        ' For example, with _NumCaracteres = 40 the rules wrap at 39 characters in Arial Narrow
        ' and at 37 characters in any other font.
        If NombreFuente = "Arial Narrow" Then
            NumCaracteresPagina = NumCaracteresPagina - 1
        Else
            NumCaracteresPagina = NumCaracteresPagina - 3
        End If

        Dim NombreFuenteVar As String = ""
        Dim strLinea As String = ""

        ' The first row of formatos with tipo 'TipoImpresora' supplies the name shown on the "no
        ' rules" message. When there is no row, or the value is NULL, the name stays empty.
        Dim drfuente As DataTableReader = _con.ConsultaBD_DataTableReader("select nombre from formatos
where tipo='TipoImpresora'")
        If drfuente.Read Then
            ' IIf evaluates both branches, but only the DBNull test decides which value is kept.
            ' NULL becomes an empty string.
            NombreFuenteVar = IIf(IsDBNull(drfuente("nombre")) = True, "", drfuente("nombre"))
        End If
        drfuente.Close()


        ' Company settings joined with activity, user, priority client and printer location. The
        ' left joins let the company row print even when a related row is missing. Only the first
        ' row is read.
        Dim drEmpresa As DataTableReader = _con.ConsultaBD_DataTableReader("select en.*,hac.descripcion as ActividadEconomicaDES,
imp.ubicacion,us.nombre as nombreUsuario,cl.prioritario,cl.clave from 
  empresa en
left join tipo_actividades_sin hac on en.id_tipo_actividad_empresa=hac.codigo
left join usuarios us on us.id_usuario = en.id_usuario
left join clientes_proveedores cl on en.prioridad_paquete=cl.id_cliente_proveedor
left join impresoras imp on imp.impresora=en.nombre_impresora")

        If drEmpresa.Read Then

            Dim bLogConfiguración As Boolean = drEmpresa("Mostrar_Nombre_Comercial")

            ' The center X is half the printable width, and every call that passes alineaCentro is
            ' centered on it.
            xMitad = e.PageSettings.PrintableArea.Width / 2
            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("est_razon_social")) = True, "", drEmpresa("est_razon_social")))
            ' Each company field is printed only when it is non-empty after CorrigarTexto, so
            ' missing fields leave no blank line. The first two advance y by the area font size
            ' plus 10, and the rest advance it by EspacioLinea.
            If strLinea <> "" Then
                y += TamLetraArea + 10.0
                e.Graphics.DrawString(strLinea, FuenteAreaBold, Brushes.Black, xMitad, y, alineaCentro)
            End If

            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("clave")) = True, "", drEmpresa("clave")))
            If strLinea <> "" Then
                y += TamLetraArea + 10.0
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
            End If

            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("ubicacion")) = True, "", drEmpresa("ubicacion")))
            If strLinea <> "" Then
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
            End If

            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("EST_Nombre_Comercial")) = True, "", drEmpresa("EST_Nombre_Comercial")))
            If strLinea <> "" Then
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
            End If

            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("est_direccion")) = True, "", drEmpresa("est_direccion")))
            If strLinea <> "" Then
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
            End If

            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("EST_telefono")) = True, "", drEmpresa("EST_telefono")))
            If strLinea <> "" Then
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
            End If

            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("ActividadEconomicaDES")) = True, "", drEmpresa("ActividadEconomicaDES")))
            If strLinea <> "" Then
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
            End If

            strLinea = CorrigarTexto(IIf(IsDBNull(drEmpresa("nombreUsuario")) = True, "", drEmpresa("nombreUsuario")))
            If strLinea <> "" Then
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
            End If

        End If
        drEmpresa.Close()


        strLinea += " "
        Dim Prioridad_Paquete As Double = 0
        ' A date of 1/1/1900 marks "no pickup date". The block further down prints the pickup line
        ' only for later dates.
        Dim Fecha_pedido_limite As Date = New Date(1900, 1, 1)

        ' Val reads the leading numeric part of _num_pedido and CLng turns it into a whole number,
        ' so the id is concatenated as a number. Text with no leading digits queries id 0, and
        ' when no row is found the defaults above remain.
        Dim DVcabecera As DataTableReader = _con.ConsultaBD_DataTableReader("select prioridad_paquete,fecha_pedido_limite from cabeceras_pedidos where id_pedido=" & CLng(Val(_num_pedido)))
        If DVcabecera.Read Then
            Prioridad_Paquete = DVcabecera("prioridad_paquete")
            Fecha_pedido_limite = DVcabecera("fecha_pedido_limite")
        End If
        DVcabecera.Close()

        strLinea = CorrigarTexto("ID ARREGLO")
        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

        Dim lbl_numero_arreglo As String = "lbl_numero_arreglo"
        strLinea = CorrigarTexto(lbl_numero_arreglo)
        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

        strLinea = CorrigarTexto("CODIGO DE PAQUETERIA")
        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

        ' The package priority is shown as a number with _NumDecimales decimals. For example, 12
        ' with 2 decimals becomes "12.00", with separators taken from the regional settings.
        Dim NumAlbaran As String = FormatNumber(Prioridad_Paquete, _NumDecimales, , , )
        NumAlbaran = CorrigarTexto(NumAlbaran)
        y = y + EspacioLinea
        strLinea = CorrigarTexto("CODIGO DE PAQUETERIA")
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

        strLinea = CorrigarTexto(NumAlbaran)
        xMitad = e.PageSettings.PrintableArea.Width / 2
        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

        xMitad = e.PageSettings.PrintableArea.Width / 2
        strLinea = CorrigarTexto("CODIGO DE PAQUETERIA")
        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)


        strLinea = CorrigarTexto(lbl_numero_arreglo)
        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

        strLinea = CorrigarTexto("ID:" + _num_pedido)

        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)


        ' When no rules text is configured, five fixed lines are printed instead, including the
        ' printer type name read from formatos.
        Dim ReglasOperativas As String = Obtener_ReglasOpercaionales_Impresion()

        If ReglasOperativas.Length = 0 Then
            strLinea = "No hay reglas operativas configuradas"
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

            strLinea = "para este pedido"
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

            strLinea = "Impresora: " + NombreFuenteVar + " "
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

            strLinea = "----------------------------------------"
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

            strLinea = "Consulte con el responsable"
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
        Else
            ' The wrapped rules are drawn as a single string, and DrawString itself breaks it at
            ' the embedded line breaks.
            Dim ReglasAjustadas As String = DividirTextoEnLineas(NumCaracteresPagina, ReglasOperativas)
            strLinea = CorrigarTexto(ReglasAjustadas)

            If strLinea.Length > 0 Then
                xMitad = e.PageSettings.PrintableArea.Width / 2
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

                ' Advances y once per split piece, so that the next line starts below the
                ' multi-line block just drawn.
                Dim Arreglolineas() As String = ReglasAjustadas.Split(vbCrLf)
                For Each lineaArreglo As String In Arreglolineas
                    y = y + EspacioLinea
                Next
            End If
        End If

        strLinea = "----------------------------------------"
        y = y + EspacioLinea
        e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

        ' Prints a blank spacer line and then the current short date together with the pickup
        ' date. This happens only when the order header held a date after the sentinel.
        If Fecha_pedido_limite > New Date(1900, 1, 1) Then
            strLinea = ""
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)

            strLinea = "Fecha de Impresión: " + DateTime.Now.ToShortDateString() + " Recogida: " + CStr(Fecha_pedido_limite) + "."
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y, alineaCentro)
        End If

        ' Loads the Code128.TTF font from the application folder and uses the first family in the
        ' collection at 35 points. The file must exist there for the barcode to be drawn.
        Dim pfc As New System.Drawing.Text.PrivateFontCollection
        pfc.AddFontFile(Application.StartupPath & "\Code128.TTF")
        Dim ff As FontFamily = pfc.Families(0)
        Dim FuenteCodigo As New Font(ff, 35)

        Dim alineaCentro2 As StringFormat = New StringFormat()
        alineaCentro2.Alignment = StringAlignment.Center

        xMitad = e.PageSettings.PrintableArea.Width / 2
        ' A fixed 30-unit gap separates the text from the barcode, whatever the line spacing.
        y = y + 30
        _NumPedidoLeyenda = FormatearNumVentaLeyendaArreglo(_num_pedido)
        ' The legend is enclosed in "!" characters before it is drawn with the barcode font,
        ' centered below the text.
        e.Graphics.DrawString("!" + _NumPedidoLeyenda + "!", FuenteCodigo, Brushes.Black, xMitad, y, alineaCentro2)


        ' Seven single dots and then a row of dots, each on a new line, lengthen the printed page.
        ' They are drawn without alineaCentro, so each one starts at the center X.
        For i As Integer = 1 To 8
            If i = 8 Then
                strLinea = "......................"
            Else
                strLinea = "."
            End If
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y)
        Next

        ' A second dot block with one row per value from Obtener_Num_Arreglos_Pedido, ending in
        ' the dotted row. A count of zero or less draws nothing.
        Dim numArreglosCodigo As Integer = Obtener_Num_Arreglos_Pedido()
        For i2 As Integer = 1 To numArreglosCodigo
            If i2 = numArreglosCodigo Then
                strLinea = "......................"
            Else
                strLinea = "."
            End If
            y = y + EspacioLinea
            e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y)
        Next

        If _TicketHTML.Length > 0 Then
            For i2 As Integer = 1 To 8
                If i2 = 8 Then
                    strLinea = "......................"
                Else
                    strLinea = "."
                End If
                y = y + EspacioLinea
                e.Graphics.DrawString(strLinea, FuenteNormal, Brushes.Black, xMitad, y)
            Next

        End If

        ' The barcode font is disposed before the PrivateFontCollection that owns its family.
        FuenteCodigo.Dispose()
        pfc.Dispose()
        FuenteArea.Dispose()
        FuenteNormal.Dispose()
        FuenteAreaBold.Dispose()
        FuenteNormalBold.Dispose()
    End Sub

#End Region

#Region "Metodo ImprimirResguardoArreglo"
    ''' <summary>
    ''' Builds the repair receipt text from the order ticket, the repair header and the workshop
    ''' footer for num_arreglo. With a printer name it prints the text; with an empty name it shows
    ''' the ticket in a modal screen form.
    ''' </summary>
    Public Sub imprimirResguardoArreglo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, num_arreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim strTicket As String = ""
        strTicket = TicketPedidoArreglo(numCaracteres, numVenta, fechaRecogida, cliente, telefono)
        strTicket += CabeceraImpresionTrabajoArreglo(numCaracteres, num_arreglo)
        strTicket += PieImpresionTrabajoTaller(numCaracteres, num_arreglo)
        If (impresora.Length > 0) Then
            ImprimirTicketGenericaResguardoArreglo(impresora, strTicket, numVenta, secuenciaCorte, puerto)
        Else
            Dim formpantalla As New frmTicketPantalla(strTicket)
            formpantalla.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Appends the plain-text marker when TestImpresionTxt reports false, and the barcode marker
    ''' when the lowercased printer name contains CharEstandarNoImprimir. It then sends the text
    ''' with no image.
    ''' </summary>
    Private Sub ImprimirTicketGenericaResguardoArreglo(ByVal NombreImpresora As String, ByVal cadena As String, ByVal numeroVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim SoloTexto As Boolean = TestImpresionTxt()
        If (SoloTexto = False) Then
            cadena += CharEstandarSoloTxt
        End If
        If (LCase(NombreImpresora).Contains(CharEstandarNoImprimir)) Then
            cadena += CharEstandarCodigosBarra
        End If

        ImprimirTicketGenerica(cadena, NombreImpresora, secuenciaCorte, SoloTexto, numeroVenta, Nothing, 0)

    End Sub
#End Region

    ''' <summary>
    ''' Builds a workshop transfer ticket and appends both markers before the empty-printer check,
    ''' so the screen preview also shows them. Each copy is sent as a separate
    ''' ImprimirTicketGenerica call, and a numCopias of zero or less sends nothing.
    ''' </summary>
    Public Sub ImprimirTrabajoTaller(ByVal numCopias As Integer, ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal fechaRecogida As Date, ByVal cliente As String, ByVal telefono As String, ByVal taller As String, ByVal numArreglo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim SoloTexto As Boolean = TestImpresionTxt()
        Dim strTicket As String = ""
        strTicket = TicketTraslado(numCaracteres, numVenta, fechaRecogida, cliente, telefono, taller)
        strTicket += CabeceraImpresionTrabajoArreglo(numCaracteres, numArreglo)
        strTicket += PieImpresionTrabajoTaller(numCaracteres, numArreglo)

        If (SoloTexto = False) Then
            strTicket += CharEstandarSoloTxt
        End If
        If (LCase(impresora).Contains(CharEstandarNoImprimir)) Then
            strTicket += CharEstandarCodigosBarra
        End If

        If (impresora.Length > 0) Then
            For i3 As Integer = 1 To numCopias
                ImprimirTicketGenerica(strTicket, impresora, secuenciaCorte, SoloTexto, numVenta, Nothing, 0)
            Next

        Else
            Dim formpantalla As New frmTicketPantalla(strTicket)
            formpantalla.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Prints a delivery note either as an image, with the logo when picLogo exists, or as text
    ''' built from the header, sale lines and non-fiscal footer. The header receives numVenta as a
    ''' Long, while the lines and footer receive it converted with CInt.
    ''' </summary>
    Public Sub ImprimirAlbaran(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        If _usaImagen = True Then
            Dim imagen As System.Drawing.Image = Nothing
            If IsNothing(picLogo) = False Then
                imagen = picLogo.Image
            End If

            ImprimirImagenAlbaran(impresora, numCaracteres, secuenciaCorte, numVenta, CharEstandarSoloTxt, 0, 0, imagen)
        Else

            Dim SoloTexto As Boolean = TestImpresionTxt()

            Dim strTicket As String = ""

            strTicket = Cabecera(numCaracteres, numVenta, _NumDecimales, False, True) + LineasVenta(numCaracteres, CInt(numVenta), _NumDecimales, False, True) + PieNoFiscal(numCaracteres, CInt(numVenta), _NumDecimales)

            ' The same marker rules as the other text tickets apply before the text is printed or
            ' previewed.
            If SoloTexto = False Then
                strTicket = strTicket + CharEstandarSoloTxt
            End If

            If (LCase(impresora).Contains(CharEstandarNoImprimir)) Then
                strTicket = strTicket + CharEstandarCodigosBarra
            End If

            If (impresora.Length > 0) Then
                ImprimirTicketGenerica(strTicket, impresora, secuenciaCorte, SoloTexto, numVenta, Nothing, 0)
            Else
                Dim formpantalla As New frmTicketPantalla(strTicket)
                formpantalla.ShowDialog()
            End If
        End If


    End Sub

#Region "Metodo ImprimirImagen"
    ''' <summary>
    ''' Prints the graphics ticket through PrintPage. An empty printer name shows a message. A name
    ''' containing the no-print marker returns without doing anything.
    ''' </summary>
    Private Sub ImprimirCodigoBarras(ByVal impresora As String, ByVal numeroVenta As Long)

        If impresora.Length > 0 Then
            If (LCase(impresora).Contains(CharEstandarNoImprimir)) = False Then

                ' PrintPage recomputes the legend from _num_pedido, so the barcode drawn comes
                ' from that field, not from numeroVenta.
                _NumPedidoLeyenda = FormatearNumVentaLeyendaArreglo(numeroVenta.ToString())

                Dim pr As New PrintDocument()
                AddHandler pr.PrintPage, AddressOf PrintPage
                pr.PrinterSettings.PrinterName = impresora

                ' StandardPrintController prints without the progress dialog. Print runs
                ' synchronously and raises PrintPage for each page before Dispose.
                pr.PrintController = New StandardPrintController()
                pr.Print()

                pr.Dispose()

            End If
        Else
            MsgBox("No se ha encontrado Impresora para la Impresion del Ticket directa", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Prints one image through PrintPageImagen on a named paper source. It skips printers whose
    ''' name contains the no-print marker and shows a message when the name is empty.
    ''' </summary>
    Public Sub ImprimirImagen(ByVal impresora As String, ByVal _imagen As System.Drawing.Image)

        If impresora.Length > 0 Then
            If (LCase(impresora).Contains(CharEstandarNoImprimir)) = False Then

                Dim pr As New PrintDocument()
                pr.PrinterSettings.PrinterName = impresora
                pr.PrintController = New StandardPrintController()

                ' The image must be stored in the field before Print, because the page handler
                ' reads it from there while Print runs.
                _ImagenEnviar = _imagen

                ' The custom paper source is set on the default page settings, so every page of
                ' this job uses it.
                Dim mipalette As New PaperSource()
                mipalette.SourceName = "2_Paperlot_63x70mm"
                mipalette.RawKind = 276
                pr.DefaultPageSettings.PaperSource = mipalette

                AddHandler pr.PrintPage, AddressOf PrintPageImagen
                pr.Print()

                pr.Dispose()

            End If
        Else
            MsgBox("No se ha encontrado Impresora para la Impresion del Ticket directa", MsgBoxStyle.Information)
        End If
    End Sub
#End Region

End Class
