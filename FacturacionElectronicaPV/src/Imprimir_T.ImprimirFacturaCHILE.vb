' Draws one page of an electronic invoice receipt from a PrintPage event, top to bottom, using one
' running vertical cursor (PosYAux) and a line step (ClrFontAux) derived from the configured
' detail font size. The header comes from a store row, an optional sale row and a document-type
' label. Item lines, totals, payments, a tax table, footers or a delivery slip, a data-protection
' text and a QR code follow in that order. The method relies on class state such as BD, NumAbono,
' TipoFactura, CantCaracterxLinea, ImporteEntregado and the logo fields. Each section only adds to
' PosYAux, so reordering sections changes where everything below them lands.
Imports System.ServiceModel
Imports System.Drawing.Printing
Imports System.Management
Imports System.Text


Imports ThoughtWorks.QRCode
Imports ThoughtWorks.QRCode.Codec
Imports Newtonsoft.Json


Partial Public Class Imprimir_T

    ''' <summary>
    ''' Event handler for one printed page. It never assigns e.HasMorePages, which defaults to
    ''' False, so all output goes on this single page even if the cursor runs past its bottom. Text
    ''' is drawn either centred, with a centre X plus StringFormatAux, or left-aligned at X = 0.
    ''' Most sections add their line step to PosYAux before drawing, and a section that prints
    ''' nothing adds no space.
    ''' </summary>
    Private Sub ImprimirFacturaCHILE(sender As Object, e As PrintPageEventArgs)
        Dim TituloDocumento As String = "FACTURA ELECTRÓNICA"
        Dim SubtituloDocumento As String = "DOCUMENTO TRIBUTARIO ELECTRÓNICO"
        Dim TextoNumeroFactura As String = "Folio N° "
        Dim TextoNegocio As String = "EN"
        Dim FontAux As String = ""
        Dim FolioAbono As String = ""
        Dim ImprimirDatosEnvio As Boolean = False
        Dim TextoColonia As String = ""
        Dim TextoCalle1 As String = ""
        Dim TextoCalle2 As String = ""
        Dim TextoEmail As String = ""
        Dim TextoCelular As String = ""
        Dim TextoOficina As String = ""
        Dim TextoReferencia As String = ""
        Dim NumRep As Integer = -1
        Dim NomDPTFinanciacion As String = "Cliente"

        Dim PosXAux As Single = 0
        Dim PosYAux As Single = 0
        Dim NomTipoLetraPrin As String = ""
        Dim TamFontTitulo As Single = 9.2
        Dim TamFontPrincipal As Single = 7.2

        NomTipoLetraPrin = ObtenerNomTipoLetra()
        ' The stored sizes are in tenths of a point and are divided by 10. For example, a stored
        ' 92 gives a 9.2-point title and a stored 72 gives a 7.2-point detail font.
        TamFontTitulo = Convert.ToSingle(ObtenerTamLetraTitulo())
        TamFontTitulo /= 10
        TamFontTitulo = Convert.ToSingle(TamFontTitulo)
        TamFontPrincipal = Convert.ToSingle(ObtenerTamLetraDetalle())
        TamFontPrincipal /= 10
        TamFontPrincipal = Convert.ToSingle(TamFontPrincipal)

        ' All four fonts and StringFormatAux are disposed in the Finally block at the end of the
        ' method, so they must not be kept beyond this call.
        Dim FontTitulo As New Font(NomTipoLetraPrin, TamFontTitulo)
        Dim FontAuxiliar As New Font(NomTipoLetraPrin, TamFontPrincipal)
        Dim FontTituloNegrita As New Font(NomTipoLetraPrin, TamFontTitulo, FontStyle.Bold)
        Dim FontAuxiliarNegrita As New Font(NomTipoLetraPrin, TamFontPrincipal, FontStyle.Bold)


        Dim StringFormatAux As New StringFormat
        StringFormatAux.Alignment = StringAlignment.Center
        ' The Try has no Catch. Any query or drawing error propagates to the caller, and only the
        ' disposal in Finally is guaranteed.
        Try

        ' The line step grows with the detail font size: up to 7 gives 10, over 7 up to 8 gives
        ' 12, over 8 up to 9 gives 14, and over 9 gives 15. A 7.2-point font therefore moves the
        ' cursor 12 units per line.
        Dim ClrFontAux As Integer = 10
        If TamFontPrincipal <= 7 Then
            ClrFontAux = 10
        ElseIf TamFontPrincipal > 7 And TamFontPrincipal <= 8 Then
            ClrFontAux = 12
        ElseIf TamFontPrincipal > 8 And TamFontPrincipal <= 9 Then
            ClrFontAux = 14
        ElseIf TamFontPrincipal > 9 Then
            ClrFontAux = 15
        End If
        ' CantCaracterxLinea is not declared in this method, so this reduction (1 for Consolas, 3
        ' for any other font) changes class-level state. Every later width calculation in the
        ' method uses the reduced value.
        If NomTipoLetraPrin = "Consolas" Then
            CantCaracterxLinea -= 1
        Else
            CantCaracterxLinea -= 3
        End If


        Dim CadenaAuxiliar As String = ""
        Dim StringImprimir As String = ""


        ' This reader supplies the store header here and the document-title and client-line
        ' prefixes further down. If it returns no row, the whole header section, including the
        ' logo, is skipped and PosYAux stays at 0.
        Dim DtsPrincipal As DataTableReader = BD.ConsultaBD_DataTableReader("")
        If DtsPrincipal.Read = True Then


            'inicio obtenemos la imagen para imprimir
            If IsNothing(Img_Prin) = False Then
                ' The logo dimensions are divided by 15 in place, on fields that are not local.
                ' For example, 1500 by 600 becomes 100 by 40 for drawing.
                Img_LogoAVerIni = Img_LogoAVerIni / 15
                Img_LogoAVerFin = Img_LogoAVerFin / 15

                ' Centres the scaled logo. With a printable width of 280 and a logo width of 100,
                ' X = 140 - 50 = 90. The text that follows starts 20 units below the logo's bottom
                ' edge.
                PosXAux = (e.PageSettings.PrintableArea.Width / 2) - (Img_LogoAVerIni / 2)

                e.Graphics.DrawImage(Img_Prin, PosXAux, 0, Img_LogoAVerIni, Img_LogoAVerFin)
                PosYAux = Img_LogoAVerFin + 20
            End If

            ' From here the header lines are centred: X is the middle of the printable area, and
            ' StringFormatAux centres each string on it.
            PosXAux = e.PageSettings.PrintableArea.Width / 2
            ' Each header field has DBNull mapped to empty and is passed through LimpiarTexto. It
            ' is drawn only when the result is non-empty, so missing fields leave no gap.
            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("Dep_NomLargo")) = True, "", DtsPrincipal.Item("Dep_NomLargo")))
            If Not StringImprimir = "" Then
                e.Graphics.DrawString(StringImprimir, FontTituloNegrita, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If

            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("Dep_Rut")) = True, "", DtsPrincipal.Item("Dep_Rut"))) 'RUT
            If Not StringImprimir = "" Then
                ' The first line under the name steps by the title font size plus 10 (e.g. 9.2 +
                ' 10 = 19.2) instead of the normal step, leaving room for the larger bold title
                ' text above.
                PosYAux = PosYAux + (TamFontTitulo + 10.0)
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If

            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("Dep_NomComercial")) = True, "", DtsPrincipal.Item("Dep_NomComercial")))  'EmpresaNameRazon
            If Not StringImprimir = "" Then
                PosYAux = PosYAux + ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If
            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("dep_direccion_oficina")) = True, "", DtsPrincipal.Item("dep_direccion_oficina")))  'direccion_calle
            If Not StringImprimir = "" Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If
            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("tienda_ciudad")) = True, "", DtsPrincipal.Item("tienda_ciudad"))) 'ciudad_direccion
            If Not StringImprimir = "" Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If

            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("tienda_telefono")) = True, "", DtsPrincipal.Item("tienda_telefono"))) 'Tel_direccion
            If Not StringImprimir = "" Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If

            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("Dep_Email")) = True, "", DtsPrincipal.Item("Dep_Email"))) 'mail_tienda_depfisico
            If Not StringImprimir = "" Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If


            ' Defaults to today's date as day-month-year. It is replaced by the sale's own date
            ' when a sale row is found below.
            Dim FechaFactura As String = Date.Now().ToString("dd-MM-yyyy")
            Dim ImprimirDatosCliente As Boolean = False

            ' The sale row is read only for a positive NumAbono. Otherwise every label and client
            ' or delivery field keeps the default assigned at the top of the method.
            If NumAbono > 0 Then
                Dim CadenaConsultar As String = "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & TipoFactura & "" & NumAbono

                Dim DtsVenta As DataTableReader = BD.ConsultaBD_DataTableReader(CadenaConsultar)
                If DtsVenta.Read = True Then
                    ' NumRep falls back to -1 when the column is null. It is used only for the
                    ' rider name in the delivery slip.
                    NumRep = IIf(IsDBNull(DtsVenta.Item("")) = True, -1, DtsVenta.Item(""))
                    NomDPTFinanciacion = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                    FechaFactura = Format(IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item("")), "")
                    ' A second value is appended to the date only on receipts at least 32
                    ' characters wide, where there is room for it.
                    If Not IsDBNull(DtsVenta.Item("")) And CantCaracterxLinea >= 32 Then FechaFactura = FechaFactura & "Cliente" & Format(DtsVenta.Item(""), "")
                    TituloDocumento = IIf(DtsVenta.Item("").ToString.Length > 0, DtsVenta.Item(""), "")
                    ' The two branches are exclusive. A home-delivery or table sale whose column
                    ' equals -1 (the value VB gives a True Boolean) prints the short client block.
                    ' Otherwise a positive value in the tested column selects the longer delivery
                    ' block with address fields. VB's Or evaluates both EsVentaDomicilio and
                    ' EsVentaMesa every time.
                    If (EsVentaDomicilio() Or EsVentaMesa()) And DtsVenta.Item("") = -1 Then
                        ImprimirDatosCliente = True
                        SubtituloDocumento = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoNumeroFactura = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoNegocio = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        ' FontAux receives the sale row's Dep_Rut value as text. It is printed
                        ' later as a client line and in the delivery slip.
                        FontAux = IIf(IsDBNull(DtsVenta.Item("Dep_Rut")) = True, "", DtsVenta.Item("Dep_Rut"))
                        FolioAbono = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                    ElseIf DtsVenta.Item("") > 0 Then
                        ImprimirDatosEnvio = True
                        SubtituloDocumento = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoNumeroFactura = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoNegocio = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        FontAux = IIf(IsDBNull(DtsVenta.Item("Dep_Rut")) = True, "", DtsVenta.Item("Dep_Rut"))
                        FolioAbono = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoCalle1 = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoCalle2 = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoColonia = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoEmail = IIf(IsDBNull(DtsVenta.Item("Dep_Email")) = True, "", DtsVenta.Item("Dep_Email"))
                        TextoCelular = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                        TextoOficina = IIf(IsDBNull(DtsVenta.Item("dep_direccion_oficina")) = True, "", DtsVenta.Item("dep_direccion_oficina"))
                        TextoReferencia = IIf(IsDBNull(DtsVenta.Item("")) = True, "", DtsVenta.Item(""))
                    End If
                End If
                ' The sale reader is closed whether or not a row was read.
                DtsVenta.Close()
            End If

            Dim TipoOperacionEncontrada As Boolean = False
            ' The document-type label starts from the store row and is then overridden according
            ' to the lower-cased TipoFactura. One branch further depends on
            ' Principal.EsPeruChile(BD).
            Dim TextoTipoDocumento As String = IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item(""))
            If LCase(TipoFactura) = "" Then
                TextoTipoDocumento = ""
            ElseIf LCase(TipoFactura) = "" Then
                TextoTipoDocumento = ""
            ElseIf LCase(TipoFactura) = "" Then
                If Principal.EsPeruChile(BD) Then
                    TextoTipoDocumento = ""
                Else
                    TextoTipoDocumento = ""
                End If
                TipoOperacionEncontrada = True
            End If
            ' This check runs after the chain above, so when it matches it replaces whichever
            ' label the chain picked.
            If LCase(TipoFactura) = "" Then TextoTipoDocumento = ""

            ' The lines that follow are left-aligned at X = 0.
            PosXAux = 0
            ' For a table sale the table row can change the label through a code from 1 to 4. Any
            ' other code keeps the earlier label. The table number falls back to NumAbono when
            ' null, and label plus number and the date then go on two separate lines.
            If EsVentaMesa() Then
                Dim DtsMesa As DataTableReader = BD.ConsultaBD_DataTableReader("" & NumAbono)
                If DtsMesa.Read = True Then
                    If Not IsDBNull(DtsMesa.Item("")) Then
                        Select Case DtsMesa.Item("")
                            Case 1
                                TextoTipoDocumento = ""
                            Case 2
                                TextoTipoDocumento = ""
                            Case 3
                                TextoTipoDocumento = ""
                            Case 4
                                TextoTipoDocumento = ""
                        End Select
                    End If
                    Dim NumMesa As String = IIf(IsDBNull(DtsMesa.Item("")) = True, NumAbono, DtsMesa.Item(""))
                    StringImprimir = LimpiarTexto(TextoTipoDocumento & NumMesa)
                    ' A fixed gap of 20 separates the centred store block from the left-aligned
                    ' document lines.
                    PosYAux += 20
                    e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                    StringImprimir = LimpiarTexto("" & FechaFactura)
                    PosYAux += ClrFontAux
                    e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                Else
                    ' Without a table row, label, NumAbono and date are joined on one line. This
                    ' is the same layout used for sales that are not table sales.
                    StringImprimir = LimpiarTexto(TextoTipoDocumento & NumAbono) & "Cliente" & LimpiarTexto(FechaFactura)
                    PosYAux += 20
                    e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                End If
                DtsMesa.Close()
            Else
                StringImprimir = LimpiarTexto(TextoTipoDocumento & NumAbono) & "Cliente" & LimpiarTexto(FechaFactura)
                PosYAux += 20
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If

            PosXAux = 0
            PosYAux += ClrFontAux
            ' The store row's prefix is joined with TituloDocumento, which may have been replaced
            ' from the sale row above.
            StringImprimir = LimpiarTexto(IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & TituloDocumento)
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)

            ' The delivery block prints four lines: client, address, RUT and telephone. The
            ' client, address and telephone lines are cut to CantCaracterxLinea before cleaning;
            ' for example, a 40-character address on a 29-character receipt keeps its first 29
            ' characters. The RUT line is never cut.
            If ImprimirDatosEnvio Then
                Dim LineaCliente As String = IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & SubtituloDocumento
                If LineaCliente.Length > CantCaracterxLinea Then LineaCliente = LineaCliente.Substring(0, CantCaracterxLinea)
                StringImprimir = LimpiarTexto(LineaCliente)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)

                Dim LineaDireccion As String = IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & TextoNumeroFactura & "" & IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & TextoNegocio
                If LineaDireccion.Length > CantCaracterxLinea Then LineaDireccion = LineaDireccion.Substring(0, CantCaracterxLinea)
                StringImprimir = LimpiarTexto(LineaDireccion)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)

                Dim LineaRut As String = IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & FontAux
                StringImprimir = LimpiarTexto(LineaRut)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)

                Dim LineaTelefono As String = IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & FolioAbono
                If LineaTelefono.Length > CantCaracterxLinea Then LineaTelefono = LineaTelefono.Substring(0, CantCaracterxLinea)
                StringImprimir = LimpiarTexto(LineaTelefono)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            ElseIf ImprimirDatosCliente Then
                Dim LineaCliente As String = IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & SubtituloDocumento
                If LineaCliente.Length > CantCaracterxLinea Then LineaCliente = LineaCliente.Substring(0, CantCaracterxLinea)
                StringImprimir = LimpiarTexto(LineaCliente)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)

                Dim LineaDireccion As String = IIf(IsDBNull(DtsPrincipal.Item("")) = True, "", DtsPrincipal.Item("")) & TextoNumeroFactura
                If LineaDireccion.Length > CantCaracterxLinea Then LineaDireccion = LineaDireccion.Substring(0, CantCaracterxLinea)
                StringImprimir = LimpiarTexto(LineaDireccion)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            ' One blank step closes the header before the column titles.
            PosYAux += ClrFontAux
        End If

        ' Closed outside the If, so the reader is released even when no store row was read. The
        ' variable is reused for the detail query further down.
        DtsPrincipal.Close()
        'fin encabezado tienda

        Dim TablaCabecera As String = ""
        Dim TablaDetalle As String = ""
        Dim CampoClave As String = ""
        Dim EsAbono As Boolean = False
        Dim ColumnaAbono As String = ""
        ' TipoFactura selects the header table, detail table and key column used to build the
        ' detail, totals and tax queries. Only the first branch marks the document as EsAbono and
        ' sets ColumnaAbono. If no branch matches, these names stay empty.
        If TipoFactura = "" Then
            TablaCabecera = ""
            TablaDetalle = ""
            CampoClave = ""
            EsAbono = True
            ColumnaAbono = ""
        ElseIf TipoFactura = "" Then
            TablaCabecera = ""
            TablaDetalle = ""
            CampoClave = ""
        ElseIf TipoFactura = "" Then
            TablaCabecera = ""
            TablaDetalle = ""
            CampoClave = ""
        End If

        StringImprimir = ""
        Dim ImprimirLogo As Boolean = False
        Dim ImprimirDesglose As Boolean = False
        Dim TextoImpuesto As String = ""
        Dim TextoTotal As String = ""
        Dim TextoEfectivo As String = ""
        Dim TextoCambio As String = ""
        Dim ImprimirTotalLetras As Boolean = False
        Dim ImprimirDetalleImpuestos As Boolean = False
        Dim TextoBaseImponible As String = ""
        Dim TextoSubtotal As String = ""
        Dim TextoAtendio As String = ""
        Dim TextoPie1 As String = ""
        Dim TextoPie2 As String = ""
        Dim TextoMensajeFinal As String = ""
        Dim LineasFinales As Integer = 0
        Dim MostrarCodigoProducto As Boolean = False
        Dim DetalleEnVariasLineas As Boolean = False
        Dim PagoCupones As Double = 0
        Dim PagoAnticipos As Double = 0
        Dim PagoCreditos As Double = 0
        ' MostrarColumnaExtra is class-level and is reset on every page, so a value left by an
        ' earlier print cannot carry over. It is turned on below only when the configuration flag
        ' is -1 and the receipt is at least 32 characters wide.
        MostrarColumnaExtra = False
        Dim NumColumnas As Integer = 2

        ' The configuration row supplies the section switches, labels, footer texts and trailing
        ' line count. If it has no row, every switch stays False, LineasFinales stays 0, and no
        ' column titles or separator are printed.
        Dim DtsConfig As DataTableReader = BD.ConsultaBD_DataTableReader("")
        If DtsConfig.Read = True Then
            ImprimirLogo = DtsConfig.Item("")
            ImprimirDesglose = DtsConfig.Item("")
            TextoImpuesto = DtsConfig.Item("")
            TextoTotal = DtsConfig.Item("")
            TextoEfectivo = DtsConfig.Item("")
            TextoCambio = DtsConfig.Item("")
            ImprimirTotalLetras = DtsConfig.Item("")
            If DtsConfig.Item("") = -1 And CantCaracterxLinea >= 32 Then MostrarColumnaExtra = True
            ImprimirDetalleImpuestos = DtsConfig.Item("")
            TextoBaseImponible = DtsConfig.Item("")
            TextoSubtotal = DtsConfig.Item("")
            TextoAtendio = DtsConfig.Item("")
            TextoPie2 = DtsConfig.Item("")
            TextoPie1 = DtsConfig.Item("")
            TextoMensajeFinal = DtsConfig.Item("")
            LineasFinales = DtsConfig.Item("")
            MostrarCodigoProducto = DtsConfig.Item("")
            DetalleEnVariasLineas = DtsConfig.Item("")

            ' The column-title line is built with the same formatter as the item lines, so the
            ' titles line up with the columns of each item, and it is drawn in bold above a
            ' separator.
            StringImprimir = FormatearLineaDetalle(DetalleEnVariasLineas, CantCaracterxLinea, DtsConfig.Item(""), "Cliente" & DtsConfig.Item(""), DtsConfig.Item(""), DtsConfig.Item(""), MostrarColumnaExtra)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliarNegrita, Brushes.Black, PosXAux, PosYAux)
            PosYAux += ClrFontAux
            StringImprimir = LineaSeparadora(CantCaracterxLinea)
            e.Graphics.DrawString(StringImprimir, FontAuxiliarNegrita, Brushes.Black, PosXAux, PosYAux)
        End If
        DtsConfig.Close()

        Dim TotalSinImpuesto As String = ""
        Dim TotalImpuesto As String = ""
        Dim TotalDescuento As String = ""
        Dim TotalFactura As String = ""
        Dim NomAtendio As String = ""
        Dim LineaImpuesto As String = ""
        Dim TotalSinDescuento As Double = 0
        Dim CantCupones As Integer = 0

        ' With a real document number, the items, totals and payments are read from the database.
        ' With -1 or less a single placeholder line is printed and all totals stay empty strings,
        ' which also suppresses the discount line.
        If NumAbono > -1 Then
            ' The attendant name and the coupon, advance and credit payments are read before the
            ' items. They feed the footer and the remaining-amount calculation after the total.
            NomAtendio = ObtenerNombreAtendio(NumAbono, TipoFactura)
            PagoCupones = ObtenerPagoCupones(TipoFactura, NumAbono, CantCupones)
            PagoAnticipos = ObtenerPagoAnticipos(TipoFactura, NumAbono)
            PagoCreditos = ObtenerPagoCreditos(TipoFactura, NumAbono)

            ' The detail query is built from the table and key names chosen above plus NumAbono.
            ' When CadenaConfiguracion contains any of four markers, a different form is used, and
            ' credit documents (EsAbono) get their own variant that includes ColumnaAbono.
            Dim ConsultaDetalle As String = "" & TablaDetalle & "" & ColumnaAbono & "" & TablaDetalle & "" & TablaCabecera & "" & TablaDetalle & "" & CampoClave & "" & TablaCabecera & "" & CampoClave & "" & NumAbono
            If CadenaConfiguracion.Contains("") Or CadenaConfiguracion.Contains("") Or CadenaConfiguracion.Contains("") Or CadenaConfiguracion.Contains("") Then
                ConsultaDetalle = "" & TablaDetalle & "" & TablaDetalle & "" & TablaCabecera & "" & TablaDetalle & "" & CampoClave & "" & TablaCabecera & "" & CampoClave & "" & NumAbono
                If EsAbono Then ConsultaDetalle = "" & TablaDetalle & "" & ColumnaAbono & "" & TablaDetalle & "" & TablaCabecera & "" & TablaDetalle & "" & CampoClave & "" & TablaCabecera & "" & CampoClave & "" & NumAbono
            End If

            DtsPrincipal = BD.ConsultaBD_DataTableReader(ConsultaDetalle)
            While DtsPrincipal.Read = True
                Dim PrecioTotal As Double = DtsPrincipal.Item("")
                Dim PrecioUnitario As Double = DtsPrincipal.Item("")
                Dim Descripcion As String = DtsPrincipal.Item("")
                Dim Cantidad As Double = DtsPrincipal.Item("")
                ' Accumulates the amount before discount as unit price times quantity. For
                ' example, 2 x 1,500 plus 1 x 990 gives 3,990, which is printed only if the
                ' document has a discount.
                TotalSinDescuento += PrecioUnitario * Cantidad

                If MostrarCodigoProducto Then
                    Dim CodigoProducto As String = ObtenerCodigoProducto(DtsPrincipal.Item(""), DtsPrincipal.Item(""))
                    ' When product codes are enabled, a non-empty code plus a separator is put in
                    ' front of the description.
                    Descripcion = IIf(CodigoProducto.Length > 0, CodigoProducto & "", "") & Descripcion
                End If

                ' The extra description is added only for documents that are not credits, under
                ' the same configuration markers as the query, in multi-line mode, when a column
                ' matches and both lookup keys are non-null.
                If Not EsAbono Then
                    If CadenaConfiguracion.Contains("") Or CadenaConfiguracion.Contains("") Or CadenaConfiguracion.Contains("") Or CadenaConfiguracion.Contains("") Then
                        If DetalleEnVariasLineas Then
                            If DtsPrincipal.Item("") = "" Then
                                If Not IsDBNull(DtsPrincipal.Item("")) And Not IsDBNull(DtsPrincipal.Item("")) Then Descripcion = Descripcion & "Cliente" & Principal.ObtenerDescripcionAdicional(BD, DtsPrincipal.Item(""), DtsPrincipal.Item(""))
                            End If
                        End If
                    End If
                End If

                ' Unit and line prices are formatted to NumDecimales before being placed into
                ' columns sized to CantCaracterxLinea.
                StringImprimir = FormatearLineaDetalle(DetalleEnVariasLineas, CantCaracterxLinea, DtsPrincipal.Item(""), Descripcion, FormatNumber(PrecioUnitario, NumDecimales), FormatNumber(PrecioTotal, NumDecimales), MostrarColumnaExtra)
                ' Multi-line output is split on carriage returns and drawn piece by piece at X =
                ' 0. A piece that contains the marker moves the cursor down one step first; other
                ' pieces are drawn at the current height after a Replace on the text.
                If DetalleEnVariasLineas Then
                    If StringImprimir.Contains("") Then
                        Dim LineasDetalle() As String = StringImprimir.Split(ControlChars.Cr)
                        PosXAux = 0
                        PosYAux += ClrFontAux
                        For Each LineaDetalle As String In LineasDetalle
                            If LineaDetalle.Contains("") Then PosYAux += ClrFontAux
                            e.Graphics.DrawString(Replace(LineaDetalle, "", ""), FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                        Next
                    Else
                        PosXAux = 0
                        PosYAux += ClrFontAux
                        e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                    End If
                Else
                    PosXAux = 0
                    PosYAux += ClrFontAux
                    e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                End If
            End While

            ' TotalFactura comes from one column, and the net amount is the difference of two
            ' columns. Both are formatted to NumDecimales.
            Dim DtsTotales As DataTableReader = BD.ConsultaBD_DataTableReader("" & TablaCabecera & "" & NumAbono)
            If DtsTotales.Read = True Then
                TotalFactura = FormatNumber(DtsTotales.Item(""), NumDecimales)
                TotalSinImpuesto = FormatNumber(DtsTotales.Item("") - DtsTotales.Item(""), NumDecimales)
                ' For one header table the credit type decides the signs. One type recomputes the
                ' net only when a column is negative. Any other type computes the net as a sum and
                ' negates both figures, so a total of 11,900 prints as -11,900.
                If LCase(TablaCabecera) = "" Then
                    Dim TipoAbono As String = IIf(IsDBNull(DtsTotales.Item("")) = True, "", DtsTotales.Item(""))
                    If TipoAbono = "" Then
                        If DtsTotales.Item("") < 0 Then TotalSinImpuesto = FormatNumber(DtsTotales.Item("") - DtsTotales.Item(""), NumDecimales)
                    Else
                        TotalSinImpuesto = FormatNumber(DtsTotales.Item("") + DtsTotales.Item(""), NumDecimales)
                        ' CDbl parses the string formatted just above, using the current culture,
                        ' before negating it.
                        TotalFactura = FormatNumber(-CDbl(TotalFactura), NumDecimales)
                        TotalSinImpuesto = FormatNumber(-CDbl(TotalSinImpuesto), NumDecimales)
                    End If
                End If
                TotalImpuesto = FormatNumber(DtsTotales.Item(""), NumDecimales)
                ' The discount is set only when it is non-zero. Otherwise TotalDescuento stays
                ' empty and the discount lines below are skipped.
                If DtsTotales.Item("") <> 0 Then TotalDescuento = FormatNumber(DtsTotales.Item(""), NumDecimales)
            End If
            DtsTotales.Close()
        Else
            Dim TextoSinDetalle As String = ""
            If MostrarCodigoProducto Then TextoSinDetalle = ""
            ' The placeholder row is built by FormatearLineaSinDetalle with the same width and
            ' column settings as real items, so it lines up with the column titles.
            StringImprimir = FormatearLineaSinDetalle(DetalleEnVariasLineas, CantCaracterxLinea, "", TextoSinDetalle, "", "", MostrarColumnaExtra) & ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            PosYAux += ClrFontAux
        End If

        StringImprimir = LineaSeparadora(CantCaracterxLinea)
        PosYAux += ClrFontAux
        e.Graphics.DrawString(StringImprimir, FontAuxiliarNegrita, Brushes.Black, PosXAux, PosYAux)

        ' Subtotal and tax lines appear only when the configuration asks for the breakdown. Each
        ' is right-aligned to CantCaracterxLinea.
        If ImprimirDesglose Then
            CadenaAuxiliar = ArmarLineaTotal(TotalSinImpuesto, TextoSubtotal)
            StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            CadenaAuxiliar = ArmarLineaTotal(TotalImpuesto, TextoImpuesto)
            StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        End If

        ' Prints the pre-discount sum accumulated over the item lines, then the discount amount.
        If TotalDescuento.Length > 0 Then
            PosXAux = 0
            CadenaAuxiliar = ArmarLineaTotal(FormatNumber(TotalSinDescuento, NumDecimales), "")
            StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            PosXAux = 0
            CadenaAuxiliar = ArmarLineaTotal(TotalDescuento, "")
            StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        End If

        ' The total is always printed, in bold, even when it is empty because no detail was read.
        CadenaAuxiliar = ArmarLineaTotal(TotalFactura, TextoTotal)
        StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
        PosYAux += ClrFontAux
        e.Graphics.DrawString(StringImprimir, FontAuxiliarNegrita, Brushes.Black, PosXAux, PosYAux)

        ' The amount handed over is printed only when it is non-empty and differs from the
        ' compared literal.
        If ImporteEntregado.Length > 0 Then
            If ImporteEntregado <> "" Then
                CadenaAuxiliar = ArmarLineaTotal(ImporteEntregado, TextoEfectivo)
                StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
        End If

        ' ImprimirCambio starts True and is cleared only when a shortfall line is printed. This
        ' keeps "missing" and "change" from both appearing.
        Dim ImprimirCambio As Boolean = True
        If ImporteEntregado.Length > 0 Then
            If Not EsAbono Then
                ' The amount handed over and TotalFactura are strings converted implicitly to
                ' Double. Pendiente is the total less advances, coupons and credits. For example,
                ' a total of 10,000 with a 2,000 advance and 5,000 handed over leaves 8,000
                ' pending, so 3,000 is printed as missing.
                Dim Entregado As Double = ImporteEntregado
                Dim Pendiente As Double = TotalFactura - PagoAnticipos - PagoCupones - PagoCreditos
                If Entregado < Pendiente Then
                    Dim Faltante As Double = Pendiente - Entregado
                    ' Assigning the formatted string back to a Double rounds the shortfall to
                    ' NumDecimales.
                    Faltante = FormatNumber(Faltante, NumDecimales)
                    CadenaAuxiliar = ArmarLineaTotal(Faltante, "")
                    StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
                    PosYAux += ClrFontAux
                    e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                    ImprimirCambio = False
                End If
            End If
        End If

        ' The coupon line appears only when coupons paid something and CantCupones is 0.
        If PagoCupones > 0 And CantCupones = 0 Then
            CadenaAuxiliar = ArmarLineaTotal(FormatNumber(PagoCupones, NumDecimales), "")
            StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        End If
        If PagoAnticipos > 0 Then
            CadenaAuxiliar = ArmarLineaTotal(FormatNumber(PagoAnticipos, NumDecimales), "")
            StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        End If
        If PagoCreditos > 0 Then
            CadenaAuxiliar = ArmarLineaTotal(FormatNumber(PagoCreditos, NumDecimales), "")
            StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        End If

        ' The change line is printed only when no shortfall was printed and ImporteCambio is not
        ' the compared literal.
        If ImprimirCambio Then
            If ImporteCambio <> "" Then
                CadenaAuxiliar = ArmarLineaTotal(ImporteCambio, TextoCambio)
                StringImprimir = AlinearDerecha(CadenaAuxiliar, CantCaracterxLinea)
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
        End If

        ' The total is reformatted, adjusted by two Replace calls, spelled out by EnLetras with
        ' NomMoneda, wrapped to the receipt width and left-aligned.
        If ImprimirTotalLetras And TotalFactura.Length > 0 Then
            Dim TotalLetras As String = FormatNumber(TotalFactura, NumDecimales)
            TotalLetras = Replace(TotalLetras, "", "")
            TotalLetras = Replace(TotalLetras, "", "")
            CadenaAuxiliar = EnLetras(TotalLetras, NomMoneda)
            CadenaAuxiliar = AjustarTexto(CantCaracterxLinea, CadenaAuxiliar)
            StringImprimir = AlinearTexto(CadenaAuxiliar, CantCaracterxLinea, False, HorizontalAlignment.Left)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        End If
        ' One blank step always separates the totals from whatever follows.
        PosYAux += ClrFontAux

        ' The tax table has a title row and a separator. It then prints either one placeholder row
        ' when NumAbono is -1, or one row per tax read from the detail and header tables.
        If ImprimirDetalleImpuestos Then
            StringImprimir = FormatearLineaImpuesto(CantCaracterxLinea, TextoBaseImponible, TextoSubtotal, TextoImpuesto) & ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = LineaSeparadora(CantCaracterxLinea) & ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            If NumAbono = -1 Then
                LineaImpuesto = FormatearLineaImpuesto(CantCaracterxLinea, "", "", "") & ""
                PosYAux += ClrFontAux
                e.Graphics.DrawString(LineaImpuesto, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            Else
                Dim ConsultaImpuestos As String = "" & TablaDetalle & "" & TablaDetalle & "" & ColumnaAbono & "" & TablaDetalle & "" & TablaCabecera & "" & TablaDetalle & "" & CampoClave & "" & TablaCabecera & "" & TablaDetalle & "" & CampoClave & "" & NumAbono & "" & ColumnaAbono & ""
                Dim DtsImpuestos As DataTableReader = BD.ConsultaBD_DataTableReader(ConsultaImpuestos)
                While DtsImpuestos.Read = True
                    Dim ImporteImpuesto As Double = DtsImpuestos.Item("")
                    Dim BaseImpuesto As Double
                    ' When one column is 0, that row's base is taken directly from another column.
                    ' Otherwise it is an amount minus the tax, so 1,190 with 190 of tax gives a
                    ' base of 1,000.
                    If DtsImpuestos.Item("") = 0 Then
                        BaseImpuesto = DtsImpuestos.Item("")
                    Else
                        BaseImpuesto = DtsImpuestos.Item("") - ImporteImpuesto
                    End If
                    ' Credit signs again depend on the credit type. One type negates the tax only
                    ' when the compared amount is negative; for example, -1,190 with tax 190 gives
                    ' tax -190 and base -1,000. Any other type always negates the base and ends
                    ' with a negative tax, giving -1,000 and -190 for the same figures.
                    If LCase(TablaCabecera) = "" Then
                        Dim TipoAbonoImpuesto As String = IIf(IsDBNull(DtsImpuestos.Item("")) = True, "", DtsImpuestos.Item(""))
                        If TipoAbonoImpuesto = "" Then
                            If DtsImpuestos.Item("") < 0 Then
                                ImporteImpuesto = -Math.Abs(ImporteImpuesto)
                                If DtsImpuestos.Item("") = 0 Then
                                    BaseImpuesto = DtsImpuestos.Item("")
                                Else
                                    BaseImpuesto = DtsImpuestos.Item("") - ImporteImpuesto
                                End If
                            End If
                        Else
                            ImporteImpuesto = Math.Abs(ImporteImpuesto)
                            If DtsImpuestos.Item("") = 0 Then
                                BaseImpuesto = -DtsImpuestos.Item("")
                            Else
                                BaseImpuesto = -DtsImpuestos.Item("") + ImporteImpuesto
                            End If
                            ImporteImpuesto = Math.Abs(ImporteImpuesto)
                            ImporteImpuesto = -ImporteImpuesto
                        End If
                    End If
                    ' Rounding through FormatNumber to 2 decimals and back means a base such as
                    ' 0.004 becomes 0. Rows whose base is zero after this rounding are not
                    ' printed.
                    BaseImpuesto = FormatNumber(BaseImpuesto, 2)
                    If Not BaseImpuesto = 0 Then
                        LineaImpuesto = FormatearLineaImpuesto(CantCaracterxLinea, DtsImpuestos.Item("") & "", FormatNumber(BaseImpuesto, NumDecimales), FormatNumber(ImporteImpuesto, NumDecimales)) & ""
                        PosYAux += ClrFontAux
                        e.Graphics.DrawString(LineaImpuesto, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                    End If
                End While
                DtsImpuestos.Close()
            End If
            ' A closing separator and one blank step end the tax table.
            StringImprimir = LineaSeparadora(CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            PosYAux += ClrFontAux
        End If

        ' One document type prints a fixed block of literal lines, a separator, and the short date
        ' followed by the time.
        If LCase(TipoFactura) = "" Then
            StringImprimir = ""
            StringImprimir += ""
            StringImprimir += ""
            StringImprimir += ""
            StringImprimir = StringImprimir & LineaSeparadora(CantCaracterxLinea) & ""
            Dim FechaCorta As String = Date.Now.ToShortDateString
            Dim HoraCorta As String = Format(Date.Now, "")
            ' The loop puts a 7-character literal in front of the time until it is at least as
            ' long as the width minus the date length. With a width of 29 and a 10-character date,
            ' an 8-character time grows to 15 and then 22.
            Do While HoraCorta.Length < CantCaracterxLinea - FechaCorta.Length
                HoraCorta = "Cliente" & HoraCorta
            Loop
            StringImprimir = StringImprimir & FechaCorta & HoraCorta & ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            ' DrawString prints the whole block in one call, so the cursor is moved separately:
            ' one step for each carriage-return-separated piece. Without this, the next section
            ' would overprint the block.
            For Each LineaPie As String In StringImprimir.Split(ControlChars.Cr)
                PosYAux += ClrFontAux
            Next
            StringImprimir = ""
        Else
            ' Every other document type prints a centred footer instead. For one type, the linked
            ' invoice number is printed in bold, and only when it is positive.
            PosXAux = e.PageSettings.PrintableArea.Width / 2
            If TipoFactura = "" Then
                Dim NumFacturaAbono As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(BD, NumAbono, False)
                If NumFacturaAbono > 0 Then
                    StringImprimir = LimpiarTexto("" & NumFacturaAbono)
                    PosYAux += ClrFontAux
                    e.Graphics.DrawString(StringImprimir, FontAuxiliarNegrita, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
                End If
            End If
            StringImprimir = LimpiarTexto(TextoAtendio & NomAtendio)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            StringImprimir = LimpiarTexto(TextoPie1)
            ' Both configured footer lines are skipped when they clean to empty.
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If
            StringImprimir = LimpiarTexto(TextoPie2)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If
            ' NomDPTFinanciacion starts non-empty and becomes empty only through the sale row.
            ' Non-empty selects these left-aligned observations; empty selects the delivery slip
            ' below.
            If NomDPTFinanciacion <> "" Then
                Dim Observaciones As String = Principal.ObtenerobservacionesServDomi(BD, NumAbono)
                If Observaciones.Length > 0 Then
                    Observaciones = AjustarTexto(CantCaracterxLinea, "" & Observaciones)
                    StringImprimir = LimpiarTexto(Observaciones)
                    PosXAux = 0
                    PosYAux += ClrFontAux
                    e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
                    ' The observations are wrapped before drawing, and the cursor moves one step
                    ' per carriage-return-separated line so the next text starts below them.
                    Dim LineasObservaciones() As String = Observaciones.Split(ControlChars.Cr)
                    For Each LineaObservacion As String In LineasObservaciones
                        PosYAux += ClrFontAux
                    Next
                End If
            End If
            PosXAux = e.PageSettings.PrintableArea.Width / 2
            ' The final message is centred and wrapped. The lines are counted from the wrapped
            ' text before LimpiarTexto is applied.
            CadenaAuxiliar = AjustarTexto(CantCaracterxLinea, TextoMensajeFinal)
            StringImprimir = LimpiarTexto(CadenaAuxiliar)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
                Dim LineasMensaje() As String = CadenaAuxiliar.Split(ControlChars.Cr)
                For Each LineaMensaje As String In LineasMensaje
                    PosYAux += ClrFontAux
                Next
            End If
        End If

        ' The delivery slip is printed only when the sale row left NomDPTFinanciacion empty. Each
        ' field is joined to its label and skipped when it cleans to empty. A separator, fixed
        ' literal lines, the delivery observations, the rider name looked up by NumRep and closing
        ' lines follow.
        If NomDPTFinanciacion = "" Then
            StringImprimir = LimpiarTexto("")
            PosXAux = e.PageSettings.PrintableArea.Width / 2
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
            End If
            PosXAux = 0
            StringImprimir = LimpiarTexto("" & SubtituloDocumento)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LimpiarTexto("" & TextoNegocio)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LimpiarTexto("" & TextoReferencia)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LimpiarTexto("" & FontAux)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            ' Both street lines and the district are joined into one line, so the address prints
            ' only once.
            StringImprimir = LimpiarTexto("" & TextoCalle1 & "" & TextoColonia & "" & TextoCalle2)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LimpiarTexto("" & FolioAbono)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LimpiarTexto("" & TextoOficina)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LimpiarTexto("" & TextoCelular)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LimpiarTexto("" & TextoEmail)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = LineaSeparadora(CantCaracterxLinea)
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            ' These observations are wrapped to the receipt width but drawn without LimpiarTexto,
            ' and the cursor moves a single step after them.
            Dim ObservacionesEntrega As String = Principal.ObtenerobservacionesServDomi(BD, NumAbono)
            If ObservacionesEntrega.Length > 0 Then
                ObservacionesEntrega = AjustarTexto(CantCaracterxLinea, ObservacionesEntrega)
                StringImprimir = ObservacionesEntrega
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = LimpiarTexto("" & Principal.ObtenerNomRepartidor(BD, NumRep))
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            End If
            StringImprimir = ""
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = "Cliente"
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            StringImprimir = "Cliente"
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        End If

        ' The data-protection text is printed only when enabled. It is wrapped, centred, and the
        ' cursor moves one step per wrapped line.
        If MostarTextoProteccionDatos() Then
            Dim TextoProteccion As String = ObtenerTextoProteccionDatos()
            CadenaAuxiliar = AjustarTexto(CantCaracterxLinea, TextoProteccion)
            StringImprimir = LimpiarTexto(CadenaAuxiliar)
            If StringImprimir.Length > 0 Then
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
                Dim LineasProteccion() As String = CadenaAuxiliar.Split(ControlChars.Cr)
                For Each LineaProteccion As String In LineasProteccion
                    PosYAux += ClrFontAux
                Next
            End If
        End If

        Dim TextoPieQR As String = ""
        Dim CadenaQR As String = ""
        ' The QR row is normally looked up by NumAbono. For one document type, the key combines
        ' the original invoice number, found from NumAbono, with NumAbonoQR.
        Dim ConsultaQR As String = "" & NumAbono
        If TipoFactura.ToLower = "" Then
            Dim TipoAbonoQR As String = FuncionesModificacionFacturas.TipoAbonoxNumAbono(BD, NumAbono, False)
            Dim NumFacturaOrigen As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(BD, NumAbono, False)
            Dim NumAbonoQR As Long
            If TipoAbonoQR.ToUpper = "" Then
                NumAbonoQR = NumAbono
            Else
                NumAbonoQR = NumAbono
            End If
            ConsultaQR = "" & NumFacturaOrigen & "" & NumAbonoQR
        End If
        ' The QR row supplies a caption and the text to encode. Both fall back to empty when the
        ' row or a column is missing.
        Dim DtsQR As DataTableReader = BD.ConsultaBD_DataTableReader(ConsultaQR)
        If DtsQR.Read = True Then
            TextoPieQR = IIf(IsDBNull(DtsQR.Item("")) = True, "", DtsQR.Item(""))
            CadenaQR = IIf(IsDBNull(DtsQR.Item("")) = True, "", DtsQR.Item(""))
        End If
        DtsQR.Close()

        ' The caption is centred above the code and is skipped when empty.
        If TextoPieQR.Length > 0 Then
            StringImprimir = TextoPieQR
            PosXAux = e.PageSettings.PrintableArea.Width / 2
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux, StringFormatAux)
        End If

        ' AltoQR defaults to 30 and takes the real image height only after the image has been
        ' encoded.
        Dim AltoQR As Single = 30
        Dim TextoQR As String = CadenaQR
        If TextoQR.Length > 0 Then
            ' White background and black modules are built as ARGB integers and converted back to
            ' colours for the encoder.
            Dim ColorFondo As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb
            Dim ColorQR As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb
            Dim CodificadorQR As New QRCodeEncoder
            ' Encodes the text as UTF-8 bytes at 3 pixels per module with error-correction level
            ' M.
            CodificadorQR.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
            CodificadorQR.QRCodeScale = Integer.Parse(3)
            CodificadorQR.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M
            CodificadorQR.QRCodeVersion = 0
            CodificadorQR.QRCodeBackgroundColor = Color.FromArgb(ColorFondo)
            CodificadorQR.QRCodeForegroundColor = Color.FromArgb(ColorQR)
            ' Any error while encoding or drawing is swallowed, so the receipt finishes without
            ' the code. If encoding fails, the cursor is not advanced.
            Try
                ' Using releases the generated bitmap once it has been drawn.
                Using ImagenQR As Image = CodificadorQR.Encode(TextoQR, System.Text.Encoding.UTF8)
                AltoQR = ImagenQR.Height
                PosXAux = e.PageSettings.PrintableArea.Width / 2
                PosYAux += 30
                ' The code is drawn at a fixed x of 60. The space after it is at least 90, or the
                ' image height when taller, plus one line step.
                e.Graphics.DrawImage(ImagenQR, 60, PosYAux, ImagenQR.Width, ImagenQR.Height)
                PosYAux += Math.Max(90, AltoQR)
                PosYAux += ClrFontAux
                End Using
            Catch ex As Exception
            End Try
        End If

        ' Adds the configured number of trailing lines. A count of 0 or less adds nothing. On the
        ' last pass the text is not reassigned, so it draws whatever StringImprimir holds at that
        ' point.
        Dim CantLineasFinales As Integer = LineasFinales
        For i As Integer = 1 To CantLineasFinales
            If i <> CantLineasFinales Then
                StringImprimir = ""
            End If
            PosYAux += ClrFontAux
            e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
        Next

        ' When FirmaCliente is non-empty, eight signature lines are added, and the eighth uses a
        ' different literal from the first seven.
        If FirmaCliente.Length > 0 Then
            For j As Integer = 1 To 8
                If j = 8 Then
                    StringImprimir = ""
                Else
                    StringImprimir = ""
                End If
                PosYAux += ClrFontAux
                e.Graphics.DrawString(StringImprimir, FontAuxiliar, Brushes.Black, PosXAux, PosYAux)
            Next
        End If
        Finally
            ' Disposes the fonts and the StringFormat created at the start. This runs even when an
            ' error inside the Try is propagating to the caller.
            FontTitulo.Dispose()
            FontAuxiliar.Dispose()
            FontTituloNegrita.Dispose()
            FontAuxiliarNegrita.Dispose()
            StringFormatAux.Dispose()
        End Try
    End Sub


End Class
