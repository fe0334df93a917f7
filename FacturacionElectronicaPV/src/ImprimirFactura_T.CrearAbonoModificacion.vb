' Builds a credit-note print set for one DocumentosPV document and stores its rows and side data
' before printing. It reads the document header, and loads customer data only when the payment
' condition is above zero. It then turns each article's summed accounting movements into a row of
' a DataTable that an OleDb adapter fills and later inserts. Quantities per article become a batch
' of INSERT text saved on DocumentosPV, and for electronic invoices company fields add a status
' and an optional QR image path. Class fields such as modoDevolucion, facturaElectronica,
' serieDocumento and numFacturaActual steer the values, and a report chosen from tipoFolio is
' printed last.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Drawing.Imaging
Imports System.ServiceModel
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirFactura_T

    ''' <summary>
    ''' numero is matched both as numeroDocumento in DocumentosPV and as numComprobante in
    ''' MovimientosContablesPV, so both must refer to the same document.
    ''' </summary>
    Public Sub CrearAbonoModificacion(numero As Long, Optional tipoFolio As String = "A4")
        ' Fetched once before any reading; the same value is written into the "Comprobante fiscal"
        ' column of every row built below.
        Dim FiscalnumeroComprobante As String = Principal.ObtenerComprobanteFiscal(sCn)

        Dim sc As String = ""
        sLog.GrabacionBD("CREAR ABONO")

        Dim Dr As DataTableReader
        Dim dtImprimir As New DataTable
        ' The adapter's Fill gives dtImprimir its columns, which every NewRow below relies on; the
        ' insert command generated here is what dCmd.Update later uses to send the new rows.
        Dim dCmd As New OleDb.OleDbDataAdapter("", sCnOleDb)
        Dim vCBd As New OleDb.OleDbCommandBuilder(dCmd)
        dCmd.InsertCommand = vCBd.GetInsertCommand(True)
        dCmd.Fill(dtImprimir)

        Dim Fecha As DateTime
        Dim PV As Double
        Dim nroDocumentoReferencia As String = ""

        Dim CabFiscalComprobanteFiscal As String = " "
        sc = "SELECT * FROM DocumentosPV WHERE numeroDocumento=" & numero
        Dr = sCn.ConsultaBD_DataTableReader(sc)
        ' Every matching row is read, so when several have a RefNumero the last one wins; with
        ' none, the value stays a single space.
        While Dr.Read
            Dim abonoDR As DataRow = dtImprimir.NewRow
            If Not IsDBNull(Dr("RefNumero")) Then
                CabFiscalComprobanteFiscal = Dr("RefNumero")
            End If

        End While

        Dim cliente As String = ""
        Dim clienteDireccion As String = ""
        Dim ClienteNombre As String = ""
        Dim clienteTelefono As String = ""
        Dim clienteRUT As String = ""
        Dim ClienteCiudad As String = ""
        Dim clientePais As String = ""
        Dim clienteMunicipio As String = ""
        Dim clienteEstado As String = ""
        Dim clienteCP As String = ""
        Dim clienteColonia As String = ""
        Dim clienteFormaPago As String = "Pago en una sola exhibición"

        Dim fechaLetras As String = ""
        ' -1 stays in place when FacturasPV is null, and is then both printed and used as the
        ' Empresas ID in the electronic-invoice lookup.
        Dim NumFactura As Long = -1

        sc = "SELECT * FROM DocumentosPV WHERE numeroDocumento=" & numero
        Dr = sCn.ConsultaBD_DataTableReader(sc)
        ' Only the first matching row is used here.
        If Dr.Read Then
            ' A null payment form falls back to the same literal that later selects the
            ' one-payment branches.
            clienteFormaPago = IIf(IsDBNull(Dr("Forma de pago")), "Pago en una sola exhibición", Dr("Forma de pago"))
            Fecha = Dr("Fecha")
            If IsDBNull(Dr("Monto")) Then
                PV = 0
            Else
                PV = Dr("Monto")
            End If

            If Not IsDBNull(Dr("FacturasPV")) Then
                NumFactura = Dr("FacturasPV")
            End If
            ' Fecha, PV and NumFactura must be read before this point, because Dr is reassigned to
            ' the customer query inside the block; with a condition of zero or less, every
            ' customer field keeps its empty default.
            If Dr("Condición de pago") > 0 Then
                sc = "SELECT * FROM Personas INNER JOIN (Personas_Empresas INNER JOIN Empresas ON Personas_Empresas.idEmpresa = Empresas.ID) ON Personas.ID = Personas_Empresas.idPersona WHERE Personas.ID=" & Dr("ID2")
                Dr = sCn.ConsultaBD_DataTableReader(sc)
                If Dr.Read Then
                    ClienteNombre = Dr("Nombre") & " " & Dr("ApellidoPaterno")
                    clienteDireccion = IIf(IsDBNull(Dr("Direccion")), "", Dr("Direccion"))
                    clienteTelefono = IIf(IsDBNull(Dr("Telefono")), "", Dr("Telefono"))
                    clienteRUT = IIf(IsDBNull(Dr("RFC")), "", Dr("RFC"))
                    clienteCP = IIf(IsDBNull(Dr("CP")), "", Dr("CP"))
                    cliente = IIf(IsDBNull(Dr("")), "", Dr(""))
                    clienteColonia = IIf(IsDBNull(Dr("Colonia")), "", Dr("Colonia"))
                    fechaLetras = IIf(IsDBNull(Dr("")), "", Dr(""))
                    ClienteCiudad = IIf(IsDBNull(Dr("Localidad")), "", Dr("Localidad"))
                    clientePais = IIf(IsDBNull(Dr("Pais")), "", Dr("Pais"))
                    clienteMunicipio = IIf(IsDBNull(Dr("Municipio")), "", Dr("Municipio"))
                    clienteEstado = IIf(IsDBNull(Dr("Estado")), "", Dr("Estado"))

                    ' When the customer has no colonia, the city is used in its place.
                    If clienteColonia.Length = 0 Then clienteColonia = ClienteCiudad

                    ' Country, municipality and state are appended in that order with single
                    ' spaces, skipping empty ones; address "D" with all three set becomes "D P M
                    ' E".
                    If clientePais.Length > 0 Then clienteDireccion &= " " & clientePais
                    If clienteMunicipio.Length > 0 Then clienteDireccion &= " " & clienteMunicipio
                    If clienteEstado.Length > 0 Then clienteDireccion &= " " & clienteEstado

                End If

            End If

        End If
        ' Collects the total quantity per article id, which is used to build the CantidadSeries
        ' statements after the loop.
        Dim dk_HT As New Dictionary(Of Double, Double)
        ' Grouping by idArticulo returns one row per article, with MontoSuma as that article's
        ' summed Monto.
        sc = "SELECT idArticulo, sum(Monto) as MontoSuma FROM MovimientosContablesPV WHERE numComprobante=" & numero & " GROUP BY idArticulo"
        Dr = sCn.ConsultaBD_DataTableReader(sc)
        While Dr.Read
            Dim abonoDR As DataRow = dtImprimir.NewRow
            abonoDR("precioDescuento") = precioDescuentoCliente
            abonoDR("clienteDeudor") = IIf(cuentaCliente <> "", cuentaCliente & " | " & nombreDeudor, nombreDeudor)
            abonoDR("ticket") = IIf(cuentaCliente <> "", cuentaCliente & " | ", "")
            abonoDR("Cliente") = nombreCliente
            abonoDR("condicionPago") = cpCliente
            abonoDR("") = nombreOperador
            abonoDR("Nombre") = ClienteNombre
            abonoDR("") = "" & numeroCaja
            abonoDR("") = clienteTelefono
            abonoDR("") = "" & NumFactura
            abonoDR("clienteDireccion") = clienteDireccion
            abonoDR("") = cliente
            abonoDR("RFC") = clienteRUT
            abonoDR("") = clienteCP
            abonoDR("Fecha") = Fecha
            abonoDR("numComprobante") = numero
            abonoDR("FacturaFiscal") = Dr("Comprobante fiscal")
            abonoDR("Color") = Dr("Color")
            abonoDR("Talla") = Dr("Monto")
            abonoDR("nombrearticulo") = Dr("Descripción")
            abonoDR("") = PV
            ' Math.Round uses banker's rounding by default, so 2.5 becomes 2 and 3.5 becomes 4.
            ' These rounded values are used only in the branches for other payment forms, because
            ' the one-payment branches reload the raw values.
            Dim Cantidad As Double = Math.Round(Dr("cantidad"))
            Dim MontoSuma As Double = Math.Round(Dr("MontoSuma"))
            Dim ImporteIVA As Double = Math.Round(Dr("ImporteIVA"))
            ' modoDevolucion decides whether the unnamed column receives the IVA alone or the IVA
            ' combined with the amounts.
            If modoDevolucion Then
                If clienteFormaPago = "Pago en una sola exhibición" Then
                    Cantidad = Dr("cantidad")
                    MontoSuma = Dr("MontoSuma")
                    ImporteIVA = Dr("ImporteIVA")
                    ' The sign of ImporteIVA sets the sign of Total: with Cantidad 2 and MontoSuma
                    ' 100, IVA 16 gives 102, and IVA 0 gives -102.
                    If ImporteIVA > 0 Then
                        abonoDR("Total") = Cantidad + MontoSuma
                        abonoDR("") = ImporteIVA
                    Else
                        abonoDR("Total") = -Cantidad - MontoSuma
                        abonoDR("") = ImporteIVA
                    End If
                Else
                    ' Other payment forms negate the rounded values: Cantidad 2.4 becomes 2 and
                    ' then -2, and MontoSuma 99.6 becomes 100 and then -100, so Total is -102 and
                    ' the IVA column holds the negated IVA.
                    Cantidad *= -1
                    MontoSuma *= -1
                    abonoDR("Total") = Cantidad + MontoSuma
                    abonoDR("") = -ImporteIVA
                End If
            Else
                If clienteFormaPago = "Pago en una sola exhibición" Then
                    Cantidad = Dr("cantidad")
                    MontoSuma = Dr("MontoSuma")
                    ImporteIVA = Dr("ImporteIVA")
                    ' With Cantidad 2, MontoSuma 100 and IVA 16, Total is 102 and the unnamed
                    ' column is 118; with IVA 0 they are -102 and -102.
                    If ImporteIVA > 0 Then
                        abonoDR("Total") = Cantidad + MontoSuma
                        abonoDR("") = ImporteIVA + Cantidad + MontoSuma
                    Else
                        abonoDR("Total") = -Cantidad - MontoSuma
                        abonoDR("") = ImporteIVA - Cantidad - MontoSuma
                    End If
                Else
                    ' Same negation as in return mode, but the IVA column becomes -IVA plus the
                    ' negated amounts: IVA 16, Cantidad 2.4 and MontoSuma 99.6 give -16 - 2 - 100
                    ' = -118.
                    Cantidad *= -1
                    MontoSuma *= -1
                    abonoDR("Total") = Cantidad + MontoSuma
                    abonoDR("") = -ImporteIVA + Cantidad + MontoSuma
                End If
            End If


            If modoDevolucion Then
                abonoDR("PreciounitarioS") = ""
            Else
                abonoDR("PreciounitarioS") = ""
            End If

            abonoDR("Identificador") = Dr("idArticulo")
            abonoDR("") = serieDocumento
            abonoDR("Comprobante fiscal") = FiscalnumeroComprobante
            abonoDR("observacion") = ObtenerObservacion(Dr(""), Dr("Serie"))
            abonoDR("") = clienteColonia
            abonoDR("") = fechaLetras
            abonoDR("") = nroDocumentoReferencia
            abonoDR("") = CabFiscalComprobanteFiscal
            abonoDR("numFactura") = numFacturaActual

            ' A repeated article id adds its quantity to the existing total instead of replacing
            ' it.
            If Not dk_HT.Keys.Contains(Dr("idArticulo")) Then
                dk_HT.Add(Dr("idArticulo"), Dr("cantidad"))
            Else
                dk_HT(Dr("idArticulo")) = dk_HT(Dr("idArticulo")) + Dr("cantidad")
            End If

            ' Rows added here are in the Added state, which is what makes dCmd.Update insert them.
            dtImprimir.Rows.Add(abonoDR)

        End While
        Dr.Close()

        ' All rows built in the loop are sent in one call through the insert command created at
        ' the top of the method.
        dCmd.Update(dtImprimir)

        If dk_HT.Count > 0 Then
            Dim serieDevueltos = ""
            ' Each article produces one statement with its quantity negated; key 7 with value 3
            ' yields VALUES (7, -3). The statements are concatenated, each ending in a semicolon.
            For Each par In dk_HT
                serieDevueltos &= "INSERT INTO CantidadSeries (serieActualizada, cantidad) VALUES (" & par.Key & ", -" & par.Value & ");"

            Next

            ' The whole concatenated batch is stored as text in the serieDevueltos column rather
            ' than being executed here.
            sLog.Update_BD_Local("DocumentosPV", "serieDevueltos='" & serieDevueltos & "'", "", False, "", False, "", "", "", -1)
        End If

        Dim PrecioConDescuento As String = ""
        Dim publicidadEnTicket As String = ""
        ' If no Empresas row matches NumFactura, both strings stay empty, so neither the Estatus
        ' update nor the QR image happens.
        If facturaElectronica Then
            Dim grIXML As DataTableReader = sCn.ConsultaBD_DataTableReader("select * from Empresas WHERE ID =" & NumFactura)
            If grIXML.Read Then
                PrecioConDescuento = IIf(IsDBNull(grIXML("precioDescuento")), "", grIXML("precioDescuento"))
                publicidadEnTicket = IIf(IsDBNull(grIXML("publicidad")), "", grIXML("publicidad"))
            End If
            grIXML.Close()

            If PrecioConDescuento.Length > 0 Then

                ' Single quotes are doubled so the text can sit inside the SQL string literal.
                sLog.Update_BD_Local("DocumentosPV", "Estatus='" & PrecioConDescuento.Replace("'", "''") & "'", "", False, "", False, "", "", "", -1)
            End If

            ' imprimir QR
            Dim maxw As Single = 30
            ' The company's publicidad text is the QR payload, and an empty value skips image
            ' creation.
            Dim codeBarras As String = publicidadEnTicket

            If codeBarras.Length > 0 Then
                'crear QR
                Dim backGroundColor As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb
                Dim foreGroundColor As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb
                Dim qrCodeImage As Image
                Dim qr As QRCodeEncoder = New QRCodeEncoder()

                qr.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                qr.QRCodeScale = Integer.Parse(3)
                qr.QRCodeVersion = 0
                qr.QRCodeBackgroundColor = Color.FromArgb(backGroundColor)
                qr.QRCodeForegroundColor = Color.FromArgb(foreGroundColor)

                ' Any encoding or save failure is shown in a message; maxw then keeps 30 and no path is
                ' recorded.
                Try
                    ' se crea la imagen QR
                    qrCodeImage = qr.Encode(codeBarras, System.Text.Encoding.UTF8)
                    maxw = qrCodeImage.Height
                    ' se guarda la imagen en una carpeta
                    qrCodeImage.Save(Application.StartupPath & "\qrCodeFac.png", ImageFormat.Png)
                    ' The image is disposed only after a successful save; if Encode or Save
                    ' throws, the catch below runs and the Operador update is skipped.
                    qrCodeImage.Dispose()
                    ' The saved file's full path is recorded in Operador, with quotes in the
                    ' startup path doubled for the SQL literal.
                    sLog.Update_BD_Local("DocumentosPV", "Operador='" & Application.StartupPath.Replace("'", "''") & "\qrCodeFac.png'", "", False, "", False, "", "", "", -1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        ' These log entries are written after every database update and before the report is
        ' printed.
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")
        sLog.GrabacionBD("" & Principal.traducirTexto(sCn, "") & "")

        ' The branch depends on facturaElectronica and on tipoFolio uppercased, so the comparison
        ' ignores case; the default "A4" fails both comparisons with the empty text and reaches
        ' the Else call.
        If facturaElectronica Then
            If tipoFolio.ToUpper() = "" Then
                ImprimirReporte("")
            ElseIf tipoFolio.ToUpper() = "" Then
                ImprimirReporte("")
            Else
                ImprimirReporte("")
            End If
        Else
            If tipoFolio.ToUpper() = "" Then
                ImprimirReporte("")
            ElseIf tipoFolio.ToUpper() = "" Then
                ImprimirReporte("")
            Else
                ImprimirReporte("")
            End If
        End If

    End Sub

End Class
