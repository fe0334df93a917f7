' Builds the data sets for printing a credit note (abono): one list of detail rows per VAT line
' and one sub-list of totals grouped by VAT rate, both as DatosListados. The detail query runs
' first and accumulates running totals. The header query then copies those totals, the header
' fields and the logo paths into every detail row. A grouped query fills the sub-list, and
' translated labels are added to the detail rows. When VeriFactu is active, a QR image is
' generated from a stored value. The two lists end up in listaResultado and listaSubInforme, and
' TieneIRPF is raised when an IRPF value was found.
Imports System.IO
Imports System.Data.Common
Imports ThoughtWorks.QRCode.Codec
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports Newtonsoft.Json.Linq

Partial Public Class GenerarListadoVF

    Sub CrearListadoAbono()
        Dim SeHaAnadidoTextoIRPF As Boolean = False
        Dim listaDataSources As New List(Of DatosListados)
        Dim TextoCabeceraIRPF As String = ""
        Dim ValorIRPFFactura As Double = 0
        Dim ImporteTotalPositivo As Double = 0
        Dim TotalCambio As Double = 0
        Dim TotalBaseImponible As Double = 0
        Dim fechaActual As DateTime = DateTime.Now

        Dim TextoCabeceraFactura As String = "Factura"
        Dim fechaGeneracion As String = ""
        Dim CampoNumEfecto As Long = -1
        Dim nombreCampoFamilia As String = "Familia"
        Dim nombreTablaPrincipal As String = "VentasCabeceraTickets"
        Dim nombreTablaResultadoComposicion As String = "Familias"
        ' For ticket credit notes the detail rows come from the "Composición" table and the header
        ' from VentasCabeceraOperaciones. Otherwise they come from "Familia" and
        ' VentasCabeceraTickets.
        If esAbonoTicket Then
            nombreCampoFamilia = "Composición"
            nombreTablaPrincipal = "VentasCabeceraOperaciones"
        End If
        ' Any value other than "Venta" is treated as a return, and the sign of most amounts is
        ' flipped in every later branch.
        Dim tipoVentasTickets As String = ObtenerTipoVentaTickets(nombreTablaPrincipal, NumeroAbonoImprimir)

        ' TotalesPorIvas decides four things below: whether the pending amount is added to each
        ' row total, subtracted from the running totals, used for the total label, and whether the
        ' sub-list uses SUM or MAX.
        TotalesPorIvas = ObtenerTotalesPorIvas(nombreTablaPrincipal, NumeroAbonoImprimir)
        ' Detail rows are matched on IdTipoAbono, while the grouped query further down matches the
        ' same number against Numero.
        Dim consulta As String = "SELECT " & nombreCampoFamilia & ".NumFactura, " & nombreCampoFamilia & ".PorcentajeIVA, " & nombreCampoFamilia & ".BaseImponibleSinIva, " & nombreCampoFamilia & ".BaseImponibleTotal, " & nombreCampoFamilia & ".BaseImponible, " & nombreCampoFamilia & ".IVA, " & nombreCampoFamilia & ".ImporteTotalEfectivo, " & nombreCampoFamilia & ".ImportePendiente, " & nombreCampoFamilia & ".IdTipoAbono FROM " & nombreCampoFamilia & " WHERE IdTipoAbono =" & NumeroAbonoImprimir
        Dim consultaReader As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(consulta)

        While consultaReader.Read
            Dim filaFactura As New DatosListados
            filaFactura.Numerico1 = NumeroAbonoImprimir
            filaFactura.Texto18 = consultaReader.Item("NumFactura")
            filaFactura.Texto19 = consultaReader.Item("PorcentajeIVA")
            If SeHaAnadidoTextoIRPF = False Then
                If consultaReader.Item("PorcentajeIVA").ToString.Contains("E") = True Then
                    SeHaAnadidoTextoIRPF = True
                End If
            End If
            If tipoVentasTickets = "Venta" Then
                filaFactura.Numerico2 = consultaReader.Item("BaseImponibleSinIva")
                filaFactura.Numerico3 = consultaReader.Item("BaseImponibleTotal")
                filaFactura.Numerico4 = consultaReader.Item("BaseImponible")
                filaFactura.Numerico5 = consultaReader.Item("IVA")
                filaFactura.Numerico6 = consultaReader.Item("ImporteTotalEfectivo")
                ' Without per-VAT totals, the row total also includes the pending amount. For
                ' example, 80 cash plus 20 pending gives 100.
                If Not TotalesPorIvas Then
                    filaFactura.Numerico6 = consultaReader.Item("ImporteTotalEfectivo") + consultaReader.Item("ImportePendiente")
                End If
            Else 'devolución
                filaFactura.Numerico2 = consultaReader.Item("BaseImponibleSinIva")
                ' In returns only the base totals and the row total are negated;
                ' BaseImponibleSinIva and IVA keep their stored sign.
                filaFactura.Numerico3 = -consultaReader.Item("BaseImponibleTotal")
                filaFactura.Numerico4 = -consultaReader.Item("BaseImponible")
                filaFactura.Numerico5 = consultaReader.Item("IVA")
                filaFactura.Numerico6 = -consultaReader.Item("ImporteTotalEfectivo")
                If Not TotalesPorIvas Then
                    filaFactura.Numerico6 = -(consultaReader.Item("ImporteTotalEfectivo") + consultaReader.Item("ImportePendiente"))
                End If
            End If
            ' These totals accumulate raw stored values with no sign change. The sign is applied
            ' once, when they are copied into the rows.
            ImporteTotalPositivo += consultaReader.Item("ImporteTotalEfectivo")
            ' TotalCambio adds cash and taxable base for each row. For example, rows with cash 50
            ' and 30 and bases 10 and 5 give TotalCambio 95, ImporteTotalPositivo 80 and
            ' TotalBaseImponible 15.
            TotalCambio += consultaReader.Item("ImporteTotalEfectivo") + consultaReader.Item("BaseImponible")
            TotalBaseImponible += consultaReader.Item("BaseImponible")
            listaDataSources.Add(filaFactura)
        End While
        consultaReader.Close()
        ' Default footer image. It is replaced only when LogoPiePaginaVertical names a file that
        ' exists under the Img folder.
        Dim ruta As String = Application.StartupPath & "\img\equivale_blanco.png"
        If IsDBNull(LogoPiePaginaVertical) Or LogoPiePaginaVertical.Length > 0 Then
            If System.IO.File.Exists(Application.StartupPath & "\Img\" & LogoPiePaginaVertical) Then
                ruta = Application.StartupPath & "\Img\" & LogoPiePaginaVertical
            End If
        End If
        ' The header row is read by Numero. Only the first returned row is used.
        Dim consulta2 As String = "SELECT " & nombreTablaPrincipal & ".NetoOperacion, " & nombreTablaPrincipal & ".Porcentaje, ImportePendiente, " & nombreTablaPrincipal & ".NumEfecto, " & nombreTablaPrincipal & ".ImporteTicketEuros, " & nombreTablaPrincipal & ".FechaVenta, " & nombreTablaPrincipal & ".Observaciones, " & nombreTablaPrincipal & ".NombreCajero, " & nombreTablaPrincipal & ".CodigoCajero, " & nombreTablaPrincipal & ".Terminal, " & nombreTablaPrincipal & ".IdTicket, " & nombreTablaPrincipal & ".IdPeriodoLiquidacion, " & nombreTablaPrincipal & ".IdDispositivo, NumeroReferencia1, BorradoLogico FROM " & nombreTablaPrincipal & " WHERE Numero=" & NumeroAbonoImprimir
        Dim consultaReader2 As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(consulta2)

        If consultaReader2.Read Then

            If Not IsDBNull(consultaReader2.Item("NetoOperacion")) Then
                ' A nonzero net amount selects the "IRPF sobre neto" header. A nonzero percentage,
                ' checked afterwards, overrides it when both are set.
                If consultaReader2.Item("NetoOperacion") <> 0 Then
                    TextoCabeceraIRPF = "IRPF sobre neto"
                    ValorIRPFFactura = consultaReader2.Item("NetoOperacion")
                End If
            End If
            If Not IsDBNull(consultaReader2.Item("Porcentaje")) Then
                If consultaReader2.Item("Porcentaje") <> 0 Then
                    TextoCabeceraIRPF = "IRPF porcentaje"
                    ValorIRPFFactura = consultaReader2.Item("Porcentaje")
                End If
            End If
            If TotalesPorIvas Then
                ' With per-VAT totals, the header's pending amount is taken off both running
                ' totals. Continuing the example with 20 pending, they become 75 and 60.
                TotalCambio -= consultaReader2.Item("ImportePendiente")
                ImporteTotalPositivo -= consultaReader2.Item("ImportePendiente")
            End If
            ' A null NumEfecto becomes -1, which then shows up as "IRPF -1" in Texto16.
            CampoNumEfecto = IIf(IsDBNull(consultaReader2.Item("NumEfecto")), -1, consultaReader2.Item("NumEfecto"))
            ' The header values and totals are copied into every detail row. If the header query
            ' returns nothing, the rows keep none of these fields, fechaGeneracion stays empty and
            ' the title stays "Factura".
            For Each fila In listaDataSources
                fila.Texto31 = IIf(TotalesPorIvas, "Neto a pagar", "Total")
                fila.Numerico30 = BArsNumRedondeo
                If tipoVentasTickets = "Venta" Then
                    fila.Numerico7 = TotalCambio
                    fila.Numerico8 = TotalBaseImponible
                    fila.Numerico9 = ImporteTotalPositivo
                    fila.Numerico10 = consultaReader2.Item("ImportePendiente")
                    fila.Numerico11 = consultaReader2.Item("ImporteTicketEuros")
                    fila.Texto21 = TextoCabeceraIRPF
                    fila.Numerico20 = ValorIRPFFactura

                Else 'devolución
                    fila.Numerico7 = -TotalCambio
                    fila.Numerico8 = -TotalBaseImponible
                    fila.Numerico9 = -ImporteTotalPositivo
                    fila.Numerico10 = -consultaReader2.Item("ImportePendiente")
                    fila.Numerico11 = -consultaReader2.Item("ImporteTicketEuros")
                    fila.Texto21 = TextoCabeceraIRPF
                    ' For returns the IRPF value is negated, but the header text is the same as
                    ' for sales.
                    fila.Numerico20 = -ValorIRPFFactura
                End If
                fila.Fecha1 = consultaReader2.Item("FechaVenta")
                fila.Texto20 = CodigoDescripcionTienda
                fila.Texto8 = IIf(IsDBNull(consultaReader2.Item("Observaciones")), "", consultaReader2.Item("Observaciones"))
                fila.Texto9 = IIf(IsDBNull(consultaReader2.Item("NombreCajero")), "", consultaReader2.Item("NombreCajero"))
                fila.Texto10 = IIf(IsDBNull(consultaReader2.Item("CodigoCajero")), "", consultaReader2.Item("CodigoCajero"))
                fila.Texto11 = IIf(IsDBNull(consultaReader2.Item("Terminal")), "", consultaReader2.Item("Terminal"))
                fila.Texto12 = IIf(IsDBNull(consultaReader2.Item("IdTicket")), "", consultaReader2.Item("IdTicket"))
                fila.Texto13 = IIf(IsDBNull(consultaReader2.Item("IdPeriodoLiquidacion")), "", consultaReader2.Item("IdPeriodoLiquidacion"))
                fila.Texto14 = IIf(IsDBNull(consultaReader2.Item("IdDispositivo")), "", consultaReader2.Item("IdDispositivo"))
                fila.Texto15 = IIf(IsDBNull(consultaReader2.Item("NumeroReferencia1")), "", consultaReader2.Item("NumeroReferencia1"))
                fila.Texto50 = "albaranes"
                ' An empty configured logo falls back to a default relative image path. LogoPie4
                ' falls back to an empty string instead.
                fila.Texto1 = IIf(LogoPie1.Length = 0, "Img\pie_factura.png", LogoPie1)
                fila.Texto2 = IIf(LogoPie2.Length = 0, "Img\pie_02.png", LogoPie2)
                fila.Texto7 = IIf(LogoPie5.Length = 0, "Img\footer_v.png", LogoPie5)
                fila.Texto3 = IIf(LogoPie8.Length = 0, "Img\footer_h.png", LogoPie8)
                fila.Texto6 = IIf(LogoPie3.Length = 0, "Img\pie_03.png", LogoPie3)
                fila.Texto4 = IIf(LogoPie4.Length = 0, "", LogoPie4)
                fila.Texto5 = IIf(LogoPie7.Length = 0, "Img\footer_v2.png", LogoPie7)
                fila.Texto34 = IIf(Flogo.Length = 0, "Img\cabecera.png", Flogo)
                fila.Texto35 = ruta
                ' The sale year is written only when FlagAnioActualTicket is set; otherwise the
                ' field is empty.
                fila.Texto17 = IIf(FlagAnioActualTicket, Year(consultaReader2.Item("FechaVenta")), "")
                fila.Texto16 = "IRPF " & CampoNumEfecto
                fila.Numerico29 = ImporteIRPFFactura
                fila.Numerico28 = IRPFFactura
                fechaGeneracion = DateTime.Now.ToShortDateString
                If Not IsDBNull(consultaReader2.Item("BorradoLogico")) Then
                    ' A BorradoLogico of -1 changes the title to "Factura borrada". That title
                    ' reaches only the sub-list rows, through Texto23 below.
                    If consultaReader2.Item("BorradoLogico") = -1 Then
                        TextoCabeceraFactura = "Factura borrada"
                    End If
                End If
            Next

        End If
        Dim listaSubListado As New List(Of DatosListados)

        ' Without per-VAT totals, each rate group takes the largest stored amount; with them, the
        ' group amounts are summed. Groups are ordered by rate, highest first.
        If Not TotalesPorIvas Then
            consulta = "SELECT PorcentajeIVA AS TipoIVA, MAX(ImporteTotalEfectivo) AS TotalPorIVA FROM " & nombreCampoFamilia & " WHERE Numero = " & NumeroAbonoImprimir
        Else
            consulta = "SELECT PorcentajeIVA AS TipoIVA, SUM(ImporteTotalEfectivo) AS TotalPorIVA FROM " & nombreCampoFamilia & " WHERE Numero = " & NumeroAbonoImprimir
        End If
        consulta += " GROUP BY PorcentajeIVA ORDER BY PorcentajeIVA DESC"
        consultaReader2 = ConexionBD.ConsultaBD_DataTableReader(consulta)

        While consultaReader2.Read
            Dim fila As New DatosListados
            If tipoVentasTickets = "Venta" Then
                fila.Numerico4 = consultaReader2.Item("TotalPorIVA")
                fila.Numerico2 = consultaReader2.Item("TipoIVA")
                ' The base is taken out of a VAT-inclusive total. For example, a total of 121 at
                ' rate 21 gives 121 / 1.21 = 100 as base and 100 × 0.21 = 21 as VAT, each rounded
                ' to BArsNumRedondeo decimals with halves going away from zero.
                Dim importeBase1 As Double = consultaReader2.Item("TotalPorIVA") / (1 + fila.Numerico2 / 100)
                Dim importeBase As Double = importeBase1 * (fila.Numerico2 / 100)
                fila.Numerico3 = Math.Round(importeBase, BArsNumRedondeo, MidpointRounding.AwayFromZero)
                fila.Numerico1 = Math.Round(importeBase1, BArsNumRedondeo, MidpointRounding.AwayFromZero)
            Else
                fila.Numerico4 = -consultaReader2.Item("TotalPorIVA")
                fila.Numerico2 = consultaReader2.Item("TipoIVA")
                ' The return branch uses the same formula on the stored total and negates only the
                ' rounded results. A return of 121 at 21 therefore gives -100 and -21.
                Dim importeBase1 As Double = consultaReader2.Item("TotalPorIVA") / (1 + fila.Numerico2 / 100)
                Dim importeBase As Double = importeBase1 * (fila.Numerico2 / 100)
                fila.Numerico3 = -Math.Round(importeBase, BArsNumRedondeo, MidpointRounding.AwayFromZero)
                fila.Numerico1 = -Math.Round(importeBase1, BArsNumRedondeo, MidpointRounding.AwayFromZero)
            End If

            fila.Numerico30 = BArsNumRedondeo
            listaSubListado.Add(fila)
        End While

        ' Runs after both lists are built and before the sub-list rows receive their title, date
        ' and logo.
        CargarDatosCliente()

        For Each fila In listaSubListado
            ' Each sub-list row carries the title, the generation date and the header logo, taken
            ' from the values set while the header row was read.
            fila.Texto23 = TextoCabeceraFactura
            fila.Texto24 = fechaGeneracion
            fila.Texto34 = Flogo
        Next

        ' Every detail row gets its own copy of each translated label. traducirTexto is called
        ' once per label per row, using the same connection.
        For Each fila In listaDataSources
            fila.Texto48 = traducirTexto(ConexionBD, "Abono")
            fila.Texto51 = traducirTexto(ConexionBD, "Factura rectificada")
            fila.Texto29 = traducirTexto(ConexionBD, "Fecha")
            ' Replaces the "Neto a pagar"/"Total" text set in the header loop with the translated
            ' "Total a pagar" label.
            fila.Texto31 = traducirTexto(ConexionBD, "Total a pagar")
            fila.Texto52 = traducirTexto(ConexionBD, "Cajero")
            fila.Texto53 = traducirTexto(ConexionBD, "Terminal")
            fila.Texto45 = traducirTexto(ConexionBD, "Cantidad")
            fila.Texto44 = traducirTexto(ConexionBD, "Descripción")
            fila.Texto47 = traducirTexto(ConexionBD, "Precio")
            fila.Texto46 = traducirTexto(ConexionBD, "Importe")
            fila.Texto37 = traducirTexto(ConexionBD, "Base imponible")
            fila.Texto38 = traducirTexto(ConexionBD, "% IVA")
            fila.Texto39 = traducirTexto(ConexionBD, "Cuota IVA")
            fila.Texto40 = traducirTexto(ConexionBD, "Importe total")
            fila.Texto43 = traducirTexto(ConexionBD, "Observaciones")
            fila.Texto41 = traducirTexto(ConexionBD, "Efectivo")
            fila.Texto42 = traducirTexto(ConexionBD, "Tarjeta")
            fila.Texto36 = traducirTexto(ConexionBD, "Gracias por su visita")
        Next

        ' Variables para metodo actual Verifactu.
        If VerifactuActivado Then
            Dim IdPeriodoLiquidacionVF As String = ""
            Dim IdParticularidadesFiscalesVF As String = ""

            If VerifactuActivado Then
                ' The VeriFactu fields are always read from VentasCabeceraTickets by
                ' NumeroVentaImprimir, whichever source tables were chosen above.
                Dim consultaReaderVF As DataTableReader = ConexionBD.ConsultaBD_DataTableReader("SELECT IdPeriodoLiquidacion, IdParticularidadesFiscales FROM VentasCabeceraTickets WHERE Numero=" & NumeroVentaImprimir & " ORDER BY Numero")
                If consultaReaderVF.Read Then
                    IdPeriodoLiquidacionVF = IIf(IsDBNull(consultaReaderVF.Item("IdPeriodoLiquidacion")), "", consultaReaderVF.Item("IdPeriodoLiquidacion"))
                    IdParticularidadesFiscalesVF = IIf(IsDBNull(consultaReaderVF.Item("IdParticularidadesFiscales")), "", consultaReaderVF.Item("IdParticularidadesFiscales"))
                End If
                consultaReaderVF.Close()

                ' In online mode every detail row carries the registration notice text.
                If FuncionesComunes.VeriFactuModoOnline(ConexionBD) Then
                    ' Metodo actual de envio VeriFactu Online.
                    For Each fila In listaDataSources
                        fila.Texto32 = "Factura  registrada  en  el  Sistema  de  VeriFactu"
                    Next
                End If

                ' Generamos el QR

                Dim qrSize As Single = 30

                ' The QR content is the stored IdParticularidadesFiscales value. When it is null
                ' or empty, no image is made and Texto33 is left unset.
                Dim URLQR As String = IdParticularidadesFiscalesVF
                If URLQR.Length > 0 Then
                    Dim color1 As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb
                    Dim color2 As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb

                    Dim codificadorQR As QRCodeEncoder = New QRCodeEncoder()
                    ' Byte mode encodes the text as UTF-8 bytes, at scale 3, with black modules on
                    ' a white background.
                    codificadorQR.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE

                    'Set the size of qrcode
                    codificadorQR.QRCodeScale = Integer.Parse(3)
                    codificadorQR.QRCodeVersion = 0
                    codificadorQR.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(color1)
                    codificadorQR.QRCodeForegroundColor = System.Drawing.Color.FromArgb(color2)

                    ' Any failure while encoding or saving is swallowed. When that happens the
                    ' rows are left without a QR path and the report is still produced.
                    Try
                        Using img As System.Drawing.Image = codificadorQR.Encode(URLQR, System.Text.Encoding.UTF8)
                        qrSize = img.Height

                        ' Each call overwrites the same fixed file under the application's img
                        ' folder, and every detail row points at that one path.
                        img.Save(Application.StartupPath + "\img\codigo_qr.png", ImageFormat.Png)
                        For Each fila In listaDataSources
                            fila.Texto33 = Application.StartupPath + "\img\codigo_qr.png"
                        Next
                        End Using
                    Catch ex As Exception

                    End Try

                End If
            End If

        End If

        ' The results are handed over through these fields, not returned to the caller.
        listaResultado = listaDataSources
        listaSubInforme = listaSubListado

        ' TieneIRPF is only ever set to true here, never reset, so a value left from a previous
        ' call remains when no IRPF is found.
        If ValorIRPFFactura <> 0 Then
            TieneIRPF = True
        End If

    End Sub

End Class
