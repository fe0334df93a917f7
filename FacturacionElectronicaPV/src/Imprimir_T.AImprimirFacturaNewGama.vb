' Renders one receipt page inside a PrintPage handler by drawing text rows with a running vertical
' cursor YY that grows by salto for each row. XX switches between 0 for left-aligned rows and half
' the printable width for rows centred through sf. The company row from PVD_tbEmpresas supplies
' the header and the print settings. A document header query fills locals such as remp, unico and
' strDEnvio1 that the footer prints much later, while line, total and tax queries fill the body.
' The method also changes the class members numMaxCaracPrinter, AnchoLogo, AltoLogo,
' ColumnasAnchas and CodigoBarras while it runs.
Imports ThoughtWorks.QRCode.Codec

Partial Public Class Imprimir_T

  ''' <summary>
  ''' Draws everything in a single pass and never sets ev.HasMorePages, so the whole document lands
  ''' on one page however many item lines it has.
  ''' </summary>
  Private Sub AImprimirFacturaNewGama(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
    ' These locals are filled only when the document header row is read, so for a document without
    ' one the footer rows built from them add nothing of their own.
    Dim tmp As String = ""
    Dim remp As String = ""
    Dim letr As String = ""
    Dim unico As String = ""
    Dim incluirFecha As String = ""
    Dim strAdicional As String = ""
    Dim conDatosEnvio As Boolean = False
    Dim strClie1 As String = ""
    Dim strClie2 As String = ""
    Dim strDFisc1 As String = ""
    Dim strDFisc2 As String = ""
    Dim strDEnvio1 As String = ""
    Dim strDEnvio2 As String = ""
    Dim strObserv1 As String = ""
    Dim idTipoID As Integer = -1
    ' Starts as a single space and is overwritten from the document header row; later it decides
    ' which of two footer blocks is printed.
    Dim strDesCupon As String = " "
    Dim XX As Single = 0 : Dim YY As Single = 0
    Dim tipoLetra As String = "Arial"
    Dim sizePrimerTitulo As Single = 9.2
    Dim sizeNoFiscal As Single = 7.2
    tipoLetra = TipoLetraPrint()
    ' The setting is divided by 10 before use, so a stored 92 yields a 9.2-point title font.
    sizePrimerTitulo = Convert.ToSingle(ImprimirFacturaPointMedidaLetraPrimerTitulo())
    sizePrimerTitulo /= 10
    sizePrimerTitulo = Convert.ToSingle(sizePrimerTitulo)
    ' The body font size is derived the same way, so a stored 75 gives 7.5 points, and the row
    ' spacing below is chosen from this value.
    sizeNoFiscal = Convert.ToSingle(ImprimirFacturaPointMedidaLetraNoFiscal())
    sizeNoFiscal /= 10
    sizeNoFiscal = Convert.ToSingle(sizeNoFiscal)
    Dim fuente As New Font(tipoLetra, sizePrimerTitulo)
    Dim fuenteTexto As New Font(tipoLetra, sizeNoFiscal)
    Dim fuenteBold As New Font(tipoLetra, sizePrimerTitulo, FontStyle.Bold)
    Dim fuenteBoldTexto As New Font(tipoLetra, sizeNoFiscal, FontStyle.Bold)

    Dim sf As New StringFormat
    sf.Alignment = StringAlignment.Center

    ' Row height grows with the body font: 7.5 points falls in the second band and gives 12,
    ' exactly 8 still gives 12, and anything above 9 gives 15.
    Dim salto As Integer = 10
    If sizeNoFiscal <= 7 Then
      salto = 10
    ElseIf sizeNoFiscal > 7 And sizeNoFiscal <= 8 Then
      salto = 12
    ElseIf sizeNoFiscal > 8 And sizeNoFiscal <= 9 Then
      salto = 14
    ElseIf sizeNoFiscal > 9 Then
      salto = 15
    End If
    ' Reserves one column for Courier New and three for any other font. Because numMaxCaracPrinter
    ' is a class member, every width check, clip and formatter later in this method sees the
    ' narrowed value.
    If tipoLetra = "Courier New" Then
      numMaxCaracPrinter = numMaxCaracPrinter - 1
    Else
      numMaxCaracPrinter = numMaxCaracPrinter - 3
    End If
    Dim strTexto As String = ""
    Dim strAux As String = ""
    ' When the company row is missing, the whole header is skipped, including the document query,
    ' but dtLector is still closed after the block.
    Dim dtLector As DataTableReader = cLanzaComprobantes.ConsultaBD_DataTableReader("Select*From PVD_tbEmpresas")
    If dtLector.Read = True Then
      If Not IsNothing(LogoFact) Then
        ' The logo size is divided by 15 and centred by subtracting half its width from half the
        ' printable width; for example, a width of 280 and AnchoLogo 1500 give 100 and xLogo = 140
        ' - 50 = 90.
        AnchoLogo = AnchoLogo / 15
        AltoLogo = AltoLogo / 15
        Dim xLogo As Single = (ev.PageSettings.PrintableArea.Width / 2) - (AnchoLogo / 2)
        ev.Graphics.DrawImage(LogoFact, xLogo, 0, AnchoLogo, AltoLogo)
        ' The company name starts 20 units below the logo, or at the top of the page when there is
        ' no logo.
        YY = AltoLogo + 20
      End If
      XX = ev.PageSettings.PrintableArea.Width / 2
      ' Each header field turns DBNull into an empty string, passes through NoCadenas and is drawn
      ' only when non-empty. YY advances only for printed rows, so absent fields leave no gap. The
      ' name needs no advance because it is the first row.
      strAux = NoCadenas(IIf(IsDBNull(dtLector("Nombre")), "", dtLector("Nombre")))
      If strAux <> "" Then ev.Graphics.DrawString(strAux, fuenteBold, Brushes.Black, XX, YY, sf)
      strAux = NoCadenas(IIf(IsDBNull(dtLector("Slogan")), "", dtLector("Slogan")))
      If strAux <> "" Then
        ' The slogan is spaced by the title size plus 10, not by salto, so the gap follows the
        ' larger bold name above it; with 9.2 points that is 19.2.
        YY += (sizePrimerTitulo + 10)
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      strAux = NoCadenas(IIf(IsDBNull(dtLector("Direccion")), "", dtLector("Direccion")))
      If strAux <> "" Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      strAux = NoCadenas(IIf(IsDBNull(dtLector("NIF")), "", dtLector("NIF")))
      If strAux <> "" Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      strAux = NoCadenas(IIf(IsDBNull(dtLector("Telefono1")), "", dtLector("Telefono1")))
      If strAux <> "" Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      strAux = NoCadenas(IIf(IsDBNull(dtLector("Telefono2")), "", dtLector("Telefono2")))
      If strAux <> "" Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      strAux = NoCadenas(IIf(IsDBNull(dtLector("Descrip_T1")), "", dtLector("Descrip_T1")))
      If strAux <> "" Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      strAux = NoCadenas(IIf(IsDBNull(dtLector("Descrip_T2")), "", dtLector("Descrip_T2")))
      If strAux <> "" Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If

      ' Defaults to the current time and is replaced by the document's own date when the header
      ' row is read.
      Dim fecha As String = Date.Now.ToString("dd/MM/yyyy H:mm")
      Dim conDatosCliente As Boolean = False
      ' This test uses > 0 while the line query below uses > -1, so an id of 0 skips the header
      ' data but still queries item lines.
      If IdDocumento > 0 Then
        ' CLng forces the id to a whole number before it is concatenated into the SQL text.
        Dim strSQL As String = "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & TablaDocumento & "" & CLng(IdDocumento)
        Dim dtLectorPed As DataTableReader = cLanzaComprobantes.ConsultaBD_DataTableReader(strSQL)
        If dtLectorPed.Read = True Then
          ' idTipoID is later handed to ObtenerNomRepartidor to print a name in the delivery
          ' footer.
          idTipoID = IIf(IsDBNull(dtLectorPed("TipoPV")), -1, dtLectorPed("TipoPV"))
          strDesCupon = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
          fecha = Format(IIf(IsDBNull(dtLectorPed("Fecha")), "", dtLectorPed("Fecha")), "dd/MM/yyyy H:mm")
          ' The creation time is appended only when at least 32 columns are available. "H:mm"
          ' pads minutes, so 9:05 prints as 9:05.
          If Not IsDBNull(dtLectorPed("FchAlta")) And numMaxCaracPrinter >= 32 Then
            fecha = fecha & " " & Format(dtLectorPed("FchAlta"), "H:mm")
          End If
          tmp = IIf(dtLectorPed("").ToString.Length > 0, dtLectorPed(""), "")
          ' A -1 is how a True flag reads as a number in VB. The client branch fills only the five
          ' fields printed near the header. The delivery branch fills those five plus the client,
          ' fiscal, shipping and observation fields that only the footer block after the totals
          ' prints.
          If (MostrarDatosCliente() Or MostrarTipoServicio()) And dtLectorPed("") = -1 Then
            conDatosCliente = True
            remp = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            letr = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            unico = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            incluirFecha = IIf(IsDBNull(dtLectorPed("Slogan")), "", dtLectorPed("Slogan"))
            strAdicional = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
          ElseIf dtLectorPed("") > 0 Then
            conDatosEnvio = True
            remp = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            letr = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            unico = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            incluirFecha = IIf(IsDBNull(dtLectorPed("Slogan")), "", dtLectorPed("Slogan"))
            strAdicional = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            strClie2 = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            strDFisc1 = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            strClie1 = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            strDFisc2 = IIf(IsDBNull(dtLectorPed("Descrip_T2")), "", dtLectorPed("Descrip_T2"))
            strDEnvio1 = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
            strDEnvio2 = IIf(IsDBNull(dtLectorPed("NIF")), "", dtLectorPed("NIF"))
            strObserv1 = IIf(IsDBNull(dtLectorPed("")), "", dtLectorPed(""))
          End If
        End If
        ' Closed whether or not a row was read.
        dtLectorPed.Close()
      End If
      ' The title starts from the company row and is then replaced according to the document
      ' table, with a separate choice when Principal.EsPeruChile reports true.
      Dim tituloDoc As String = IIf(IsDBNull(dtLector("")), "", dtLector(""))
      If LCase(TablaDocumento) = "" Then
        tituloDoc = ""
      ElseIf LCase(TablaDocumento) = "" Then
        tituloDoc = ""
      ElseIf LCase(TablaDocumento) = "" Then
        If Principal.EsPeruChile(cLanzaComprobantes) Then
          tituloDoc = ""
        Else
          tituloDoc = ""
        End If
      End If
      XX = 0
      ' With the service type option on, a service row can replace the title by its type code (1
      ' to 4) and print number and date on two rows.
      If MostrarTipoServicio() Then
        Dim dtLectorServ As DataTableReader = cLanzaComprobantes.ConsultaBD_DataTableReader("" & CLng(IdDocumento))
        If dtLectorServ.Read = True Then
          If Not IsDBNull(dtLectorServ("")) Then
            Select Case dtLectorServ("")
              Case 1
                tituloDoc = ""
              Case 2
                tituloDoc = ""
              Case 3
                tituloDoc = ""
              Case 4
                tituloDoc = ""
            End Select
          End If
          ' Falls back to IdDocumento when the service row has no number of its own.
          Dim numServicio As String = IIf(IsDBNull(dtLectorServ("")), IdDocumento, dtLectorServ(""))
          strAux = NoCadenas(tituloDoc & numServicio)
          YY += 20
          ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
          strAux = NoCadenas("" & fecha)
          YY += salto
          ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        Else
          ' Without a service row, title, number and date share one left-aligned row.
          strAux = NoCadenas(tituloDoc & IdDocumento) & " " & NoCadenas(fecha)
          YY += 20
          ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        End If
        dtLectorServ.Close()
      Else
        strAux = NoCadenas(tituloDoc & IdDocumento) & " " & NoCadenas(fecha)
        YY += 20
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      XX = 0
      YY += salto
      ' The value in tmp from the header row is appended after the label taken from the company
      ' row.
      strAux = NoCadenas(IIf(IsDBNull(dtLector("")), "", dtLector("")) & tmp)
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      ' Delivery data takes four rows, and the client data below takes two. Lines are clipped with
      ' Substring to numMaxCaracPrinter, so with a width of 29 a 40-character line keeps only its
      ' first 29 characters.
      If conDatosEnvio Then
        Dim linea1 As String = IIf(IsDBNull(dtLector("")), "", dtLector("")) & remp
        If linea1.Length > numMaxCaracPrinter Then linea1 = linea1.Substring(0, numMaxCaracPrinter)
        strAux = NoCadenas(linea1)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        Dim linea2 As String = IIf(IsDBNull(dtLector("")), "", dtLector("")) & letr & "" & IIf(IsDBNull(dtLector("")), "", dtLector("")) & unico
        If linea2.Length > numMaxCaracPrinter Then linea2 = linea2.Substring(0, numMaxCaracPrinter)
        strAux = NoCadenas(linea2)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        Dim linea3 As String = IIf(IsDBNull(dtLector("")), "", dtLector("")) & incluirFecha
        strAux = NoCadenas(linea3)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        Dim linea4 As String = IIf(IsDBNull(dtLector("")), "", dtLector("")) & strAdicional
        If linea4.Length > numMaxCaracPrinter Then linea4 = linea4.Substring(0, numMaxCaracPrinter)
        strAux = NoCadenas(linea4)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      ElseIf conDatosCliente Then
        Dim linea1 As String = IIf(IsDBNull(dtLector("")), "", dtLector("")) & remp
        If linea1.Length > numMaxCaracPrinter Then linea1 = linea1.Substring(0, numMaxCaracPrinter)
        strAux = NoCadenas(linea1)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        Dim linea2 As String = IIf(IsDBNull(dtLector("")), "", dtLector("")) & letr
        If linea2.Length > numMaxCaracPrinter Then linea2 = linea2.Substring(0, numMaxCaracPrinter)
        strAux = NoCadenas(linea2)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      YY += salto
    End If
    dtLector.Close()

    ' Selects the header, line and relation tables that the item, totals and tax queries splice
    ' in. The first branch marks the document as a return, which switches the line query and skips
    ' variant descriptions. When no branch matches, the names keep their initial values.
    Dim tablaCab As String = ""
    Dim tablaLin As String = ""
    Dim tablaRel As String = ""
    Dim esDevolucion As Boolean = False
    If TablaDocumento = "" Then
      tablaCab = ""
      tablaLin = ""
      tablaRel = ""
      esDevolucion = True
    ElseIf TablaDocumento = "" Then
      tablaCab = ""
      tablaLin = ""
      tablaRel = ""
    ElseIf TablaDocumento = "" Then
      tablaCab = ""
      tablaLin = ""
      tablaRel = ""
    End If
    strAux = ""
    Dim lineasSaldos As Boolean = False
    Dim mostrarBaseIva As Boolean = False
    Dim tituloIva As String = ""
    Dim tituloTotal As String = ""
    Dim tituloEntregado As String = ""
    Dim tituloCambio As String = ""
    Dim imprimirEnLetras As Boolean = False
    Dim desgloseImpuestos As Boolean = False
    Dim tituloImpuesto As String = ""
    Dim tituloBase As String = ""
    Dim tituloPie As String = ""
    Dim textoPie2 As String = ""
    Dim textoPie1 As String = ""
    Dim textoFinal As String = ""
    Dim lineasFinales As Integer = 0
    Dim conPrefijo As Boolean = False
    Dim formatoDobleLinea As Boolean = False
    Dim importeDescuento As Double = 0
    Dim importeCargo As Double = 0
    ' Reset on every page; it becomes True only when the settings flag is -1 and at least 32
    ' columns remain, and FormatearLinea receives it for each row.
    ColumnasAnchas = False
    Dim dtLectorCfg As DataTableReader = cLanzaComprobantes.ConsultaBD_DataTableReader("Select*From PVD_tbEmpresas")
    If dtLectorCfg.Read = True Then
      ' These settings are read without DBNull checks, so the columns must hold values or the
      ' implicit conversions throw.
      lineasSaldos = dtLectorCfg("SaldosPendientes")
      mostrarBaseIva = dtLectorCfg("TituloVentaComprador1")
      tituloIva = dtLectorCfg("")
      tituloTotal = dtLectorCfg("")
      tituloEntregado = dtLectorCfg("")
      tituloCambio = dtLectorCfg("")
      imprimirEnLetras = dtLectorCfg("")
      If dtLectorCfg("") = -1 And numMaxCaracPrinter >= 32 Then ColumnasAnchas = True
      desgloseImpuestos = dtLectorCfg("")
      tituloImpuesto = dtLectorCfg("")
      tituloBase = dtLectorCfg("")
      tituloPie = dtLectorCfg("")
      textoPie1 = dtLectorCfg("")
      textoPie2 = dtLectorCfg("")
      textoFinal = dtLectorCfg("")
      lineasFinales = dtLectorCfg("")
      conPrefijo = dtLectorCfg("")
      formatoDobleLinea = dtLectorCfg("")
      ' Column headings are built by the same FormatearLinea used for the items, so they line up
      ' with the item rows, and a bold separator follows.
      strAux = FormatearLinea(formatoDobleLinea, numMaxCaracPrinter, dtLectorCfg(""), " " & dtLectorCfg(""), dtLectorCfg(""), dtLectorCfg(""), ColumnasAnchas)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteBoldTexto, Brushes.Black, XX, YY)
      YY += salto
      strAux = LineaSeparadora(numMaxCaracPrinter)
      ev.Graphics.DrawString(strAux, fuenteBoldTexto, Brushes.Black, XX, YY)
    End If
    dtLectorCfg.Close()

    Dim strBase As String = ""
    Dim strIva As String = ""
    Dim strRecargo As String = ""
    Dim strTotal As String = ""
    Dim numFactura As String = ""
    Dim lineaImpuesto As String = ""
    Dim importeBruto As Double = 0
    Dim tipoDescuento As Integer = 0
    If IdDocumento > -1 Then
      ' numFactura is printed in the centred footer, and the discount and surcharge amounts feed
      ' both the pending-amount check and their own total rows.
      numFactura = ObtenerNumeroFactura(IdDocumento, TablaDocumento)
      importeDescuento = ObtenerImporteDescuento(TablaDocumento, IdDocumento, tipoDescuento)
      importeCargo = ObtenerImporteCargo(TablaDocumento, IdDocumento)
      Dim sqlLineas As String = "" & tablaLin & "" & tablaLin & "" & tablaCab & "" & tablaLin & "" & tablaRel & "" & tablaCab & "" & tablaRel & "" & CLng(IdDocumento)
      ' When CadenaOpciones contains any of the four options, a different line query is used, with
      ' a further variant for returns.
      If CadenaOpciones.Contains("") Or CadenaOpciones.Contains("") Or CadenaOpciones.Contains("") Or CadenaOpciones.Contains("") Then
        sqlLineas = "" & tablaLin & "" & tablaLin & "" & tablaCab & "" & tablaLin & "" & tablaRel & "" & tablaCab & "" & tablaRel & "" & CLng(IdDocumento)
        If esDevolucion Then sqlLineas = "" & tablaLin & "" & tablaLin & "" & tablaCab & "" & tablaLin & "" & tablaRel & "" & tablaCab & "" & tablaRel & "" & CLng(IdDocumento)
      End If
      ' Reuses dtLector, whose company reader was already closed above.
      dtLector = cLanzaComprobantes.ConsultaBD_DataTableReader(sqlLineas)
      Do While dtLector.Read = True
        Dim importe As Double = dtLector("")
        Dim precio As Double = dtLector("")
        Dim descripcion As String = dtLector("")
        Dim cantidad As Double = dtLector("")
        ' The gross sum comes from price times quantity, so 2 × 3.50 plus 1 × 4.00 gives 11.00; it
        ' is printed only next to a surcharge.
        importeBruto += precio * cantidad
        If conPrefijo Then
          Dim prefijo As String = ObtenerPrefijoArticulo(dtLector(""), dtLector(""))
          ' The prefix and its separator are prepended only when ObtenerPrefijoArticulo returns
          ' something.
          descripcion = IIf(prefijo.Length > 0, prefijo & "", "") & descripcion
        End If
        ' A variant description is appended only for non-returns in double-line format with one of
        ' the options set, and only when both variant columns are non-null.
        If Not esDevolucion Then
          If CadenaOpciones.Contains("") Or CadenaOpciones.Contains("") Or CadenaOpciones.Contains("") Or CadenaOpciones.Contains("") Then
            If formatoDobleLinea Then
              If dtLector("") = "" Then
                If Not IsDBNull(dtLector("")) And Not IsDBNull(dtLector("")) Then descripcion = descripcion & " " & Principal.ObtenerDescripcionVariante(cLanzaComprobantes, dtLector(""), dtLector(""))
              End If
            End If
          End If
        End If
        strAux = FormatearLinea(formatoDobleLinea, numMaxCaracPrinter, dtLector(""), descripcion, FormatNumber(precio, NumDecimales), FormatNumber(importe, NumDecimales), ColumnasAnchas)
        If formatoDobleLinea Then
          If strAux.Contains("") Then
            ' Double-line output is split on carriage returns; YY moves down only for pieces
            ' holding the marker text, so the formatter decides which pieces start a new printed
            ' row.
            Dim lineas As String() = strAux.Split(ControlChars.Cr)
            XX = 0
            YY += salto
            For Each linea As String In lineas
              If linea.Contains("") Then YY += salto
              ev.Graphics.DrawString(Replace(linea, "", ""), fuenteTexto, Brushes.Black, XX, YY)
            Next
          Else
            XX = 0
            YY += salto
            ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
          End If
        Else
          XX = 0
          YY += salto
          ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        End If
      Loop
      ' The base is total minus tax, so 121 and 21 give 100. For one header table the base is a
      ' sum instead, and both values are negated, so a total of 121 prints as -121.
      Dim dtLectorTot As DataTableReader = cLanzaComprobantes.ConsultaBD_DataTableReader("" & tablaCab & "" & CLng(IdDocumento))
      If dtLectorTot.Read = True Then
        strTotal = FormatNumber(dtLectorTot(""), NumDecimales)
        strBase = FormatNumber(dtLectorTot("") - dtLectorTot(""), NumDecimales)
        If LCase(tablaCab) = "" Then
          strBase = FormatNumber(dtLectorTot("") + dtLectorTot(""), NumDecimales)
          strTotal = FormatNumber(-CDbl(strTotal), NumDecimales)
          strBase = FormatNumber(-CDbl(strBase), NumDecimales)
        End If
        strIva = FormatNumber(dtLectorTot(""), NumDecimales)
        ' strRecargo stays empty unless the surcharge is non-zero, and that alone gates the gross
        ' and surcharge rows below.
        If dtLectorTot("") <> 0 Then strRecargo = FormatNumber(dtLectorTot(""), NumDecimales)
      End If
      dtLectorTot.Close()
    Else
      ' With no document, a single placeholder row built by FormatearLineaSinDatos stands in for
      ' the item list.
      Dim tituloSinDatos As String = ""
      If conPrefijo Then tituloSinDatos = ""
      strAux = FormatearLineaSinDatos(formatoDobleLinea, numMaxCaracPrinter, "", tituloSinDatos, "", "", ColumnasAnchas) & ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      YY += salto
    End If
    strAux = LineaSeparadora(numMaxCaracPrinter)
    YY += salto
    ev.Graphics.DrawString(strAux, fuenteBoldTexto, Brushes.Black, XX, YY)
    ' The base and tax rows appear only when the TituloVentaComprador1 setting is on, each
    ' right-aligned to numMaxCaracPrinter by AjustarDerecha.
    If mostrarBaseIva Then
      strTexto = FormatearTotal(strBase, tituloBase)
      strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strTexto = FormatearTotal(strIva, tituloIva)
      strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    End If
    If strRecargo.Length > 0 Then
      XX = 0
      strTexto = FormatearTotal(FormatNumber(importeBruto, NumDecimales), "")
      strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      XX = 0
      strTexto = FormatearTotal(strRecargo, "")
      strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    End If
    ' The total is printed in bold; strTotal is still empty when no totals row was read.
    strTexto = FormatearTotal(strTotal, tituloTotal)
    strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
    YY += salto
    ev.Graphics.DrawString(strAux, fuenteBoldTexto, Brushes.Black, XX, YY)
    If ImporteEntregado <> "" Then
      strTexto = FormatearTotal(ImporteEntregado, tituloEntregado)
      strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    End If
    Dim mostrarCambio As Boolean = True
    ' The pending amount is total minus surcharge minus discount. With a total of 50, a discount
    ' of 5 and 40 handed over, the pending amount is 45, so 5 is printed as owed and the change
    ' row is suppressed.
    If ImporteEntregado.Length > 0 Then
      ' CDbl needs ImporteEntregado to be numeric, and strTotal must be numeric too.
      Dim entregado As Double = CDbl(ImporteEntregado)
      Dim pendiente As Double = CDbl(strTotal) - importeCargo - importeDescuento
      If entregado < pendiente Then
        Dim cambio As Double = pendiente - entregado
        ' Assigning the formatted string back to a Double rounds the shortfall to NumDecimales
        ' places.
        cambio = FormatNumber(cambio, NumDecimales)
        strTexto = FormatearTotal(CStr(cambio), "")
        strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
        mostrarCambio = False
      End If
    End If
    ' The discount row prints only for a positive amount when ObtenerImporteDescuento left
    ' tipoDescuento at 0.
    If importeDescuento > 0 And tipoDescuento = 0 Then
      strTexto = FormatearTotal(FormatNumber(importeDescuento, NumDecimales), "")
      strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    End If
    If importeCargo > 0 Then
      strTexto = FormatearTotal(FormatNumber(importeCargo, NumDecimales), "")
      strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    End If
    ' Change is shown only when no shortfall row was printed and ImporteCambio holds a value.
    If mostrarCambio Then
      If ImporteCambio <> "" Then
        strTexto = FormatearTotal(ImporteCambio, tituloCambio)
        strAux = AjustarDerecha(strTexto, numMaxCaracPrinter)
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
    End If
    ' The total is reformatted, stripped of two substrings, turned into words by EnLetras with
    ' Moneda, wrapped by CortarTexto to the printer width and left-aligned.
    If imprimirEnLetras Then
      Dim totalTexto As String = FormatNumber(strTotal, NumDecimales)
      totalTexto = Replace(totalTexto, "", "")
      totalTexto = Replace(totalTexto, "", "")
      strTexto = EnLetras(totalTexto, Moneda)
      strTexto = CortarTexto(numMaxCaracPrinter, strTexto)
      strAux = AlinearTexto(strTexto, numMaxCaracPrinter, False, HorizontalAlignment.Left)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    End If
    YY += salto
    ' The tax breakdown has a heading, a separator and then either one empty row when there is no
    ' document or one row per group returned by the tax query.
    If desgloseImpuestos Then
      strAux = FormatearLineaImpuesto(numMaxCaracPrinter, tituloImpuesto, tituloBase, tituloIva) & ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = LineaSeparadora(numMaxCaracPrinter) & ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      If IdDocumento = -1 Then
        lineaImpuesto = FormatearLineaImpuesto(numMaxCaracPrinter, "", "", "") & ""
        YY += salto
        ev.Graphics.DrawString(lineaImpuesto, fuenteTexto, Brushes.Black, XX, YY)
      Else
        Dim sqlImpuestos As String = "" & tablaLin & "" & tablaLin & "" & tablaLin & "" & tablaCab & "" & tablaLin & "" & tablaRel & "" & tablaCab & "" & tablaLin & "" & tablaRel & "" & CLng(IdDocumento) & ""
        Dim dtLectorImp As DataTableReader = cLanzaComprobantes.ConsultaBD_DataTableReader(sqlImpuestos)
        Do While dtLectorImp.Read = True
          Dim impuesto As Double = dtLectorImp("")
          Dim baseImp As Double
          ' The base is a column taken directly when the other column is 0, or else gross minus
          ' tax, so 121 and 21 give 100.
          If dtLectorImp("") = 0 Then
            baseImp = dtLectorImp("")
          Else
            baseImp = dtLectorImp("") - impuesto
          End If
          ' For this header table the base changes sign, and the two Abs calls followed by
          ' negation leave the tax negative whatever its stored sign.
          If LCase(tablaCab) = "" Then
            impuesto = Math.Abs(impuesto)
            If dtLectorImp("") = 0 Then
              baseImp = -dtLectorImp("")
            Else
              baseImp = -dtLectorImp("") + impuesto
            End If
            impuesto = Math.Abs(impuesto)
            impuesto = -impuesto
          End If
          ' Rounded to 2 places before the test, so a base of 0.004 becomes 0 and its row is
          ' skipped.
          baseImp = FormatNumber(baseImp, 2)
          If Not baseImp = 0 Then
            lineaImpuesto = FormatearLineaImpuesto(numMaxCaracPrinter, dtLectorImp("") & "", FormatNumber(baseImp, NumDecimales), FormatNumber(impuesto, NumDecimales)) & ""
            YY += salto
            ev.Graphics.DrawString(lineaImpuesto, fuenteTexto, Brushes.Black, XX, YY)
          End If
        Loop
        dtLectorImp.Close()
      End If
      strAux = LineaSeparadora(numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      YY += salto
    End If
    ' For this document table the footer is a separator plus a row with the date at the left and
    ' the time pushed right; with 32 columns and a 10-character date, "9:05" is padded to 22
    ' characters.
    If LCase(TablaDocumento) = "" Then
      strAux = ""
      strAux &= ""
      strAux &= ""
      strAux &= ""
      strAux = strAux & LineaSeparadora(numMaxCaracPrinter) & ""
      Dim fechaCorta As String = Date.Now.ToShortDateString
      Dim hora As String = Format(Date.Now, "H:mm")
      Do While hora.Length < numMaxCaracPrinter - fechaCorta.Length
        hora = " " & hora
      Loop
      strAux = strAux & fechaCorta & hora & ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      ' One DrawString draws every line of the text, but YY moves only here, once per
      ' carriage-return piece, so the next row starts below the block.
      For Each lineaPie As String In strAux.Split(ControlChars.Cr)
        YY += salto
      Next
    Else
      ' Other documents get a centred footer: footer title with invoice number, then the two
      ' footer texts when they are not empty.
      XX = ev.PageSettings.PrintableArea.Width / 2
      strAux = NoCadenas(tituloPie & numFactura)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      strAux = NoCadenas(textoPie2)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      strAux = NoCadenas(textoPie1)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      ' This test and the one on strDesCupon after the footer compare against the same literal
      ' with opposite operators, so for a given value at most one of the two blocks runs.
      If strDesCupon <> "" Then
        Dim observaciones As String = Principal.ObtenerobservacionesServDomi(cLanzaComprobantes, IdDocumento)
        If observaciones.Length > 0 Then
          observaciones = CortarTexto(numMaxCaracPrinter, "" & observaciones)
          strAux = NoCadenas(observaciones)
          XX = 0
          YY += salto
          ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
          ' YY advances once per wrapped line, because the single DrawString above does not move
          ' the cursor.
          Dim lineasObs As String() = observaciones.Split(ControlChars.Cr)
          For Each lineaObs As String In lineasObs
            YY += salto
          Next
        End If
      End If
      XX = ev.PageSettings.PrintableArea.Width / 2
      ' The closing text is wrapped by CortarTexto, centred, and followed by one advance per
      ' wrapped line.
      strTexto = CortarTexto(numMaxCaracPrinter, textoFinal)
      strAux = NoCadenas(strTexto)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
        Dim lineasFin As String() = strTexto.Split(ControlChars.Cr)
        For Each lineaFin As String In lineasFin
          YY += salto
        Next
      End If
    End If
    ' The delivery footer prints the values collected from the document header, then a separator,
    ' observations, blank rows, the name found from idTipoID and trailing spacer rows.
    If strDesCupon = "" Then
      strAux = NoCadenas("")
      XX = ev.PageSettings.PrintableArea.Width / 2
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
      End If
      XX = 0
      strAux = NoCadenas("" & remp)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & unico)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & strObserv1)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & incluirFecha)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & strClie2 & "" & strClie1 & "" & strDFisc1)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & strAdicional)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & strDEnvio2)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & strDEnvio1)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = NoCadenas("" & strDFisc2)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = LineaSeparadora(numMaxCaracPrinter)
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      ' These observations are wrapped but, unlike the other blocks, YY moves only once after
      ' them.
      Dim observacionesServ As String = Principal.ObtenerobservacionesServDomi(cLanzaComprobantes, IdDocumento)
      If observacionesServ.Length > 0 Then
        observacionesServ = CortarTexto(numMaxCaracPrinter, observacionesServ)
        strAux = observacionesServ
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = NoCadenas("" & Principal.ObtenerNomRepartidor(cLanzaComprobantes, idTipoID))
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      End If
      strAux = ""
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      ' Single-space rows still take a salto each, adding feed after the delivery footer.
      strAux = " "
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      strAux = " "
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    End If
    ' The data-protection text is wrapped, centred through sf and followed by one advance per
    ' wrapped line.
    If MostarTextoProteccionDatos() Then
      Dim textoProteccion As String = ObtenerTextoProteccionDatos()
      strTexto = CortarTexto(numMaxCaracPrinter, textoProteccion)
      strAux = NoCadenas(strTexto)
      If strAux.Length > 0 Then
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY, sf)
        Dim lineasProt As String() = strTexto.Split(ControlChars.Cr)
        For Each lineaProt As String In lineasProt
          YY += salto
        Next
      End If
    End If

    ' Keeps the QR image height so the barcode block below can start below the image.
    Dim alturaImgQR As Single = 0
    If Principal.MostrarCodQR(cLanzaComprobantes) Then
      Dim url As String = Principal.ObtenerUrlQR(cLanzaComprobantes)
      If url.Length > 0 Then
        Dim backColor As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
        Dim foreColor As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()
        Dim codeQR As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
        codeQR.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
        codeQR.QRCodeScale = Integer.Parse(4)
        codeQR.QRCodeVersion = 0
        codeQR.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(backColor)
        codeQR.QRCodeForegroundColor = System.Drawing.Color.FromArgb(foreColor)
        Try
          ' Any exception from encoding or drawing is swallowed, so the ticket still prints, only
          ' without the QR.
          Dim qrImage As System.Drawing.Image = codeQR.Encode(url, System.Text.Encoding.UTF8)
          alturaImgQR = qrImage.Height
          XX = ev.PageSettings.PrintableArea.Width / 2
          YY += 30
          ' The image is drawn at a fixed x of 75, not at the centre stored in XX.
          ev.Graphics.DrawImage(qrImage, 75, YY, qrImage.Width, qrImage.Height)
          ' Twelve rows of feed follow the image, and the eighth carries a long run of spaces
          ' instead of an empty string.
          For x As Integer = 1 To 12
            If x = 8 Then
              strAux = "                                                                                                                                               "
            Else
              strAux = ""
            End If
            YY += salto
            ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
          Next
          qrImage.Dispose()
        Catch ex As Exception
        End Try
      End If
    End If
    ' The barcode uses a font loaded from a file in the application folder; Families(0) needs that
    ' file to contain at least one family.
    If Principal.MostrarVeriFact(cLanzaComprobantes) Then
      Dim privateFonts As New System.Drawing.Text.PrivateFontCollection
      privateFonts.AddFontFile(Application.StartupPath & "")
      Dim familia As FontFamily = privateFonts.Families(0)
      Dim fuenteCodeBar As New Font(familia, 35)
      Dim drawformat As New StringFormat
      drawformat.Alignment = StringAlignment.Center
      XX = ev.PageSettings.PrintableArea.Width / 2
      YY += 30
      ' Starts 30 units below the QR rows plus the full QR height when one was drawn.
      If alturaImgQR > 0 Then YY += alturaImgQR
      ' Stores the code in the class member CodigoBarras and draws it at 35 points, wrapped in the
      ' same delimiter character on both sides.
      CodigoBarras = ObtenerCodigoBarras(IdDocumento)
      ev.Graphics.DrawString("ϱ" & CodigoBarras & "ϱ", fuenteCodeBar, Brushes.Black, XX, YY, drawformat)
      For x As Integer = 1 To 6
        If x = 4 Then
          strAux = "                                                                                                                                               "
        Else
          strAux = ""
        End If
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      Next
      ' The barcode font, its format and the private font collection are disposed here because
      ' they are created fresh each time this block runs.
      fuenteCodeBar.Dispose()
      drawformat.Dispose()
      privateFonts.Dispose()
    End If
    ' The lineasFinales setting adds that many feed rows, the last one a long run of spaces; a
    ' value of 0 adds none.
    Dim numLineasFin As Integer = lineasFinales
    For x As Integer = 1 To numLineasFin
      If x = numLineasFin Then
        strAux = "                                                                                                                                               "
      Else
        strAux = ""
      End If
      YY += salto
      ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
    Next
    ' When TextoAdicional is not empty, seven more feed rows are added, the seventh again made of
    ' spaces.
    If TextoAdicional.Length > 0 Then
      For x As Integer = 1 To 7
        If x = 7 Then
          strAux = "                                                                                                                                               "
        Else
          strAux = ""
        End If
        YY += salto
        ev.Graphics.DrawString(strAux, fuenteTexto, Brushes.Black, XX, YY)
      Next
    End If
    ' Releases the four fonts and the centring format created at the start of the handler.
    fuente.Dispose()
    fuenteTexto.Dispose()
    fuenteBold.Dispose()
    fuenteBoldTexto.Dispose()
    sf.Dispose()
  End Sub

End Class
