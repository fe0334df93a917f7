' Draws one gift-card sale ticket on the page surface handed to a PrintPage handler. Layout runs
' top to bottom through a single running Y position: an optional centred logo, header fields and
' footer data from one configuration row, and sale data read by NumVentaPD. Then come the column
' captions, a single detail line for the card amount, totals, an optional amount in words and
' breakdown, and the footer texts. A barcode of the sale number and trailing lines finish the
' ticket. The handler reads and also overwrites shared fields of Imprimir, among them
' numCaracteresPD, anchoImagen, altoImagen, PrecioUnit and codigoBarras. HasMorePages is never
' set, so each call prints exactly one page.
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Configuracion
Imports ConexionBD
Imports Utilidades
Imports Lookups

Partial Public Class Imprimir

#Region "Impresion Ventas Tarjeta Regalo"

    ''' <summary>
    ''' Matches the PrintPageEventArgs handler shape and builds the whole ticket in one pass.
    ''' NumVentaPD, tablaPD, imagenPD, entregaPD, cambioPD, esReimpresionPD and SecuenciaCortePD
    ''' must already hold the current sale's values before printing starts, because nothing here
    ''' sets them.
    ''' </summary>
    Private Sub pd_PrintVentaTarjetatRegaloPD(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Default texts for the customer block, taken by index from StringTable. They are replaced
        ' by the sale's customer fields only when the sale query below finds a row whose
        ' customer-type column selects one of the two customer branches.
        Dim textoCliente1 As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(45056)
        Dim textoCliente2 As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(45099)
        Dim textoCliente3 As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(31684)
        Dim textoCliente4 As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(45120)
        Dim textoCliente5 As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(45195)

        ' Starting value comes from a numeric constant, and the non-country customer branch can
        ' later force it to True. It is tested before mostrarCliente, so when it is True the
        ' four-line customer block is drawn even if the country branch also matched.
        Dim mostrarDatosCliente As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(36780) <> 0
        Dim MarcoLetraTotInd As Integer = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(36784)

        Dim linea As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(4697)

        ' Starting coordinates only. Y is reset to just below the logo when one exists, and X is
        ' reassigned before anything is drawn.
        Dim posicionX As Single = NumericConstants.cc75caed4050cca2899710f0784be1f36(36788)
        Dim posicionY As Single = NumericConstants.cc75caed4050cca2899710f0784be1f36(36792)
        ' Despite its name, this variable holds the font family name passed to every Font
        ' constructor below. Its StringTable default is replaced at once by obtenerTipoLetra.
        Dim negrita As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(9733)
        Dim tamLetraPiePagina As Single = NumericConstants.cc75caed4050cca2899710f0784be1f36(36796)
        Dim miFuenteCuerpo As Single = NumericConstants.cc75caed4050cca2899710f0784be1f36(36800)

        negrita = obtenerTipoLetra()
        ' The configured title size is divided by 70 to get the header font size. For example, 700
        ' gives 10. The same value is also used once as a small vertical step after the first
        ' header line.
        tamLetraPiePagina = Convert.ToSingle(obtenerTamLetraTitulo())
        tamLetraPiePagina = tamLetraPiePagina / 70
        tamLetraPiePagina = Convert.ToSingle(tamLetraPiePagina)

        ' The configured body size is divided by 80 to get the body font size. For example, 240
        ' gives 3.0. This size drives the fonts used for most lines and also picks the line step
        ' AlturaCabeceras.
        miFuenteCuerpo = Convert.ToSingle(obtenerTamLetraCuerpo())
        miFuenteCuerpo = miFuenteCuerpo / 80
        miFuenteCuerpo = Convert.ToSingle(miFuenteCuerpo)

        ' Two regular and two bold fonts are built from the same family at the header and body
        ' sizes. All four are disposed at the end, so they must not be used after that point.
        Dim miFuente As New System.Drawing.Font(negrita, tamLetraPiePagina)
        Dim miFuenteTitulo As New System.Drawing.Font(negrita, miFuenteCuerpo)
        Dim miFuenteEnNegrita As New System.Drawing.Font(negrita, tamLetraPiePagina, FontStyle.Bold)
        Dim miFuenteCuerpoEnNegrita As New System.Drawing.Font(negrita, miFuenteCuerpo, FontStyle.Bold)

        ' Despite its name, this format centres text. Every DrawString that passes it centres the
        ' string around posicionX instead of starting the string there.
        Dim formatoTextoIzquierda As New StringFormat

        formatoTextoIzquierda.Alignment = StringAlignment.Center

        ' Vertical step added before nearly every drawn line, chosen by body font size band: up to
        ' 2.0 gives 16, up to 2.8 gives 20, up to 3.5 gives 25, and anything larger gives 30. For
        ' example, a body size of 3.0 falls in the third band and gives a step of 25.
        Dim AlturaCabeceras As Integer = 0
        If miFuenteCuerpo <= 2.0 Then
            AlturaCabeceras = 16
        ElseIf (miFuenteCuerpo > 2.0 And miFuenteCuerpo <= 2.8) Then
            AlturaCabeceras = 20
        ElseIf (miFuenteCuerpo > 2.8 And miFuenteCuerpo <= 3.5) Then
            AlturaCabeceras = 25
        ElseIf miFuenteCuerpo > 3.5 Then
            AlturaCabeceras = 30
        End If

        ' Narrows the character width of the printed lines, by one constant when the font name
        ' matches a given StringTable entry and by another otherwise. The subtraction changes the
        ' shared numCaracteresPD field itself, so the reduced width is also what every later
        ' truncation, rule and alignment in this handler uses.
        If negrita = StringTable.c2116125bdef47f9f4bdc5304693b00c1(6290) Then
            numCaracteresPD = numCaracteresPD - NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(36888)
        Else
            numCaracteresPD = numCaracteresPD - NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(36892)
        End If
        '----------------------------------------------------------------------------------------------
        '------------------------------ Calcular los Tributos -----------------------------------------
        '----------------------------------------------------------------------------------------------
        Dim IVA As String = ""
        Dim textoLinea As String = ""

        ' Only the first row is read. IVA stays empty when there is no row or when NomImpuesto is
        ' null. IIf evaluates both of its arguments before choosing one, which is harmless here
        ' because reading a null column just returns DBNull.
        Dim rsTotal As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.c2116125bdef47f9f4bdc5304693b00c1(51877))
        If rsTotal.Read Then
            IVA = IIf(IsDBNull(rsTotal.Item("NomImpuesto")), "", rsTotal.Item("NomImpuesto"))
        End If
        rsTotal.Close()
        '----------------------------------------------------------------------------------------------

        Dim FormaPago1 As String = ""
        Dim ImporteTotalTarjetaRegalo As Double = 0
        Dim FechaHoraVenta As New Date(1900, 1, 1)

        ' NumVentaPD goes through Val, so text that is not numeric becomes 0 and no row is
        ' expected. Without a row the card amount stays 0 and the date stays 1 January 1900. With
        ' a row, TotalImporte and FechaHoraVenta must not be null, because assigning DBNull to a
        ' Double or a Date raises an exception.
        Dim rsVenta As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT * FROM VentasSinDetalles WHERE NumVenta = " & Val(NumVentaPD))
        If rsVenta.Read Then
            ImporteTotalTarjetaRegalo = rsVenta.Item("TotalImporte")
            FechaHoraVenta = rsVenta.Item("FechaHoraVenta")
        End If
        rsVenta.Close()

        ' Default only. It is overwritten from the configuration row in the detail section
        ' whenever that row exists.
        Dim usarPrecioSinIva As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(36916) <> 0
        '----------------------------------------------------------------------------------------------
        '------------------------------ Cabecera ------------------------------------------------------
        '----------------------------------------------------------------------------------------------

        rsTotal = _database.ConsultaBD_DataTableReader(StringTable.c2116125bdef47f9f4bdc5304693b00c1(38858))

        ' The logo, header lines, sale number, date, payment line and customer block are all drawn
        ' only when the configuration query returns a row. Without a row, posicionY keeps its
        ' initial value for the sections that follow.
        If rsTotal.Read Then

            If IsNothing(imagenPD) = False Then
                ' The logo size is divided by 3.5114 directly in the shared fields. For example, a
                ' stored width of 351.14 becomes 100. After this handler runs, the fields
                ' therefore hold the scaled size.
                anchoImagen = (anchoImagen / 3.5114)
                altoImagen = (altoImagen / 3.5114)

                ' Left edge that centres the logo: half the printable width minus half the scaled
                ' image width. For example, a width of 280 and an image of 100 give 140 - 50 = 90.
                Dim w2 As Single = CType(((e.PageSettings.PrintableArea.Width) / 2 - ((anchoImagen) / 2)), Single)

                e.Graphics.DrawImage(imagenPD, w2, 0, CSng(anchoImagen), CSng(altoImagen))
                ' Text starts 10 units below the logo's bottom edge. The logo itself is drawn at Y
                ' = 0.
                posicionY = (altoImagen + 10)
            End If

            ' Header lines are centred around one quarter of the printable width, for example 70
            ' on a width of 280, because they are drawn with the centring format.
            posicionX = (e.PageSettings.PrintableArea.Width) / 4

            ' Each header column follows the same pattern: null becomes empty, the value passes
            ' through AddTextoOnOffNuevo, and it is drawn only when the result is not empty. The
            ' first line is drawn in bold at the current Y without any step.
            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(36888))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(36888))))
            If textoLinea <> "" Then
                e.Graphics.DrawString(textoLinea, miFuenteEnNegrita, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(24985))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(24985))))
            If textoLinea <> "" Then
                ' The second header line moves down by the header font size plus 0.2, for example
                ' 10.2 for a size of 10, rather than by AlturaCabeceras.
                posicionY = CType((posicionY + (tamLetraPiePagina + 0.2)), Single)
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25004))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25004))))
            If textoLinea <> "" Then
                ' The remaining header lines advance by AlturaCabeceras only when they are
                ' actually drawn, so an empty column leaves no gap on the ticket.
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25042))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25042))))
            If textoLinea <> "" Then
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25108))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25108))))
            If textoLinea <> "" Then
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(36685))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(36685))))
            If textoLinea <> "" Then
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25122))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25122))))
            If textoLinea <> "" Then
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(36692))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(36692))))
            If textoLinea <> "" Then
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            End If

            '----------------------------------------------------------------------------------------------
            '------------------------------ Pie -----------------------------------------------------------
            '----------------------------------------------------------------------------------------------

            Dim dFechaPD As DateTime = Date.Now
            ' Default footer timestamp, in day/month/year and 24-hour minutes format. It is kept
            ' only when there is no sale number or the sale query finds no row.
            Dim StrFechaHoraPieEncPD As String = dFechaPD.ToString("dd/MM/yyyy HH:mm")
            Dim mostrarCliente As Boolean = False

            ' The query text is assembled from StringTable pieces with tablaPD inserted between
            ' them, and Val(NumVentaPD) is appended at the end. The lookup is skipped entirely for
            ' sale numbers of 0 or less, which leaves FormaPago1 empty and the customer texts at
            ' their defaults.
            If NumVentaPD > 0 Then
                Dim consulta As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(45248) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(65759) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(65822) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(65871) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(65932) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(45916) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(66528) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(66625) & tablaPD &
                                         StringTable.c2116125bdef47f9f4bdc5304693b00c1(66672) & Val(NumVentaPD)
                Dim rsPdfPD As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
                ' For a reprint, the stored print timestamp is shown in short-date form, or as
                ' empty text when it is null. Otherwise the stored date is joined by a StringTable
                ' separator to the current hour and minute.
                If rsPdfPD.Read Then
                    'si se desea mostrar que es una reimpresión
                    If esReimpresionPD Then
                        StrFechaHoraPieEncPD = Format(IIf(IsDBNull(rsPdfPD.Item("FechaHoraImpresionPieEnc")), "", rsPdfPD.Item("FechaHoraImpresionPieEnc")), "Short Date")
                        'sino mostrar la fecha actual
                    Else
                        Dim vFechaImpresionFinalVenta As String = Format(IIf(IsDBNull(rsPdfPD.Item("FechaHoraImpresionPieEnc")), "", rsPdfPD.Item("FechaHoraImpresionPieEnc")), "Short Date")
                        Dim strFechaImpresionFinalVenta As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(4697)
                        dFechaPD = Date.Now
                        StrFechaHoraPieEncPD = vFechaImpresionFinalVenta & strFechaImpresionFinalVenta & dFechaPD.ToString("HH:mm")
                    End If
                    ' Payment text is the value of one column when another numeric column is above
                    ' 0, and a fixed StringTable text otherwise.
                    FormaPago1 = IIf(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37128)) > 0, rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46141)), StringTable.c2116125bdef47f9f4bdc5304693b00c1(46164))

                    ' Or and And are not short-circuited here, so esEcuador, esRepDom and the
                    ' column read are always evaluated. In those two countries a value of exactly
                    ' 2 takes this two-line branch. A value above 2 anywhere, or 2 outside those
                    ' countries, falls to the four-line branch instead. Null first and second
                    ' customer fields get default texts in this branch.
                    If (esEcuador() Or esRepDom()) And rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37145)) = 2 Then
                        mostrarCliente = True
                        textoCliente1 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46181))), StringTable.c2116125bdef47f9f4bdc5304693b00c1(46202), rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46181)))
                        textoCliente2 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25115))), StringTable.c2116125bdef47f9f4bdc5304693b00c1(46235), rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25115)))
                        textoCliente3 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25139))), "", rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25139)))
                        textoCliente4 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46262))), "", rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46262)))
                        textoCliente5 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46291))), "", rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46291)))
                    ElseIf rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37145)) > 1 Then
                        mostrarDatosCliente = True
                        textoCliente1 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46181))), StringTable.c2116125bdef47f9f4bdc5304693b00c1(46320), rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46181)))
                        textoCliente2 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25115))), "", rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25115)))
                        textoCliente3 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25139))), "", rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(25139)))
                        textoCliente4 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46262))), "", rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46262)))
                        textoCliente5 = IIf(IsDBNull(rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46291))), "", rsPdfPD.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46291)))
                    End If
                End If
            End If

            ' X is reset to a fixed left margin. The footer lines from here are drawn without the
            ' centring format, so X marks where each string begins.
            posicionX = NumericConstants.cc75caed4050cca2899710f0784be1f36(37156)

            Dim cadenaNumVenta As String = "Nº Venta: "
            ' Sale line: label, sale number, a StringTable separator and the timestamp chosen
            ' above.
            textoLinea = AddTextoOnOffNuevo(cadenaNumVenta & NumVentaPD) & StringTable.c2116125bdef47f9f4bdc5304693b00c1(4697) & AddTextoOnOffNuevo(StrFechaHoraPieEncPD)

            posicionY = posicionY + NumericConstants.cc75caed4050cca2899710f0784be1f36(37160)
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            posicionX = NumericConstants.cc75caed4050cca2899710f0784be1f36(37164)

            posicionY = posicionY + AlturaCabeceras

            ' Configured payment caption followed by FormaPago1, which is empty when no sale row
            ' was read.
            textoLinea = AddTextoOnOffNuevo(IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(11884))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(11884))) & FormaPago1)

            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            ' The four-line customer block has priority over the two-line one. Each line is a
            ' configured caption plus a customer value, cut to numCaracteresPD characters. For
            ' example, with a width of 40, a 52-character line keeps only its first 40 characters.
            ' Truncation happens before AddTextoOnOffNuevo, so whatever that helper adds is not
            ' counted.
            If mostrarDatosCliente Then
                Dim lineaCliente1 As String = IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46431))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46431))) & textoCliente1
                If lineaCliente1.Length > numCaracteresPD Then lineaCliente1 = lineaCliente1.Substring(0, numCaracteresPD)
                textoLinea = AddTextoOnOffNuevo(lineaCliente1)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)

                ' The second line joins two caption/value pairs with a StringTable separator, so
                ' it is the one most likely to be truncated.
                Dim lineaCliente2 As String = IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46446))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46446))) & textoCliente2 & StringTable.c2116125bdef47f9f4bdc5304693b00c1(46467) & IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(38907))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(38907))) & textoCliente3
                If lineaCliente2.Length > numCaracteresPD Then lineaCliente2 = lineaCliente2.Substring(0, numCaracteresPD)
                textoLinea = AddTextoOnOffNuevo(lineaCliente2)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)

                Dim lineaCliente3 As String = IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46474))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46474))) & textoCliente4
                If lineaCliente3.Length > numCaracteresPD Then lineaCliente3 = lineaCliente3.Substring(0, numCaracteresPD)
                textoLinea = AddTextoOnOffNuevo(lineaCliente3)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)

                Dim lineaCliente4 As String = IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46495))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46495))) & textoCliente5
                If lineaCliente4.Length > numCaracteresPD Then lineaCliente4 = lineaCliente4.Substring(0, numCaracteresPD)
                textoLinea = AddTextoOnOffNuevo(lineaCliente4)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            ElseIf mostrarCliente Then
                ' Two-line variant for the country branch. Unlike the four-line block, its second
                ' line carries only one caption/value pair.
                Dim lineaCliente1 As String = IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46431))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46431))) & textoCliente1
                If lineaCliente1.Length > numCaracteresPD Then lineaCliente1 = lineaCliente1.Substring(0, numCaracteresPD)
                textoLinea = AddTextoOnOffNuevo(lineaCliente1)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)

                Dim lineaCliente2 As String = IIf(IsDBNull(rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46446))), "", rsTotal.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46446))) & textoCliente2
                If lineaCliente2.Length > numCaracteresPD Then lineaCliente2 = lineaCliente2.Substring(0, numCaracteresPD)
                textoLinea = AddTextoOnOffNuevo(lineaCliente2)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            End If
            ' One extra step separates the header block from the column captions. The reader is
            ' closed inside this branch.
            posicionY = posicionY + AlturaCabeceras
            rsTotal.Close()
        End If

        '----------------------------------------------------------------------------------------------
        '------------------------------ Detalles ------------------------------------------------------
        '----------------------------------------------------------------------------------------------

        Dim TablaDetalles As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(44718)
        Dim FiltroDetalles As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(10627)
        Dim CamposDetalles As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46528)
        Dim LVSinDetalles As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37188) <> 0

        If tablaPD = StringTable.c2116125bdef47f9f4bdc5304693b00c1(44751) Then
            TablaDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(44751)
            FiltroDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46551)
            CamposDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46578)
            LVSinDetalles = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37200) <> 0
        ElseIf tablaPD = StringTable.c2116125bdef47f9f4bdc5304693b00c1(44780) Then
            TablaDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(44780)
            FiltroDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46597)
            CamposDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(11087)
        ElseIf tablaPD = StringTable.c2116125bdef47f9f4bdc5304693b00c1(44813) Then
            TablaDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(44813)
            FiltroDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(10658)
            CamposDetalles = StringTable.c2116125bdef47f9f4bdc5304693b00c1(11087)
        End If

        textoLinea = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46628)

        ' Display options start from numeric constants and keep those values only when the
        ' configuration query below returns no row.
        Dim mostrarSubtotales As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37220) <> 0
        Dim etiquetaLinea2 As String = ""
        Dim etiquetaTotal As String = ""
        Dim etiquetaEntrega As String = ""
        Dim etiquetaCambio As String = ""
        Dim mostrarEnLetras As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37224) <> 0
        Dim mostrarDesglose As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37228) <> 0
        Dim tituloDesglose As String = ""
        Dim etiquetaLinea1 As String = ""
        Dim textoFormaPago As String = ""
        Dim textoPie1 As String = ""
        Dim textoPie2 As String = ""
        Dim textoPieFinal As String = ""
        Dim valorEntero As Integer = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37232)
        Dim opcionAdicional As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37236) <> 0
        Dim detalleAmpliado As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37240) <> 0
        ' PrecioUnit is a shared field, not a local. The value set here, or the override below,
        ' remains after the handler ends and is also passed to LineaDetallesNuevo.
        PrecioUnit = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37244) <> 0
        Dim valorSinUso As Integer = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37248)

        Dim rsFiltros As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.c2116125bdef47f9f4bdc5304693b00c1(38858))
        ' The same configuration query is opened again in a new reader. Each column is assigned
        ' through implicit conversion, so a null in any of them raises an exception before the
        ' caption row is drawn.
        If rsFiltros.Read Then
            usarPrecioSinIva = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46635))
            mostrarSubtotales = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46654))
            etiquetaLinea2 = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37533))
            etiquetaTotal = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46685))
            etiquetaEntrega = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(31097))
            etiquetaCambio = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37488))
            mostrarEnLetras = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46706))
            ' The unit-price column is switched on only when a configured column equals a given
            ' constant and the narrowed line width is at least a minimum character count.
            If rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37235)) = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37252) And numCaracteresPD >= NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37260) Then
                PrecioUnit = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37268) <> 0
            End If
            mostrarDesglose = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46743))
            tituloDesglose = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37501))
            etiquetaLinea1 = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37524))
            textoFormaPago = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46778))
            textoPie2 = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46797))
            textoPie1 = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46812))
            textoPieFinal = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46849))
            valorEntero = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46880))
            opcionAdicional = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37013))
            detalleAmpliado = rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37058))

            ' The caption row is built by LineaDetallesNuevo from the configured captions at the
            ' current width, then drawn in bold and underlined by a dash rule numCaracteresPD
            ' characters long. Without a configuration row, neither the captions nor the rule
            ' appear and Y does not move.
            textoLinea = LineaDetallesNuevo(detalleAmpliado, numCaracteresPD, rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(11954)),
                                            StringTable.c2116125bdef47f9f4bdc5304693b00c1(4697) & rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37399)),
                                            rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(46911)), rsFiltros.Item(StringTable.c2116125bdef47f9f4bdc5304693b00c1(37441)), PrecioUnit)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteCuerpoEnNegrita, Brushes.Black, posicionX, posicionY)
            posicionY = posicionY + AlturaCabeceras
            textoLinea = CrearGuiones(numCaracteresPD)
            e.Graphics.DrawString(textoLinea, miFuenteCuerpoEnNegrita, Brushes.Black, posicionX, posicionY)
            rsFiltros.Close()
        End If

        Dim importeLinea1 As String = CStr(ImporteTotalTarjetaRegalo)
        Dim importeLinea2 As String = CStr(NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37272))
        Dim importeAdicional As String = ""
        Dim importeTotal As String = CStr(ImporteTotalTarjetaRegalo)
        ' The payment name shown in the footer is looked up separately from FormaPago1, using the
        ' sale number converted to Long, so non-numeric text in NumVentaPD fails here.
        Dim nombreFormaPago As String = ObtenerNomFormaPagoTarjetaRegalo(CLng(NumVentaPD), tablaPD)
        Dim indicadorSinUso As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37276) <> 0
        Dim lineaDesgloseTotal As String = ""
        Dim importeAdicionalNumerico As Double = ImporteTotalTarjetaRegalo
        Dim textoFormateado As String = ""
        Dim descripcionArticulo As String = StringTable.c2116125bdef47f9f4bdc5304693b00c1(66732)

        ' The only detail line. The quantity comes from a constant and the description from
        ' StringTable, and both price and amount are the card total with numDecimales decimals and
        ' digit grouping. For example, 1234.5 with 2 decimals reads 1,234.50 under a culture that
        ' groups with commas.
        textoLinea = LineaDetallesNuevo(detalleAmpliado, numCaracteresPD, CStr(NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37280)), descripcionArticulo,
                                        FormatNumber(ImporteTotalTarjetaRegalo, numDecimales, , , TriState.True),
                                        FormatNumber(ImporteTotalTarjetaRegalo, numDecimales, , , TriState.True), PrecioUnit)
        posicionY = posicionY + AlturaCabeceras
        e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
        textoLinea = CrearGuiones(numCaracteresPD)
        posicionY = posicionY + AlturaCabeceras
        e.Graphics.DrawString(textoLinea, miFuenteCuerpoEnNegrita, Brushes.Black, posicionX, posicionY)

        '----------------------------------------------------------------------------------------------
        '------------------------------ Total Ventas --------------------------------------------------
        '----------------------------------------------------------------------------------------------

        If mostrarSubtotales Then
            textoFormateado = LineaTotales(importeLinea1, etiquetaLinea1)
            textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            textoFormateado = LineaTotales(importeLinea2, etiquetaLinea2)
            textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
        End If

        If importeAdicional.Length > NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37308) Then
            posicionX = NumericConstants.cc75caed4050cca2899710f0784be1f36(37312)
            textoFormateado = LineaTotales(FormatNumber(importeAdicionalNumerico, numDecimales, , , TriState.True), StringTable.c2116125bdef47f9f4bdc5304693b00c1(47519))
            textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            posicionX = NumericConstants.cc75caed4050cca2899710f0784be1f36(37328)
            textoFormateado = LineaTotales(importeAdicional, StringTable.c2116125bdef47f9f4bdc5304693b00c1(47558))
            textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
        End If

        ' The total is always printed, in the bold body font and right-aligned.
        textoFormateado = LineaTotales(importeTotal, etiquetaTotal)
        textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
        posicionY = posicionY + AlturaCabeceras
        e.Graphics.DrawString(textoLinea, miFuenteCuerpoEnNegrita, Brushes.Black, posicionX, posicionY)

        ' The amount tendered is printed unless entregaPD equals a given StringTable text.
        If entregaPD <> StringTable.c2116125bdef47f9f4bdc5304693b00c1(690) Then
            textoFormateado = LineaTotales(entregaPD, etiquetaEntrega)
            textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
        End If

        Dim hayCambio As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37340) <> 0

        ' When the tendered text is long enough, it and the total are parsed with CDbl, so
        ' non-numeric text raises an exception. A shortfall is printed, for example total 50 with
        ' 30 tendered prints 20. The difference is rounded through FormatNumber and converted back
        ' to Double, so trailing zeros are lost.
        If entregaPD.Length > NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37344) Then
            Dim importeEntrega As Double = CDbl(entregaPD)
            Dim importeTotalNumerico As Double = CDbl(importeTotal)
            If importeEntrega < importeTotalNumerico Then
                Dim diferencia As Double = importeTotalNumerico - importeEntrega
                diferencia = FormatNumber(diferencia, numDecimales, , , TriState.True)
                textoFormateado = LineaTotales(CStr(diferencia), StringTable.c2116125bdef47f9f4bdc5304693b00c1(66761))
                textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
                ' hayCambio changes only inside the shortfall branch. The change line below
                ' therefore appears only after a shortfall, unless the constant for its starting
                ' value is non-zero.
                hayCambio = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37360) <> 0
            End If
        End If

        If hayCambio Then
            If cambioPD <> StringTable.c2116125bdef47f9f4bdc5304693b00c1(27066) Then
                textoFormateado = LineaTotales(cambioPD, etiquetaCambio)
                textoLinea = TextoDerecha(textoFormateado, numCaracteresPD)
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            End If
        End If

        '########################################## Imprime Importe en Letras ##############################
        If mostrarEnLetras Then
            ' The total is formatted with numDecimales decimals. One StringTable separator is then
            ' removed and another replaced by it before EnLetras converts the amount to words in
            ' nomMoneda. The words are cut to the line width and centred by AddTextoOnOff.
            Dim importeEnLetras As String = FormatNumber(importeTotal, numDecimales, , , TriState.True)
            importeEnLetras = Replace(importeEnLetras, StringTable.c2116125bdef47f9f4bdc5304693b00c1(10583), "")
            importeEnLetras = Replace(importeEnLetras, StringTable.c2116125bdef47f9f4bdc5304693b00c1(22220), StringTable.c2116125bdef47f9f4bdc5304693b00c1(10583))
            textoFormateado = EnLetras(importeEnLetras, nomMoneda)
            textoFormateado = CortarTextoLargo(numCaracteresPD, textoFormateado)
            textoLinea = AddTextoOnOff(textoFormateado, numCaracteresPD, True, HorizontalAlignment.Center)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
        End If

        ' Blank gap before the optional breakdown and the footer texts.
        posicionY = posicionY + AlturaCabeceras

        '##################################### Si lleva Desglose #########################################
        If mostrarDesglose Then
            ' Breakdown: a caption row, a rule, one row with a fixed label, the card amount and a
            ' StringTable value, and a closing rule. Each of the first three lines gets a
            ' StringTable suffix.
            textoLinea = LineaDesglose(numCaracteresPD, tituloDesglose, etiquetaLinea1, etiquetaLinea2) & StringTable.c2116125bdef47f9f4bdc5304693b00c1(27338)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)

            textoLinea = CrearGuiones(numCaracteresPD) & StringTable.c2116125bdef47f9f4bdc5304693b00c1(27338)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)

            lineaDesgloseTotal = LineaDesglose(numCaracteresPD, StringTable.c2116125bdef47f9f4bdc5304693b00c1(66778), CStr(ImporteTotalTarjetaRegalo), StringTable.c2116125bdef47f9f4bdc5304693b00c1(27066)) & StringTable.c2116125bdef47f9f4bdc5304693b00c1(27338)
            textoLinea = lineaDesgloseTotal
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)

            textoLinea = CrearGuiones(numCaracteresPD)
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            posicionY = posicionY + AlturaCabeceras
        End If

        '----------------------------------------------------------------------------------------------
        '------------------------------ Pie de Ventas -------------------------------------------------
        '----------------------------------------------------------------------------------------------

        posicionX = e.PageSettings.PrintableArea.Width / NumericConstants.cc75caed4050cca2899710f0784be1f36(37416)
        ' Each footer text is either centred around posicionX or drawn from a fixed left X,
        ' depending on these constant flags.
        Dim centrarFormaPago As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37420) <> 0
        Dim centrarPie1 As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37424) <> 0
        Dim centrarPie2 As Boolean = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37428) <> 0

        ' The payment line is always drawn, even when both the configured caption and the payment
        ' name are empty.
        textoLinea = AddTextoOnOffNuevo(textoFormaPago & nombreFormaPago)
        posicionY = posicionY + AlturaCabeceras
        If centrarFormaPago Then
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
        Else
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, NumericConstants.cc75caed4050cca2899710f0784be1f36(37432), posicionY)
        End If

        ' Footer text 1 is drawn only when its processed length exceeds a threshold constant.
        ' Otherwise Y does not advance for it.
        textoLinea = AddTextoOnOffNuevo(textoPie1)
        If textoLinea.Length > NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37436) Then
            posicionY = posicionY + AlturaCabeceras
            If centrarPie1 Then
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            Else
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, NumericConstants.cc75caed4050cca2899710f0784be1f36(37440), posicionY)
            End If
        End If

        textoLinea = AddTextoOnOffNuevo(textoPie2)
        If textoLinea.Length > NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37444) Then
            posicionY = posicionY + AlturaCabeceras
            If centrarPie2 Then
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            Else
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, NumericConstants.cc75caed4050cca2899710f0784be1f36(37448), posicionY)
            End If
        End If

        ' A fixed StringTable line is always drawn, and it follows the same centring flag as
        ' footer text 2.
        textoLinea = AddTextoOnOffNuevo(StringTable.c2116125bdef47f9f4bdc5304693b00c1(66785))
        posicionY = posicionY + AlturaCabeceras
        If centrarPie2 Then
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
        Else
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, NumericConstants.cc75caed4050cca2899710f0784be1f36(37452), posicionY)
        End If

        ' The final footer is cut to the line width and drawn with a single centred DrawString.
        ' After that, Y advances once more for each piece produced by splitting the text on a
        ' constant character. For example, three pieces add three steps, so the barcode starts
        ' below the whole block.
        posicionX = e.PageSettings.PrintableArea.Width / NumericConstants.cc75caed4050cca2899710f0784be1f36(37456)
        textoFormateado = CortarTextoLargo(numCaracteresPD, textoPieFinal)
        textoLinea = AddTextoOnOffNuevo(textoFormateado)

        If textoLinea.Length > NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37460) Then
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY, formatoTextoIzquierda)
            Dim lineasPie As String() = textoFormateado.Split(ChrW(NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37472)))
            For Each lineaPie As String In lineasPie
                posicionY = posicionY + AlturaCabeceras
            Next
        End If

        '####################################### CODIGO DE BARRAS ##########################################

        Dim coleccionFuentes As New PrivateFontCollection()
        ' The barcode font is loaded from a file under the application startup folder. If the file
        ' is missing, AddFontFile raises an exception and nothing more is drawn on this page.
        coleccionFuentes.AddFontFile(Application.StartupPath & StringTable.c2116125bdef47f9f4bdc5304693b00c1(49637))
        Dim familiaCodigoBarras As FontFamily = coleccionFuentes.Families(NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37484))
        Dim miFuenteCB As New System.Drawing.Font(familiaCodigoBarras, NumericConstants.cc75caed4050cca2899710f0784be1f36(37488))

        Dim formatNCB As New StringFormat
        formatNCB.Alignment = StringAlignment.Center

        ' The barcode is centred on half the printable width, below the footer plus a constant
        ' offset.
        posicionX = CType((e.PageSettings.PrintableArea.Width / 2), Single)
        posicionY = posicionY + NumericConstants.cc75caed4050cca2899710f0784be1f36(37500)
        ' The padded sale number is stored in the shared codigoBarras field and drawn with an
        ' asterisk on each side.
        codigoBarras = AñadirCerosAcodBarras(NumVentaPD)
        e.Graphics.DrawString("*" & codigoBarras & "*", miFuenteCB, Brushes.Black, posicionX, posicionY, formatNCB)

        ' Trailing lines below the barcode: one index draws one StringTable text and the others
        ' draw another. They are drawn without the centring format, so each starts at the page's
        ' middle X.
        For indiceSalto As Integer = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37504) To NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37516)
            If indiceSalto = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37508) Then
                textoLinea = StringTable.c2116125bdef47f9f4bdc5304693b00c1(48567)
            Else
                textoLinea = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46628)
            End If
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
        Next

        '--- Cortar hoja si hace falta ---------------------------------------------------------------------*
        ' Sacamos el numero de filas en blanco que hay entre el contenido y el Total

        Dim NumLasInPD As Integer = ObtenerNumLineasEnBlanco()

        ' The number of trailing lines comes from ObtenerNumLineasEnBlanco, and the last one uses
        ' a different text. If that count is below the loop's start constant, the loop does not
        ' run at all.
        For iPD As Integer = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37520) To NumLasInPD
            If iPD = NumLasInPD Then
                textoLinea = StringTable.c2116125bdef47f9f4bdc5304693b00c1(48567)
            Else
                textoLinea = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46628)
            End If
            posicionY = posicionY + AlturaCabeceras
            e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
        Next

        ' More trailing lines are added only when SecuenciaCortePD is longer than a threshold
        ' constant.
        If SecuenciaCortePD.Length > NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37528) Then
            For ichar As Integer = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37532) To NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37544)
                If ichar = NumericConstants.cd6d6f34d2c82c9c9b04e8336c1ee6609(37536) Then
                    textoLinea = StringTable.c2116125bdef47f9f4bdc5304693b00c1(48567)
                Else
                    textoLinea = StringTable.c2116125bdef47f9f4bdc5304693b00c1(46628)
                End If
                posicionY = posicionY + AlturaCabeceras
                e.Graphics.DrawString(textoLinea, miFuenteTitulo, Brushes.Black, posicionX, posicionY)
            Next
        End If

        ' Disposal must stay after the last DrawString. The barcode font is released before the
        ' collection that supplied its family.
        miFuenteCB.Dispose()
        formatNCB.Dispose()
        coleccionFuentes.Dispose()
        formatoTextoIzquierda.Dispose()
        miFuente.Dispose()
        miFuenteTitulo.Dispose()
        miFuenteEnNegrita.Dispose()
        miFuenteCuerpoEnNegrita.Dispose()

    End Sub
#End Region


End Class
