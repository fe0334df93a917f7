' Builds the data for a voucher report of the abono in NumeroAbonoImprimir, filling listaResultado
' with one DatosListados per row of the first query and listaSubInforme with one tax-breakdown row
' per voucher line. Three queries run in order: per-line rows that add up running totals, the
' abonos header row that supplies expiry, credit-note amount and billing party and copies the
' totals onto every line, then the line view chosen by impuestoIncluido. Signs depend on
' tipoRectificativa: for "No Rectificativa" prices, taxes and totals are negated, otherwise kept
' as stored. A padded barcode string and a QR image file are attached last, then the shared lists
' and possibly TieneIRPF are set.
Imports System.Data.SqlClient
Imports ConexionBD
Imports Configuracion
Imports Utilidades
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Math
Imports System.Text
Imports ThoughtWorks.QRCode.Codec

Partial Public Class GenerarListado


#Region "VALE DESCUENTO"

    ''' <summary>
    ''' Reads instance state (NumeroAbonoImprimir, _connection, numvale, numDecimales, company
    ''' fields) that must be set before the call; its only outputs are listaResultado,
    ''' listaSubInforme, impuestoIncluido and TieneIRPF.
    ''' </summary>
    Public Sub CrearListadoValeDescuento()
        ' Starts True and becomes False as soon as any row's codAplicacion contains "V"; it only
        ' picks the logo for one client further down.
        Dim agruparAscendente As Boolean = True

        Dim listaVale As New List(Of DatosListados)

        ' Expiry label and value; they stay "" and 0 unless the header row has a nonzero expiry.
        Dim codMedioPagoVA As String = ""
        Dim importeMPvale As Double = 0
        Dim importeSinIVA As Double = 0
        Dim importeConIVA As Double = 0
        Dim importeIVA As Double = 0
        Dim fechadeTexto As String = "Fecha: "
        Dim fechaFormateada As String = ""
        Dim tipoPagoVale As String = "NumFactura"
        ' Passed to the report in Texto36 as the label for the payment number.
        If UCase(pais_emp) = "PORTUGAL" Then tipoPagoVale = "FacNum"

        ' Compared against "No Rectificativa" everywhere below to decide whether amounts are
        ' negated.
        Dim tipoRectificativa As String = ObtenerTipoVentaAbono(_connection, NumeroAbonoImprimir)
        ' Stored on the instance because it drives the line totals, the header adjustment and
        ' which view the sub-report reads.
        Me.impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(_connection, NumeroAbonoImprimir)

        Dim idFortuna As Long = 0
        Dim idFortunaRectificativa As Long = 0

        Dim consulta As String

        ' The idCliente filter is added only when it is positive, and the tienda filter only
        ' inside that case.
        consulta = "SELECT idFortuna, idFacturaRectificativa from abonos where idAbono = " & NumeroAbonoImprimir
        If _connection.idCliente > 0 Then
            consulta = consulta & " and idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then consulta = consulta & " and tienda = " & _connection.tienda
        End If

        Dim reader As DataTableReader = _connection.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            Dim datosResultado = New DatosListados
            datosResultado.Numerico1 = NumeroAbonoImprimir
            ' A null CodigoF becomes an empty string.
            datosResultado.Texto18 = IIf(IsDBNull(reader.Item("CodigoF")), "", reader.Item("CodigoF"))
            datosResultado.Texto19 = reader.Item("codAplicacion")

            If agruparAscendente = True Then
                If reader.Item("codAplicacion").ToString.Contains("V") Then
                    agruparAscendente = False
                End If
            End If

            'Rectificativas
            If tipoRectificativa <> "No Rectificativa" Then
                ' Rectifying case: values are kept with their stored sign.
                datosResultado.Numerico2 = reader.Item("cantidad")
                datosResultado.Numerico3 = reader.Item("precio")
                datosResultado.Numerico4 = reader.Item("impuestos")
                datosResultado.Numerico5 = reader.Item("DtoProductos")
                datosResultado.Numerico6 = reader.Item("importe")

                'TOTAL ROW  = IMPORTE  
                If impuestoIncluido = True Then
                    ' With tax included the credit-note amount is added so the total moves away
                    ' from zero: importe -10 and cantidad_ncredito 2 give -12, importe 10 gives
                    ' 12.
                    If reader.Item("importe") < 0 Then
                        datosResultado.Numerico6 = reader.Item("importe") - Math.Abs(reader.Item("cantidad_ncredito")) 'Línea de producto!
                    Else
                        datosResultado.Numerico6 = reader.Item("importe") + reader.Item("cantidad_ncredito") 'Línea de producto!
                    End If
                End If
            Else
                ' Non-rectifying case: precio, impuestos and importe are negated, cantidad and
                ' DtoProductos are not; importe 10 gives -10, or -12 with tax included and
                ' cantidad_ncredito 2.
                datosResultado.Numerico2 = reader.Item("cantidad")
                datosResultado.Numerico3 = -reader.Item("precio")
                datosResultado.Numerico4 = -reader.Item("impuestos")
                datosResultado.Numerico5 = reader.Item("DtoProductos")
                datosResultado.Numerico6 = -reader.Item("importe")
                If impuestoIncluido = True Then
                    datosResultado.Numerico6 = -(reader.Item("importe") + reader.Item("cantidad_ncredito")) 'TOTAL = IMPORTE
                End If
            End If

            ' Net total sums raw importe regardless of the sign branch above; the header credit
            ' note is removed from it later when tax is included.
            importeSinIVA = importeSinIVA + reader.Item("importe")
            If impuestoIncluido Then
                ' Gross line is cantidad times the absolute price, so cantidad 2 and precio -5 add
                ' 10.
                Dim importeLinea As Double = reader.Item("cantidad") * Math.Abs(reader.Item("precio"))
                importeConIVA += importeLinea
            Else
                ' Without tax included the tax is added away from zero: importe -10 and impuestos
                ' 2.1 add -12.1.
                If reader.Item("importe") < 0 Then
                    importeConIVA += reader.Item("importe") - Math.Abs(reader.Item("impuestos"))
                Else
                    importeConIVA += reader.Item("importe") + reader.Item("impuestos")
                End If
            End If

            importeIVA += reader.Item("impuestos")
            listaVale.Add(datosResultado)
        End While
        ' Closed before the variable is reused for the header query.
        reader.Close()

        Dim path As String
        ' Default logo; replaced by logo_emp when its name is longer than one character and the
        ' file exists in the images folder.
        path = Application.StartupPath + "\images\logo.png"
        If IsDBNull(logo_emp) = False AndAlso logo_emp.Length > 1 Then
            If File.Exists(Application.StartupPath & "\images\" & logo_emp) Then
                path = Application.StartupPath & "\images\" & logo_emp
            End If
        End If

        ' For this client the logo is overridden whatever logo_emp holds, chosen by
        ' agruparAscendente.
        If _connection.idCliente = 12 Then
            If agruparAscendente Then
                path = Application.StartupPath & "\images\logo_cytaro_para_logoticket.png"
            Else
                path = Application.StartupPath & "\images\logo_cytaro_solo.png"
            End If
        End If

        consulta = "SELECT * from abonos where idAbono = " & NumeroAbonoImprimir
        If _connection.idCliente > 0 Then
            consulta = consulta & " and idCliente = " & _connection.idCliente & " and idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                consulta = consulta & " and tienda = " & _connection.tienda & " and tienda = " & _connection.tienda
            End If
        End If

        reader = _connection.ConsultaBD_DataTableReader(consulta)
        ' Only the first header row is used; with no row, the lines get no totals, date, party or
        ' company data.
        If reader.Read() Then
            ' expiracion_cupon is checked after expiracion, so a nonzero coupon expiry wins; null
            ' or zero in both leaves "" and 0.
            If IsDBNull(reader.Item("expiracion")) = False Then
                If reader.Item("expiracion") <> 0 Then
                    codMedioPagoVA = "Expira: "
                    importeMPvale = reader.Item("expiracion")
                End If
            End If
            If IsDBNull(reader.Item("expiracion_cupon")) = False Then
                If reader.Item("expiracion_cupon") <> 0 Then
                    codMedioPagoVA = "Expira: "
                    importeMPvale = reader.Item("expiracion_cupon")
                End If
            End If

            If impuestoIncluido Then
                ' Removes the header credit note from the net sum: lines summing 100 with
                ' cantidad_ncredito 5 give 95.
                importeSinIVA = importeSinIVA - reader.Item("cantidad_ncredito")
            End If
            ' A nonzero idFacturaRectificativa takes precedence over idFortuna; null becomes 0 and
            ' then decides the customer block and voucher title below.
            idFortunaRectificativa = CLng(IIf(IsDBNull(reader.Item("idFacturaRectificativa")), 0, reader.Item("idFacturaRectificativa")))
            If idFortunaRectificativa > 0 Then
                idFortuna = idFortunaRectificativa
            Else
                idFortuna = CLng(IIf(IsDBNull(reader.Item("idFortuna")), 0, reader.Item("idFortuna")))
            End If

            ' Header-derived values are copied onto every line so the report can read them from
            ' any row.
            For Each d As DatosListados In listaVale
                ' Overwritten later by the translated "IVA incluido" label.
                d.Texto31 = IIf(impuestoIncluido, "IVA INCLUIDO", "+IVA")
                d.Numerico30 = numDecimales

                If tipoRectificativa <> "No Rectificativa" Then
                    d.Numerico7 = importeConIVA
                    d.Numerico8 = importeIVA
                    d.Numerico9 = importeSinIVA
                    ' Credit note is negated when taxes are negative but the credit is positive,
                    ' keeping both signs equal: impuestos -2 and cantidad_ncredito 3 give -3.
                    If (reader.Item("impuestos") < 0 And reader.Item("cantidad_ncredito") > 0) Then
                        d.Numerico10 = -reader.Item("cantidad_ncredito")
                    Else
                        d.Numerico10 = reader.Item("cantidad_ncredito")
                    End If

                    If reader.Item("impuestos") < 0 Then
                        d.Numerico11 = reader.Item("impuestos")
                        d.Numerico7 = importeConIVA
                        d.Numerico8 = importeIVA
                        d.Numerico9 = importeSinIVA
                    Else
                        d.Numerico11 = reader.Item("impuestos")
                    End If


                    d.Texto21 = codMedioPagoVA
                    d.Numerico20 = importeMPvale
                Else
                    ' Non-rectifying case negates every total and the expiry value.
                    d.Numerico7 = -importeConIVA
                    d.Numerico8 = -importeIVA
                    d.Numerico9 = -importeSinIVA
                    d.Numerico10 = -reader.Item("cantidad_ncredito")
                    d.Numerico11 = -reader.Item("impuestos")
                    d.Texto21 = codMedioPagoVA
                    d.Numerico20 = -importeMPvale
                End If

                d.Fecha1 = reader.Item("fecha")
                d.Texto20 = nomIdFiscal


                If idFortunaRectificativa > 0 Then
                    Dim NombreUsuario = ""
                    Dim DireccionUsuario = ""
                    Dim PobUsuario = ""
                    Dim ProvUsuario = ""
                    Dim CifUsuario = ""
                    Dim CPUsuario = ""
                    Dim Telefono = ""
                    Dim Email = ""
                    Dim Pais = ""

                    Dim DatosUsuarioModificados As Boolean = True

                    If DatosUsuarioModificados Then
                        d.Texto8 = NombreUsuario
                        d.Texto9 = DireccionUsuario
                        d.Texto10 = PobUsuario
                        d.Texto11 = ProvUsuario
                        d.Texto12 = CifUsuario
                        d.Texto13 = CPUsuario
                        d.Texto14 = Telefono
                        d.Texto15 = Email
                        d.Texto55 = Pais
                    Else
                        d.Texto8 = IIf(IsDBNull(reader.Item("nombre_fortuna")), "", reader.Item("nombre_fortuna"))
                        d.Texto9 = IIf(IsDBNull(reader.Item("direccion_fortuna")), "", reader.Item("direccion_fortuna"))
                        d.Texto10 = IIf(IsDBNull(reader.Item("pob_fortuna")), "", reader.Item("pob_fortuna"))
                        d.Texto11 = IIf(IsDBNull(reader.Item("prov_fortuna")), "", reader.Item("prov_fortuna"))
                        d.Texto12 = IIf(IsDBNull(reader.Item("id_fiscal_fortuna")), "", reader.Item("id_fiscal_fortuna"))
                        d.Texto13 = IIf(IsDBNull(reader.Item("cp_fortuna")), "", reader.Item("cp_fortuna"))
                        d.Texto14 = IIf(IsDBNull(reader.Item("tlf_fortuna")), "", reader.Item("tlf_fortuna"))
                        d.Texto15 = IIf(IsDBNull(reader.Item("email_fortuna")), "", reader.Item("email_fortuna"))
                    End If
                Else
                    ' Without a linked rectifying invoice the party is shown as "Cliente final"
                    ' with blank details; Texto55 is not set here.
                    d.Texto8 = "Cliente final"
                    d.Texto9 = ""
                    d.Texto10 = ""
                    d.Texto11 = ""
                    d.Texto12 = ""
                    d.Texto13 = ""
                    d.Texto14 = ""
                    d.Texto15 = ""
                End If

                ' Empty company fields get Spanish placeholder prompts so gaps show on print; the
                ' postal code is left blank instead.
                d.Texto1 = IIf(NomEmpresa.Length = 0, "pon el nombre en la ficha de empresa", NomEmpresa)
                d.Texto2 = IIf(DirEmpresa.Length = 0, "pon la dirección en la ficha de empresa", DirEmpresa)
                d.Texto7 = IIf(PobEmpresa.Length = 0, "pon la población en la ficha empresa", PobEmpresa)
                d.Texto3 = IIf(ProvEmpresa.Length = 0, "pon la provincia en la ficha de empresa", ProvEmpresa)
                d.Texto6 = IIf(CifEmpresa.Length = 0, "pon el CIF en la ficha de empresa", CifEmpresa)
                d.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                d.Texto5 = IIf(telefono_emp.Length = 0, "pon el telefono en la ficha de empresa", telefono_emp)
                d.Texto16 = "NoVale: " & numvale
                d.Texto34 = NomImpuesto
                d.Texto35 = path
                ' Year of the header date when anyoNumFactura is set, otherwise empty.
                d.Texto17 = IIf(anyoNumFactura, Year(reader.Item("fecha")), "")
                d.Texto36 = tipoPagoVale
                d.Numerico29 = MostrarDesglose
                d.Numerico28 = MostrarObsPago

                fechaFormateada = Date.Now.ToShortDateString
                If IsDBNull(reader.Item("expiracion")) = False Then
                    If reader.Item("expiracion") = 0 Then
                        fechadeTexto = "No expira"
                    End If
                End If

                ' A non-empty FechaHasta adds a validity text running from today to that date.
                If FechaHasta.Length > 0 Then
                    Dim fechaTexto As String = "Fechaentre"
                    fechaTexto = String.Concat(fechaTexto, " ", Date.Now.ToShortDateString, " hasta ", FechaHasta, " (por la temporada de verano)")
                    d.Texto22 = fechaTexto
                End If

                ' A positive minproximaCompra adds the minimum purchase text with that amount
                ' appended.
                If minproximaCompra > 0 Then
                    Dim texto As String = "Aplicable a productos a partir de"
                    texto = texto & " " & minproximaCompra
                    d.Texto23 = texto
                End If
            Next
        End If

        Dim ListadoSubInforme As New List(Of DatosListados)

        If impuestoIncluido = True Then
            ' Same client and store filters as above; ordering by codOperacion then
            ' num_registro_linea keeps the sub-report lines in a stable order.
            consulta = "SELECT * from lista_lineasVale_inc where numVentaAbono = " & NumeroAbonoImprimir
        Else
            consulta = "SELECT * from lista_lineasVale where numVentaAbono = " & NumeroAbonoImprimir
        End If

        If _connection.idCliente > 0 Then
            consulta = consulta & " and idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then consulta = consulta & " and tienda = " & _connection.tienda
        End If

        consulta = consulta & " order by codOperacion, num_registro_linea"

        reader = _connection.ConsultaBD_DataTableReader(consulta)

        While reader.Read
            Dim datos = New DatosListados
            If tipoRectificativa <> "No Rectificativa" Then
                If impuestoIncluido Then
                    datos.Numerico4 = reader.Item("importe_neto_inc")
                    datos.Numerico2 = reader.Item("cantidad")
                    ' Here cantidad is used as a tax rate in percent: importe_neto_inc 121 with 21
                    ' gives base 100 and tax 21, both rounded away from zero to numDecimales, so
                    ' 2.5 at zero decimals becomes 3.
                    Dim importeBase As Double = reader.Item("importe_neto_inc") / (1 + datos.Numerico2 / 100)
                    Dim importeImpuestos As Double = importeBase * (datos.Numerico2 / 100)

                    datos.Numerico3 = Math.Round(importeImpuestos, numDecimales, MidpointRounding.AwayFromZero)
                    datos.Numerico1 = Math.Round(importeBase, numDecimales, MidpointRounding.AwayFromZero)
                Else
                    ' Without tax included precio_neto is the base, porc_dto_comercial the tax and
                    ' Numerico4 their sum.
                    datos.Numerico4 = reader.Item("precio_neto") + reader.Item("porc_dto_comercial")
                    datos.Numerico2 = reader.Item("cantidad")
                    Dim importeBase As Double = reader.Item("precio_neto")
                    Dim importeImpuestos As Double = reader.Item("porc_dto_comercial")
                    ' A negative base with a positive tax flips the tax: -100 and 21 give tax -21
                    ' and total -121.
                    If (reader.Item("precio_neto") < 0 And reader.Item("porc_dto_comercial") > 0) Then
                        importeImpuestos = -reader.Item("porc_dto_comercial")
                        datos.Numerico4 = reader.Item("precio_neto") - reader.Item("porc_dto_comercial")
                    End If
                    datos.Numerico3 = Math.Round(importeImpuestos, numDecimales, MidpointRounding.AwayFromZero)
                    datos.Numerico1 = Math.Round(importeBase, numDecimales, MidpointRounding.AwayFromZero)
                End If
            Else
                ' Non-rectifying case uses the same split as tax-included but negates all three:
                ' 121 and 21 give -121, -21 and -100.
                datos.Numerico4 = -reader.Item("importe_neto_inc")
                datos.Numerico2 = reader.Item("cantidad")
                Dim importeBase As Double = reader.Item("importe_neto_inc") / (1 + datos.Numerico2 / 100)
                Dim importeImpuestos As Double = importeBase * (datos.Numerico2 / 100)
                datos.Numerico3 = -Math.Round(importeImpuestos, numDecimales, MidpointRounding.AwayFromZero)
                datos.Numerico1 = -Math.Round(importeBase, numDecimales, MidpointRounding.AwayFromZero)
            End If
            datos.Numerico30 = numDecimales
            ListadoSubInforme.Add(datos)
        End While
        CargarObservacionesValeDescuento()

        ' Both codes come from the same numvale padded with zeros; Texto32 is set only when the
        ' result is non-empty.
        Dim codigoVal As String = AñadirCerosAcodBarras(numvale)
        Dim codigoQR As String = AñadirCerosAcodBarras(numvale)

        If codigoVal.Length > 0 Then
            For Each d As DatosListados In listaVale
                d.Texto32 = codigoVal
            Next
        End If


        Dim imagensize As Single = 0
        Dim textoCodigo As String = codigoQR
        If textoCodigo.Length > 0 Then
            Dim codeQr As QRCodeEncoder
            Dim bgColour As Integer
            Dim fgColour As Integer
            ' White background and near-black foreground, kept as ARGB integers and turned back
            ' into colours for the encoder.
            bgColour = Color.FromArgb(255, 255, 255, 255).ToArgb
            fgColour = Color.FromArgb(255, 0, 0, 10).ToArgb
            ' set up the qr encoder
            codeQr = New QRCodeEncoder()
            ' Byte mode, five pixels per module and a fixed version 2.
            codeQr.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
            codeQr.QRCodeScale = Integer.Parse(5)
            codeQr.QRCodeVersion = 2
            codeQr.QRCodeBackgroundColor = Color.FromArgb(bgColour)
            codeQr.QRCodeForegroundColor = Color.FromArgb(fgColour)

            ' Any exception while encoding or saving is swallowed, leaving Texto33 unset and
            ' imagensize at 0.
            Try
                ' create the image
                Dim img As Image = codeQr.Encode(textoCodigo, Encoding.UTF8)
                imagensize = img.Height
                ' save the image
                img.Save(Application.StartupPath & "\images\imgQR.png", System.Drawing.Imaging.ImageFormat.Png)
                For Each d As DatosListados In listaVale
                    d.Texto33 = Application.StartupPath & "\images\imgQR.png"
                Next

            Catch ex As Exception
            End Try
        End If

        ' Repetir para cada dato que hay que traducir
        For Each d As DatosListados In listaVale
            ' Report labels go through traducirTexto on each line; Texto31 replaces the earlier
            ' "IVA INCLUIDO"/"+IVA" value.
            d.Texto48 = traducirTexto(_connection, "Descripción")
            d.Texto51 = traducirTexto(_connection, "Observaciones")
            d.Texto29 = traducirTexto(_connection, "Desglose")
            d.Texto31 = traducirTexto(_connection, "IVA incluido")
            d.Texto52 = traducirTexto(_connection, "PrecioenConIVA")
            d.Texto53 = traducirTexto(_connection, "Dto")
            d.Texto45 = traducirTexto(_connection, "Ldto")
            d.Texto44 = traducirTexto(_connection, "Precio con descuento")
            d.Texto47 = traducirTexto(_connection, "Cantidad")
            d.Texto46 = traducirTexto(_connection, "Precio")
            d.Texto37 = traducirTexto(_connection, "Origen")
            d.Texto38 = traducirTexto(_connection, "Venta")
            d.Texto39 = traducirTexto(_connection, "Factura")
            d.Texto40 = traducirTexto(_connection, "BaseImponible")
            d.Texto43 = traducirTexto(_connection, "Descuento")
            d.Texto41 = traducirTexto(_connection, "Impuestos")
            d.Texto42 = traducirTexto(_connection, "Total")
            ' Title is valeDescuento when a rectifying invoice is linked, otherwise
            ' valeDevolucion.
            If idFortunaRectificativa > 0 Then
                d.Texto50 = traducirTexto(_connection, "valeDescuento")
            Else
                d.Texto50 = traducirTexto(_connection, "valeDevolucion")
            End If
        Next

        ' Publishes both lists on the instance for the report that reads them.
        listaResultado = listaVale
        listaSubInforme = ListadoSubInforme

        ' A nonzero expiry value clears TieneIRPF; zero leaves it unchanged.
        If importeMPvale <> 0 Then
            TieneIRPF = False
        End If
    End Sub

#End Region


End Class
