' Builds the data for printing one workshop delivery note, identified by NumeroVentaImprimir. Each
' header row becomes a DatosListados object, and the VAT, base and total are summed as the rows
' are read. The first joined detail row then stamps every object with those totals, the retention,
' the observation texts, the company data, the logo path and the vehicle details. A second list is
' filled with tax-breakdown rows, and observations are appended from payments and assembly data.
' Results are handed over through the shared members listaResultado, listaSubInforme,
' listaObservaciones and TieneIRPF.
Imports System.Drawing.Printing
Imports ConexionBD.ConexionBD
Partial Public Class GenerarListado
    Public Sub CrearListadoAlbaranTalleres()

        Dim NombreEmpresa As String = NomEmpresa
        ' Set once any header row's vehiculo text contains "AGRUPACION", with case counting, and
        ' never reset. Only the logo and name choice for client 158 reads it.
        Dim Grupo As Boolean = False
        ' Same idea as Grupo, but the match on "CLIENTE" ignores case because the value is
        ' upper-cased first. When both flags are set, Grupo wins in the logo choice.
        Dim grupoCliente As Boolean = False
        Dim lineasAlbaran As New List(Of DatosListados)
        Dim textoRetencion As String = ""
        ' Holds the percentage read from PorcentajeIRPF or PorcentajeRetencion, not an amount. Any
        ' nonzero value sets TieneIRPF at the end.
        Dim importeRetencion As Double = 0
        ' Running sums over all header rows. For example, rows with Iva 21 and LiquidoVenta 100,
        ' plus Iva 10.5 and LiquidoVenta 50, give totalIva 31.5, BaseImponible 150 and
        ' totalFactura 181.5.
        Dim totalIva As Double = 0
        Dim totalFactura As Double = 0
        Dim BaseImponible As Double = 0

        Dim textoMontaje As String = ""
        Dim descripcionReparacion As String = ""

        Dim textoInforme As String = ""

        Dim UsarEnvio As Boolean = False
        ' Only matters on the path without the Azure query, where it decides which columns fill
        ' Texto13 to Texto15.
        UsarEnvio = UsarDatosEnvio()

        ' Country code sent to the report as Texto36. It is "AD" only when pais_emp equals ANDORRA
        ' in any case, otherwise "ES".
        Dim InfoEmpresa As String = "ES"
        If UCase(pais_emp) = "ANDORRA" Then
            InfoEmpresa = "AD"
        End If
        Dim regtaller As String = ObtenerRegTaller(_connection)
        ' Shared member set here. It decides whether Irpf is folded into each row's Numerico6,
        ' whether Irpf is taken off the totals, the included/not included label, and which
        ' breakdown table is read.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(NumVenta, NumeroVentaImprimir)
        Dim Consulta As String = "select * from CabeceraAlbaranTaller where idCabecera = " & NumeroVentaImprimir

        ' The store filter is added only inside the client filter, so a tienda value is ignored
        ' when idCliente is 0. The later queries repeat this pattern.
        If _connection.idCliente > 0 Then
            Consulta = Consulta & " and idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                Consulta = Consulta & " and Tienda = " & _connection.tienda
            End If
        End If
        Dim Reader As DataTableReader = _connection.ConsultaBD_DataTableReader(Consulta)

        While Reader.Read
            ' One object per header row. A null CartaSencilla defaults to 1.
            Dim LineaAlbaran As New DatosListados With {.Numerico1 = NumeroVentaImprimir, .Numerico15 = IIf(IsDBNull(Reader("CartaSencilla")), 1, Reader("CartaSencilla")), .Texto18 = Reader("matricula"), .Texto19 = Reader("vehiculo")}
            If Grupo = False Then
                If Reader("vehiculo").ToString.Contains("AGRUPACION") Then
                    Grupo = True
                End If
            End If
            If grupoCliente = False Then
                If UCase(Reader("vehiculo")).ToString.Contains("CLIENTE") Then
                    grupoCliente = True
                End If
            End If
            LineaAlbaran.Numerico2 = Reader("DuracionGarantia")
            LineaAlbaran.Numerico3 = Reader("DuracionGarantiaOrig")
            LineaAlbaran.Numerico4 = Reader("LiquidoVenta")
            LineaAlbaran.Numerico5 = Reader("DuracionRevision")
            LineaAlbaran.Numerico6 = Reader("Iva")
            ' Only the per-row Numerico6 takes in Irpf here. totalIva below still adds plain Iva,
            ' and the Irpf adjustment to the totals is made later from the first detail row.
            If impuestoIncluido Then
                LineaAlbaran.Numerico6 = Reader("Iva") + Reader("Irpf")
            End If
            LineaAlbaran.Texto30 = ""
            ' Texto30 becomes "Reserva: <value>" and gets "---<EstadoReserva>" appended only when
            ' IdEstadoReserva is not null. It stays empty without a reservation.
            If IsDBNull(Reader("ReservaAlbaran")) = False Then
                LineaAlbaran.Texto30 = "Reserva: " & Reader("ReservaAlbaran")
                If IsDBNull(Reader("IdEstadoReserva")) = False Then
                    LineaAlbaran.Texto30 = LineaAlbaran.Texto30 & "---" & Reader("EstadoReserva")
                End If
            End If
            totalIva = totalIva + Reader("Iva")
            totalFactura = totalFactura + (Reader("Iva") + Reader("LiquidoVenta"))
            BaseImponible = BaseImponible + Reader("LiquidoVenta")
            lineasAlbaran.Add(LineaAlbaran)
        End While
        Reader.Close()


        ' Default logo path. It is replaced by logo_emp only when that name is longer than one
        ' character and the file exists in the Logos folder.
        Dim rutaLogo As String = Application.StartupPath & "\logos\LogoEmpresa.jpg"
        If Not IsDBNull(logo_emp) AndAlso Len(logo_emp) > 1 Then
            If IO.File.Exists(Application.StartupPath & "\Logos\" & logo_emp) Then
                rutaLogo = Application.StartupPath & "\Logos\" & logo_emp
            End If
        End If

        ' For client 158 the logo is always overridden, and any custom logo_emp is discarded.
        ' Grupo picks one bitmap and company name, grupoCliente another, and neither flag falls
        ' back to the default jpg while keeping NomEmpresa.
        If _connection.idCliente = 158 Then
            If Grupo Then
                rutaLogo = Application.StartupPath & "\logos\LogoEmpresa99.bmp"
                NombreEmpresa = "TALLERES RIBERA"
            Else
                If grupoCliente Then
                    rutaLogo = Application.StartupPath & "\logos\LogoEmpresa76.bmp"
                    NombreEmpresa = "DISTRIBUCIONES LEVANTE"
                Else
                    rutaLogo = Application.StartupPath & "\logos\logoEmpresa.jpg"
                End If
            End If
        End If

        ' Text inserted right after the impuestos table in the FROM list of the detail query. It
        ' is empty unless bdAzure is on and the client is 146.
        Dim AnyadirNombreAzure As String = ""
        If bdAzure Then
            If _connection.idCliente = 146 Then
                AnyadirNombreAzure = "flotasur"
            End If
        End If


        ' Joins each note line to its article and to the tax type of that article. With a client
        ' set, both the lines and the articles are filtered by client and store.
        Consulta = "select * from LineasAlbaranTaller, articulos,impuestos " & AnyadirNombreAzure & " where Articulos.Idarticulo = LineasAlbaranTaller.idArticulo and impuestos.idtipoiva = articulos.tipoiva and LineasAlbaranTaller.idCabecera = " & NumeroVentaImprimir
        If _connection.idCliente > 0 Then
            Consulta = Consulta & " and LineasAlbaranTaller.idCliente = " & _connection.idCliente & " and Articulos.idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                Consulta = Consulta & " and LineasAlbaranTaller.Tienda = " & _connection.tienda & " and Articulos.Tienda = " & _connection.tienda
            End If
        End If
        Reader = _connection.ConsultaBD_DataTableReader(Consulta)
        ' Only the first detail row is read. Its Irpf, ImpTasas, FechaVenta and observation
        ' columns are copied into every header object. With no detail row, the header objects get
        ' no totals, company data or logo.
        If Reader.Read Then
            If bdAzure AndAlso _connection.idCliente = 510 Then
                If IsDBNull(Reader("TipoInforme")) = False Then
                    ' TipoInforme 1 or 2 selects a fixed text, and any other value leaves
                    ' textoInforme empty. The type-2 text is compared again further down to clear
                    ' observations.
                    If Reader("TipoInforme") = 1 Then
                        textoInforme = "INFORME TÉCNICO DIMENSIONAL"
                    ElseIf Reader("TipoInforme") = 2 Then
                        textoInforme = "LA PRESENTE FACTURA DE REPARACIÓN CORRESPONDE A TRABAJOS REPARADOS MEDIANTE UN PRODUCTO CON GEOMETRÍA CAD CAM"
                    End If
                End If
            End If
            ' Retención is checked after IRPF, so when both percentages are nonzero the later one
            ' wins. For example, IRPF 15 and Retención 19 give label "Retención" and 19.
            If IsDBNull(Reader("PorcentajeIRPF")) = False Then
                If Reader("PorcentajeIRPF") <> 0 Then
                    textoRetencion = "IRPF"
                    importeRetencion = Reader("PorcentajeIRPF")
                End If
            End If
            If IsDBNull(Reader("PorcentajeRetencion")) = False Then
                If Reader("PorcentajeRetencion") <> 0 Then
                    textoRetencion = "Retención"
                    importeRetencion = Reader("PorcentajeRetencion")
                End If
            End If
            ' With taxes included, the first detail row's Irpf is taken off the total and the VAT,
            ' and the VAT is rounded to numDecimales away from zero. For example, totalIva 31.5
            ' with Irpf 15 gives 16.5.
            If impuestoIncluido Then
                totalFactura = totalFactura - Reader("Irpf")
                totalIva = Math.Round(totalIva - Reader("Irpf"), numDecimales, MidpointRounding.AwayFromZero)
            End If
            ' A null Aseguradora is passed as 0.
            Dim nombreAseguradora As String = obtnerNombreAseguradora(IIf(IsDBNull(Reader("Aseguradora")), 0, Reader("Aseguradora")))

            ' Every header object receives the same note-wide totals and texts, not values of its
            ' own row.
            For Each LineasFact As DatosListados In lineasAlbaran
                LineasFact.Texto31 = IIf(impuestoIncluido, "Impuestos incluidos", "Impuestos no incluidos")
                LineasFact.Numerico30 = numDecimales
                LineasFact.Numerico7 = totalFactura
                LineasFact.Numerico8 = BaseImponible
                LineasFact.Numerico9 = totalIva
                LineasFact.Numerico10 = Reader("Irpf")
                LineasFact.Numerico11 = Reader("ImpTasas")
                LineasFact.Texto21 = textoRetencion
                LineasFact.Numerico20 = importeRetencion
                LineasFact.Fecha1 = Reader("FechaVenta")
                LineasFact.Texto20 = nomIdFiscal
                LineasFact.Texto41 = nombreAseguradora
                LineasFact.Texto42 = IIf(IsDBNull(Reader("BaseImponibleLinea")), "", Reader("BaseImponibleLinea"))
                ' A positive NumChasis fills the observation slots Texto8 to Texto15. Otherwise
                ' Texto8 is "Obs " and the rest are empty, and Texto45 is left untouched.
                If Reader("NumChasis") > 0 Then
                    Dim DescObsOpLinea1 As String = ""
                    Dim DescObsOpLinea2 As String = ""
                    Dim DescObsOpLinea3 As String = ""
                    Dim DescObsOpLinea4 As String = ""
                    Dim DescObsOpLinea5 As String = ""
                    Dim DescObsOpLinea6 As String = ""
                    Dim DescObsOpLinea7 As String = ""
                    Dim DescObsOpLinea8 As String = ""
                    Dim DescObsOpLinea9 As String = ""

                    Dim ControlTextosObsOpL9 As Boolean = False 'VERDADERO -si los textos se meten en LinxXX sin tener en cuenta la observacion larga, pilla todas las lineas. FALSO-> sólo recupera la observacion larga.
                    ' On Azure the first line is read again, ordered by orden and without the
                    ' client or store filter. Its columns go to a different slot layout from the
                    ' path below.
                    If bdAzure Then
                        Dim CCLAT2 As String = "Select  * From LineasAlbaranTaller, articulos, impuestos where Articulos.Idarticulo = LineasAlbaranTaller.idArticulo and impuestos.idtipoiva = articulos.tipoiva and LineasAlbaranTaller.idCabecera = " & NumeroVentaImprimir & " order by LineasAlbaranTaller.orden"
                        Dim ReaderLAT2 As DataTableReader = _connection.ConsultaBD_DataTableReader(CCLAT2)

                        If ReaderLAT2.Read Then

                            DescObsOpLinea1 = IIf(IsDBNull(ReaderLAT2("ObservacionLarga")) = True, "", ReaderLAT2("ObservacionLarga"))
                            DescObsOpLinea2 = IIf(IsDBNull(ReaderLAT2("Lin2")) = True, "", ReaderLAT2("Lin2"))
                            DescObsOpLinea3 = IIf(IsDBNull(ReaderLAT2("Lin3")), "", ReaderLAT2("Lin3"))
                            DescObsOpLinea4 = IIf(IsDBNull(ReaderLAT2("Lin4")), "", ReaderLAT2("Lin4"))
                            DescObsOpLinea5 = IIf(IsDBNull(ReaderLAT2("Linea1")), "", ReaderLAT2("Linea1"))
                            DescObsOpLinea6 = IIf(IsDBNull(ReaderLAT2("Linea3")), "", ReaderLAT2("Linea3"))
                            DescObsOpLinea7 = IIf(IsDBNull(ReaderLAT2("Lin7")), "", ReaderLAT2("Lin7"))
                            DescObsOpLinea8 = IIf(IsDBNull(ReaderLAT2("Matricula")) = True, "", ReaderLAT2("Matricula"))
                            DescObsOpLinea9 = IIf(IsDBNull(ReaderLAT2("Linea5")) = True, "", ReaderLAT2("Linea5"))
                            ControlTextosObsOpL9 = True
                        End If

                        ReaderLAT2.Close()
                    End If

                    ' True only when the Azure query returned a row. Otherwise the first detail
                    ' row's columns are used.
                    If ControlTextosObsOpL9 Then
                        LineasFact.Texto8 = DescObsOpLinea1
                        LineasFact.Texto9 = DescObsOpLinea5
                        LineasFact.Texto10 = DescObsOpLinea2
                        LineasFact.Texto11 = DescObsOpLinea6
                        LineasFact.Texto12 = DescObsOpLinea8
                        LineasFact.Texto13 = DescObsOpLinea7
                        LineasFact.Texto14 = DescObsOpLinea3
                        LineasFact.Texto15 = DescObsOpLinea4
                        LineasFact.Texto45 = DescObsOpLinea9
                    Else
                        LineasFact.Texto8 = IIf(IsDBNull(Reader("ObservacionLarga")) = True, "", Reader("ObservacionLarga"))
                        LineasFact.Texto9 = IIf(IsDBNull(Reader("Linea1")) = True, "", Reader("Linea1"))
                        LineasFact.Texto11 = IIf(IsDBNull(Reader("Linea3")) = True, "", Reader("Linea3"))
                        ' The two branches set Texto10 and Texto12 the same way. With UsarEnvio,
                        ' Texto13 to Texto15 take Km, Ano2 and NumBastidor; without it, they take
                        ' Ano2, Linea4 and Linea5.
                        If UsarEnvio Then
                            LineasFact.Texto10 = IIf(IsDBNull(Reader("Cita1")) = True, "", Reader("Cita1"))
                            LineasFact.Texto12 = IIf(IsDBNull(Reader("Matricula")) = True, "", Reader("Matricula"))
                            LineasFact.Texto13 = IIf(IsDBNull(Reader("Km")) = True, "", Reader("Km"))
                            LineasFact.Texto14 = IIf(IsDBNull(Reader("Ano2")) = True, "", Reader("Ano2"))
                            LineasFact.Texto15 = IIf(IsDBNull(Reader("NumBastidor")) = True, "", Reader("NumBastidor"))
                        Else
                            LineasFact.Texto10 = IIf(IsDBNull(Reader("Cita1")) = True, "", Reader("Cita1"))
                            LineasFact.Texto12 = IIf(IsDBNull(Reader("Matricula")) = True, "", Reader("Matricula"))
                            LineasFact.Texto13 = IIf(IsDBNull(Reader("Ano2")) = True, "", Reader("Ano2"))
                            LineasFact.Texto14 = IIf(IsDBNull(Reader("Linea4")) = True, "", Reader("Linea4"))
                            LineasFact.Texto15 = IIf(IsDBNull(Reader("Linea5")) = True, "", Reader("Linea5"))
                        End If
                        LineasFact.Texto45 = IIf(IsDBNull(Reader("Linea5")) = True, "", Reader("Linea5"))
                    End If
                Else
                    LineasFact.Texto8 = "Obs "
                    LineasFact.Texto9 = ""
                    LineasFact.Texto10 = ""
                    LineasFact.Texto11 = ""
                    LineasFact.Texto12 = ""
                    LineasFact.Texto13 = ""
                    LineasFact.Texto14 = ""
                    LineasFact.Texto15 = ""
                End If
                LineasFact.Texto16 = ""

                ' Company identity fields come from shared members. NombreEmpresa may already hold
                ' the client-158 override chosen above.
                LineasFact.Texto1 = IIf(NombreEmpresa.Length = 0, "", NombreEmpresa)
                LineasFact.Texto2 = IIf(DirEmpresa.Length = 0, "", DirEmpresa)
                LineasFact.Texto7 = IIf(PobEmpresa.Length = 0, "", PobEmpresa)
                LineasFact.Texto3 = IIf(ProvEmpresa.Length = 0, "", ProvEmpresa)
                LineasFact.Texto6 = IIf(CifEmpresa.Length = 0, "", CifEmpresa)
                LineasFact.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                LineasFact.Texto5 = IIf(telefono_emp.Length = 0, "", telefono_emp)
                LineasFact.Texto25 = IIf(pais_emp.Length = 0, "", pais_emp)
                LineasFact.Texto26 = IIf(email_emp.Length = 0, "", email_emp)
                LineasFact.Texto27 = IIf(web_emp.Length = 0, "", web_emp)
                LineasFact.Texto34 = NomImpuesto
                LineasFact.Texto35 = rutaLogo

                LineasFact.Texto36 = InfoEmpresa
                ' When anyoNumFactura is set, the year of FechaVenta followed by "/" is prefixed
                ' to the number, otherwise nothing.
                LineasFact.Texto17 = IIf(anyoNumFactura, Year(Reader("FechaVenta")) & "/", "")
                LineasFact.Texto70 = "Reg.Num.: " & IIf(regtaller.Length = 0, "", regtaller)

                ' Vehicle details are added only when NumImpresiones is positive and
                ' CargarDatosVehiculo returns True. The shared fields matricula, Marca, Modelo,
                ' ColorVehiculo and NroChasis are read after that call, with placeholder texts for
                ' an empty plate, make or model.
                If IsDBNull(Reader("NumImpresiones")) = False Then
                    If Reader("NumImpresiones") > 0 Then
                        If CargarDatosVehiculo(Reader("IdVehiculo")) Then
                            LineasFact.Texto48 = IIf(matricula.Length = 0, "Matricula desconocida", matricula)
                            LineasFact.Texto43 = IIf(Marca.Length = 0, "Marca desconocida", Marca)
                            LineasFact.Texto44 = IIf(Modelo.Length = 0, "Modelo desconocido", Modelo)
                            LineasFact.Texto47 = IIf(ColorVehiculo.Length = 0, "", ColorVehiculo)
                            LineasFact.Texto46 = IIf(NroChasis.Length = 0, "", NroChasis)
                            LineasFact.Texto69 = IIf(IsDBNull(Reader("ColorOTexto")), "", Reader("ColorOTexto"))
                        End If
                    End If
                End If

                LineasFact.Texto22 = NumCuenta_Emp
                LineasFact.Texto28 = piePagina
                LineasFact.Numerico29 = MostrarDesglose
                LineasFact.Numerico28 = FacturadoPorTienda
                ' Since every pass reads the same row, textoMontaje and descripcionReparacion end
                ' up with that row's values. Both are used only in the observation block below.
                If IsDBNull(Reader("Montaje")) = False Then
                    If Reader("Montaje") = 1 Then
                        textoMontaje = "Incluido"
                    End If
                End If
                ' Missing parts are skipped, and the date falls back to FechaVenta when
                ' FechaEntrega is null. For example, Marca "X", Modelo null and Version "Y" give
                ' "Reparación vehículo marca X Y fecha: ...".
                descripcionReparacion = "Reparación vehículo marca " & IIf(IsDBNull(Reader("Marca")), "", Reader("Marca"))
                descripcionReparacion = descripcionReparacion & IIf(IsDBNull(Reader("Modelo")), "", " " & Reader("Modelo"))
                descripcionReparacion = descripcionReparacion & IIf(IsDBNull(Reader("Version")), "", " " & Reader("Version"))
                descripcionReparacion = descripcionReparacion & " fecha: "
                descripcionReparacion = descripcionReparacion & IIf(IsDBNull(Reader("FechaEntrega")), Reader("FechaVenta"), Reader("FechaEntrega"))
            Next
        End If

        Dim lineasDesglose As New List(Of DatosListados)
        ' With taxes included, the breakdown comes from LineasDesgloseCero instead of
        ' LineasDesglose.
        If impuestoIncluido = True Then
            Consulta = "select * from LineasDesgloseCero where  idCabecera = " & NumeroVentaImprimir
        Else
            Consulta = "select * from LineasDesglose where  idCabecera = " & NumeroVentaImprimir
        End If

        If _connection.idCliente > 0 Then
            Consulta = Consulta & " and idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                Consulta = Consulta & " and Tienda = " & _connection.tienda
            End If
        End If
        Consulta = Consulta & " order by idCliente"
        Reader = _connection.ConsultaBD_DataTableReader(Consulta)
        While Reader.Read
            ' Breakdown rows with Tipo 0 are skipped. Each kept row carries its amount, discount
            ' and discounted amount plus the tax name and decimals.
            If Reader("Tipo") <> 0 Then
                Dim LineasFact As New DatosListados With {.Numerico1 = Reader("Tipo"), .Numerico2 = Reader("Importe"), .Numerico3 = Reader("Dto"), .Numerico4 = Reader("ImporteDto")}
                LineasFact.Texto34 = NomImpuesto
                LineasFact.Numerico30 = numDecimales

                lineasDesglose.Add(LineasFact)
            End If
        End While

        ' Runs before the payment and assembly observations, so those are appended after whatever
        ' it adds.
        CargarObsAlbaranInforme()

        Dim totalImpuestos As Boolean = False

        ' Pending balance starting from the first header object's Numerico11, which holds the
        ' detail row's ImpTasas. Each listed payment is subtracted from it.
        Dim TotalVenta As Double = lineasAlbaran.Item(0).Numerico11
        Dim consultarPagos As Boolean = False

        Consulta = "select * from CabeceraAlbaranTaller where IdCabecera= " & NumeroVentaImprimir
        If _connection.idCliente > 0 Then
            Consulta = Consulta & " AND idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                Consulta = Consulta & " AND Tienda = " & _connection.tienda
            End If
        End If
        Reader = _connection.ConsultaBD_DataTableReader(Consulta)
        ' A header Total of zero sends the code to look up payments. Any other value enables the
        ' observation block directly. Without a header row, neither happens.
        If Reader.Read Then
            If Reader("Total") = 0 Then
                consultarPagos = True
            Else
                totalImpuestos = True
            End If
        End If

        If consultarPagos Then
            ' Only payments that are not void and not zero are listed, in due-date order. Finding
            ' any of them also enables the observation block.
            Consulta = "select * from PagosVentasTaller where Anulado = 0 and idCabecera=" & NumeroVentaImprimir & " and Importe <> 0"
            If _connection.idCliente > 0 Then
                Consulta = Consulta & " AND idCliente = " & _connection.idCliente & " and IdClienteVenta = " & _connection.idCliente
                If _connection.tienda > 0 Then
                    Consulta = Consulta & " AND Tienda = " & _connection.tienda & " and TiendaVenta = " & _connection.tienda
                End If
            End If
            Consulta = Consulta & " order by FechaVenc"

            Dim rdPagos As DataTable = _connection.ConsultaBD_DataTable(Consulta)
            Dim filaPago As DataRow

            If rdPagos.Rows.Count > 0 Then
                totalImpuestos = True
                For Each filaPago In rdPagos.Rows
                    ' Running balance rounded each step. For example, TotalVenta 100 with payments
                    ' 30 and 20 shows pending 70, then 50.
                    TotalVenta = Math.Round(TotalVenta - filaPago("Importe"), numDecimales, MidpointRounding.AwayFromZero)
                    Dim LineasFact As New DatosListados
                    LineasFact.Texto1 = filaPago("FechaVenta") & ", por un importe de " & filaPago("Importe") & " € - " & filaPago("FormaPago") & " y deja pendiente un total de: " & TotalVenta

                    listaObservaciones.Add(LineasFact)

                Next
            End If
        End If

        If MuestraPagos Then

            For Each LineasFact As DatosListados In lineasAlbaran
                LineasFact.Texto16 = ""
            Next

        End If


        ' When enabled, a note with assembly adds two lines: the "Incluido" flag and the repair
        ' description. Otherwise one empty line is added.
        If totalImpuestos Then
            If textoMontaje.Length > 0 Then
                Dim LineasFact As New DatosListados With {.Texto1 = "Montador: " & textoMontaje}
                listaObservaciones.Add(LineasFact)
                LineasFact = New DatosListados With {.Texto1 = "Montador (No Entra): " & descripcionReparacion}
                listaObservaciones.Add(LineasFact)
            Else
                Dim LineasFact As New DatosListados With {.Texto1 = ""}
                listaObservaciones.Add(LineasFact)
            End If
        End If

        ' For client 510 on Azure with the type-2 report text, every observation collected so far
        ' is dropped, including payment and assembly lines.
        If bdAzure AndAlso _connection.idCliente = 510 Then
            If textoInforme = "LA PRESENTE FACTURA DE REPARACIÓN CORRESPONDE A TRABAJOS REPARADOS MEDIANTE UN PRODUCTO CON GEOMETRÍA CAD CAM" Then
                listaObservaciones.Clear()
            End If
        End If

        ' Each object receives the same translated fixed texts, looked up by key through
        ' traducirTexto.
        For Each LineasFact As DatosListados In lineasAlbaran
            LineasFact.Texto58 = traducirTexto(_connection, "ellavadoporientacionlleva")
            LineasFact.Texto51 = traducirTexto(_connection, "ajustarlosaparatosconelementomonitor")
            LineasFact.Texto59 = traducirTexto(_connection, "micanbecreditoo")
            LineasFact.Texto60 = traducirTexto(_connection, "microgravityprecisionaligner")
            LineasFact.Texto52 = traducirTexto(_connection, "jigbuildingandelectricaldiagnosticequipment")
            LineasFact.Texto53 = traducirTexto(_connection, "conshapealignmentservice")
            LineasFact.Texto54 = traducirTexto(_connection, "importantnoticetocustomeraboutthelaserlinealignmentservice")
            LineasFact.Texto55 = traducirTexto(_connection, "cadcamalignmentdata")
            LineasFact.Texto56 = traducirTexto(_connection, "cadcamenvironmental")
            LineasFact.Texto57 = traducirTexto(_connection, "chassismaswtercontrol")
            LineasFact.Texto37 = traducirTexto(_connection, "axleSpreadrefitdimension")
            LineasFact.Texto38 = traducirTexto(_connection, "axleSpreadsrefit95")
            LineasFact.Texto39 = traducirTexto(_connection, "axleSpreadsrefit2m")
            LineasFact.Texto40 = traducirTexto(_connection, "cadcamgeneral")
            LineasFact.Texto63 = traducirTexto(_connection, "conclusionesensordeseguimiento")
            LineasFact.Texto61 = traducirTexto(_connection, "conclusionessensordeseguimiento")
            LineasFact.Texto62 = traducirTexto(_connection, "esteprocesoession")
            LineasFact.Texto50 = traducirTexto(_connection, "ellavadoporprecision")
            LineasFact.Texto64 = traducirTexto(_connection, "ajustarlosaparatosdiagnosis")
            LineasFact.Texto66 = traducirTexto(_connection, "tecnicodimensional")
            LineasFact.Texto67 = traducirTexto(_connection, "infotecnicodimensional")
            LineasFact.Texto68 = traducirTexto(_connection, "resultadoinformetecnico")
            LineasFact.Texto65 = traducirTexto(_connection, "ajustarlosaparatosdiagnosisinfo")

        Next

        ' The report lists are replaced with the lists built here.
        listaResultado = lineasAlbaran
        listaSubInforme = lineasDesglose

        ' TieneIRPF is only ever set to True here, so a True left by an earlier call stays when
        ' this note has no retention.
        If importeRetencion <> 0 Then
            TieneIRPF = True
        End If

    End Sub


End Class
