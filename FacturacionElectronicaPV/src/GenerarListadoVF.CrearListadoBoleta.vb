' CrearListadoBoleta turns one sale, NumeroVentaImprimir, into the data lists a printed ticket or
' invoice report reads. It first queries one row per payment method, then reads the sale's lines
' and totals and copies them into each of those rows. It then builds a per-tax-code breakdown,
' payment or notice lines and an optional QR image, and finally sets translated captions. Class
' fields such as esPresupuesto, PrecioConIVA and decimalesTotal steer every stage. The first query
' must run before the line query, because the totals gathered from it are written into each item
' afterwards.
Imports System.IO
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports System.Text

Partial Public Class GenerarListadoVF

    ''' <summary>
    ''' Sets listaResultado to one DatosListados per payment method and listaSubInforme to one per
    ''' tax code, appends to listaObservaciones and may set TieneIRPF, so callers should read those
    ''' fields only after it returns.
    ''' </summary>
    Public Sub CrearListadoBoleta()

        Dim textoConcepto As String = nombreconcepto
        Dim tieneTtr As Boolean = False
        Dim RayarFirma As Boolean = False

        Dim listaFacturas As New List(Of DatosListados)
        Dim TextoModalidad As String = ""
        ' TotalDtoModalidad stays 0 when both descuentoModalidad and totalModalidad are null or
        ' zero, and in that case TieneIRPF is left as it was at the end.
        Dim TotalDtoModalidad As Double = 0
        Dim TotalDtoModalidadIVA As Double = 0
        Dim PrecioSinDtoModalidad As Double = 0
        Dim BaseImponibleSinDtoModalidad As Double = 0
        Dim FechaServer As Date = Date.Now
        Dim textolopd As String = ""
        Dim TextoDescuentoPeluqueria As String = ""
        Dim UsarDatosEnvioMails As Boolean = False

        ' The active tables are used only when esPresupuesto is set; otherwise both names are
        ' forced to GFVF and LVF.
        Dim tablaGFVF As String = TablaVentaActiva
        Dim tablaLVF As String = TablaVentaActivaL
        If esPresupuesto = False Then
            tablaGFVF = "GFVF"
            tablaLVF = "LVF"
        End If

        ' UsarDatosEnvioMails stays False outside esPresupuesto, so the alternative line columns
        ' are never read for a normal sale.
        If esPresupuesto = True Then
            UsarDatosEnvioMails = UsarDatosEnvio()
        End If

        ' oficinasGFVF reaches the report through Texto36; UCase makes the match on textoB1
        ' case-insensitive, so "ocultar" also switches it.
        Dim oficinasGFVF As String = "ocultarPrecioVenta"

        If UCase(textoB1) = "OCULTAR" Then
            oficinasGFVF = "nombreComercialidioma"
        End If

        ' PrecioConIVA decides whether Numerico6 holds tax only or tax plus base, whether the base
        ' is taken off the price total, and which tax-breakdown formula is used.
        PrecioConIVA = ObtenerPrecioConIVA(tablaGFVF, NumeroVentaImprimir)

        Dim msql As String = "select t.texto textoFormaPago, l.formaPago codigoFormaPago, l.descuento descuento, " _
            & "(select sum(a.importeBruto) from " & tablaLVF & " a where a.idVenta = l.idVenta) totalBruto, " _
            & "(select sum(a.baseImponible) from " & tablaLVF & " a where a.idVenta = l.idVenta) baseImponible, " _
            & "(select sum(a.impDescuento) from " & tablaLVF & " a where a.idVenta = l.idVenta) totalDescuento, " _
            & "(select sum(a.igic * a.baseCalculada / 100) from " & tablaLVF & " a where a.idVenta = l.idVenta) importeIgic, " _
            & "(select sum(a.baseCalculada) from " & tablaLVF & " a where a.idVenta = l.idVenta) base, " _
            & "(select count(*) from " & tablaLVF & " a where a.idVenta = l.idVenta) numLineas, " _
            & "(select max(a.idLinea) from " & tablaLVF & " a where a.idVenta = l.idVenta) ultimaLinea, " _
            & "(select min(a.idLinea) from " & tablaLVF & " a where a.idVenta = l.idVenta) primeraLinea"
        ' Keeping only the lowest idLinea per payment method yields one row per method. The inner
        ' join also drops any line whose payment code has no TextosDesplegables entry of tipo 38.
        msql = msql & " from " & tablaLVF & " l INNER JOIN TextosDesplegables t ON l.formaPago = t.codigo AND t.tipo = 38" _
            & " where l.idLinea = (select min(m.idLinea) from " & tablaLVF & " m where m.idVenta = l.idVenta and m.formaPago = l.formaPago)" _
            & " and l.idVenta = " & NumeroVentaImprimir

        Dim ConsultaSQL As System.Data.DataTableReader = miConexion.ConsultaBD_DataTableReader(msql)

        While ConsultaSQL.Read
            Dim item As New DatosListados
            item.Numerico1 = NumeroVentaImprimir
            ' Texto18 carries the payment text and Texto19 its code.
            item.Texto18 = ConsultaSQL("textoFormaPago")
            item.Texto19 = ConsultaSQL("codigoFormaPago")

            If tieneTtr = False Then
                If ConsultaSQL("codigoFormaPago").ToString().Contains("TTR") = True Then
                    tieneTtr = True
                End If
            End If

            If RayarFirma = False Then
                If UCase(ConsultaSQL("codigoFormaPago")).ToString().Contains("PLR") Then
                    RayarFirma = True
                End If
            End If

            item.Numerico2 = ConsultaSQL("descuento")
            item.Numerico3 = ConsultaSQL("totalBruto")
            item.Numerico4 = ConsultaSQL("baseImponible")
            item.Numerico5 = ConsultaSQL("totalDescuento")
            item.Numerico6 = ConsultaSQL("importeIgic")

            ' With tax-exclusive prices Numerico6 becomes the amount to pay. For example, a base
            ' of 100 at 7 percent gives importeIgic 7 and Numerico6 107; with tax-inclusive prices
            ' it stays at 7.
            If PrecioConIVA = False Then
                item.Numerico6 = ConsultaSQL("importeIgic") + ConsultaSQL("base")
            End If

            item.Texto30 = ""

            ' Each row holds sale-wide sums, so these totals take those sums once, whatever the
            ' number of payment-method rows.
            TotalDtoModalidadIVA = ConsultaSQL("importeIgic")
            PrecioSinDtoModalidad = ConsultaSQL("importeIgic") + ConsultaSQL("baseImponible")
            BaseImponibleSinDtoModalidad = ConsultaSQL("baseImponible")

            listaFacturas.Add(item)

        End While

        ' The reader is closed before the variable is reused for the line query.
        ConsultaSQL.Close()

        ' imgvacia.jpg is the fallback background and is replaced only when the named file exists
        ' under Configuracion\imagenes.
        Dim msqlFoto As String = System.Windows.Forms.Application.StartupPath & "\Configuracion\imgvacia.jpg"
        If IsDBNull(imagenfondo) = True Or imagenfondo.Length > 0 Then
            If File.Exists(System.Windows.Forms.Application.StartupPath & "\Configuracion\imagenes\" & imagenfondo) = True Then
                msqlFoto = System.Windows.Forms.Application.StartupPath & "\Configuracion\imagenes\" & imagenfondo
            End If
        End If

        ' Returns one row per sale line, joined to that sale's grouped totals. The extra
        ' esPresupuesto columns exist only in that mode, which is why reading them further down is
        ' guarded by esPresupuesto.
        msql = "select descripcion, fechaHoraServicio, cantidad, numUnidades Cantidad, precio, IGIC, PrecioConIva, conLOPD, " _
            & "totalImporte total, baseImponible baseLinea, impDescuento importeDescuento, descuento porcentajeDescuento, " _
            & IIf(esPresupuesto, tablaGFVF & ".numUnidades cantidadPresupuesto, precioUnitario precioPresupuesto, baseImponible basePresupuesto, totalImporte totalPresupuesto, impDescuento descuentoPresupuesto, ", "") _
            & "totales.descuentoModalidad, totales.totalModalidad, totales.base, totales.sumIGIC" _
            & " from " & tablaGFVF _
            & " INNER JOIN (select idVenta, sum(descuentoModalidad) descuentoModalidad, sum(totalModalidad) totalModalidad, sum(baseImponible) base, sum(importeIgic) sumIGIC from " & tablaGFVF & " group by idVenta) totales" _
            & " ON totales.idVenta = " & tablaGFVF & ".idVenta" _
            & " where " & tablaGFVF & ".idVenta = " & NumeroVentaImprimir

        ConsultaSQL = miConexion.ConsultaBD_DataTableReader(msql)
        ' Only the first returned line is read, so every payment-method item gets that same line's
        ' description, prices, date and totals.
        If ConsultaSQL.Read() = True Then
            ' When both modality fields are nonzero, totalModalidad wins because it is assigned
            ' second.
            If IsDBNull(ConsultaSQL("descuentoModalidad")) = False Then
                If ConsultaSQL("descuentoModalidad") <> 0 Then
                    TextoModalidad = ""
                    TotalDtoModalidad = ConsultaSQL("descuentoModalidad")
                End If
            End If

            If IsDBNull(ConsultaSQL("totalModalidad")) = False Then
                If ConsultaSQL("totalModalidad") <> 0 Then
                    TextoModalidad = ""
                    TotalDtoModalidad = ConsultaSQL("totalModalidad")
                End If
            End If

            ' With tax-inclusive prices the sale base is taken off the price total, leaving only
            ' its tax part; the tax total already holds only tax and is just rounded.
            If PrecioConIVA = True Then
                ' For example, tax 21 plus base 100 gives 121, and taking off base 100 leaves 21.
                PrecioSinDtoModalidad = PrecioSinDtoModalidad - ConsultaSQL("base")
                TotalDtoModalidadIVA = Math.Round(TotalDtoModalidadIVA, decimalesTotal, MidpointRounding.AwayFromZero)
            End If

            For Each dato As DatosListados In listaFacturas
                dato.Texto31 = IIf(PrecioConIVA = True, "CIVA", "")
                ' Numerico30 passes the rounding precision on to the report.
                dato.Numerico30 = decimalesTotal
                dato.Numerico7 = PrecioSinDtoModalidad
                dato.Numerico8 = BaseImponibleSinDtoModalidad
                dato.Numerico9 = TotalDtoModalidadIVA
                dato.Numerico10 = ConsultaSQL("base")
                dato.Numerico11 = ConsultaSQL("sumIGIC")
                dato.Texto21 = TextoModalidad
                dato.Numerico20 = TotalDtoModalidad
                dato.Fecha1 = ConsultaSQL("fechaHoraServicio")
                dato.Texto20 = TextoPeluquero
                ' Lines with a quantity of zero or less take the "donativo" branch with blank
                ' fields instead of line or customer data.
                If ConsultaSQL("cantidad") > 0 Then

                    Dim textoNombre As String = ""
                    Dim textoVia As String = ""
                    Dim textoNumero As String = ""
                    Dim textoVivienda As String = ""
                    Dim textoPais As String = ""
                    Dim textoCiudad As String = ""
                    Dim textoCodigoPostal As String = ""
                    Dim textoComensales As String = ""
                    Dim textoDescuento As String = ""
                    Dim recogerdireccion As Boolean = False

                    ' The customer and housing query reuses aliases such as IGIC, PrecioConIva and
                    ' Cantidad for country code, town and number of diners. The left joins still
                    ' return the ventacabecera row, with nulls mapped to empty strings, when no
                    ' housing or customer row matches.
                    If mostrarVivienda2 = True Then

                        Dim msqlVivienda As String = "select c.nombrecompleto as descripcion, v.[CALLE NOMBRE] as via, v.[CALLE NUMERO] as numero, v.[NOMBRVIV] as vivienda, " _
                            & "c.codigoPais as IGIC, c.poblacion as PrecioConIva, c.codigoPostalInformado, ven.numComensales as Cantidad, ven.descuento as porcentajeDescuento " _
                            & "from dbo.ventacabecera ven " _
                            & "left join dbo.vivview V on v.codcon = ven.codcon " _
                            & "left join dbo.CONCLIEN as c on c.codcon = ven.codcon " _
                            & "where ven.idventa=" & NumeroVentaImprimir & " order by ven.idventa"

                        Dim consultasqlBis As System.Data.DataTableReader = miConexion.ConsultaBD_DataTableReader(msqlVivienda)

                        ' With no ventacabecera row, recogerdireccion stays False and the fields
                        ' fall back to the sale line's values.
                        If consultasqlBis.Read Then
                            textoNombre = IIf(IsDBNull(consultasqlBis("descripcion")) = True, "", consultasqlBis("descripcion"))
                            textoVia = IIf(IsDBNull(consultasqlBis("via")) = True, "", consultasqlBis("via"))
                            textoNumero = IIf(IsDBNull(consultasqlBis("numero")) = True, "", consultasqlBis("numero"))
                            textoVivienda = IIf(IsDBNull(consultasqlBis("vivienda")) = True, "", consultasqlBis("vivienda"))
                            textoPais = IIf(IsDBNull(consultasqlBis("IGIC")) = True, "", consultasqlBis("IGIC"))
                            textoCiudad = IIf(IsDBNull(consultasqlBis("PrecioConIva")) = True, "", consultasqlBis("PrecioConIva"))
                            textoCodigoPostal = IIf(IsDBNull(consultasqlBis("codigoPostalInformado")) = True, "", consultasqlBis("codigoPostalInformado"))
                            textoComensales = IIf(IsDBNull(consultasqlBis("Cantidad")) = True, "", consultasqlBis("Cantidad"))
                            textoDescuento = IIf(IsDBNull(consultasqlBis("porcentajeDescuento")) = True, "", consultasqlBis("porcentajeDescuento"))
                            recogerdireccion = True
                        End If
                        consultasqlBis.Close()
                    End If
                    ' Texto8 to Texto15 change meaning by branch: in the address branch Texto10 is
                    ' the street and Texto12 the diners, and in the line branch they are price and
                    ' quantity.
                    If recogerdireccion = True Then

                        dato.Texto8 = textoNombre
                        dato.Texto9 = textoPais
                        dato.Texto10 = textoVia
                        dato.Texto11 = textoCiudad
                        dato.Texto12 = textoComensales
                        dato.Texto13 = textoCodigoPostal
                        dato.Texto14 = textoNumero
                        dato.Texto15 = textoVivienda
                        dato.Texto45 = textoDescuento

                    Else

                        dato.Texto8 = IIf(IsDBNull(ConsultaSQL("descripcion")) = True, "", ConsultaSQL("descripcion"))
                        dato.Texto9 = IIf(IsDBNull(ConsultaSQL("IGIC")) = True, "", ConsultaSQL("IGIC"))
                        dato.Texto11 = IIf(IsDBNull(ConsultaSQL("PrecioConIva")) = True, "", ConsultaSQL("PrecioConIva"))
                        ' Both conditions are needed: the esPresupuesto columns exist only in that
                        ' query form, and UsarDatosEnvioMails picks them over the ordinary line
                        ' values.
                        If esPresupuesto And UsarDatosEnvioMails Then
                            dato.Texto10 = IIf(IsDBNull(ConsultaSQL("cantidadPresupuesto")) = True, "", ConsultaSQL("cantidadPresupuesto"))
                            dato.Texto12 = IIf(IsDBNull(ConsultaSQL("precioPresupuesto")) = True, "", ConsultaSQL("precioPresupuesto"))
                            dato.Texto13 = IIf(IsDBNull(ConsultaSQL("basePresupuesto")) = True, "", ConsultaSQL("basePresupuesto"))
                            dato.Texto14 = IIf(IsDBNull(ConsultaSQL("totalPresupuesto")) = True, "", ConsultaSQL("totalPresupuesto"))
                            dato.Texto15 = IIf(IsDBNull(ConsultaSQL("descuentoPresupuesto")) = True, "", ConsultaSQL("descuentoPresupuesto"))
                        Else
                            dato.Texto10 = IIf(IsDBNull(ConsultaSQL("precio")) = True, "", ConsultaSQL("precio"))
                            dato.Texto12 = IIf(IsDBNull(ConsultaSQL("Cantidad")) = True, "", ConsultaSQL("Cantidad"))
                            dato.Texto13 = IIf(IsDBNull(ConsultaSQL("total")) = True, "", ConsultaSQL("total"))
                            dato.Texto14 = IIf(IsDBNull(ConsultaSQL("baseLinea")) = True, "", ConsultaSQL("baseLinea"))
                            dato.Texto15 = IIf(IsDBNull(ConsultaSQL("importeDescuento")) = True, "", ConsultaSQL("importeDescuento"))
                        End If
                        dato.Texto45 = IIf(IsDBNull(ConsultaSQL("porcentajeDescuento")) = True, "", ConsultaSQL("porcentajeDescuento"))

                    End If

                Else

                    dato.Texto8 = "donativo"
                    dato.Texto9 = ""
                    dato.Texto10 = ""
                    dato.Texto11 = ""
                    dato.Texto12 = ""
                    dato.Texto13 = ""
                    dato.Texto14 = ""
                    dato.Texto15 = ""
                End If

                dato.Texto16 = IIf(esPresupuesto, "Precio", "PrecioConIVA")

                ' Empty configuration texts are replaced by fixed placeholder captions, except
                ' Texto4 and the textoB fields, which stay empty.
                dato.Texto1 = IIf(textoConcepto.Length = 0, "Concepto 1", textoConcepto)
                dato.Texto2 = IIf(valorconcepto1.Length = 0, "Valoe 1", valorconcepto1)
                dato.Texto7 = IIf(valorconcepto2.Length = 0, "Valoe 2", valorconcepto2)
                dato.Texto3 = IIf(nifconcepto1.Length = 0, "Nif 1", nifconcepto1)
                dato.Texto6 = IIf(nifconcepto2.Length = 0, "Nif 2", nifconcepto2)
                dato.Texto4 = IIf(tiendaconcepto1.Length = 0, "", tiendaconcepto1)
                dato.Texto5 = IIf(tiendaconcepto2.Length = 0, "Tienda 2", tiendaconcepto2)
                dato.Texto25 = IIf(textoB1.Length = 0, "", textoB1)
                dato.Texto26 = IIf(textoB2.Length = 0, "", textoB2)
                dato.Texto27 = IIf(textoB3.Length = 0, "", textoB3)
                dato.Texto34 = TextocodigoQR
                dato.Texto35 = msqlFoto
                dato.Texto36 = oficinasGFVF
                ' The series prefix starts with the service year followed by "D" only when
                ' Mostraranyoenserie is set.
                dato.Texto17 = IIf(Mostraranyoenserie, Year(ConsultaSQL("fechaHoraServicio")) & "D", "")

                ' The padding count comes from Str, which puts a leading space before positive
                ' numbers, so zeros = 9 minus that length. For sale 123, Str gives " 123" (length
                ' 4), and textocontroladoraserie "A" without the year produces "AD00000".
                If esPresupuesto = False Then
                    dato.Texto17 &= textocontroladoraserie
                    If dato.Texto17.Length > 0 Then
                        dato.Texto17 &= "D"
                        For i As Integer = 0 To 8 - Str(NumeroVentaImprimir).Length
                            dato.Texto17 &= "0"
                        Next
                    End If
                End If

                dato.Texto22 = obserevcion1
                dato.Texto28 = observacion2
                dato.Numerico29 = TerminoPagoNumero
                dato.Numerico28 = AnchoCuadroFirma

                ' Any line value of -1 in conLOPD sets textolopd, which later decides whether the
                ' LOPD notices are added.
                If IsDBNull(ConsultaSQL("conLOPD")) = False Then
                    If ConsultaSQL("conLOPD") = -1 Then
                        textolopd = "conLOPD"
                    End If
                End If

                ' Memo1 is set only when a custom footer text exists; otherwise it keeps its
                ' default.
                If TextoPieAlbaranPersonalizado.Length > 0 Then
                    dato.Memo1 = TextoPieAlbaranPersonalizado
                End If

            Next
        End If

        Dim listaSubInforme1 As New List(Of DatosListados)
        ' One row per tax code. For tax-exclusive prices, a base of 200 at 7 percent gives a tax
        ' of 14. For tax-inclusive prices the base is taken back out of the total: 107 at 7
        ' percent gives a base of 100 and a tax of 7.
        If PrecioConIVA = False Then
            msql = "select sum(l.baseCalculada) Base, l.igic codIgic, i1.porcentaje Porcentaje, sum(l.baseCalculada)/100*i1.porcentaje as Impuesto from " & tablaLVF & " l INNER JOIN iva i1 ON i1.codigo = l.igic where l.idVenta = " & NumeroVentaImprimir
        Else
            msql = "select sum(l.totalCalculado)/(1+i1.porcentaje/100) Base, l.igic codIgic, i1.porcentaje Porcentaje, sum(l.totalCalculado) - sum(l.totalCalculado)/(1+i1.porcentaje/100) as Impuesto from " & tablaLVF & " l INNER JOIN iva i1 ON i1.codigo = l.igic where l.idVenta = " & NumeroVentaImprimir
        End If
        msql = msql & " group by l.igic, i1.porcentaje"

        ConsultaSQL = miConexion.ConsultaBD_DataTableReader(msql)
        While ConsultaSQL.Read
            Dim item As New DatosListados
            item.Numerico1 = ConsultaSQL("Base")
            item.Numerico2 = ConsultaSQL("codIgic")
            item.Numerico3 = ConsultaSQL("Porcentaje")
            item.Numerico4 = ConsultaSQL("Impuesto")
            item.Texto34 = TextocodigoQR
            item.Numerico30 = decimalesTotal
            listaSubInforme1.Add(item)
        End While
        cerrarConexion()

        Dim hayObservaciones As Boolean = False

        If esPresupuesto = False Then
            ' With no payment-method row the balance starts at 0.
            Dim baseImponible As Double = If(listaFacturas.Count > 0, listaFacturas(0).Numerico11, 0)
            Dim esFactura As Boolean = False

            ' A tipo of 0 marks an invoice whose payments are listed. Any other tipo sets
            ' hayObservaciones, which blocks the LOPD and pending-payment notes; with no row, both
            ' flags stay False.
            msql = "Select num,tipo from GFVF where idVenta =" & NumeroVentaImprimir

            ConsultaSQL = miConexion.ConsultaBD_DataTableReader(msql)
            If ConsultaSQL.Read Then
                If ConsultaSQL("tipo") = 0 Then
                    esFactura = True
                Else
                    hayObservaciones = True
                End If
            End If

            If esFactura = True Then
                Dim incluirPendientes As Boolean = True
                If tablaGFVF = "GFVFPresupuestos" Then
                    incluirPendientes = False
                Else
                    incluirPendientes = True
                End If

                ' Joining a Boolean to the string writes "True" or "False" into the filter.
                msql = "select fechaHoraServicio, importe, formaPago from PagosVenta where idVenta=" & NumeroVentaImprimir & " and pendiente='" & incluirPendientes & "'"
                msql = msql & " order by fechaHoraServicio"

                ConsultaSQL = miConexion.ConsultaBD_DataTableReader(msql)
                ' Rows come ordered by fechaHoraServicio, so the running balance follows payment
                ' order.
                Dim dt As DataTable = miConexion.ConsultaBD_DataTable(msql)
                If dt.Rows.Count > 0 Then
                    hayObservaciones = True
                    For Each dr As DataRow In dt.Rows

                        ' Each payment lowers the running balance, rounded to decimalesTotal. For
                        ' example, starting at 50, payments of 20 and 30 print Pendiente 30 and
                        ' then 0.
                        baseImponible = Math.Round(baseImponible - dr("importe"), decimalesTotal, MidpointRounding.AwayFromZero)

                        Dim itemPago As New DatosListados
                        itemPago.Texto1 = dr("fechaHoraServicio") & " Pago: " & dr("importe") & " Forma de pago: " & dr("formaPago") & " Pendiente: " & baseImponible
                        listaObservaciones.Add(itemPago)

                    Next
                End If

                ' With MuestraPagos, every item's Texto16 caption is replaced with "Total".
                If MuestraPagos = True Then
                    For Each dr As DatosListados In listaFacturas
                        dr.Texto16 = "Total"
                    Next
                End If
            End If
        End If

        ' The notices are added only when no payment lines were added and the document type did
        ' not block them. LOPD lines take precedence over the pending-payment note, which needs a
        ' nonzero sumIGIC on the first item.
        If hayObservaciones = False Then
            If textolopd.Length > 0 Then
                Dim itemObservacion As New DatosListados
                itemObservacion.Texto1 = "LOPD: " & textolopd
                listaObservaciones.Add(itemObservacion)
                itemObservacion = New DatosListados
                itemObservacion.Texto1 = "Observaciones: " & TextoDescuentoPeluqueria
                listaObservaciones.Add(itemObservacion)
            Else
                If listaFacturas.Count > 0 AndAlso listaFacturas(0).Numerico11 <> 0 Then
                    Dim itemPendiente As New DatosListados
                    itemPendiente.Texto1 = IIf(esPresupuesto, "Precio", "PrecioConIVA") & " pendiente de cobro"
                    listaObservaciones.Add(itemPendiente)
                End If
            End If
        End If

        If esPresupuesto = False Then
            If VerifactuActivado = True Then
                Dim huella As String = ""
                Dim textoQR As String = ""
                If VerifactuActivado = True Then
                    Dim consultaVerifactu As System.Data.DataTableReader = miConexion.ConsultaBD_DataTableReader("select huella, urlQR from RegistroVerifactu where idVenta=" & NumeroVentaImprimir)
                    ' A missing RegistroVerifactu row or a null urlQR leaves textoQR empty, so no
                    ' image is written and Texto33 stays unset.
                    If consultaVerifactu.Read Then
                        huella = IIf(IsDBNull(consultaVerifactu("huella")), "", consultaVerifactu("huella"))
                        textoQR = IIf(IsDBNull(consultaVerifactu("urlQR")), "", consultaVerifactu("urlQR"))
                    End If
                    consultaVerifactu.Close()

                    ' Texto32 is set only in online mode, and the QR step below runs either way.
                    If FuncionesComunes.VeriFactuModoOnline(miConexion) Then
                        For Each dato1 As DatosListados In listaFacturas
                            dato1.Texto32 = "VERI*FACTU"
                        Next
                    End If

                    Dim altoQR As Single = 30
                    Dim datosQR As String = textoQR
                    If datosQR.Length > 0 Then
                        Dim colorFondo As Integer
                        Dim colorFrente As Integer
                        Dim color As Color = Color.FromArgb(255, 255, 255, 255)
                        colorFondo = color.ToArgb()
                        color = Color.FromArgb(255, 0, 0, 0)
                        colorFrente = color.ToArgb()

                        ' The QR is encoded in byte mode at scale 3, black on white, from the
                        ' UTF-8 bytes of urlQR.
                        Dim codificadorQR As New QRCodeEncoder
                        codificadorQR.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                        codificadorQR.QRCodeScale = Integer.Parse(3)
                        codificadorQR.QRCodeVersion = 0
                        codificadorQR.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
                        codificadorQR.QRCodeForegroundColor = Color.FromArgb(colorFrente)

                        ' The image always goes to the same qrVerifactu.png and overwrites it on
                        ' each call. Any encoding or save error is swallowed, leaving Texto33
                        ' unset so the report prints without the code.
                        Try
                            Using imagenQR As Image = codificadorQR.Encode(datosQR, Encoding.UTF8)
                                altoQR = imagenQR.Height
                                imagenQR.Save(System.Windows.Forms.Application.StartupPath & "\Configuracion\imagenes\qrVerifactu.png", ImageFormat.Png)
                            End Using
                            For Each dato1 As DatosListados In listaFacturas
                                dato1.Texto33 = System.Windows.Forms.Application.StartupPath & "\Configuracion\imagenes\qrVerifactu.png"
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        End If

        ' Captions go through traducirTexto once per item and label, so each item makes one lookup
        ' call per label; Texto31 and Texto45 here replace the values set earlier.
        For Each item As DatosListados In listaFacturas
            item.Texto48 = traducirTexto(miConexion, "Presupuesto")
            item.Texto51 = traducirTexto(miConexion, "Factura Simplificada")
            item.Texto29 = traducirTexto(miConexion, "Comensales")
            item.Texto31 = traducirTexto(miConexion, "Descuento")
            item.Texto52 = traducirTexto(miConexion, "Punto de Venta")
            item.Texto53 = traducirTexto(miConexion, "Factura Simplificada")
            item.Texto45 = traducirTexto(miConexion, "Descuento")
            item.Texto44 = traducirTexto(miConexion, "Fecha Servicio: ")
            item.Texto47 = traducirTexto(miConexion, "Comensales")
            item.Texto46 = traducirTexto(miConexion, "Código del Producto")
            item.Texto37 = traducirTexto(miConexion, "Descripción")
            item.Texto38 = traducirTexto(miConexion, "Cantid.")
            item.Texto39 = traducirTexto(miConexion, "Precio Venta")
            item.Texto40 = traducirTexto(miConexion, "Importe Descuento")
            item.Texto43 = traducirTexto(miConexion, "Base Imponible")
            item.Texto41 = traducirTexto(miConexion, "% Impuesto")
            item.Texto42 = traducirTexto(miConexion, "Imp. Repercutido")
            item.Texto50 = traducirTexto(miConexion, "TOTAL")
        Next

        ' The finished lists replace the class fields the report reads; listaObservaciones was
        ' appended to in place.
        listaResultado = listaFacturas
        listaSubInforme = listaSubInforme1

        ' TieneIRPF is only ever set to True here, so a True left by an earlier sale stays unless
        ' other code resets it.
        If TotalDtoModalidad <> 0 Then
            TieneIRPF = True
        End If

    End Sub

End Class
