' Builds the rows for a sale's delivery-note report, for the sale whose number is in
' NumeroVentaImprimir. It first reads the sale rows and sums their amounts. It then reads the sale
' joined with its client to get the withholding, payment and item texts, and copies these and the
' totals onto every row. Next it reads the tax breakdown rows and the print type from configfact,
' and finishes by filling in translated column headers. Results go out through shared fields:
' listaResultado, listaSubInforme, listaObservaciones and TieneIRPF. The order of the queries
' matters because the totals from the first pass are written onto the rows in the second pass.
Imports System.IO
Imports ConexionBD

Imports Redimensionar.Redimensionar
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Partial Public Class GenerarListado

    ''' <summary>
    ''' Takes no arguments. It reads NumeroVentaImprimir, _connection and company fields set
    ''' elsewhere. It replaces listaResultado and listaSubInforme, but it only appends to
    ''' listaObservaciones, apart from the one clear further down.
    ''' </summary>
    Public Sub CrearListadoAlbaran()
        Dim razonEmp As String = NomEmpresa
        ' Both flags start True and are turned off by markers in the sale comments. They later
        ' pick the header image for one client id.
        Dim esAlbaran1 As Boolean = True
        Dim esAlbaran2 As Boolean = True
        Dim LIResGeneral As List(Of DatosListados) = New List(Of DatosListados)
        Dim ObsAlbaranGlobal As String = ""
        ' Despite the name, this holds the IRPF or withholding amount read from the joined sale
        ' row. Any non-zero value sets TieneIRPF at the end.
        Dim CuotaIVATotal As Double = 0
        Dim CuotaREcTotal As Double = 0
        Dim TotalBaseImp As Double = 0
        Dim TotalBaseImpDtos As Double = 0
        Dim SerieFactura As String = ""
        Dim NumeroFactura As String = ""
        ' Keeps the literal "FormaPago" unless the client-specific fiscal code branch below
        ' replaces it.
        Dim FormaPago As String = "FormaPago"
        Dim usarEnvio As Boolean = False
        ' usarEnvio decides which sale columns fill Texto10 and Texto12 to Texto15 when no
        ' DocImportes row exists.
        usarEnvio = UsarDatosEnvio()
        Dim ptr11login As String = "ptr11login"

        ' UCase makes the country check case-insensitive, so "España" also switches the login
        ' image key.
        If UCase(pais_emp) = "ESPAÑA" Then ptr11login = "ptr11ladLoginKingBox"

        ' impuestoIncluido affects the per-row tax cell, the corrections to the totals, the
        ' Texto31 label and the source table for the tax breakdown.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta("NumVenta", NumeroVentaImprimir)
        Dim ConsultaSQL As String = "SELECT ventas.* FROM ventas WHERE NumVenta = " & NumeroVentaImprimir

        ' The tenant filters are added only when idCliente is positive, and the tienda filter only
        ' inside that case.
        If _connection.idCliente > 0 Then
            ConsultaSQL = ConsultaSQL & " and ventas.idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                ConsultaSQL = ConsultaSQL & " and ventas.tienda = " & CStr(_connection.tienda)
            End If
        End If

        Dim CursorVentas As DataTableReader = _connection.ConsultaBD_DataTableReader(ConsultaSQL)
        ' Adds one DatosListados per sale row. The three accumulators sum over all rows. For
        ' example, two rows with CuotaIva 21 and Importe 100 give CuotaREcTotal 42, TotalBaseImp
        ' 242 and TotalBaseImpDtos 200.
        While CursorVentas.Read
            Dim ItemResultado As New DatosListados
            ItemResultado.Numerico1 = NumeroVentaImprimir
            ItemResultado.Numerico15 = IIf(IsDBNull(CursorVentas("idVendedor")), 0, CursorVentas("idVendedor"))
            ItemResultado.Texto18 = CursorVentas("Referencia")
            ItemResultado.Texto19 = CursorVentas("Comentarios")
            ' The match is case-sensitive and any single row is enough. A comment "NoDesglosado"
            ' contains "Desglosado", so it clears both flags. A plain "Desglosado" clears only
            ' esAlbaran1.
            If esAlbaran1 = True Then
                If CursorVentas("Comentarios").ToString.Contains("Desglosado") Then
                    esAlbaran1 = False
                End If
            End If
            If esAlbaran2 = True Then
                If UCase(CursorVentas("Comentarios")).ToString.Contains("NODESGLOSADO") Then
                    esAlbaran2 = False
                End If
            End If
            ItemResultado.Numerico2 = CursorVentas("Entrada")
            ItemResultado.Numerico3 = CursorVentas("Descuento")
            ItemResultado.Numerico4 = CursorVentas("Importe")
            ItemResultado.Numerico5 = CursorVentas("TipoIVA")
            ItemResultado.Numerico6 = CursorVentas("CuotaIva")
            If impuestoIncluido = True Then
                ' When tax is included, the row's tax cell shows VAT plus the equivalence
                ' surcharge together.
                ItemResultado.Numerico6 = CursorVentas("CuotaIva") + CursorVentas("CuotaRecEqui")
            End If
            ' CuotaREcTotal sums CuotaIva here; the surcharge is taken off later only when tax is
            ' included.
            CuotaREcTotal += CursorVentas("CuotaIva")
            TotalBaseImp += CursorVentas("CuotaIva") + CursorVentas("Importe")
            TotalBaseImpDtos += CursorVentas("Importe")
            LIResGeneral.Add(ItemResultado)

        End While
        ' The reader must be closed before CursorVentas is reused for the next query.
        CursorVentas.Close()

        ' This is the default logo. It is replaced only when logo_emp has at least two characters
        ' and that file exists under Logos.
        Dim ImgLogoEmp = System.Windows.Forms.Application.StartupPath & "\Redimensionada\" & "Logo_Emp.jpg"
        If Not String.IsNullOrEmpty(logo_emp) AndAlso logo_emp.Length > 1 Then
            If File.Exists(System.Windows.Forms.Application.StartupPath() & "\Logos\" & logo_emp) Then
                ImgLogoEmp = System.Windows.Forms.Application.StartupPath() & "\Logos\" & logo_emp
            End If
        End If

        ' For this client id, one of three fixed images overrides any company logo. Both flags
        ' True gives the detailed image and header text. Only esAlbaran1 cleared gives the
        ' simplified one. Both cleared gives the image without breakdown and leaves razonEmp as
        ' the company name.
        If _connection.idCliente = 3077 Then
            If esAlbaran1 = True Then
                ImgLogoEmp = System.Windows.Forms.Application.StartupPath & "\Logos\Valdora_ImprimirAlbaranDetallado.jpg"
                razonEmp = "VALDORA : Albarán número"
            ElseIf esAlbaran2 = True Then
                ImgLogoEmp = System.Windows.Forms.Application.StartupPath & "\Logos\Valdora_ImprimirAlbaranSimplificado.jpg"
                razonEmp = "Albarán"
            Else
                ImgLogoEmp = System.Windows.Forms.Application.StartupPath & "\Logos\Valdora_ImprimirAlbaranSinDesglose.jpg"
            End If
        End If

        '--------------------------------------------------------------------------
        'PIE DE PAGINA
        '--------------------------------------------------------------------------
        Dim ConsultaPie As String = ""
        ' The extra Pieipa column is requested only on Azure for one client id; otherwise
        ' ConsultaPie adds nothing to the SELECT.
        If bdAzure = True Then
            If _connection.idCliente = 3083 Then
                ConsultaPie = ", cl.Pieipa"
            End If
        End If

        ' The sale is joined with its client, and only the first matching row is used for every
        ' report row.
        ConsultaSQL = "SELECT ve.*, cl.*, cl.CGC AS cgc_cl" & ConsultaPie & "  FROM ventas ve INNER JOIN clientes cl ON ve.idCliente = cl.idCliente WHERE ve.NumVenta =" & CStr(NumeroVentaImprimir)
        If _connection.idCliente > 0 Then
            ConsultaSQL = ConsultaSQL & " AND ve.idCliente =" & _connection.idCliente & " AND cl.idCliente =" & _connection.idCliente
            If _connection.tienda > 0 Then
                ConsultaSQL = ConsultaSQL & " AND ve.tienda =" & _connection.tienda & " AND cl.tienda =" & _connection.tienda
            End If
        End If
        CursorVentas = _connection.ConsultaBD_DataTableReader(ConsultaSQL)
        If CursorVentas.Read = True Then
            If bdAzure = True AndAlso _connection.idCliente = 3083 Then
                If IsDBNull(CursorVentas("CodigoFiscal")) = False Then
                    ' Fiscal code 1 or 2 picks one of two fixed retention-of-title texts. Null or
                    ' any other value leaves FormaPago as the placeholder.
                    If CursorVentas("CodigoFiscal") = 1 Then
                        FormaPago = "El bien quedará en poder de Brinesa hasta su cobro total siendo de cuenta del cliente todos los gastos de notas, protestos y cobro de la misma en caso de impago"
                    ElseIf CursorVentas("CodigoFiscal") = 2 Then
                        FormaPago = "El material es propiedad de Tormisa hasta que se cobre. Siempre serán a cargo del deudor todos los gastos de protesto, recobro y demás que se originen por ejecución."
                    End If
                End If
            End If

            ' A non-zero NumDocuEnvio is treated as an IRPF amount.
            If IsDBNull(CursorVentas("NumDocuEnvio")) = False Then
                If CursorVentas("NumDocuEnvio") <> 0 Then
                    ObsAlbaranGlobal = "IRPF"
                    CuotaIVATotal = CursorVentas("NumDocuEnvio")
                End If
            End If

            ' This check runs after the IRPF one, so when both columns are non-zero the
            ' "Retención" label and the TipoIVA amount win.
            If IsDBNull(CursorVentas("TipoIVA")) = False Then
                If CursorVentas("TipoIVA") <> 0 Then
                    ObsAlbaranGlobal = "Retención"
                    CuotaIVATotal = CursorVentas("TipoIVA")
                End If
            End If

            ' With tax included, the surcharge comes off both totals. From 242 and 42 with
            ' CuotaRecEqui 5.2, the results are 236.8 and 36.8, the second rounded to
            ' numDecimales, half away from zero.
            If impuestoIncluido = True Then
                TotalBaseImp = TotalBaseImp - CursorVentas("CuotaRecEqui")
                CuotaREcTotal = Math.Round(CuotaREcTotal - CursorVentas("CuotaRecEqui"), numDecimales, MidpointRounding.AwayFromZero)
            End If

            ' Every row from the first pass gets the same totals, dates and payment texts from the
            ' single joined row.
            For Each itemResultado As DatosListados In LIResGeneral
                itemResultado.Texto31 = IIf(impuestoIncluido, "IVA incluido", "Más IVA")
                itemResultado.Numerico30 = numDecimales
                itemResultado.Numerico7 = TotalBaseImp
                itemResultado.Numerico8 = TotalBaseImpDtos
                itemResultado.Numerico9 = CuotaREcTotal
                itemResultado.Numerico10 = CursorVentas("CuotaRecEqui")
                itemResultado.Numerico11 = CursorVentas("TotalVenta")
                itemResultado.Texto21 = ObsAlbaranGlobal
                itemResultado.Numerico20 = CuotaIVATotal
                itemResultado.Fecha1 = CursorVentas("Fecha")
                itemResultado.Texto20 = nomIdFiscal

                Dim ReferenciaDoc As String = ""
                Dim NumDecTexto As String = ""
                Dim ImporteTexto As String = ""
                Dim Total As String = ""
                Dim ClaveHostDoc As String = ""
                Dim DescuentoDoc As String = ""
                Dim NombreMoneda As String = ""
                Dim PVPCivaDoc As String = ""
                Dim esAlbaran5 As Boolean = False

                If bdAzure = True Then
                    ' The lookup is keyed only by NumVenta, quoted as text, and only its first row
                    ' is read. It runs once per report row and gives the same values each time.
                    Dim consultaSQL2 As String = "SELECT Referencia, NumDecimales, ImporteTexto, Total, ClaveHost, Descuento, NombreMoneda, PVPCiva FROM DocImportes WHERE NumVenta='" & NumeroVentaImprimir & "'"
                    Dim cursor2 As DataTableReader = _connection.ConsultaBD_DataTableReader(consultaSQL2)
                    If cursor2.Read = True Then
                        ReferenciaDoc = IIf(IsDBNull(cursor2("Referencia")), "", cursor2("Referencia"))
                        NumDecTexto = IIf(IsDBNull(cursor2("NumDecimales")), "", cursor2("NumDecimales"))
                        ImporteTexto = IIf(IsDBNull(cursor2("ImporteTexto")), "", cursor2("ImporteTexto"))
                        Total = IIf(IsDBNull(cursor2("Total")), "", cursor2("Total"))
                        ClaveHostDoc = IIf(IsDBNull(cursor2("ClaveHost")), "", cursor2("ClaveHost"))
                        DescuentoDoc = IIf(IsDBNull(cursor2("Descuento")), "", cursor2("Descuento"))
                        NombreMoneda = IIf(IsDBNull(cursor2("NombreMoneda")), "", cursor2("NombreMoneda"))
                        PVPCivaDoc = IIf(IsDBNull(cursor2("PVPCiva")), "", cursor2("PVPCiva"))
                        ' esAlbaran5 records that a DocImportes row exists, so its texts take
                        ' priority over the sale columns.
                        esAlbaran5 = True

                    End If
                    cursor2.Close()
                End If

                If esAlbaran5 = True Then
                    itemResultado.Texto8 = ReferenciaDoc
                    itemResultado.Texto9 = ClaveHostDoc
                    itemResultado.Texto10 = NumDecTexto
                    itemResultado.Texto11 = DescuentoDoc
                    itemResultado.Texto12 = PVPCivaDoc
                    itemResultado.Texto13 = NombreMoneda
                    itemResultado.Texto14 = ImporteTexto
                    itemResultado.Texto15 = Total
                Else
                    itemResultado.Texto8 = IIf(IsDBNull(CursorVentas("Referencia")) = True, "", CursorVentas("Referencia"))
                    itemResultado.Texto9 = IIf(IsDBNull(CursorVentas("ClaveHost")) = True, "", CursorVentas("ClaveHost"))
                    itemResultado.Texto11 = IIf(IsDBNull(CursorVentas("Descuento")) = True, "", CursorVentas("Descuento"))
                    ' The two layouts swap Texto10 and Texto12 between PVPCiva and Cantidad. The
                    ' shipping layout puts CamEnvio, CodigoAduanal and Descripcion in Texto13 to
                    ' Texto15, where the other layout uses Descripcion, Parte and Serie.
                    If usarEnvio = True Then
                        itemResultado.Texto10 = IIf(IsDBNull(CursorVentas("PVPCiva")) = True, "", CursorVentas("PVPCiva"))
                        itemResultado.Texto12 = IIf(IsDBNull(CursorVentas("Cantidad")) = True, "", CursorVentas("Cantidad"))
                        itemResultado.Texto13 = IIf(IsDBNull(CursorVentas("CamEnvio")) = True, "", CursorVentas("CamEnvio"))
                        itemResultado.Texto14 = IIf(IsDBNull(CursorVentas("CodigoAduanal")) = True, "", CursorVentas("CodigoAduanal"))
                        itemResultado.Texto15 = IIf(IsDBNull(CursorVentas("Descripcion")) = True, "", CursorVentas("Descripcion"))
                    Else
                        itemResultado.Texto10 = IIf(IsDBNull(CursorVentas("Cantidad")) = True, "", CursorVentas("Cantidad"))
                        itemResultado.Texto12 = IIf(IsDBNull(CursorVentas("PVPCiva")) = True, "", CursorVentas("PVPCiva"))
                        itemResultado.Texto13 = IIf(IsDBNull(CursorVentas("Descripcion")) = True, "", CursorVentas("Descripcion"))
                        itemResultado.Texto14 = IIf(IsDBNull(CursorVentas("Parte")) = True, "", CursorVentas("Parte"))
                        itemResultado.Texto15 = IIf(IsDBNull(CursorVentas("Serie")) = True, "", CursorVentas("Serie"))
                    End If
                End If

                itemResultado.Texto16 = FormaPago
                itemResultado.Texto26 = FormaPago

                If bdAzure = True AndAlso _connection.idCliente = 3083 Then
                    itemResultado.Texto26 = ""
                End If
                ' The Length checks read each company field directly, so these fields must be set,
                ' even to "", before this method runs.
                itemResultado.Texto1 = IIf(razonEmp.Length = 0, "", razonEmp)
                itemResultado.Texto2 = IIf(DirEmpresa.Length = 0, "", DirEmpresa)
                itemResultado.Texto7 = IIf(PobEmpresa.Length = 0, "", PobEmpresa)
                itemResultado.Texto3 = IIf(ProvEmpresa.Length = 0, "", ProvEmpresa)
                itemResultado.Texto6 = IIf(CifEmpresa.Length = 0, "", CifEmpresa)
                itemResultado.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                itemResultado.Texto5 = IIf(telefono_emp.Length = 0, "", telefono_emp)
                itemResultado.Texto34 = NomImpuesto
                itemResultado.Texto35 = ImgLogoEmp
                itemResultado.Texto36 = ptr11login
                ' Texto17 carries the sale year only when anyoNumFactura is set; otherwise it is
                ' empty.
                itemResultado.Texto17 = IIf(anyoNumFactura = True, Year(CursorVentas("Fecha")), "")
                itemResultado.Texto22 = NumCuenta_Emp
                itemResultado.Texto28 = piePagina
                itemResultado.Texto25 = IIf(pais_emp.Length = 0, "", pais_emp)
                itemResultado.Texto26 = IIf(email_emp.Length = 0, "", email_emp)

                itemResultado.Texto27 = IIf(web_emp.Length = 0, "", web_emp)
                itemResultado.Numerico29 = MostrarDesglose
                itemResultado.Numerico28 = MostrarObsPago
                ' A zero CuotaRecargo1 sets the "COP " marker that adds the two payment
                ' observations further down. Null or non-zero leaves it empty.
                If IsDBNull(CursorVentas("CuotaRecargo1")) = False Then
                    If CursorVentas("CuotaRecargo1") = 0 Then
                        SerieFactura = "COP "
                    End If
                End If
                ' Builds the payment line. For example, NomFPago "Transferencia", IdFPago 3, FPago
                ' null and PorPP 2 give "Total del Transferencia - 3 menos el por uno de DTO PP.
                ' 2". A null PorPP puts the sale date there instead.
                NumeroFactura = "Total del " & IIf(IsDBNull(CursorVentas("NomFPago")), "", CursorVentas("NomFPago"))
                NumeroFactura = NumeroFactura & IIf(IsDBNull(CursorVentas("IdFPago")), "", " - " & CursorVentas("IdFPago"))
                NumeroFactura = NumeroFactura & IIf(IsDBNull(CursorVentas("FPago")), "", " - " & CursorVentas("FPago"))
                NumeroFactura = NumeroFactura & " menos el por uno de DTO PP. "
                NumeroFactura = NumeroFactura & IIf(IsDBNull(CursorVentas("PorPP")), CursorVentas("Fecha"), CursorVentas("PorPP"))
            Next
        End If


        '---------------------------------------------------------------------
        '---------------------------------------------------------------------
        Dim subinforme As New List(Of DatosListados)

        ' With tax included, the breakdown comes straight from ventas; otherwise it comes from the
        ' delivery lines joined with their tax type.
        If impuestoIncluido = True Then
            ConsultaSQL = "SELECT ventas.* FROM ventas WHERE NumVenta = " & NumeroVentaImprimir
        Else
            ConsultaSQL = "SELECT lineasalbaran.*, tiposiva.NombreIva, ventas.Tienda FROM tiposiva, ventas, lineasalbaran" &
                          " WHERE lineasalbaran.idCliente = ventas.idCliente AND lineasalbaran.Tienda = ventas.Tienda" &
                          " AND lineasalbaran.NumVenta = ventas.NumVenta" & " AND lineasalbaran.IdTipoIva = tiposiva.IdTipoIva" &
                          " AND ventas.NumVenta = " & NumeroVentaImprimir
        End If

        If _connection.idCliente > 0 Then
            ConsultaSQL = ConsultaSQL & " and ventas.idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                ConsultaSQL = ConsultaSQL & " and ventas.tienda = " & _connection.tienda
            End If
        End If

        ' Rows are sorted with the largest PtrCalculoTotal first. Rows where it is 0 are skipped,
        ' so only non-zero rows reach the sub-report.
        ConsultaSQL = ConsultaSQL & " ORDER BY PtrCalculoTotal desc"
        CursorVentas = _connection.ConsultaBD_DataTableReader(ConsultaSQL)
        While CursorVentas.Read
            If CursorVentas("PtrCalculoTotal") <> 0 Then
                Dim ItemResultado As New DatosListados
                ItemResultado.Numerico1 = CursorVentas("PtrCalculoTotal")
                ItemResultado.Numerico2 = CursorVentas("Impuestos")
                ItemResultado.Numerico3 = CursorVentas("TipoIva")
                ItemResultado.Numerico4 = CursorVentas("BaseImponible")
                ItemResultado.Texto34 = NomImpuesto
                ItemResultado.Numerico30 = numDecimales
                subinforme.Add(ItemResultado)
            End If
        End While

        ' CargarObsAlbaranInforme runs before the observation lines below are appended.
        CargarObsAlbaranInforme()

        ' esAlbaran3 already starts True, so the Else branch below does not change it. Only the
        ' payment-line path can turn it off.
        Dim esAlbaran3 As Boolean = True
        ' Despite its name, this starts as the sale total (Numerico11, taken from TotalVenta), or 0
        ' with no sale row, and becomes the running pending balance.
        Dim TipoIva As Double = If(LIResGeneral.Count > 0, LIResGeneral.Item(0).Numerico11, 0)
        Dim esAlbaran4 As Boolean = False
        ' A TipoImpresionAlb value of 2 switches to listing the payment lines with their running
        ' pending balance.
        ConsultaSQL = "SELECT configfact.TipoImpresionAlb FROM configfact, ventas WHERE configfact.idCliente = ventas.idCliente AND configfact.tienda = ventas.Tienda AND ventas.NumVenta = " & NumeroVentaImprimir
        If _connection.idCliente > 0 Then
            ConsultaSQL = ConsultaSQL & " AND ventas.idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                ConsultaSQL = ConsultaSQL & " AND ventas.tienda = " & _connection.tienda
            End If
        End If
        CursorVentas = _connection.ConsultaBD_DataTableReader(ConsultaSQL)
        If CursorVentas.Read = True Then
            If CursorVentas("TipoImpresionAlb") = 2 Then
                esAlbaran4 = True
            Else
                esAlbaran3 = True
            End If
        End If

        If esAlbaran4 = True Then
            ' Only lines with PtrCalculoTotal 0 are read here, which are the ones left out of the
            ' tax breakdown.
            ConsultaSQL = "SELECT tiposiva.NombreIva, lineasalbaran.*, ventas.* FROM tiposiva, ventas, lineasalbaran" &
                         " WHERE lineasalbaran.idCliente = ventas.idCliente" & " AND lineasalbaran.Tienda = ventas.Tienda" &
                         " AND lineasalbaran.NumVenta = ventas.NumVenta" & " AND lineasalbaran.IdTipoIva = tiposiva.IdTipoIva" &
                         " AND ventas.NumVenta = " & NumeroVentaImprimir & " AND lineasalbaran.PtrCalculoTotal = 0"

            If _connection.idCliente > 0 Then
                ConsultaSQL = ConsultaSQL & " AND ventas.idCliente = " & _connection.idCliente & " AND lineasalbaran.idCliente = " & _connection.idCliente

                If _connection.tienda > 0 Then
                    ConsultaSQL = ConsultaSQL & " AND ventas.tienda = " & _connection.tienda & " AND lineasalbaran.tienda = " & _connection.tienda
                End If
            End If

            ConsultaSQL = ConsultaSQL & " ORDER BY PtrCalculoTotal DESC"

            Dim TablaLineas As DataTable = _connection.ConsultaBD_DataTable(ConsultaSQL)
            ' Any payment line hides the generic observation block. Each line lowers the balance.
            ' For example, a total of 100 with lines of 30 and 20 prints "Pendiente: 70" and then
            ' "Pendiente: 50".
            If TablaLineas.Rows.Count > 0 Then
                esAlbaran3 = False
                For Each Fila As DataRow In TablaLineas.Rows
                    TipoIva = Math.Round(TipoIva - Fila("ImporteLinea"), numDecimales, MidpointRounding.AwayFromZero)
                    Dim itemObs As New DatosListados
                    itemObs.Texto1 = Fila("Fecha") & " - Importe: " & Fila("ImporteLinea") & " | " & Fila("NombreIva") & " - Pendiente: " & TipoIva
                    listaObservaciones.Add(itemObs)
                Next
            End If
        End If

        '----------------------------------------------------------------------------
        'PIE dERECHO CON TOTAL dE PAGOS RELACIONADOS
        If MuestraPagos = True Then
            ' When payments are shown, this fixed label replaces the FormaPago text in Texto16 on
            ' every row.
            For Each item In LIResGeneral
                item.Texto16 = "Importe total."
            Next
        End If

        ' With the "COP " marker set, two lines are added, "Obs.: COP " and "Pago: " followed by
        ' the payment text; otherwise a single pointer to the product detail is added.
        If esAlbaran3 = True Then
            If SerieFactura.Length > 0 Then
                Dim itemResultado As New DatosListados
                itemResultado.Texto1 = "Obs.: " & SerieFactura
                listaObservaciones.Add(itemResultado)

                itemResultado = New DatosListados
                itemResultado.Texto1 = "Pago: " & NumeroFactura
                listaObservaciones.Add(itemResultado)
            Else
                Dim itemResultado As New DatosListados
                itemResultado.Texto1 = "Ver detalle productos."
                listaObservaciones.Add(itemResultado)
            End If
        End If

        If bdAzure = True AndAlso _connection.idCliente = 3083 Then 'Borramos las observaciones, no se deben de mostrar
            ' Matching this exact text is the same as fiscal code 2 above. It removes everything
            ' in listaObservaciones at this point, including lines added before this method ran.
            If FormaPago = "El material es propiedad de Tormisa hasta que se cobre. Siempre serán a cargo del deudor todos los gastos de protesto, recobro y demás que se originen por ejecución." Then
                listaObservaciones.Clear()
            End If
        End If


        ' These label assignments run last, so they overwrite any earlier value in the same slot,
        ' such as the Texto31 tax label.
        For Each ItemResultado In LIResGeneral
            ItemResultado.Texto48 = traducirTexto(_connection, "Cantidad")
            ItemResultado.Texto51 = traducirTexto(_connection, "Articulo")
            ItemResultado.Texto29 = traducirTexto(_connection, "Pvp Uni.")
            ItemResultado.Texto31 = traducirTexto(_connection, "Imp.")
            ItemResultado.Texto52 = traducirTexto(_connection, "Seguimiento cliente")
            ItemResultado.Texto53 = traducirTexto(_connection, "Importe")
            ItemResultado.Texto45 = traducirTexto(_connection, "Dto.")
            ItemResultado.Texto44 = traducirTexto(_connection, "TIVA")
            ItemResultado.Texto47 = traducirTexto(_connection, "Base Imp")
            ItemResultado.Texto46 = traducirTexto(_connection, "Cuota")
            ItemResultado.Texto37 = traducirTexto(_connection, "Parte")
            ItemResultado.Texto38 = traducirTexto(_connection, "Serie")
            ItemResultado.Texto39 = traducirTexto(_connection, "RefProd")
            ItemResultado.Texto40 = traducirTexto(_connection, "Depósito")
            ItemResultado.Texto43 = traducirTexto(_connection, "Propietario/Dueño")
            ItemResultado.Texto41 = traducirTexto(_connection, "Kg")
            ItemResultado.Texto42 = traducirTexto(_connection, "m3")
            ItemResultado.Texto50 = traducirTexto(_connection, "Descripción")

        Next

        ' The lists are assigned by reference, so later changes to LIResGeneral or subinforme
        ' would show in the shared fields.
        listaResultado = LIResGeneral
        listaSubInforme = subinforme

        ' TieneIRPF is only ever set to True here and is never reset to False.
        If CuotaIVATotal <> 0 Then
            TieneIRPF = True
        End If


    End Sub

End Class
